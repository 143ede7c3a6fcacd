' Sets DeviceEnabled on the selected printer, cash drawer or line display and logs the state the
' control reports afterwards. Each routine gets the logical name from the form's combo selection
' and calls the form's setup routine when no control entry exists. Inside one try block it writes
' the requested value and reads it back. The outcome goes to the Results list, prefixed with the
' time of day, and to the log file through the shared Outlog_1 variable and comOutLogFile. Error
' codes go to the device's dicErrCode slot: 0 for the printer, 1 for the drawer, 2 for the
' display.
Imports Microsoft.PointOfService

Module OposDeviceEnabled

    ''' <summary>
    ''' Printer Device Enable
    ''' </summary>
    Public Sub OPOS_PRINTER_DEVICEENABLED_RW(ByRef Bool As Boolean)
        Dim ifIndex As Short
        Dim strLogical As String
        Dim clsDeviceEnabled As PosPrinter
        Dim bDeviceEnable As Boolean
        Dim exp As Microsoft.PointOfService.PosControlException

        ifIndex = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex

        strLogical = fMainForm.frmOposPrinter.dicPrinterlist(ifIndex)

        If (fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or Not fMainForm.frmOposPrinter.dicPrinter.ContainsKey(strLogical)) Then
            Call fMainForm.posPrinterDic(strLogical)
            Call fMainForm.errCodeDic()
        End If

        clsDeviceEnabled = fMainForm.frmOposPrinter.dicPrinter(strLogical)

        ' This branch runs only when dicPrinter holds an entry for the name. Otherwise False is
        ' logged and the device is not touched.
        If (fMainForm.frmOposPrinter.dicPrinter.Count > 0 And fMainForm.frmOposPrinter.dicPrinter.ContainsKey(strLogical)) Then
            Try
                fMainForm.dicErrCode(0).ResultCode = 0
                fMainForm.dicErrCode(0).ResultCodeExtended = 0


                ' Reading DeviceEnabled back after the write logs what the control reports, not
                ' what was requested. If the setter throws, bDeviceEnable keeps its default of
                ' False, so a failed attempt to enable logs False together with the error code.
                clsDeviceEnabled.DeviceEnabled = Bool
                bDeviceEnable = clsDeviceEnabled.DeviceEnabled

            Catch exp
                fMainForm.dicErrCode(0).ResultCode = exp.ErrorCode
                fMainForm.dicErrCode(0).ResultCodeExtended = exp.ErrorCodeExtended
            End Try

            ' Str puts a leading space before a non-negative number, so a zero result code shows
            ' as "::EC= 0". The list entry carries the time of day, while the log line ends with a
            ' CRLF instead.
            fMainForm.frmOposResults.Results.Items.Add(TimeOfDay & " PrinterDeviceEnabled-> " & Str(bDeviceEnable) & "::EC=" & Str(fMainForm.dicErrCode(0).ResultCode))
            Outlog_1 = "PrinterDeviceEnabled-> " & Str(bDeviceEnable) & "::EC=" & Str(fMainForm.dicErrCode(0).ResultCode) & vbCrLf
        Else
            fMainForm.frmOposResults.Results.Items.Add(TimeOfDay & " PrinterDeviceEnabled-> False")
            Outlog_1 = "PrinterDeviceEnabled-> False" & vbCrLf
        End If

        ' Outlog_1 is set on both branches above, so comOutLogFile always receives the line built
        ' in this call and never a stale one.
        Call comOutLogFile(1, Outlog_1)
    End Sub

    ''' <summary>
    ''' Drawer Device Enable
    ''' </summary>
    Public Sub OPOS_DRAWER_DEVICEENABLED_RW(ByRef Bool As Boolean)
        Dim clsDeviceEnabled As CashDrawer
        Dim bDeviceEnable As Boolean
        Dim strLogical As String
        Dim ifIndex As Short
        Dim exp As Microsoft.PointOfService.PosControlException

        ifIndex = fMainForm.frmOposDrawer.cmbDeviceName(1).SelectedIndex

        strLogical = fMainForm.frmOposDrawer.dicDrawerlist(ifIndex)

        If (fMainForm.frmOposDrawer.dicDrawer.Count <= 0 Or Not fMainForm.frmOposDrawer.dicDrawer.ContainsKey(strLogical)) Then
            Call fMainForm.cashDrawerDic(strLogical)
            Call fMainForm.errCodeDic()
        End If

        clsDeviceEnabled = fMainForm.frmOposDrawer.dicDrawer(strLogical)

        If (fMainForm.frmOposDrawer.dicDrawer.Count > 0) And fMainForm.frmOposDrawer.dicDrawer.ContainsKey(strLogical) Then
            Try

                fMainForm.dicErrCode(1).ResultCode = 0
                fMainForm.dicErrCode(1).ResultCodeExtended = 0

                ' The drawer uses the same write-then-read pattern, with its codes in dicErrCode
                ' slot 1.
                clsDeviceEnabled.DeviceEnabled = Bool
                bDeviceEnable = clsDeviceEnabled.DeviceEnabled

            Catch exp
                fMainForm.dicErrCode(1).ResultCode = exp.ErrorCode
                fMainForm.dicErrCode(1).ResultCodeExtended = exp.ErrorCodeExtended
            End Try

            fMainForm.frmOposResults.Results.Items.Add(TimeOfDay & " DrawerDeviceEnabled-> " & Str(bDeviceEnable) & "::EC=" & Str(fMainForm.dicErrCode(1).ResultCode))
            Outlog_1 = "DrawerDeviceEnabled-> " & Str(bDeviceEnable) & "::EC=" & Str(fMainForm.dicErrCode(1).ResultCode) & vbCrLf
        Else
            fMainForm.frmOposResults.Results.Items.Add(TimeOfDay & " DrawerDeviceEnabled-> False")
            Outlog_1 = "DrawerDeviceEnabled-> False" & vbCrLf
        End If


        Call comOutLogFile(1, Outlog_1)
    End Sub

    ''' <summary>
    ''' Display Device Enable
    ''' </summary>
    Public Sub OPOS_LDISPLAY_DEVICEENABLED_RW(ByRef Bool As Boolean)
        Dim clsDeviceEnabled As LineDisplay
        Dim bDeviceEnable As Boolean
        Dim strLogical As String
        Dim ifIndex As Short
        Dim exp As Microsoft.PointOfService.PosControlException

        ifIndex = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex

        strLogical = fMainForm.frmOposLDisplay.diclDisplaylist(ifIndex)
        If (fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or Not fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(strLogical)) Then
            Call fMainForm.LinedisplayDic(strLogical)
            Call fMainForm.errCodeDic()
        End If

        clsDeviceEnabled = fMainForm.frmOposLDisplay.diclDisplay(strLogical)

        If (fMainForm.frmOposLDisplay.diclDisplay.Count > 0 Or fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(ifIndex)) Then
            Try
                fMainForm.dicErrCode(2).ResultCode = 0
                fMainForm.dicErrCode(2).ResultCodeExtended = 0

                ' Slot 2 of dicErrCode holds the display's codes, and again the read-back value
                ' decides what is logged.
                clsDeviceEnabled.DeviceEnabled = Bool
                bDeviceEnable = clsDeviceEnabled.DeviceEnabled

            Catch exp
                fMainForm.dicErrCode(2).ResultCode = exp.ErrorCode
                fMainForm.dicErrCode(2).ResultCodeExtended = exp.ErrorCodeExtended
            End Try

            fMainForm.frmOposResults.Results.Items.Add(TimeOfDay & " DisplayDeviceEnabled-> " & Str(bDeviceEnable) & "::EC=" & Str(fMainForm.dicErrCode(2).ResultCode))
            Outlog_1 = "DisplayDeviceEnabled-> " & Str(bDeviceEnable) & "::EC=" & Str(fMainForm.dicErrCode(2).ResultCode) & vbCrLf
        Else
            fMainForm.frmOposResults.Results.Items.Add(TimeOfDay & " DisplayDeviceEnabled-> False")
            Outlog_1 = "DisplayDeviceEnabled-> False" & vbCrLf
        End If


        Call comOutLogFile(1, Outlog_1)
    End Sub

End Module
