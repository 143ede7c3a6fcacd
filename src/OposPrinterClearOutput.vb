''' <summary>
''' Clears pending output on the selected printer and reports the result code under the PRN
''' ClearOutput label.
''' </summary>
Module OposPrinterClearOutput

    Public Sub OPOS_PRINTER_CLEAROUTPUT()
        Dim strLogicalName As String
        Dim ArryIndex As Short
        Dim objPosPrinter As Microsoft.PointOfService.PosPrinter
        Dim PosControlEx As Microsoft.PointOfService.PosControlException
        Dim ErrResult As ErrorInfo

        ArryIndex = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
        ' With no printer configured nothing is selected and there is no output to clear.
        If ArryIndex < 0 Then Exit Sub
        strLogicalName = fMainForm.frmOposPrinter.dicPrinterlist(ArryIndex)
        If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or Not fMainForm.frmOposPrinter.dicPrinter.ContainsKey(strLogicalName) Then
            fMainForm.posPrinterDic(strLogicalName)
            fMainForm.errCodeDic()
        End If

        objPosPrinter = fMainForm.frmOposPrinter.dicPrinter.Item(strLogicalName)
        Try

            ' The printer's error slot is reset first so a successful clear reports Success. A
            ' PosControlException replaces it with the control's codes.
            fMainForm.dicErrCode.Item(0).ResultCode = Microsoft.PointOfService.ErrorCode.Success
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = 0
            objPosPrinter.ClearOutput()
        Catch ex As Microsoft.PointOfService.PosControlException
            PosControlEx = ex
            fMainForm.dicErrCode.Item(0).ResultCode = PosControlEx.ErrorCode
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = PosControlEx.ErrorCodeExtended
        End Try
        ErrResult = fMainForm.dicErrCode.Item(0)
        ' Only ResultCode goes to OposResult; the last argument is the literal 0, not the stored
        ' extended code.
        OposResult("PRN", "ClearOutput", ErrResult.ResultCode, 0)

    End Sub
End Module
