''' <summary>
''' Cuts the paper on the selected printer by the caller's CutRatio and reports the result code
''' under the PRN CutPaper label. It finds the control from the combo box selection and builds it if
''' missing, exactly as the other printer routines do.
''' </summary>
Module OposPrinterCutPaper
    ' Description : Paper cutting
    '------------------------------------------------------------------------
    'Paper cutting
    ' 
    'Arguments
    ' CutRatio      - Sequence setting value
    '------------------------------------------------------------------------
    Public Sub OPOS_PRINTER_CUTPAPER(ByRef CutRatio As Integer)
        ' DESCRIPTION
        '   (Command) For paper cutting
        '   Arguments 
        '       CutRatio    - Sequence setting value 
        ' RETURN
        '   Paper cutting
        Dim strLogicalName As String
        Dim ArryIndex As Short
        Dim objPosPrinter As Microsoft.PointOfService.PosPrinter
        Dim PosControlEx As Microsoft.PointOfService.PosControlException

        'Get Logical Device Name
        ArryIndex = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
        strLogicalName = fMainForm.frmOposPrinter.dicPrinterlist(ArryIndex)
        If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or Not fMainForm.frmOposPrinter.dicPrinter.ContainsKey(strLogicalName) Then
            fMainForm.posPrinterDic(strLogicalName)
            fMainForm.errCodeDic()
        End If
        objPosPrinter = fMainForm.frmOposPrinter.dicPrinter.Item(strLogicalName)
        ' CutRatio passes through CStr and Val before CutPaper. For example, 50 becomes "50", then
        ' 50.0, then 50 again as the integer percentage argument, so the value reaches the printer
        ' unchanged.
        Try

            ' The error slot is reset before cutting so the report covers only this call.
            fMainForm.dicErrCode.Item(0).ResultCode = Microsoft.PointOfService.ErrorCode.Success
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = 0
            'CutPaper Execute
            objPosPrinter.CutPaper(Val(CStr(CutRatio)))
        Catch ex As Microsoft.PointOfService.PosControlException
            PosControlEx = ex
            fMainForm.dicErrCode.Item(0).ResultCode = PosControlEx.ErrorCode
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = PosControlEx.ErrorCodeExtended
        End Try
        Dim ErrResult As ErrorInfo
        ErrResult = fMainForm.dicErrCode.Item(0)
        ' Only the main result code is reported; the extended code kept in the slot is not passed
        ' on.
        OposResult("PRN", "CutPaper", ErrResult.ResultCode, 0)

    End Sub
End Module
