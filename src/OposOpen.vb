Imports Microsoft.PointOfService

''' <summary>
''' Opens the device selected on each form. Index 0, 1 and 2 of cmbDeviceName and dicErrCode select
''' the printer, drawer and display respectively.
''' </summary>
Module OposOpen

    ''' <summary>
    ''' Printer Open
    ''' </summary>
    Public Sub OPOS_PRINTER_OPEN(ByRef strDeviceName As String)
        Dim strLogical As String
        Dim clsOpen As PosPrinter

        ' The combo's selected position is the key into dicPrinterlist, so choosing the second
        ' entry looks up key 1 and yields that printer's logical name.
        strLogical = fMainForm.frmOposPrinter.dicPrinterlist(fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex)

        ' Or evaluates both sides; either an empty dictionary or a missing name leads to building
        ' the printer entry for this name, then calling errCodeDic.
        If (fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or Not fMainForm.frmOposPrinter.dicPrinter.ContainsKey(strLogical)) Then
            Call fMainForm.posPrinterDic(strLogical)
            Call fMainForm.errCodeDic()
        End If

        ' The lookup relies on the block above having added strLogical when it was absent.
        clsOpen = fMainForm.frmOposPrinter.dicPrinter(strLogical)
        Try
            ' Codes are zeroed before Open so a success reports 0 rather than the previous
            ' command's result.
            fMainForm.dicErrCode(0).ResultCode = 0
            fMainForm.dicErrCode(0).ResultCodeExtended = 0

            clsOpen.Open()

        Catch exp As Microsoft.PointOfService.PosControlException
            ' Only PosControlException is caught; its codes replace the zeros, and any other
            ' exception leaves this routine before OposResult runs.
            fMainForm.dicErrCode(0).ResultCode = exp.ErrorCode
            fMainForm.dicErrCode(0).ResultCodeExtended = exp.ErrorCodeExtended

        End Try

        ' Reached after success or a caught error, passing whichever ResultCode was left in slot
        ' 0.
        Call OposResult("PRN", "PrinterOpen", fMainForm.dicErrCode(0).ResultCode, 1)
    End Sub

    ''' <summary>
    ''' Drawer Open
    ''' </summary>
    Public Sub OPOS_DRAWER_OPEN(ByRef strDeviceName As String)
        Dim strLogical As String
        Dim clsOpen As CashDrawer

        ' Same steps as the printer routine, using combo 1, the drawer dictionaries and error slot
        ' 1.
        strLogical = fMainForm.frmOposDrawer.dicDrawerlist(fMainForm.frmOposDrawer.cmbDeviceName(1).SelectedIndex)

        If (fMainForm.frmOposDrawer.dicDrawer.Count <= 0 Or Not fMainForm.frmOposDrawer.dicDrawer.ContainsKey(strLogical)) Then
            Call fMainForm.cashDrawerDic(strLogical)
            Call fMainForm.errCodeDic()
        End If

        clsOpen = fMainForm.frmOposDrawer.dicDrawer(strLogical)
        Try
            fMainForm.dicErrCode(1).ResultCode = 0
            fMainForm.dicErrCode(1).ResultCodeExtended = 0

            clsOpen.Open()

        Catch exp As Microsoft.PointOfService.PosControlException
            fMainForm.dicErrCode(1).ResultCode = exp.ErrorCode
            fMainForm.dicErrCode(1).ResultCodeExtended = exp.ErrorCodeExtended

        End Try

        Call OposResult("DRW", "DrawerOpen", fMainForm.dicErrCode(1).ResultCode, 1)
    End Sub

    ''' <summary>
    ''' Display Open
    ''' </summary>
    Public Sub OPOS_LDISPLAY_OPEN(ByRef strDeviceName As String)
        Dim strLogical As String
        Dim clsOpen As LineDisplay

        ' Same steps again for the line display, with combo 2 and error slot 2.
        strLogical = fMainForm.frmOposLDisplay.diclDisplaylist(fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex)

        If (fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or Not fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(strLogical)) Then
            Call fMainForm.LinedisplayDic(strLogical)
            Call fMainForm.errCodeDic()
        End If

        clsOpen = fMainForm.frmOposLDisplay.diclDisplay(strLogical)
        Try
            fMainForm.dicErrCode(2).ResultCode = 0
            fMainForm.dicErrCode(2).ResultCodeExtended = 0

            clsOpen.Open()

        Catch exp As Microsoft.PointOfService.PosControlException
            fMainForm.dicErrCode(2).ResultCode = exp.ErrorCode
            fMainForm.dicErrCode(2).ResultCodeExtended = exp.ErrorCodeExtended

        End Try

        ' Reports the code left in slot 2, which is zero when Open succeeded.
        Call OposResult("DSP", "DisplayOpen", fMainForm.dicErrCode(2).ResultCode, 1)
    End Sub

End Module
