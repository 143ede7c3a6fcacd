Imports Microsoft.PointOfService

''' <summary>
''' Closes the device selected on each form. Index 0, 1 and 2 of cmbDeviceName and dicErrCode select
''' the printer, drawer and display respectively.
''' </summary>
Module OposClose

    ''' <summary>
    ''' Printer Close
    ''' </summary>
    Public Sub OPOS_PRINTER_CLOSE()
        Dim strLogical As String
        Dim clsClose As PosPrinter

        ' The combo box position picks the logical name, and that name is the key for the printer
        ' control in dicPrinter.
        strLogical = fMainForm.frmOposPrinter.dicPrinterlist(fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex)

        ' A control is created, and errCodeDic run, only when no control exists under this name;
        ' otherwise the stored object is reused with whatever state earlier calls left.
        If (fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or Not fMainForm.frmOposPrinter.dicPrinter.ContainsKey(strLogical)) Then
            Call fMainForm.posPrinterDic(strLogical)
            Call fMainForm.errCodeDic()
        End If

        ' Close leaves the object in dicPrinter, so a later call on the same name finds this
        ' closed instance rather than a new one.
        clsClose = fMainForm.frmOposPrinter.dicPrinter(strLogical)
        Try
            ' Both codes are reset first, so a Close that succeeds is reported as 0 rather than
            ' with codes left by an earlier failure.
            fMainForm.dicErrCode(0).ResultCode = 0
            fMainForm.dicErrCode(0).ResultCodeExtended = 0

            clsClose.Close()

        Catch exp As Microsoft.PointOfService.PosControlException
            ' Only PosControlException is turned into codes; any other exception leaves the sub
            ' before OposResult runs.
            fMainForm.dicErrCode(0).ResultCode = exp.ErrorCode
            fMainForm.dicErrCode(0).ResultCodeExtended = exp.ErrorCodeExtended

        End Try

        ' Only the result code is reported here; the extended code stays in slot 0 of dicErrCode.
        Call OposResult("PRN", "PrinterClose", fMainForm.dicErrCode(0).ResultCode, 1)
    End Sub

    ''' <summary>
    ''' Drawer Close
    ''' </summary>
    Public Sub OPOS_DRAWER_CLOSE()
        Dim strLogical As String
        Dim clsClose As CashDrawer

        strLogical = fMainForm.frmOposDrawer.dicDrawerlist(fMainForm.frmOposDrawer.cmbDeviceName(1).SelectedIndex)

        ' Same lookup and creation-on-first-use rule as the printer, using dicDrawer.
        If (fMainForm.frmOposDrawer.dicDrawer.Count <= 0 Or Not fMainForm.frmOposDrawer.dicDrawer.ContainsKey(strLogical)) Then
            Call fMainForm.cashDrawerDic(strLogical)
            Call fMainForm.errCodeDic()
        End If

        clsClose = fMainForm.frmOposDrawer.dicDrawer(strLogical)
        Try
            ' Slot 1 holds the drawer's codes, just as slot 0 holds the printer's.
            fMainForm.dicErrCode(1).ResultCode = 0
            fMainForm.dicErrCode(1).ResultCodeExtended = 0

            clsClose.Close()

        Catch exp As Microsoft.PointOfService.PosControlException
            fMainForm.dicErrCode(1).ResultCode = exp.ErrorCode
            fMainForm.dicErrCode(1).ResultCodeExtended = exp.ErrorCodeExtended

        End Try

        Call OposResult("DRW", "DrawerClose", fMainForm.dicErrCode(1).ResultCode, 1)
    End Sub

    ''' <summary>
    ''' Display Close
    ''' </summary>
    Public Sub OPOS_LDISPLAY_CLOSE()
        Dim strLogical As String
        Dim clsClose As LineDisplay

        strLogical = fMainForm.frmOposLDisplay.diclDisplaylist(fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex)

        ' Same lookup and creation rule, using diclDisplay.
        If (fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or Not fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(strLogical)) Then
            Call fMainForm.LinedisplayDic(strLogical)
            Call fMainForm.errCodeDic()
        End If

        clsClose = fMainForm.frmOposLDisplay.diclDisplay(strLogical)
        Try
            ' Slot 2 holds the display's codes.
            fMainForm.dicErrCode(2).ResultCode = 0
            fMainForm.dicErrCode(2).ResultCodeExtended = 0

            clsClose.Close()

        Catch exp As Microsoft.PointOfService.PosControlException
            fMainForm.dicErrCode(2).ResultCode = exp.ErrorCode
            fMainForm.dicErrCode(2).ResultCodeExtended = exp.ErrorCodeExtended

        End Try

        ' As with the printer and drawer, the extended code is kept but not reported.
        Call OposResult("DSP", "DisplayClose", fMainForm.dicErrCode(2).ResultCode, 1)
    End Sub

End Module
