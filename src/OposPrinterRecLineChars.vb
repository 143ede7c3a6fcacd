''' <summary>
''' Sets the receipt station's characters per line on the printer chosen in the first device combo
''' box to the caller's Length. The printer is resolved through the shared dictionaries and slot 0
''' of the error-code dictionary is cleared first. If the library raises a PosControlException, its
''' codes go into that slot. The value is then read back and logged to the results list with the
''' time and the error code. If reading it back also fails, the log line omits the value. Length is
''' not changed, and no OposResult call is made.
''' </summary>
Module OposPrinterRecLineChars

    Public Sub OPOS_PRINTER_RECLINECHARS_RW(ByRef Length As Integer)

        Dim PrinterClass As Microsoft.PointOfService.PosPrinter
        Dim PrinterName As String
        Dim PrinterNo As Short
        Dim Pex As Microsoft.PointOfService.PosControlException

        PrinterNo = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
        PrinterName = fMainForm.frmOposPrinter.dicPrinterlist.Item(PrinterNo)
        If (fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or _
            Not fMainForm.frmOposPrinter.dicPrinter.ContainsKey(PrinterName)) Then

            Call fMainForm.posPrinterDic(PrinterName)
            Call fMainForm.errCodeDic()
        End If
        PrinterClass = fMainForm.frmOposPrinter.dicPrinter.Item(PrinterName)

        Try
            fMainForm.dicErrCode.Item(0).ResultCode = 0
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = 0
            PrinterClass.RecLineChars = Length
        Catch ex As Microsoft.PointOfService.PosControlException
            Pex = ex
            fMainForm.dicErrCode.Item(0).ResultCode = Pex.ErrorCode
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = Pex.ErrorCodeExtended
        End Try

        Try
            fMainForm.frmOposResults.Results.Items.Add(TimeOfDay & " PrinterRecLineChars-> " & _
                                                                     PrinterClass.RecLineChars.ToString & _
                                                                     "::EC=" & fMainForm.dicErrCode.Item(0).ResultCode.ToString)
        Catch ex As Microsoft.PointOfService.PosControlException
            Pex = ex
            fMainForm.frmOposResults.Results.Items.Add(TimeOfDay & " PrinterRecLineChars-> " & _
                                                                      "::EC=" & fMainForm.dicErrCode.Item(0).ResultCode.ToString)
        End Try

    End Sub

End Module
