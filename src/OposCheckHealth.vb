' Runs a POS for .NET CheckHealth on the selected printer or line display and passes the outcome
' to OposReturnValueResulCode.CheckHealthResult. Each routine resolves a device key from a combo
' box index, and has fMainForm create the device entry and the error-code table when the key is
' absent. It then picks a method label from the level and clears its error slot in
' fMainForm.dicErrCode: slot 0 for the printer, slot 2 for the display. If the check throws, the
' exception codes are stored in that slot and the result string stays empty.
Imports System
Imports Microsoft.Win32
Imports Microsoft.PointOfService

Module OposCheckHealth
    ''' <summary>
    ''' [OPOSプリンター] 印刷装置健康度チェック機能
    ''' </summary>
    ''' <param name="lngLevel"></param>
    ''' <remarks></remarks>
    Public Sub OPOS_PRINTER_CHECKHEALTH(ByRef lngLevel As HealthCheckLevel)
        Dim posPri As PosPrinter
        Dim strRet As String = "" '値取得
        Dim strMethodName As String
        Dim intInst As Short = CShort(fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex)
        Dim key As String = fMainForm.frmOposPrinter.dicPrinterlist(intInst)

        ' Item(key) below reads the entry directly, so it relies on posPrinterDic having added it
        ' whenever the dictionary is empty or lacks the key.
        If ((fMainForm.frmOposPrinter.dicPrinter.Count <= 0) Or _
            (Not fMainForm.frmOposPrinter.dicPrinter.ContainsKey(key))) Then

            ' プリンターの dicPrinter 追加/初期化
            fMainForm.posPrinterDic(key)
            ' システムエラーコードテーブル
            fMainForm.errCodeDic()
        End If
        posPri = fMainForm.frmOposPrinter.dicPrinter.Item(key)

        ' The label is built from the level, so Interactive gives CheckHelth_Interactive, and any
        ' other value gets the bare prefix CheckHelth_.
        Select Case lngLevel
            Case HealthCheckLevel.Internal
                strMethodName = "CheckHelth_Internal"
            Case HealthCheckLevel.External
                strMethodName = "CheckHelth_External"
            Case HealthCheckLevel.Interactive
                strMethodName = "CheckHelth_Interactive"
            Case Else
                strMethodName = "CheckHelth_"
        End Select

        ' Resetting slot 0 to Success and 0 before the call means a successful check does not
        ' report error codes left there by an earlier operation.
        Try
            ' 健康度チェック実行
            fMainForm.dicErrCode.Item(0).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = 0
            strRet = posPri.CheckHealth(lngLevel)

        Catch ex As PosControlException
            ' POSエラー
            fMainForm.dicErrCode.Item(0).ResultCode = ex.ErrorCode
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = ex.ErrorCodeExtended
        End Try

        ' Call 元に返却する内容の有無チェック
        Call OposReturnValueResulCode.CheckHealthResult( _
                        "PRN", strMethodName, _
                        fMainForm.dicErrCode.Item(0).ResultCode, _
                        fMainForm.dicErrCode.Item(0).ResultCodeExtended, strRet)

    End Sub


    ''' <summary>
    '''  [OPOS客表示機]健康度チェックメソッド
    ''' </summary>
    ''' <param name="lngLevel"></param>
    ''' <remarks></remarks>
    Public Sub OPOS_LDISPLAY_CHECKHEALTH(ByRef lngLevel As Object)
        Dim objPos As LineDisplay
        Dim strRet As String = "" '値取得
        Dim strMethodName As String
        Dim intInst As Short = CShort(fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex)
        Dim key As String = fMainForm.frmOposLDisplay.diclDisplaylist(intInst)


        ' This does the same lazy creation as the printer routine, but through LinedisplayDic and
        ' the display's own dictionaries.
        If ((fMainForm.frmOposLDisplay.diclDisplay.Count <= 0) Or _
            (Not fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(key))) Then

            ' ラインディスプレイの diclDisplay 追加/初期化
            fMainForm.LinedisplayDic(key)
            ' システムエラーコードテーブル
            fMainForm.errCodeDic()
        End If
        objPos = fMainForm.frmOposLDisplay.diclDisplay.Item(key)

        ' The level arrives as Object and is compared with the plain numbers 1, 2 and 3, which map
        ' to Internal, External and Interactive.
        Select Case lngLevel
            Case 1
                strMethodName = "CheckHelth_Internal"
            Case 2
                strMethodName = "CheckHelth_External"
            Case 3
                strMethodName = "CheckHelth_Interactive"
            Case Else
                strMethodName = "CheckHelth_"
        End Select


        Try
            ' 健康度チェック実行
            fMainForm.dicErrCode.Item(2).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode.Item(2).ResultCodeExtended = 0
            ' The Object level goes through CInt before the cast, so a value that cannot convert
            ' to Integer throws an InvalidCastException rather than a PosControlException.
            strRet = objPos.CheckHealth(CType(CInt(lngLevel), HealthCheckLevel))
        Catch ex As PosControlException
            ' POSエラー
            fMainForm.dicErrCode.Item(2).ResultCode = ex.ErrorCode
            fMainForm.dicErrCode.Item(2).ResultCodeExtended = ex.ErrorCodeExtended
        End Try

        ' Call 元に返却する内容の有無チェック
        Call OposReturnValueResulCode.CheckHealthResult( _
                        "DSP", strMethodName, _
                        fMainForm.dicErrCode.Item(2).ResultCode, _
                        fMainForm.dicErrCode.Item(2).ResultCodeExtended, strRet)
    End Sub

End Module
