' Macro commands drive the printer and line display controls. Each public routine takes the
' positional string fields of one macro step. It turns constant names or plain numbers into the
' arguments of one POS for .NET method, then calls that method on the device chosen in the form's
' device-name combo box. Every routine first resolves a device key from the combo's selected index
' and asks fMainForm to set up the instance and error-code entries when the device dictionary
' lacks that key. Before each device call a shared result slot in fMainForm.dicErrCode is reset to
' zero, a PosControlException overwrites it with the control's codes, and LogDisp then records the
' method name with both codes. Slot 0 holds printer results and slot 2 holds line display results.
Option Strict Off
Option Explicit On
Imports Microsoft.PointOfService

Partial Module OposMacro
#Region "Function(Macro) modules ------------------------------------------"
    ''' <summary>
    ''' Fields read from mac_PrintData are 0 station, 1 bitmap file name, 2 width and 3 alignment.
    ''' An array with fewer than four elements raises IndexOutOfRangeException before the printer is
    ''' called.
    ''' </summary>
    Public Sub Mac_PrintBitmap(ByRef mac_PrintData As String())

        ''用途： PrintBitmapメソッドの実行
        '' 引数： mac_PrintData  - プリント用データ指示
        Dim strFileName As String
        Dim lngWidth, lngAlignment As Integer
        Dim ErrorCode_str As Integer
        Dim txt_LogMsg As String
        Dim objPrinter As PosPrinter            'プリンタクラスオブジェクト作成
        Dim station As PrinterStation              'ステーション
        Dim deviceKey As String             '要求デバイス名
        Dim selDriverIndex As Short
        txt_LogMsg = ""
        selDriverIndex = 0
        ' The printer acted on is whichever device name is selected in combo 0 of the printer
        ' form, not one named by the macro. The selected index is used as the key into
        ' dicPrinterlist.
        selDriverIndex = fMainForm.frmOposPrinter.cmbDeviceName.Item(0).SelectedIndex '選択されているドライバ名のインデックスを取得
        '選択されているドライバ名を取得する
        deviceKey = fMainForm.frmOposPrinter.dicPrinterlist.Item(selDriverIndex)
        ' Or does not short-circuit, so ContainsKey is evaluated even when Count is zero. An empty
        ' dictionary fails the ContainsKey test anyway, so either condition leads into the branch
        ' that sets up an instance for deviceKey.
        If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or _
            Not fMainForm.frmOposPrinter.dicPrinter.ContainsKey(deviceKey) Then
            '選択されているドライバ名ににて生成されたインスタンスがまだ無い場合
            fMainForm.posPrinterDic(deviceKey)
            fMainForm.errCodeDic()
        End If
        ' This lookup depends on an entry for deviceKey being present, which the branch above
        ' exists to provide.
        objPrinter = fMainForm.frmOposPrinter.dicPrinter.Item(deviceKey)
        '引数Dataの値(PTR_ST_JOURNAL,PTR_ST_RECEIPT,PTR_ST_SLIP,
        '等)を数値に置きかえる
        If mac_PrintData(0) = "PTR_S_JOURNAL" Then
            station = 1
        ElseIf mac_PrintData(0) = "PTR_S_RECEIPT" Then
            station = 2
        ElseIf mac_PrintData(0) = "PTR_S_SLIP" Then
            station = 4
        Else
            ' Station text other than the three names falls back to Val of the trimmed field. For
            ' example " 2 " gives 2, while text with no leading number, such as "RECEIPT", gives
            ' 0. With Option Strict Off, the Double from Val converts implicitly to
            ' PrinterStation.
            station = Val(Trim(mac_PrintData(0)))
        End If
        '文字列パスへ格納
        strFileName = Trim(mac_PrintData(1))
        '引数（Width）の値を数値に置きかえる
        If IsNumeric(mac_PrintData(2)) Then
            lngWidth = Val(Trim(mac_PrintData(2)))
        ElseIf mac_PrintData(2) = "PTR_BM_ASIS" Then
            ' PTR_BM_ASIS maps to -11. Text that is neither numeric nor this name leaves lngWidth
            ' at its Integer default of 0.
            lngWidth = -11
        End If
        '引数（Alignment）の値を数値に置きかえる
        If mac_PrintData(3) = "PTR_BC_LEFT" Then
            ' The alignment names map to -1, -2 and -3. Anything else goes through Val, so an
            ' explicit position such as "40" passes through as 40.
            lngAlignment = -1
        ElseIf mac_PrintData(3) = "PTR_BC_CENTER" Then
            lngAlignment = -2
        ElseIf mac_PrintData(3) = "PTR_BC_RIGHT" Then
            lngAlignment = -3
        Else
            lngAlignment = Val(Trim(mac_PrintData(3)))
        End If

        ' Clearing both codes first means a successful call logs 0 instead of whatever the
        ' previous printer macro left in slot 0.
        Try
            fMainForm.dicErrCode(0).ResultCode = 0
            fMainForm.dicErrCode(0).ResultCodeExtended = 0
            objPrinter.PrintBitmap(station, strFileName, lngWidth, _
                                    lngAlignment)       'PrintBitmapメソッド実行
        Catch e As PosControlException
            ' Only PosControlException is caught. Any other exception leaves the routine without
            ' reaching LogDisp.
            fMainForm.dicErrCode(0).ResultCode = e.ErrorCode
            fMainForm.dicErrCode(0).ResultCodeExtended = e.ErrorCodeExtended
        End Try
        ErrorCode_str = CInt(fMainForm.dicErrCode(0).ResultCode) 'エラーコード格納
        ' Str puts a leading space before a non-negative number, so a success is logged as " 0".
        ' txt_LogMsg is never changed after being set to the empty string, so the message argument
        ' is always empty.
        Call LogDisp("_PrintBitmap Method", txt_LogMsg, Str(ErrorCode_str), fMainForm.dicErrCode(0).ResultCodeExtended.ToString)    '実行後メソッド情報ログ出力

    End Sub


    ''' <summary>
    ''' Fields are 0 station and 1 print data. The data goes through Mac_GetPrintData, and its
    ''' result, not the raw field, is what PrintImmediate receives. Device resolution, station
    ''' parsing and result handling match Mac_PrintNormal; only the control method differs.
    ''' </summary>
    Public Sub Mac_PrintImmediate(ByRef mac_PrintData As String())

        ''用途：PrintImmediateメソッドの実行
        '' 引数：mac_PrintData - プリント用データ指示
        Dim strData As String
        Dim txt_LogMsg As String
        Dim ErrorCode_str As Integer
        Dim objPrinter As PosPrinter            'プリンタクラスオブジェクト作成
        Dim station As PrinterStation              'ステーション
        Dim deviceKey As String             '要求デバイス名
        Dim selDriverIndex As Short
        txt_LogMsg = ""
        selDriverIndex = fMainForm.frmOposPrinter.cmbDeviceName.Item(0).SelectedIndex '選択されているドライバ名のインデックスを取得
        '選択されているドライバ名を取得する
        deviceKey = fMainForm.frmOposPrinter.dicPrinterlist.Item(selDriverIndex)
        If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or _
            Not fMainForm.frmOposPrinter.dicPrinter.ContainsKey(deviceKey) Then
            '選択されているドライバ名ににて生成されたインスタンスがまだ無い場合
            fMainForm.posPrinterDic(deviceKey)
            fMainForm.errCodeDic()
        End If
        objPrinter = fMainForm.frmOposPrinter.dicPrinter.Item(deviceKey)

        '文字列を格納
        strData = Mac_GetPrintData(mac_PrintData(1))
        '引数Dataの値(PTR_ST_JOURNAL,PTR_ST_RECEIPT,PTR_ST_SLIP,
        '等)を数値に置きかえる
        If mac_PrintData(0) = "PTR_S_JOURNAL" Then
            station = 1
        ElseIf mac_PrintData(0) = "PTR_S_RECEIPT" Then
            station = 2
        ElseIf mac_PrintData(0) = "PTR_S_SLIP" Then
            station = 4
        Else
            station = Val(Trim(mac_PrintData(0)))
        End If

        Try
            fMainForm.dicErrCode(0).ResultCode = 0
            fMainForm.dicErrCode(0).ResultCodeExtended = 0
            ' The station reaches the control exactly as parsed. An unmatched name that became 0
            ' is not checked here, so any rejection comes back through the PosControlException
            ' handler.
            objPrinter.PrintImmediate(station, strData)             'PrintImmediateメソッド実行
        Catch exception As PosControlException
            fMainForm.dicErrCode(0).ResultCode = exception.ErrorCode
            fMainForm.dicErrCode(0).ResultCodeExtended = exception.ErrorCodeExtended
        End Try
        ErrorCode_str = CInt(fMainForm.dicErrCode(0).ResultCode) 'エラーコード格納
        Call LogDisp("_PrintImmediate Method", txt_LogMsg, Str(ErrorCode_str), fMainForm.dicErrCode(0).ResultCodeExtended.ToString)    '実行後メソッド情報ログ出力

    End Sub


    ''' <summary>
    ''' Fields are 0 station and 1 print data, with the data converted by Mac_GetPrintData before
    ''' sending. The steps match Mac_PrintImmediate apart from the control method called.
    ''' </summary>
    Public Sub Mac_PrintNormal(ByRef mac_PrintData As String())

        ''用途：PrintNormalメソッドの実行
        '' 引数：mac_PrintData - プリント用データ指示
        Dim strData As String
        Dim txt_LogMsg As String
        Dim ErrorCode_str As Integer
        Dim objPrinter As PosPrinter            'プリンタクラスオブジェクト作成
        Dim station As PrinterStation              'ステーション
        Dim deviceKey As String             '要求デバイス名
        Dim selDriverIndex As Short
        txt_LogMsg = ""
        selDriverIndex = fMainForm.frmOposPrinter.cmbDeviceName.Item(0).SelectedIndex '選択されているドライバ名のインデックスを取得
        '選択されているドライバ名を取得する
        deviceKey = fMainForm.frmOposPrinter.dicPrinterlist.Item(selDriverIndex)
        If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or _
            Not fMainForm.frmOposPrinter.dicPrinter.ContainsKey(deviceKey) Then
            '選択されているドライバ名ににて生成されたインスタンスがまだ無い場合
            fMainForm.posPrinterDic(deviceKey)
            fMainForm.errCodeDic()
        End If
        objPrinter = fMainForm.frmOposPrinter.dicPrinter.Item(deviceKey)

        '文字列を格納
        strData = Mac_GetPrintData(mac_PrintData(1))
        '引数Dataの値(PTR_ST_JOURNAL,PTR_ST_RECEIPT,PTR_ST_SLIP,
        '等)を数値に置きかえる
        If mac_PrintData(0) = "PTR_S_JOURNAL" Then
            station = 1
        ElseIf mac_PrintData(0) = "PTR_S_RECEIPT" Then
            station = 2
        ElseIf mac_PrintData(0) = "PTR_S_SLIP" Then
            station = 4
        Else
            station = Val(Trim(mac_PrintData(0)))
        End If

        Try
            fMainForm.dicErrCode(0).ResultCode = 0
            fMainForm.dicErrCode(0).ResultCodeExtended = 0
            ' Slot 0 is shared with every other printer macro, so after this routine it reflects
            ' only this call's outcome.
            objPrinter.PrintNormal(station, strData)                'PrintNormalメソッド実行
        Catch exception As PosControlException
            fMainForm.dicErrCode(0).ResultCode = exception.ErrorCode
            fMainForm.dicErrCode(0).ResultCodeExtended = exception.ErrorCodeExtended
        End Try
        ErrorCode_str = CInt(fMainForm.dicErrCode(0).ResultCode) 'エラーコード格納
        Call LogDisp("_PrintNormal Method", txt_LogMsg, Str(ErrorCode_str), fMainForm.dicErrCode(0).ResultCodeExtended.ToString)    '実行後メソッド情報ログ出力

    End Sub


    ''' <summary>
    ''' Fields are 0 station pair, 1 text for the first station and 2 text for the second. Both
    ''' texts pass through Mac_GetPrintData.
    ''' </summary>
    Public Sub Mac_PrintTwoNormal(ByRef mac_PrintData As String())

        ''用途：PrintTwoNormalメソッドの実行
        '' 引数：mac_PrintData - プリント用データ指示
        Dim strData As String
        Dim txt_LogMsg As String
        Dim strData2 As String
        Dim ErrorCode_str As Integer
        Dim objPrinter As PosPrinter            'プリンタクラスオブジェクト作成
        Dim station As PrinterStation             'ステーション
        Dim deviceKey As String             '要求デバイス名
        Dim selDriverIndex As Short
        txt_LogMsg = ""
        selDriverIndex = fMainForm.frmOposPrinter.cmbDeviceName.Item(0).SelectedIndex '選択されているドライバ名のインデックスを取得
        '選択されているドライバ名を取得する
        deviceKey = fMainForm.frmOposPrinter.dicPrinterlist.Item(selDriverIndex)
        If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or _
            Not fMainForm.frmOposPrinter.dicPrinter.ContainsKey(deviceKey) Then
            '選択されているドライバ名ににて生成されたインスタンスがまだ無い場合
            fMainForm.posPrinterDic(deviceKey)
            fMainForm.errCodeDic()
        End If
        objPrinter = fMainForm.frmOposPrinter.dicPrinter.Item(deviceKey)

        '文字列を格納
        strData = Mac_GetPrintData(mac_PrintData(1))
        ' Both texts are converted before the station is parsed, so Mac_GetPrintData runs for both
        ' even when the station field later yields 0.
        strData2 = Mac_GetPrintData(mac_PrintData(2))
        '引数Dataの値(PTR_TWO_RECEIPT_JOURNAL,PTR_TWO_SLIP_JOURNAL,PTR_TWO_SLIP_RECEIPT,
        '等)を数値に置きかえる
        If mac_PrintData(0) = "PTR_TWO_RECEIPT_JOURNAL" Then
            ' Only the three pair names are recognised here. A single-station name such as
            ' PTR_S_JOURNAL is not matched, falls to Val, and becomes 0.
            station = &H8003
        ElseIf mac_PrintData(0) = "PTR_TWO_SLIP_JOURNAL" Then
            station = &H8005
        ElseIf mac_PrintData(0) = "PTR_TWO_SLIP_RECEIPT" Then
            station = &H8006
        Else
            station = Val(Trim(mac_PrintData(0)))
        End If

        Try
            fMainForm.dicErrCode(0).ResultCode = 0
            fMainForm.dicErrCode(0).ResultCodeExtended = 0
            objPrinter.PrintTwoNormal(station, strData, strData2)   'PrintTwoNormalメソッド実行
        Catch e As PosControlException
            fMainForm.dicErrCode(0).ResultCode = e.ErrorCode
            fMainForm.dicErrCode(0).ResultCodeExtended = e.ErrorCodeExtended
        End Try
        ErrorCode_str = CInt(fMainForm.dicErrCode(0).ResultCode) 'エラーコード格納
        Call LogDisp("_PrintTwoNormal Method", txt_LogMsg, Str(ErrorCode_str), fMainForm.dicErrCode(0).ResultCodeExtended.ToString)    '実行後メソッド情報ログ出力

    End Sub


    ''' <summary>
    ''' Fields are 0 station and 1 rotation. No print data is read by this routine.
    ''' </summary>
    Public Sub Mac_RotatePrint(ByRef mac_PrintData As String())

        ''用途：RotatePrintメソッドの実行
        '' 引数：mac_PrintData - プリント用データ指示
        Dim txt_LogMsg As String
        Dim ErrorCode_str As Integer
        Dim objPrinter As PosPrinter            'プリンタクラスオブジェクト作成
        Dim station As PrinterStation             'ステーション
        Dim rotation As PrintRotation            '回転方向指定
        Dim deviceKey As String             '要求デバイス名
        Dim selDriverIndex As Short

        txt_LogMsg = ""
        selDriverIndex = fMainForm.frmOposPrinter.cmbDeviceName.Item(0).SelectedIndex '選択されているドライバ名のインデックスを取得
        '選択されているドライバ名を取得する
        deviceKey = fMainForm.frmOposPrinter.dicPrinterlist.Item(selDriverIndex)
        If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or _
            Not fMainForm.frmOposPrinter.dicPrinter.ContainsKey(deviceKey) Then
            '選択されているドライバ名ににて生成されたインスタンスがまだ無い場合
            fMainForm.posPrinterDic(deviceKey)
            fMainForm.errCodeDic()
        End If
        objPrinter = fMainForm.frmOposPrinter.dicPrinter.Item(deviceKey)

        '引数Dataの値(PTR_ST_JOURNAL,PTR_ST_RECEIPT,PTR_ST_SLIP,
        '等)を数値に置きかえる
        If mac_PrintData(0) = "PTR_S_JOURNAL" Then
            ' The S suffix makes these Short literals, which convert implicitly to PrinterStation
            ' under Option Strict Off. They give the same 1, 2 and 4 used by the other routines.
            station = &H1S
        ElseIf mac_PrintData(0) = "PTR_S_RECEIPT" Then
            station = &H2S
        ElseIf mac_PrintData(0) = "PTR_S_SLIP" Then
            station = &H4S
        Else
            station = Val(Trim(mac_PrintData(0)))
        End If

        '引数Rotationの値を数値に置きかえる
        If mac_PrintData(1) = "PTR_RP_NORMAL" Then
            ' The rotation names map to 1, &H101, &H102 and &H103. Other text falls back to Val,
            ' so the numeric value can also be given directly; for example "257" gives &H101.
            rotation = &H1S
        ElseIf mac_PrintData(1) = "PTR_RP_RIGHT90" Then
            rotation = &H101S
        ElseIf mac_PrintData(1) = "PTR_RP_LEFT90" Then
            rotation = &H102S
        ElseIf mac_PrintData(1) = "PTR_RP_ROTATE180" Then
            rotation = &H103S
        Else
            rotation = Val(Trim(mac_PrintData(1)))
        End If

        Try
            fMainForm.dicErrCode(0).ResultCode = 0
            fMainForm.dicErrCode(0).ResultCodeExtended = 0
            objPrinter.RotatePrint(station, rotation)   'RotatePrintメソッド実行
        Catch e As PosControlException
            fMainForm.dicErrCode(0).ResultCode = e.ErrorCode
            fMainForm.dicErrCode(0).ResultCodeExtended = e.ErrorCodeExtended
        End Try
        ErrorCode_str = CInt(fMainForm.dicErrCode(0).ResultCode) 'エラーコード格納
        Call LogDisp("_RotatePrint Method", txt_LogMsg, Str(ErrorCode_str), fMainForm.dicErrCode(0).ResultCodeExtended.ToString)    '実行後メソッド情報ログ出力

    End Sub


    ''' <summary>
    ''' mac_ObjectType picks the target. "Printer" reads fields 0 bitmap number, 1 station, 2 file,
    ''' 3 width and 4 alignment. "LDisplay" reads fields 0, 2, 3, 4 and 5 (vertical alignment) and
    ''' ignores field 1. Any other type runs neither branch, yet the log line is still written with
    ''' ErrorCode_str at 0 and whatever comOposLog.ex_code already held.
    ''' </summary>
    Public Sub Mac_SetBitmap(ByRef mac_ObjectType As String, ByRef mac_PrintData As String())

        ''用途：SetBitmapメソッドの実行
        '' 引数：mac_ObjectType - 実行するメソッドの種類
        ''  　 ：mac_PrintData  - プリント用データ指示
        Dim strFileName, txt_LogMsg As String
        Dim lngWidth, lngAlignment_buf, lngVAlignment As Integer
        Dim ErrorCode_str As Integer
        Dim LDisplay As LineDisplay          'クラスオブジェクト作成
        Dim deviceKey As String             '要求デバイス名
        Dim selDriverIndex As Short
        Dim printerNo As Integer
        Dim objPrinter As PosPrinter            'プリンタクラスオブジェクト作成
        Dim station As PrinterStation             'ステーション
        txt_LogMsg = ""
        ' mac_ObjectType is trimmed before comparison, so surrounding spaces such as " Printer "
        ' still select a branch.
        selDriverIndex = 0
        'PrinterのSetBitmap
        If Trim(mac_ObjectType) = "Printer" Then

            '選択されているドライバ名のインデックスを取得
            selDriverIndex = fMainForm.frmOposPrinter.cmbDeviceName.Item(0).SelectedIndex
            '選択されているドライバ名を取得する
            deviceKey = fMainForm.frmOposPrinter.dicPrinterlist.Item(selDriverIndex)

            If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or _
                Not fMainForm.frmOposPrinter.dicPrinter.ContainsKey(deviceKey) Then
                '選択されているドライバ名ににて生成されたインスタンスがまだ無い場合
                fMainForm.posPrinterDic(deviceKey)
                fMainForm.errCodeDic()
            End If
            ' printerNo comes from Val, so a non-numeric field 0 becomes 0 without raising an
            ' error.
            objPrinter = fMainForm.frmOposPrinter.dicPrinter.Item(deviceKey)

            '引数（printerNo）の値を数値に置きかえる
            printerNo = Val(mac_PrintData(0))

            '引数Dataの値(PTR_ST_JOURNAL,PTR_ST_RECEIPT,PTR_ST_SLIP,
            If mac_PrintData(1) = "PTR_S_JOURNAL" Then
                station = 1
            ElseIf mac_PrintData(1) = "PTR_S_RECEIPT" Then
                station = 2
            ElseIf mac_PrintData(1) = "PTR_S_SLIP" Then
                station = 4
            Else
                ' As in the other printer routines, unmatched station text falls back to Val.
                station = Val(Trim(mac_PrintData(1)))
            End If
            '引数（filename）の値を文字列変数に格納
            strFileName = Trim(mac_PrintData(2))
            '引数（Width）の値を数値に置きかえる
            If IsNumeric(mac_PrintData(3)) Then
                lngWidth = Val(Trim(mac_PrintData(3)))
            ElseIf mac_PrintData(3) = "PTR_BM_ASIS" Then
                ' As in Mac_PrintBitmap, PTR_BM_ASIS becomes -11, and non-numeric width text that
                ' is not this name leaves lngWidth at 0.
                lngWidth = -11
            End If
            '引数（Alignment）の値を数値に置きかえる
            If mac_PrintData(4) = "PTR_BC_LEFT" Then
                lngAlignment_buf = -1
            ElseIf mac_PrintData(4) = "PTR_BC_CENTER" Then
                lngAlignment_buf = -2
            ElseIf mac_PrintData(4) = "PTR_BC_RIGHT" Then
                lngAlignment_buf = -3
            Else
                lngAlignment_buf = Val(Trim(mac_PrintData(4)))
            End If

            ' The printer branch records its result in slot 0, the same slot the other printer
            ' macros use.
            Try
                fMainForm.dicErrCode(0).ResultCode = 0
                fMainForm.dicErrCode(0).ResultCodeExtended = 0
                'SetBitmapの実行
                objPrinter.SetBitmap(printerNo, station, strFileName, _
                                                            lngWidth, lngAlignment_buf)
            Catch e As PosControlException
                fMainForm.dicErrCode(0).ResultCode = e.ErrorCode
                fMainForm.dicErrCode(0).ResultCodeExtended = e.ErrorCodeExtended
            End Try
            ErrorCode_str = CInt(fMainForm.dicErrCode(0).ResultCode)
            ' The extended code is copied into comOposLog.ex_code because the single LogDisp call
            ' after the If must report whichever branch ran.
            comOposLog.ex_code = fMainForm.dicErrCode(0).ResultCodeExtended
            'LineDisplayのSetBitmap
        ElseIf Trim(mac_ObjectType) = "LDisplay" Then

            '選択されているドライバ名のインデックスを取得
            selDriverIndex = fMainForm.frmOposLDisplay.cmbDeviceName.Item(2).SelectedIndex
            '選択されているドライバ名を取得する
            deviceKey = fMainForm.frmOposLDisplay.diclDisplaylist.Item(selDriverIndex)

            ' The line display branch takes its device from combo index 2 and its own
            ' dictionaries. It repeats the printer's lookup-or-setup step, but through
            ' LinedisplayDic.
            If fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or _
                Not fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(deviceKey) Then
                '選択されているドライバ名ににて生成されたインスタンスがまだ無い場合
                fMainForm.LinedisplayDic(deviceKey)
                fMainForm.errCodeDic()
            End If
            LDisplay = fMainForm.frmOposLDisplay.diclDisplay.Item(deviceKey)

            '引数（rowNo）の値を数値に置きかえる
            printerNo = Val(mac_PrintData(0))
            ' Field 1 is skipped here, which keeps field positions aligned with the printer form
            ' even though LineDisplay.SetBitmap takes no station.
            strFileName = Trim(mac_PrintData(2))
            '引数（Width）の値を数値に置きかえる
            If IsNumeric(mac_PrintData(3)) Then
                lngWidth = Val(Trim(mac_PrintData(3)))
            ElseIf mac_PrintData(3) = "DISP_BM_ASIS" Then
                ' DISP_BM_ASIS maps to -11, the same value the printer branch uses for
                ' PTR_BM_ASIS.
                lngWidth = -11
            End If
            '引数（Alignment）の値を数値に置きかえる
            If mac_PrintData(4) = "DISP_BM_LEFT" Then
                lngAlignment_buf = -1
            ElseIf mac_PrintData(4) = "DISP_BM_CENTER" Then
                lngAlignment_buf = -2
            ElseIf mac_PrintData(4) = "DISP_BM_RIGHT" Then
                lngAlignment_buf = -3
            Else
                lngAlignment_buf = Val(Trim(mac_PrintData(4)))
            End If
            '引数（AlignmentV）の値を数値に置きかえる-5.08用
            If mac_PrintData(5) = "DISP_BM_TOP" Then
                ' The vertical names follow the same -1, -2, -3 pattern. DISP_BM_CENTER is
                ' accepted in both alignment fields and gives -2 in each.
                lngVAlignment = -1
            ElseIf mac_PrintData(5) = "DISP_BM_CENTER" Then
                lngVAlignment = -2
            ElseIf mac_PrintData(5) = "DISP_BM_BOTTOM" Then
                lngVAlignment = -3
            Else
                lngVAlignment = Val(Trim(mac_PrintData(5)))
            End If

            ' Results go to slot 2, the line display slot, leaving the printer's slot 0 untouched.
            Try
                fMainForm.dicErrCode(2).ResultCode = 0
                fMainForm.dicErrCode(2).ResultCodeExtended = 0
                'SetBitmapの実行
                LDisplay.SetBitmap(printerNo, strFileName, lngWidth, lngAlignment_buf, lngVAlignment)
            Catch e As PosControlException
                fMainForm.dicErrCode(2).ResultCode = e.ErrorCode
                fMainForm.dicErrCode(2).ResultCodeExtended = e.ErrorCodeExtended
            End Try
            ErrorCode_str = CInt(fMainForm.dicErrCode(2).ResultCode)
            comOposLog.ex_code = fMainForm.dicErrCode(2).ResultCodeExtended
        End If
        ' Unlike the other routines, the extended code here is formatted with Str. It is therefore
        ' logged with the same leading space for non-negative values as the result code.
        Call LogDisp(mac_ObjectType + "_SetBitmap Method", txt_LogMsg, Str(ErrorCode_str), Str(comOposLog.ex_code))    '実行後メソッド情報ログ出力

    End Sub


    ''' <summary>
    ''' Fields are 0 logo location and 1 logo data. The data passes through Mac_GetPrintData before
    ''' SetLogo receives it.
    ''' </summary>
    Public Sub Mac_SetLogo(ByRef mac_PrintData As String())

        ''用途：SetLogoメソッドの実行
        '' 引数：mac_PrintData  - プリント用データ指示
        Dim strData As String
        Dim txt_LogMsg As String
        Dim ErrorCode_str As Integer
        Dim objPrinter As PosPrinter            'プリンタクラスオブジェクト作成
        Dim Logolocation As PrinterLogoLocation              'ロゴ印字イメージ位置
        Dim deviceKey As String             '要求デバイス名
        Dim selDriverIndex As Short

        txt_LogMsg = ""

        selDriverIndex = fMainForm.frmOposPrinter.cmbDeviceName.Item(0).SelectedIndex        '選択されているドライバ名のインデックスを取得
        '選択されているドライバ名を取得する
        deviceKey = fMainForm.frmOposPrinter.dicPrinterlist.Item(selDriverIndex)
        If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or _
            Not fMainForm.frmOposPrinter.dicPrinter.ContainsKey(deviceKey) Then
            '選択されているドライバ名ににて生成されたインスタンスがまだ無い場合
            fMainForm.posPrinterDic(deviceKey)
            fMainForm.errCodeDic()
        End If
        objPrinter = fMainForm.frmOposPrinter.dicPrinter.Item(deviceKey)

        '引数Dataの値を数値に置きかえる
        If mac_PrintData(0) = "PTR_L_TOP" Then
            ' PTR_L_TOP maps to 1 and PTR_L_BOTTOM to 2. Other text falls back to Val, so "2"
            ' gives the same value as PTR_L_BOTTOM.
            Logolocation = &H1S
        ElseIf mac_PrintData(0) = "PTR_L_BOTTOM" Then
            Logolocation = &H2S
        Else
            Logolocation = Val(Trim(mac_PrintData(0)))
        End If

        '文字列を格納
        strData = Mac_GetPrintData(mac_PrintData(1))

        ' This uses the same reset-then-capture pattern on slot 0 as the other printer macros, so
        ' LogDisp reports only this call's result.
        Try
            fMainForm.dicErrCode(0).ResultCode = 0
            fMainForm.dicErrCode(0).ResultCodeExtended = 0
            objPrinter.SetLogo(Logolocation, strData)             'SetLogoメソッド実行
        Catch exception As PosControlException
            fMainForm.dicErrCode(0).ResultCode = exception.ErrorCode
            fMainForm.dicErrCode(0).ResultCodeExtended = exception.ErrorCodeExtended
        End Try
        ErrorCode_str = CInt(fMainForm.dicErrCode(0).ResultCode) 'エラーコード格納
        Call LogDisp("_SetLogo Method", txt_LogMsg, Str(ErrorCode_str), fMainForm.dicErrCode(0).ResultCodeExtended.ToString)    '実行後メソッド情報ログ出力

    End Sub
#End Region

End Module
