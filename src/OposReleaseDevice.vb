''' <summary>
''' Releases exclusive access on the printer, cash drawer or line display chosen on its form,
''' through the POS for .NET Release call. Each routine first turns the combo box selection into a
''' device key and makes sure the device dictionary holds that key. It then resets its slot in the
''' shared dicErrCode table, calls Release, and records any PosControlException code in that slot.
''' Last, it passes the slot's ResultCode to OposResult. Slot 0 serves the printer, 1 the drawer and
''' 2 the display, matching the cmbDeviceName index each routine reads.
''' </summary>
Module OposReleaseDevice
    '/***************************************************************************
    '* Purpose: Release Device
    '***************************************************************************/

    Public Sub OPOS_PRINTER_RELEASEDEVICE()
        ' The selected row of the combo box indexes dicPrinterlist, which gives the string key for
        ' dicPrinter; with the first row selected, devcnt is 0 and the key is dicPrinterlist(0).
        Dim devcnt As Short = OposModule.fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex

        Dim printer As Microsoft.PointOfService.PosPrinter
        Dim printerIdx As String = OposModule.fMainForm.frmOposPrinter.dicPrinterlist(devcnt)

        ' If dicPrinter is empty or lacks the key, posPrinterDic and errCodeDic run before the
        ' lookup below, which depends on the entry existing; Or evaluates both operands, so
        ' ContainsKey also runs on an empty dictionary.
        If OposModule.fMainForm.frmOposPrinter.dicPrinter.Count <= 0 _
            Or Not OposModule.fMainForm.frmOposPrinter.dicPrinter.ContainsKey(printerIdx) Then

            OposModule.fMainForm.posPrinterDic(printerIdx)
            OposModule.fMainForm.errCodeDic()
        End If
        ' This lookup is outside the Try, so an exception here goes to the caller instead of into
        ' dicErrCode.
        printer = OposModule.fMainForm.frmOposPrinter.dicPrinter(printerIdx)

        Try

            ' Resetting to Success and 0 first means a Release that returns normally logs success,
            ' not what an earlier call left in slot 0.
            OposModule.fMainForm.dicErrCode(0).ResultCode = Microsoft.PointOfService.ErrorCode.Success
            OposModule.fMainForm.dicErrCode(0).ResultCodeExtended = 0
            CType(printer, Microsoft.PointOfService.PosCommon).Release()

        Catch ex As Microsoft.PointOfService.PosControlException
            ' Only PosControlException is caught; its codes replace the success values, so the log
            ' below reports the device's failure.
            OposModule.fMainForm.dicErrCode(0).ResultCode = ex.ErrorCode
            OposModule.fMainForm.dicErrCode(0).ResultCodeExtended = ex.ErrorCodeExtended

        End Try

        '/***************************************************************************
        '*    Printing Status Log
        '***************************************************************************/
        Call OposReturnValueResulCode.OposResult("PRN", "PrinterReleaseDevice", OposModule.fMainForm.dicErrCode(0).ResultCode, 1)
    End Sub

    ''' <summary>
    ''' Same steps as the printer routine, using combo index 1, dicDrawerlist and dicDrawer,
    ''' cashDrawerDic for a missing entry, dicErrCode slot 1 and the DRW log tag.
    ''' </summary>
    Public Sub OPOS_DRAWER_RELEASEDEVICE()
        Dim drawer As Microsoft.PointOfService.CashDrawer
        Dim drawerIdx As String

        Dim devcnt As Short = OposModule.fMainForm.frmOposDrawer.cmbDeviceName(1).SelectedIndex
        drawerIdx = OposModule.fMainForm.frmOposDrawer.dicDrawerlist(devcnt)

        If OposModule.fMainForm.frmOposDrawer.dicDrawer.Count <= 0 _
            Or Not OposModule.fMainForm.frmOposDrawer.dicDrawer.ContainsKey(drawerIdx) Then

            OposModule.fMainForm.cashDrawerDic(drawerIdx)
            OposModule.fMainForm.errCodeDic()

        End If
        drawer = OposModule.fMainForm.frmOposDrawer.dicDrawer(drawerIdx)

        Try

            OposModule.fMainForm.dicErrCode(1).ResultCode = Microsoft.PointOfService.ErrorCode.Success
            OposModule.fMainForm.dicErrCode(1).ResultCodeExtended = 0
            CType(drawer, Microsoft.PointOfService.PosCommon).Release()

        Catch ex As Microsoft.PointOfService.PosControlException
            OposModule.fMainForm.dicErrCode(1).ResultCode = ex.ErrorCode
            OposModule.fMainForm.dicErrCode(1).ResultCodeExtended = ex.ErrorCodeExtended

        End Try

        '/***************************************************************************
        '*    OutLog File (DRW DrawerReleaseDevice-> OposSuccess)
        '***************************************************************************/
        Call OposReturnValueResulCode.OposResult("DRW", "DrawerReleaseDevice", OposModule.fMainForm.dicErrCode(1).ResultCode, 1)
    End Sub

    ''' <summary>
    ''' Same steps again for the line display: combo index 2, diclDisplaylist and diclDisplay,
    ''' LinedisplayDic for a missing entry, dicErrCode slot 2 and the DSP tag.
    ''' </summary>
    Public Sub OPOS_LDISPLAY_RELEASEDEVICE()
        Dim lDisplayIdx As String
        Dim lDisplay As Microsoft.PointOfService.LineDisplay

        Dim devcnt As Short = OposModule.fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
        lDisplayIdx = OposModule.fMainForm.frmOposLDisplay.diclDisplaylist(devcnt)

        If OposModule.fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 _
            Or Not OposModule.fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(lDisplayIdx) Then

            OposModule.fMainForm.LinedisplayDic(lDisplayIdx)
            OposModule.fMainForm.errCodeDic()

        End If
        lDisplay = OposModule.fMainForm.frmOposLDisplay.diclDisplay(lDisplayIdx)

        Try

            OposModule.fMainForm.dicErrCode(2).ResultCode = Microsoft.PointOfService.ErrorCode.Success
            OposModule.fMainForm.dicErrCode(2).ResultCodeExtended = 0
            CType(lDisplay, Microsoft.PointOfService.PosCommon).Release()

        Catch ex As Microsoft.PointOfService.PosControlException
            OposModule.fMainForm.dicErrCode(2).ResultCode = ex.ErrorCode
            OposModule.fMainForm.dicErrCode(2).ResultCodeExtended = ex.ErrorCodeExtended

        End Try

        '/***************************************************************************
        '*    OutLog File (DSP LDisplayReleaseDevice-> OposSuccess)
        '***************************************************************************/
        Call OposReturnValueResulCode.OposResult("DSP", "LDisplayReleaseDevice", OposModule.fMainForm.dicErrCode(2).ResultCode, 1)
    End Sub

End Module
