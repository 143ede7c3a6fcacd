''' <summary>
''' Prints a bitmap file on the printer chosen in the first device combo box through
''' PosPrinter.PrintBitmap. The printer object comes from a shared dictionary keyed by name, which
''' is rebuilt when it is empty or lacks that name. The user then picks a file, and the alignment
''' option buttons set the alignment value. Slot 0 of the shared error-code dictionary is cleared
''' before the call and overwritten from any PosControlException. Only its ResultCode is then passed
''' on to OposResult.
''' </summary>
Module OposPrinterPrintBitmap

    Public Sub OPOS_PRINTER_PRINTBITMAP()

        Dim ErrCode As Integer
        Dim PrinterNo As Short
        Dim PrinterName As String
        Dim objPrinter As Microsoft.PointOfService.PosPrinter
        Dim Align As String
        Dim PrintAlign As String = ""
        Dim PosEx As Microsoft.PointOfService.PosControlException

        PrinterNo = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
        PrinterName = fMainForm.frmOposPrinter.dicPrinterlist.Item(PrinterNo)
        If (fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or _
            Not fMainForm.frmOposPrinter.dicPrinter.ContainsKey(PrinterName)) Then

            Call fMainForm.posPrinterDic(PrinterName)
            Call fMainForm.errCodeDic()
        End If
        objPrinter = fMainForm.frmOposPrinter.dicPrinter.Item(PrinterName)

        ErrCode = OpenFileDialog("Bitmap Files (*.bmp)" & vbNullChar & _
                                 "*.bmp" & vbNullChar & "All Files (*.*)" & _
                                 vbNullChar & "*.*" & vbNullChar, _
                                 My.Application.Info.DirectoryPath & "\Bitmap\", _
                                 My.Resources.str2001)
        ' A zero return from the dialog ends the routine with nothing printed.
        If ErrCode = 0 Then Exit Sub

        ' Later checks override earlier ones; -1, -2 and -3 are the library's left, centre and
        ' right bitmap alignment values.
        If fMainForm.frmOposPrinter.optRightEndAlignment.Checked Then PrintAlign = CStr(-3)
        If fMainForm.frmOposPrinter.optCentering.Checked Then PrintAlign = CStr(-2)
        If fMainForm.frmOposPrinter.optLeftEndAlignment.Checked Then PrintAlign = CStr(-1)

        Try
            fMainForm.dicErrCode.Item(0).ResultCode = 0
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = 0
            ' -11 is the library's value for printing the bitmap at its own width.
            objPrinter.PrintBitmap(PrintStation, strDataPath, -11, CInt(PrintAlign))
        Catch ex As Microsoft.PointOfService.PosControlException
            PosEx = ex
            fMainForm.dicErrCode.Item(0).ResultCode = PosEx.ErrorCode
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = PosEx.ErrorCodeExtended
        End Try
        Dim ErrObjectName As String = "PRN"
        Dim ErrFunctionname As String = "PrintBitmap"
        Call OposReturnValueResulCode.OposResult( _
             ErrObjectName, ErrFunctionname, _
             fMainForm.dicErrCode.Item(0).ResultCode, _
             0)
    End Sub

End Module
