' Claims exclusive access to the printer, cash drawer or line display picked in its form, using
' the POS for .NET control objects kept in each form's dictionary. Each routine turns the combo
' selection into a logical device name and makes sure a control entry exists for that name. It
' then clears that device's slot in fMainForm.dicErrCode, calls Claim, and reports the stored
' result code through OposResult. Slots 0, 1 and 2 of dicErrCode belong to the printer, drawer and
' display, the same indexes used for cmbDeviceName.
Imports Microsoft.PointOfService

Module OposClaim

    ''' <summary>
    ''' Printer Claim
    ''' </summary>
    Public Sub OPOS_PRINTER_CLAIM(ByRef lngTimeOut As Integer)
        Dim ifIndex As Short
        Dim strLogical As String
        Dim clsClaim As PosPrinter

        ' The selected combo index is the key into dicPrinterlist, which gives the logical device
        ' name used for every later lookup.
        ifIndex = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex

        strLogical = fMainForm.frmOposPrinter.dicPrinterlist(ifIndex)

        ifIndex = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex

        ' When dicPrinter has no control object under that name, posPrinterDic and errCodeDic are
        ' called first, because the lookup below reads dicPrinter by that same name.
        If (fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or Not fMainForm.frmOposPrinter.dicPrinter.ContainsKey(strLogical)) Then
            Call fMainForm.posPrinterDic(strLogical)
            Call fMainForm.errCodeDic()
        End If

        clsClaim = fMainForm.frmOposPrinter.dicPrinter(strLogical)
        Try

            ' Both codes are reset first so that a successful Claim leaves 0 in the slot and
            ' OposResult does not report a code left by an earlier call.
            fMainForm.dicErrCode(0).ResultCode = 0
            fMainForm.dicErrCode(0).ResultCodeExtended = 0

            clsClaim.Claim(lngTimeOut)

        Catch exp As Microsoft.PointOfService.PosControlException
            fMainForm.dicErrCode(0).ResultCode = exp.ErrorCode
            fMainForm.dicErrCode(0).ResultCodeExtended = exp.ErrorCodeExtended

        End Try

        Call OposResult("PRN", "PrinterClaim", fMainForm.dicErrCode(0).ResultCode, 1)
    End Sub

    ''' <summary>
    ''' Drawer Claim
    ''' </summary>
    Public Sub OPOS_DRAWER_CLAIM(ByRef lngTimeOut As Integer)
        Dim clsClaim As CashDrawer
        Dim ifIndex As Short
        Dim strLogical As String

        ifIndex = fMainForm.frmOposDrawer.cmbDeviceName(1).SelectedIndex

        strLogical = fMainForm.frmOposDrawer.dicDrawerlist(ifIndex)

        ' The drawer routine runs the same sequence through cashDrawerDic and uses error slot 1.
        If (fMainForm.frmOposDrawer.dicDrawer.Count <= 0 Or Not fMainForm.frmOposDrawer.dicDrawer.ContainsKey(strLogical)) Then
            Call fMainForm.cashDrawerDic(strLogical)
            Call fMainForm.errCodeDic()
        End If

        clsClaim = fMainForm.frmOposDrawer.dicDrawer(strLogical)

        Try
            fMainForm.dicErrCode(1).ResultCode = 0
            fMainForm.dicErrCode(1).ResultCodeExtended = 0

            clsClaim.Claim(lngTimeOut)

        Catch exp As Microsoft.PointOfService.PosControlException
            fMainForm.dicErrCode(1).ResultCode = exp.ErrorCode
            fMainForm.dicErrCode(1).ResultCodeExtended = exp.ErrorCodeExtended

        End Try

        Call OposResult("DRW", "DrawerClaim", fMainForm.dicErrCode(1).ResultCode, 1)
    End Sub

    ''' <summary>
    ''' Display Claim
    ''' </summary>
    Public Sub OPOS_LDISPLAY_CLAIM(ByRef lngTimeOut As Integer)
        Dim clsClaim As LineDisplay
        Dim ifIndex As Short
        Dim strLogical As String

        ifIndex = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex

        strLogical = fMainForm.frmOposLDisplay.diclDisplaylist(ifIndex)

        If (fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or Not fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(strLogical)) Then
            Call fMainForm.LinedisplayDic(strLogical)
            Call fMainForm.errCodeDic()
        End If

        clsClaim = fMainForm.frmOposLDisplay.diclDisplay(strLogical)
        Try

            fMainForm.dicErrCode(2).ResultCode = 0
            fMainForm.dicErrCode(2).ResultCodeExtended = 0

            clsClaim.Claim(lngTimeOut)

        Catch exp As Microsoft.PointOfService.PosControlException
            fMainForm.dicErrCode(2).ResultCode = exp.ErrorCode
            fMainForm.dicErrCode(2).ResultCodeExtended = exp.ErrorCodeExtended

        End Try

        Call OposResult("DSP", "DisplayClaim", fMainForm.dicErrCode(2).ResultCode, 1)
    End Sub

End Module
