' Drives a POS for .NET printer, cash drawer or line display through Claim, DeviceEnabled,
' Release, Close and FreezeEvents, on behalf of string-based macro commands. Apart from the empty
' Mac_BinaryConversion, each routine does the same steps. It trims the object type and reads the
' selected index of that device's combo box. It maps the index to a device name and creates the
' control on the main form the first time that name is seen. It then runs one library call inside
' a Try. The outcome is stored in the main form's dicErrCode slot for the device (0 printer, 1
' drawer, 2 line display) and then written out through LogDisp.
Option Strict Off
Option Explicit On

Imports Microsoft.PointOfService

Partial Module OposMacro

    ''' <summary>
    ''' Claims the selected device, passing the trimmed timeout text to the library. If
    ''' mac_ObjectType trims to none of "Printer", "Drawer" or "LDisplay", every branch is skipped
    ''' and the log shows Error_Code 0 with whatever ex_code still held. The log label uses
    ''' mac_ObjectType untrimmed: " Printer" still takes the printer branch but is logged as "
    ''' Printer_Claim Method". Str gives non-negative numbers a leading space, so 0 is logged as "
    ''' 0".
    ''' </summary>
    Public Sub Mac_Claim(ByRef mac_ObjectType As String, ByRef mac_TimeOut As String)

        ' Stays empty here and is handed to LogDisp unchanged as its second argument.
        Dim find_string As String = ""    'ｸﾞﾘｯﾄﾞ検索文字列

        ' SelectedIndex is an Integer stored into a Short through the implicit narrowing Option
        ' Strict Off allows; a -1 for no selection fits and is used as the lookup key as-is.
        Dim shSelectedPrinterCnt As Short
        Dim strPrinterName As String '選択プリンター名
        Dim fPrinterControl As PosPrinter
        Dim shSelectedDrawerCnt As Short
        Dim strDrawerName As String '選択キャッシュドロア名
        Dim fDrawerControl As CashDrawer
        Dim shSelectedLDisplayCnt As Short
        Dim strLDisplayName As String '選択ラインディスプレイ名
        Dim foposLineDisplay As LineDisplay

        ' Starts at 0 and is set only inside a matching branch, which is why an unknown object
        ' type logs 0.
        Dim Error_Code As Integer

        'OPOSｺﾝﾄﾛｰﾙのClaimﾒｿｯﾄﾞを起動する
        'OPOSｺﾝﾄﾛｰﾙ生成数ﾁｪｯｸ

        If Trim(mac_ObjectType) = "Printer" Then
            'ﾌﾟﾘﾝﾀｰｺﾝﾄﾛｰﾙの場合
            'コンボボックスの選択個所の取得.選択無ければ-1
            shSelectedPrinterCnt = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
            'ｼﾘｱﾙ番号の取得
            strPrinterName = fMainForm.frmOposPrinter.dicPrinterlist(shSelectedPrinterCnt)
            'ﾌﾟﾘﾝﾀｰｺﾝﾄﾛｰﾙｲﾝｽﾀﾝｽの生成数ﾁｪｯｸ
            If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or _
            Not fMainForm.frmOposPrinter.dicPrinter.ContainsKey(strPrinterName) Then '生成されていない？
                'ｺﾝﾄﾛｰﾙの生成
                fMainForm.posPrinterDic(strPrinterName)                  'oposｺﾝﾄﾛｰﾙの生成
                ' Or evaluates both operands, so ContainsKey runs even when the dictionary is
                ' empty, and creation happens whenever the name is absent. The Item read below
                ' uses the same name, so it relies on this step having registered the control.
                fMainForm.errCodeDic()                                'ｴﾗｰｺｰﾄﾞの展開
            End If
            'ﾌﾟﾘﾝﾀｰｺﾝﾄﾛｰﾙｲﾝｽﾀﾝｽの取得
            fPrinterControl = fMainForm.frmOposPrinter.dicPrinter.Item(strPrinterName)

            'ﾒｿｯﾄﾞ実行
            Try
                'ErrorStr配列初期化
                fMainForm.dicErrCode(0).ResultCode = ErrorCode.Success
                ' Resetting slot 0 before the call means a success logs Success and 0 instead of
                ' codes left by an earlier failed printer call.
                fMainForm.dicErrCode(0).ResultCodeExtended = 0
                ' The trimmed timeout is a String converted implicitly to Claim's Integer
                ' argument, so "1000" becomes 1000. Text that cannot convert raises an exception
                ' the PosControlException handler does not catch, so the routine exits without
                ' logging.
                fPrinterControl.Claim(Trim(mac_TimeOut))
            Catch er_pos As PosControlException
                ' Only library errors reach here. Both the basic and the extended code are kept,
                ' so the log line can show why the claim failed.
                fMainForm.dicErrCode(0).ResultCode = er_pos.ErrorCode
                fMainForm.dicErrCode(0).ResultCodeExtended = er_pos.ErrorCodeExtended
            End Try
            ' The results are read back from the slot rather than from the exception, so the
            ' success and failure paths feed the log the same way.
            Error_Code = fMainForm.dicErrCode(0).ResultCode
            ' ex_code is not declared in this routine and lives on after it returns, so later
            ' routines that skip every branch see this value.
            ex_code = fMainForm.dicErrCode(0).ResultCodeExtended
        ElseIf Trim(mac_ObjectType) = "Drawer" Then
            'ｷｬｯｼｭﾄﾞﾛｱｰｺﾝﾄﾛｰﾙの場合
            'コンボボックスの選択個所の取得.選択無ければ-1
            shSelectedDrawerCnt = fMainForm.frmOposDrawer.cmbDeviceName(1).SelectedIndex
            'ｼﾘｱﾙ番号の取得
            strDrawerName = fMainForm.frmOposDrawer.dicDrawerlist(shSelectedDrawerCnt)
            'ｷｬｯｼｭﾄﾞﾛｱｺﾝﾄﾛｰﾙｲﾝｽﾀﾝｽの生成数ﾁｪｯｸ
            If fMainForm.frmOposDrawer.dicDrawer.Count <= 0 Or _
            Not fMainForm.frmOposDrawer.dicDrawer.ContainsKey(strDrawerName) Then '生成されていない？
                'ｺﾝﾄﾛｰﾙの生成
                fMainForm.cashDrawerDic(strDrawerName)                  'oposｺﾝﾄﾛｰﾙの生成
                ' The drawer branch uses combo index 1 and dicErrCode slot 1. Keeping these
                ' numbers matched to the device keeps one device's result from overwriting
                ' another's.
                fMainForm.errCodeDic()                                'ｴﾗｰｺｰﾄﾞの展開
            End If
            'ｷｬｯｼｭﾄﾞﾛｱｺﾝﾄﾛｰﾙｲﾝｽﾀﾝｽの取得
            fDrawerControl = fMainForm.frmOposDrawer.dicDrawer.Item(strDrawerName)

            'ﾒｿｯﾄﾞ実行
            Try
                'ErrorStr配列初期化
                fMainForm.dicErrCode(1).ResultCode = ErrorCode.Success
                ' Clears stale drawer codes so only this call's outcome reaches the log.
                fMainForm.dicErrCode(1).ResultCodeExtended = 0
                ' Receives the same trimmed, implicitly converted timeout as the printer branch.
                fDrawerControl.Claim(Trim(mac_TimeOut))
            Catch er_pos As PosControlException
                fMainForm.dicErrCode(1).ResultCode = er_pos.ErrorCode
                fMainForm.dicErrCode(1).ResultCodeExtended = er_pos.ErrorCodeExtended
            End Try
            Error_Code = fMainForm.dicErrCode(1).ResultCode
            ' Copies the drawer's extended code into the module-level ex_code for the log line.
            ex_code = fMainForm.dicErrCode(1).ResultCodeExtended


        ElseIf Trim(mac_ObjectType) = "LDisplay" Then
            'ﾗｲﾝﾃﾞｨｽﾌﾟﾚｲｺﾝﾄﾛｰﾙの場合
            'コンボボックスの選択個所の取得.選択無ければ-1
            shSelectedLDisplayCnt = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
            'ｼﾘｱﾙ番号の取得
            strLDisplayName = fMainForm.frmOposLDisplay.diclDisplaylist(shSelectedLDisplayCnt)
            'ﾗｲﾝﾃﾞｨｽﾌﾟﾚｲｺﾝﾄﾛｰﾙｲﾝｽﾀﾝｽの生成数ﾁｪｯｸ
            If fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or _
            Not fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(strLDisplayName) Then '生成されていない？
                'ｺﾝﾄﾛｰﾙの生成
                fMainForm.LinedisplayDic(strLDisplayName)                  'oposｺﾝﾄﾛｰﾙの生成
                ' The line display branch uses combo index 2 and slot 2, and its name list and
                ' instance dictionary are diclDisplaylist and diclDisplay.
                fMainForm.errCodeDic()                                'ｴﾗｰｺｰﾄﾞの展開
            End If
            'ﾗｲﾝﾃﾞｨｽﾌﾟﾚｲｺﾝﾄﾛｰﾙｲﾝｽﾀﾝｽの取得
            foposLineDisplay = fMainForm.frmOposLDisplay.diclDisplay.Item(strLDisplayName)

            'ﾒｿｯﾄﾞ実行
            Try
                'ErrorStr配列初期化
                fMainForm.dicErrCode(2).ResultCode = ErrorCode.Success
                fMainForm.dicErrCode(2).ResultCodeExtended = 0
                ' A PosControlException from this claim is recorded in slot 2 by the handler below
                ' rather than leaving the routine.
                foposLineDisplay.Claim(Trim(mac_TimeOut))
            Catch er_pos As PosControlException
                fMainForm.dicErrCode(2).ResultCode = er_pos.ErrorCode
                fMainForm.dicErrCode(2).ResultCodeExtended = er_pos.ErrorCodeExtended
            End Try
            Error_Code = fMainForm.dicErrCode(2).ResultCode
            ' The Claim log is written after the If block for every branch, so exactly one line is
            ' written per call that does not throw.
            ex_code = fMainForm.dicErrCode(2).ResultCodeExtended

        End If

        'ログﾌｧｲﾙ書込み
        LogDisp(mac_ObjectType + "_Claim Method", find_string, Str(Error_Code), Str(ex_code))

    End Sub

    ''' <summary>
    ''' Sets DeviceEnabled on the selected device. Unlike Claim, it never writes ex_code and logs an
    ''' empty string where the extended code would go, so only the basic result code is visible.
    ''' </summary>
    Public Sub Mac_DeviceEnabled(ByRef mac_ObjectType As String, ByRef mac_bData As String)

        ' Holds the parsed mac_bData, decided once before any device branch runs.
        Dim DeviceEnable As Boolean

        Dim shSelectedPrinterCnt As Short
        Dim strPrinterName As String '選択プリンター名
        Dim fPrinterControl As PosPrinter
        Dim shSelectedDrawerCnt As Short
        Dim strDrawerName As String '選択キャッシュドロア名
        Dim fDrawerControl As CashDrawer
        Dim shSelectedLDisplayCnt As Short
        Dim strLDisplayName As String '選択ラインディスプレイ名
        Dim foposLineDisplay As LineDisplay
        Dim Error_Code As Integer

        '値の判定
        If mac_bData = "True" Then
            ' Only the text "True" enables the device. mac_bData is not trimmed, so " True" with a
            ' space gives False, as do "False" and an empty string.
            DeviceEnable = True
        Else
            ' Any value that is not "True" falls here, so a typo in the macro disables the device
            ' instead of raising an error.
            DeviceEnable = False
        End If

        'OPOSｺﾝﾄﾛｰﾙのDeviceEnabledﾌﾟﾛﾊﾟﾃｨを設定する
        'OPOSｺﾝﾄﾛｰﾙ生成数ﾁｪｯｸ

        If Trim(mac_ObjectType) = "Printer" Then
            'ﾌﾟﾘﾝﾀｰｺﾝﾄﾛｰﾙの場合
            'コンボボックスの選択個所の取得.選択無ければ-1
            shSelectedPrinterCnt = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
            'ｼﾘｱﾙ番号の取得
            strPrinterName = fMainForm.frmOposPrinter.dicPrinterlist(shSelectedPrinterCnt)
            'ﾌﾟﾘﾝﾀｰｺﾝﾄﾛｰﾙｲﾝｽﾀﾝｽの生成数ﾁｪｯｸ
            If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or _
            Not fMainForm.frmOposPrinter.dicPrinter.ContainsKey(strPrinterName) Then '生成されていない？
                'ｺﾝﾄﾛｰﾙの生成
                fMainForm.posPrinterDic(strPrinterName)                  'oposｺﾝﾄﾛｰﾙの生成
                ' Same lazy creation as in Mac_Claim: a device first touched by this property gets
                ' its control made here.
                fMainForm.errCodeDic()                                'ｴﾗｰｺｰﾄﾞの展開
            End If
            'ﾌﾟﾘﾝﾀｰｺﾝﾄﾛｰﾙｲﾝｽﾀﾝｽの取得
            fPrinterControl = fMainForm.frmOposPrinter.dicPrinter.Item(strPrinterName)

            'ﾌﾟﾛﾊﾟﾃｨ(Set)実行

            Try
                'ErrorStr配列初期化
                fMainForm.dicErrCode(0).ResultCode = ErrorCode.Success
                ' Clearing the extended code too keeps slot 0 consistent for code that reads
                ' dicErrCode after this routine.
                fMainForm.dicErrCode(0).ResultCodeExtended = 0
                ' A property setter in POS for .NET reports failure by throwing
                ' PosControlException, so the handler treats a failed set like a failed method
                ' call.
                fPrinterControl.DeviceEnabled = DeviceEnable
            Catch er_pos As PosControlException
                fMainForm.dicErrCode(0).ResultCode = er_pos.ErrorCode
                fMainForm.dicErrCode(0).ResultCodeExtended = er_pos.ErrorCodeExtended
            End Try
            ' Only the basic code is copied. The extended code stays in slot 0 but is not logged
            ' by this routine.
            Error_Code = fMainForm.dicErrCode(0).ResultCode

        ElseIf Trim(mac_ObjectType) = "Drawer" Then
            'ｷｬｯｼｭﾄﾞﾛｱｰｺﾝﾄﾛｰﾙの場合
            'コンボボックスの選択個所の取得.選択無ければ-1
            shSelectedDrawerCnt = fMainForm.frmOposDrawer.cmbDeviceName(1).SelectedIndex
            'ｼﾘｱﾙ番号の取得
            strDrawerName = fMainForm.frmOposDrawer.dicDrawerlist(shSelectedDrawerCnt)
            'ｷｬｯｼｭﾄﾞﾛｱｺﾝﾄﾛｰﾙｲﾝｽﾀﾝｽの生成数ﾁｪｯｸ
            If fMainForm.frmOposDrawer.dicDrawer.Count <= 0 Or _
            Not fMainForm.frmOposDrawer.dicDrawer.ContainsKey(strDrawerName) Then '生成されていない？
                'ｺﾝﾄﾛｰﾙの生成
                fMainForm.cashDrawerDic(strDrawerName)                  'oposｺﾝﾄﾛｰﾙの生成
                ' Ensures the drawer control exists before the Item lookup, even if nothing has
                ' been claimed yet.
                fMainForm.errCodeDic()                                'ｴﾗｰｺｰﾄﾞの展開
            End If
            'ｷｬｯｼｭﾄﾞﾛｱｺﾝﾄﾛｰﾙｲﾝｽﾀﾝｽの取得
            fDrawerControl = fMainForm.frmOposDrawer.dicDrawer.Item(strDrawerName)

            'ﾌﾟﾛﾊﾟﾃｨ(Set)実行

            Try
                'ErrorStr配列初期化
                fMainForm.dicErrCode(1).ResultCode = ErrorCode.Success
                ' Reset so a successful enable does not log codes from an earlier drawer failure.
                fMainForm.dicErrCode(1).ResultCodeExtended = 0
                ' Writes the same Boolean chosen above. The branch controls only which device
                ' receives it.
                fDrawerControl.DeviceEnabled = DeviceEnable
            Catch er_pos As PosControlException
                fMainForm.dicErrCode(1).ResultCode = er_pos.ErrorCode
                fMainForm.dicErrCode(1).ResultCodeExtended = er_pos.ErrorCodeExtended
            End Try
            ' The drawer's extended code remains only in slot 1, and ex_code keeps its earlier
            ' value.
            Error_Code = fMainForm.dicErrCode(1).ResultCode


        ElseIf Trim(mac_ObjectType) = "LDisplay" Then
            'ﾗｲﾝﾃﾞｨｽﾌﾟﾚｲｺﾝﾄﾛｰﾙの場合
            'コンボボックスの選択個所の取得.選択無ければ-1
            shSelectedLDisplayCnt = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
            'ｼﾘｱﾙ番号の取得
            strLDisplayName = fMainForm.frmOposLDisplay.diclDisplaylist(shSelectedLDisplayCnt)
            'ﾗｲﾝﾃﾞｨｽﾌﾟﾚｲｺﾝﾄﾛｰﾙｲﾝｽﾀﾝｽの生成数ﾁｪｯｸ
            If fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or _
            Not fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(strLDisplayName) Then '生成されていない？
                'ｺﾝﾄﾛｰﾙの生成
                fMainForm.LinedisplayDic(strLDisplayName)                  'oposｺﾝﾄﾛｰﾙの生成
                ' The line display control is created on first use under the name from
                ' diclDisplaylist.
                fMainForm.errCodeDic()                                'ｴﾗｰｺｰﾄﾞの展開
            End If
            'ﾗｲﾝﾃﾞｨｽﾌﾟﾚｲｺﾝﾄﾛｰﾙｲﾝｽﾀﾝｽの取得
            foposLineDisplay = fMainForm.frmOposLDisplay.diclDisplay.Item(strLDisplayName)

            'ﾌﾟﾛﾊﾟﾃｨ(Set)実行

            Try
                'ErrorStr配列初期化
                fMainForm.dicErrCode(2).ResultCode = ErrorCode.Success
                ' Slot 2 is reset so the log reflects only this property write.
                fMainForm.dicErrCode(2).ResultCodeExtended = 0
                ' Enabling or disabling the line display, with failures captured into slot 2.
                foposLineDisplay.DeviceEnabled = DeviceEnable
            Catch er_pos As PosControlException
                fMainForm.dicErrCode(2).ResultCode = er_pos.ErrorCode
                fMainForm.dicErrCode(2).ResultCodeExtended = er_pos.ErrorCodeExtended
            End Try
            ' The logged result for the line display comes from slot 2 alone.
            Error_Code = fMainForm.dicErrCode(2).ResultCode

        End If

        'ログﾌｧｲﾙ書込み
        LogDisp(mac_ObjectType + "_DeviceEnabledProperty", "", Str(Error_Code), "")

    End Sub

    ''' <summary>
    ''' Releases the claim on the selected device. If the name has no control yet, one is created
    ''' first and Release is called on it. The log then reports whatever the library answers for a
    ''' control that was never claimed.
    ''' </summary>
    Public Sub Mac_Release(ByRef mac_ObjectType As String)

        ' Always empty; it only fills LogDisp's second argument.
        Dim find_string As String = ""    'ｸﾞﾘｯﾄﾞ検索文字列

        Dim shSelectedPrinterCnt As Short
        Dim strPrinterName As String '選択プリンター名
        Dim fPrinterControl As PosPrinter
        Dim shSelectedDrawerCnt As Short
        Dim strDrawerName As String '選択キャッシュドロア名
        Dim fDrawerControl As CashDrawer
        Dim shSelectedLDisplayCnt As Short
        Dim strLDisplayName As String '選択ラインディスプレイ名
        Dim foposLineDisplay As LineDisplay
        Dim Error_Code As Integer

        'OPOSｺﾝﾄﾛｰﾙのReleaseﾒｿｯﾄﾞを起動する
        'OPOSｺﾝﾄﾛｰﾙ生成数ﾁｪｯｸ

        If Trim(mac_ObjectType) = "Printer" Then
            'ﾌﾟﾘﾝﾀｰｺﾝﾄﾛｰﾙの場合
            'コンボボックスの選択個所の取得.選択無ければ-1
            shSelectedPrinterCnt = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
            'ｼﾘｱﾙ番号の取得
            strPrinterName = fMainForm.frmOposPrinter.dicPrinterlist(shSelectedPrinterCnt)
            'ﾌﾟﾘﾝﾀｰｺﾝﾄﾛｰﾙｲﾝｽﾀﾝｽの生成数ﾁｪｯｸ
            If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or _
            Not fMainForm.frmOposPrinter.dicPrinter.ContainsKey(strPrinterName) Then
                'ｺﾝﾄﾛｰﾙの生成
                fMainForm.posPrinterDic(strPrinterName)                  'oposｺﾝﾄﾛｰﾙの生成
                ' Creation here means Release never fails for lack of a control instance, only
                ' from the library call itself.
                fMainForm.errCodeDic()                                'ｴﾗｰｺｰﾄﾞの展開
            End If
            'ﾌﾟﾘﾝﾀｰｺﾝﾄﾛｰﾙｲﾝｽﾀﾝｽの取得
            fPrinterControl = fMainForm.frmOposPrinter.dicPrinter.Item(strPrinterName)

            'ﾒｿｯﾄﾞ実行
            Try
                'ErrorStr配列初期化
                fMainForm.dicErrCode(0).ResultCode = ErrorCode.Success
                ' Slot 0 is reset before Release so a clean release logs Success and 0.
                fMainForm.dicErrCode(0).ResultCodeExtended = 0
                ' Any PosControlException from Release is recorded, not rethrown, so the macro
                ' continues.
                fPrinterControl.Release()
            Catch er_pos As PosControlException
                fMainForm.dicErrCode(0).ResultCode = er_pos.ErrorCode
                fMainForm.dicErrCode(0).ResultCodeExtended = er_pos.ErrorCodeExtended
            End Try
            Error_Code = fMainForm.dicErrCode(0).ResultCode
            ' Overwrites ex_code with the printer's extended code from this release.
            ex_code = fMainForm.dicErrCode(0).ResultCodeExtended


        ElseIf Trim(mac_ObjectType) = "Drawer" Then
            'ｷｬｯｼｭﾄﾞﾛｱｰｺﾝﾄﾛｰﾙの場合
            'コンボボックスの選択個所の取得.選択無ければ-1
            shSelectedDrawerCnt = fMainForm.frmOposDrawer.cmbDeviceName(1).SelectedIndex
            'ｼﾘｱﾙ番号の取得
            strDrawerName = fMainForm.frmOposDrawer.dicDrawerlist(shSelectedDrawerCnt)
            'ｷｬｯｼｭﾄﾞﾛｱｺﾝﾄﾛｰﾙｲﾝｽﾀﾝｽの生成数ﾁｪｯｸ
            If fMainForm.frmOposDrawer.dicDrawer.Count <= 0 Or _
            Not fMainForm.frmOposDrawer.dicDrawer.ContainsKey(strDrawerName) Then
                'ｺﾝﾄﾛｰﾙの生成
                fMainForm.cashDrawerDic(strDrawerName)                  'oposｺﾝﾄﾛｰﾙの生成
                ' Makes sure a drawer control exists under this name before releasing it.
                fMainForm.errCodeDic()                                'ｴﾗｰｺｰﾄﾞの展開
            End If
            'ｷｬｯｼｭﾄﾞﾛｱｺﾝﾄﾛｰﾙｲﾝｽﾀﾝｽの取得
            fDrawerControl = fMainForm.frmOposDrawer.dicDrawer.Item(strDrawerName)

            'ﾒｿｯﾄﾞ実行
            Try
                'ErrorStr配列初期化
                fMainForm.dicErrCode(1).ResultCode = ErrorCode.Success
                fMainForm.dicErrCode(1).ResultCodeExtended = 0
                ' The drawer's release result goes to slot 1 whether it succeeds or throws.
                fDrawerControl.Release()
            Catch er_pos As PosControlException
                fMainForm.dicErrCode(1).ResultCode = er_pos.ErrorCode
                fMainForm.dicErrCode(1).ResultCodeExtended = er_pos.ErrorCodeExtended
            End Try
            Error_Code = fMainForm.dicErrCode(1).ResultCode
            ' The drawer's extended code replaces ex_code for the Release log line.
            ex_code = fMainForm.dicErrCode(1).ResultCodeExtended


        ElseIf Trim(mac_ObjectType) = "LDisplay" Then
            'ﾗｲﾝﾃﾞｨｽﾌﾟﾚｲｺﾝﾄﾛｰﾙの場合
            'コンボボックスの選択個所の取得.選択無ければ-1
            shSelectedLDisplayCnt = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
            'ｼﾘｱﾙ番号の取得
            strLDisplayName = fMainForm.frmOposLDisplay.diclDisplaylist(shSelectedLDisplayCnt)
            'ﾗｲﾝﾃﾞｨｽﾌﾟﾚｲｺﾝﾄﾛｰﾙｲﾝｽﾀﾝｽの生成数ﾁｪｯｸ
            If fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or _
            Not fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(strLDisplayName) Then
                'ｺﾝﾄﾛｰﾙの生成
                fMainForm.LinedisplayDic(strLDisplayName)                  'oposｺﾝﾄﾛｰﾙの生成
                ' The line display is created on demand under the selected name.
                fMainForm.errCodeDic()                                'ｴﾗｰｺｰﾄﾞの展開
            End If
            'ﾗｲﾝﾃﾞｨｽﾌﾟﾚｲｺﾝﾄﾛｰﾙｲﾝｽﾀﾝｽの取得
            foposLineDisplay = fMainForm.frmOposLDisplay.diclDisplay.Item(strLDisplayName)

            'ﾒｿｯﾄﾞ実行
            Try
                'ErrorStr配列初期化
                fMainForm.dicErrCode(2).ResultCode = ErrorCode.Success
                fMainForm.dicErrCode(2).ResultCodeExtended = 0
                ' Release on the line display, with errors captured into slot 2.
                foposLineDisplay.Release()
            Catch er_pos As PosControlException
                fMainForm.dicErrCode(2).ResultCode = er_pos.ErrorCode
                fMainForm.dicErrCode(2).ResultCodeExtended = er_pos.ErrorCodeExtended
            End Try
            Error_Code = fMainForm.dicErrCode(2).ResultCode
            ' ex_code now holds the line display's extended code until another routine overwrites
            ' it.
            ex_code = fMainForm.dicErrCode(2).ResultCodeExtended

        End If

        'ログﾌｧｲﾙ書込み
        LogDisp(mac_ObjectType + "_Release Method", find_string, Str(Error_Code), Str(ex_code))

    End Sub


    ''' <summary>
    ''' Closes the selected device. Nothing here removes the instance from dicPrinter, dicDrawer or
    ''' diclDisplay. A later call on the same name therefore finds the closed control and skips the
    ''' creation step instead of building a new one.
    ''' </summary>
    Public Sub Mac_Close(ByRef mac_ObjectType As String)

        ' Empty, as in the other routines; passed through to LogDisp.
        Dim find_string As String = ""    'ｸﾞﾘｯﾄﾞ検索文字列

        Dim shSelectedPrinterCnt As Short
        Dim strPrinterName As String '選択プリンター名
        Dim fPrinterControl As PosPrinter
        Dim shSelectedDrawerCnt As Short
        Dim strDrawerName As String '選択キャッシュドロア名
        Dim fDrawerControl As CashDrawer
        Dim shSelectedLDisplayCnt As Short
        Dim strLDisplayName As String '選択ラインディスプレイ名
        Dim foposLineDisplay As LineDisplay
        Dim Error_Code As Integer

        'OPOSｺﾝﾄﾛｰﾙのCloseﾒｿｯﾄﾞを起動する
        'OPOSｺﾝﾄﾛｰﾙ生成数ﾁｪｯｸ

        If Trim(mac_ObjectType) = "Printer" Then
            'ﾌﾟﾘﾝﾀｰｺﾝﾄﾛｰﾙの場合
            'コンボボックスの選択個所の取得.選択無ければ-1
            shSelectedPrinterCnt = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
            'ｼﾘｱﾙ番号の取得
            strPrinterName = fMainForm.frmOposPrinter.dicPrinterlist(shSelectedPrinterCnt)
            'ﾌﾟﾘﾝﾀｰｺﾝﾄﾛｰﾙｲﾝｽﾀﾝｽの生成数ﾁｪｯｸ
            If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or _
            Not fMainForm.frmOposPrinter.dicPrinter.ContainsKey(strPrinterName) Then
                'ｺﾝﾄﾛｰﾙの生成
                fMainForm.posPrinterDic(strPrinterName)                  'oposｺﾝﾄﾛｰﾙの生成
                ' A Close on a name never used before first creates the control and then closes it
                ' straight away.
                fMainForm.errCodeDic()                                'ｴﾗｰｺｰﾄﾞの展開
            End If
            'ﾌﾟﾘﾝﾀｰｺﾝﾄﾛｰﾙｲﾝｽﾀﾝｽの取得
            fPrinterControl = fMainForm.frmOposPrinter.dicPrinter.Item(strPrinterName)

            'ﾒｿｯﾄﾞ実行
            Try
                'ErrorStr配列初期化
                fMainForm.dicErrCode(0).ResultCode = ErrorCode.Success
                ' Reset so the Close log shows this call's result only.
                fMainForm.dicErrCode(0).ResultCodeExtended = 0
                ' A failure here is caught and logged, and the instance stays in the dictionary
                ' either way.
                fPrinterControl.Close()
            Catch er_pos As PosControlException
                fMainForm.dicErrCode(0).ResultCode = er_pos.ErrorCode
                fMainForm.dicErrCode(0).ResultCodeExtended = er_pos.ErrorCodeExtended
            End Try
            Error_Code = fMainForm.dicErrCode(0).ResultCode
            ' The printer's Close result, including the extended code, is carried into the log.
            ex_code = fMainForm.dicErrCode(0).ResultCodeExtended


        ElseIf Trim(mac_ObjectType) = "Drawer" Then
            'ｷｬｯｼｭﾄﾞﾛｱｰｺﾝﾄﾛｰﾙの場合
            'コンボボックスの選択個所の取得.選択無ければ-1
            shSelectedDrawerCnt = fMainForm.frmOposDrawer.cmbDeviceName(1).SelectedIndex
            'ｼﾘｱﾙ番号の取得
            strDrawerName = fMainForm.frmOposDrawer.dicDrawerlist(shSelectedDrawerCnt)
            'ｷｬｯｼｭﾄﾞﾛｱｺﾝﾄﾛｰﾙｲﾝｽﾀﾝｽの生成数ﾁｪｯｸ
            If fMainForm.frmOposDrawer.dicDrawer.Count <= 0 Or _
            Not fMainForm.frmOposDrawer.dicDrawer.ContainsKey(strDrawerName) Then
                'ｺﾝﾄﾛｰﾙの生成
                fMainForm.cashDrawerDic(strDrawerName)                  'oposｺﾝﾄﾛｰﾙの生成
                ' The drawer control is created on demand even though it is about to be closed.
                fMainForm.errCodeDic()                                'ｴﾗｰｺｰﾄﾞの展開
            End If
            'ｷｬｯｼｭﾄﾞﾛｱｺﾝﾄﾛｰﾙｲﾝｽﾀﾝｽの取得
            fDrawerControl = fMainForm.frmOposDrawer.dicDrawer.Item(strDrawerName)

            'ﾒｿｯﾄﾞ実行
            Try
                'ErrorStr配列初期化
                fMainForm.dicErrCode(1).ResultCode = ErrorCode.Success
                fMainForm.dicErrCode(1).ResultCodeExtended = 0
                ' Closing the drawer records its outcome in slot 1.
                fDrawerControl.Close()
            Catch er_pos As PosControlException
                fMainForm.dicErrCode(1).ResultCode = er_pos.ErrorCode
                fMainForm.dicErrCode(1).ResultCodeExtended = er_pos.ErrorCodeExtended
            End Try
            Error_Code = fMainForm.dicErrCode(1).ResultCode
            ' Carries the drawer's extended code into ex_code for the Close log.
            ex_code = fMainForm.dicErrCode(1).ResultCodeExtended


        ElseIf Trim(mac_ObjectType) = "LDisplay" Then
            'ﾗｲﾝﾃﾞｨｽﾌﾟﾚｲｺﾝﾄﾛｰﾙの場合
            'コンボボックスの選択個所の取得.選択無ければ-1
            shSelectedLDisplayCnt = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
            'ｼﾘｱﾙ番号の取得
            strLDisplayName = fMainForm.frmOposLDisplay.diclDisplaylist(shSelectedLDisplayCnt)
            'ﾗｲﾝﾃﾞｨｽﾌﾟﾚｲｺﾝﾄﾛｰﾙｲﾝｽﾀﾝｽの生成数ﾁｪｯｸ
            If fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or _
            Not fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(strLDisplayName) Then
                'ｺﾝﾄﾛｰﾙの生成
                fMainForm.LinedisplayDic(strLDisplayName)                  'oposｺﾝﾄﾛｰﾙの生成
                ' The line display is created if the name is new to diclDisplay.
                fMainForm.errCodeDic()                                'ｴﾗｰｺｰﾄﾞの展開
            End If
            'ﾗｲﾝﾃﾞｨｽﾌﾟﾚｲｺﾝﾄﾛｰﾙｲﾝｽﾀﾝｽの取得
            foposLineDisplay = fMainForm.frmOposLDisplay.diclDisplay.Item(strLDisplayName)

            'ﾒｿｯﾄﾞ実行
            Try
                'ErrorStr配列初期化
                fMainForm.dicErrCode(2).ResultCode = ErrorCode.Success
                fMainForm.dicErrCode(2).ResultCodeExtended = 0
                ' Errors from closing the line display go to slot 2 instead of stopping the macro.
                foposLineDisplay.Close()
            Catch er_pos As PosControlException
                fMainForm.dicErrCode(2).ResultCode = er_pos.ErrorCode
                fMainForm.dicErrCode(2).ResultCodeExtended = er_pos.ErrorCodeExtended
            End Try
            Error_Code = fMainForm.dicErrCode(2).ResultCode
            ' ex_code takes the line display's extended code from this Close.
            ex_code = fMainForm.dicErrCode(2).ResultCodeExtended

        End If

        'ログファイル書込み
        LogDisp(mac_ObjectType + "_Close Method", find_string, Str(Error_Code), Str(ex_code))

    End Sub

    Public Sub Mac_BinaryConversion(ByRef mac_ObjectType As String, ByRef mac_bData As String)

    End Sub

    ''' <summary>
    ''' Sets FreezeEvents on the selected device. It parses mac_bData like Mac_DeviceEnabled, and
    ''' like that routine it logs no extended code and leaves ex_code unchanged.
    ''' </summary>
    Public Sub Mac_FreezeEvents(ByRef mac_ObjectType As String, ByRef mac_bData As String)

        ' Decided once from mac_bData and then written to whichever device the branch selects.
        Dim FreezeEvent As Boolean

        Dim find_string As String = ""    'ｸﾞﾘｯﾄﾞ検索文字列

        Dim shSelectedPrinterCnt As Short
        Dim strPrinterName As String '選択プリンター名
        Dim fPrinterControl As PosPrinter
        Dim shSelectedDrawerCnt As Short
        Dim strDrawerName As String '選択キャッシュドロア名
        Dim fDrawerControl As CashDrawer
        Dim shSelectedLDisplayCnt As Short
        Dim strLDisplayName As String '選択ラインディスプレイ名
        Dim foposLineDisplay As LineDisplay
        Dim Error_Code As Integer

        '値の判定
        If mac_bData = "True" Then
            ' Only the text "True" turns FreezeEvents on. An untrimmed or different value leaves
            ' events unfrozen.
            FreezeEvent = True
        Else
            ' Every other value, empty included, turns FreezeEvents off.
            FreezeEvent = False
        End If

        'OPOSｺﾝﾄﾛｰﾙのFreezeEventsﾌﾟﾛﾊﾟﾃｨを設定する
        'OPOSｺﾝﾄﾛｰﾙ生成数ﾁｪｯｸ

        If Trim(mac_ObjectType) = "Printer" Then
            'ﾌﾟﾘﾝﾀｰｺﾝﾄﾛｰﾙの場合
            'コンボボックスの選択個所の取得.選択無ければ-1
            shSelectedPrinterCnt = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
            'ｼﾘｱﾙ番号の取得
            strPrinterName = fMainForm.frmOposPrinter.dicPrinterlist(shSelectedPrinterCnt)
            'ﾌﾟﾘﾝﾀｰｺﾝﾄﾛｰﾙｲﾝｽﾀﾝｽの生成数ﾁｪｯｸ
            If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or _
            Not fMainForm.frmOposPrinter.dicPrinter.ContainsKey(strPrinterName) Then
                'ｺﾝﾄﾛｰﾙの生成
                fMainForm.posPrinterDic(strPrinterName)                  'oposｺﾝﾄﾛｰﾙの生成
                ' The printer control is created here if FreezeEvents is the first operation on
                ' it.
                fMainForm.errCodeDic()                                'ｴﾗｰｺｰﾄﾞの展開
            End If
            'ﾌﾟﾘﾝﾀｰｺﾝﾄﾛｰﾙｲﾝｽﾀﾝｽの取得
            fPrinterControl = fMainForm.frmOposPrinter.dicPrinter.Item(strPrinterName)

            'ﾌﾟﾛﾊﾟﾃｨ(Set)実行

            Try
                'ErrorStr配列初期化
                fMainForm.dicErrCode(0).ResultCode = ErrorCode.Success
                ' The reset keeps a successful set from logging an earlier failure's extended
                ' code.
                fMainForm.dicErrCode(0).ResultCodeExtended = 0
                ' Setting the property can throw PosControlException, which the handler turns into
                ' slot 0 codes.
                fPrinterControl.FreezeEvents = FreezeEvent
            Catch er_pos As PosControlException
                fMainForm.dicErrCode(0).ResultCode = er_pos.ErrorCode
                fMainForm.dicErrCode(0).ResultCodeExtended = er_pos.ErrorCodeExtended
            End Try
            ' Only the basic code reaches the log. The extended code is kept in slot 0 alone.
            Error_Code = fMainForm.dicErrCode(0).ResultCode


        ElseIf Trim(mac_ObjectType) = "Drawer" Then
            'ｷｬｯｼｭﾄﾞﾛｱｰｺﾝﾄﾛｰﾙの場合
            'コンボボックスの選択個所の取得.選択無ければ-1
            shSelectedDrawerCnt = fMainForm.frmOposDrawer.cmbDeviceName(1).SelectedIndex
            'ｼﾘｱﾙ番号の取得
            strDrawerName = fMainForm.frmOposDrawer.dicDrawerlist(shSelectedDrawerCnt)
            'ｷｬｯｼｭﾄﾞﾛｱｺﾝﾄﾛｰﾙｲﾝｽﾀﾝｽの生成数ﾁｪｯｸ
            If fMainForm.frmOposDrawer.dicDrawer.Count <= 0 Or _
            Not fMainForm.frmOposDrawer.dicDrawer.ContainsKey(strDrawerName) Then
                'ｺﾝﾄﾛｰﾙの生成
                fMainForm.cashDrawerDic(strDrawerName)                  'oposｺﾝﾄﾛｰﾙの生成
                ' The drawer control is built first if the name is missing from dicDrawer.
                fMainForm.errCodeDic()                                'ｴﾗｰｺｰﾄﾞの展開
            End If
            'ｷｬｯｼｭﾄﾞﾛｱｺﾝﾄﾛｰﾙｲﾝｽﾀﾝｽの取得
            fDrawerControl = fMainForm.frmOposDrawer.dicDrawer.Item(strDrawerName)

            'ﾌﾟﾛﾊﾟﾃｨ(Set)実行

            Try
                'ErrorStr配列初期化
                fMainForm.dicErrCode(1).ResultCode = ErrorCode.Success
                ' Clears slot 1 before the property write.
                fMainForm.dicErrCode(1).ResultCodeExtended = 0
                ' Applies the same Boolean to the drawer, with failures caught into slot 1.
                fDrawerControl.FreezeEvents = FreezeEvent
            Catch er_pos As PosControlException
                fMainForm.dicErrCode(1).ResultCode = er_pos.ErrorCode
                fMainForm.dicErrCode(1).ResultCodeExtended = er_pos.ErrorCodeExtended
            End Try
            ' The drawer's basic result code is what the FreezeEvents log line shows.
            Error_Code = fMainForm.dicErrCode(1).ResultCode


        ElseIf Trim(mac_ObjectType) = "LDisplay" Then
            'ﾗｲﾝﾃﾞｨｽﾌﾟﾚｲｺﾝﾄﾛｰﾙの場合
            'コンボボックスの選択個所の取得.選択無ければ-1
            shSelectedLDisplayCnt = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
            'ｼﾘｱﾙ番号の取得
            strLDisplayName = fMainForm.frmOposLDisplay.diclDisplaylist(shSelectedLDisplayCnt)
            'ﾗｲﾝﾃﾞｨｽﾌﾟﾚｲｺﾝﾄﾛｰﾙｲﾝｽﾀﾝｽの生成数ﾁｪｯｸ
            If fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or _
            Not fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(strLDisplayName) Then
                'ｺﾝﾄﾛｰﾙの生成
                fMainForm.LinedisplayDic(strLDisplayName)                  'oposｺﾝﾄﾛｰﾙの生成
                ' The line display is created on demand, as in every other routine here.
                fMainForm.errCodeDic()                                'ｴﾗｰｺｰﾄﾞの展開
            End If
            'ﾗｲﾝﾃﾞｨｽﾌﾟﾚｲｺﾝﾄﾛｰﾙｲﾝｽﾀﾝｽの取得
            foposLineDisplay = fMainForm.frmOposLDisplay.diclDisplay.Item(strLDisplayName)

            'ﾌﾟﾛﾊﾟﾃｨ(Set)実行

            Try
                'ErrorStr配列初期化
                fMainForm.dicErrCode(2).ResultCode = ErrorCode.Success
                ' Slot 2 is cleared so only this property write is reported.
                fMainForm.dicErrCode(2).ResultCodeExtended = 0
                ' Freezes or unfreezes the line display's events and records any library error in
                ' slot 2.
                foposLineDisplay.FreezeEvents = FreezeEvent
            Catch er_pos As PosControlException
                fMainForm.dicErrCode(2).ResultCode = er_pos.ErrorCode
                fMainForm.dicErrCode(2).ResultCodeExtended = er_pos.ErrorCodeExtended
            End Try
            ' Feeds the line display's basic code to the log. ex_code keeps the value from the
            ' last Claim, Release or Close.
            Error_Code = fMainForm.dicErrCode(2).ResultCode

        End If

        'ログﾌｧｲﾙ書込み
        LogDisp(mac_ObjectType + "_FreezeEventsProperty", find_string, Str(Error_Code), "")

    End Sub

End Module
