' Refreshes the title bar of the printer, drawer and line display forms with the name the selected
' device control reports, or "[Closed]" when the name cannot be read. Each routine looks up the
' control object by logical name and reads DeviceName only when the control state is not Closed.
' Unlike the claim and enable routines, these do not create a missing control entry; they read the
' form's dictionary directly.
Imports Microsoft.PointOfService

Module OposDeviceName
    ''' <summary>
    ''' Printer Device Name
    ''' </summary>
    Public Sub OPOS_PRINTER_DEVICENAME_R()
        Dim ifIndex As Short
        Dim strLogical As String
        Dim cpsDeviceName As String = ""
        Dim clsDeviceName As PosPrinter
        Dim strDeviceName As String = ""

        ifIndex = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex

        ' With no printer configured nothing is selected, and the title keeps no device name.
        If ifIndex < 0 Then Exit Sub
        strLogical = fMainForm.frmOposPrinter.dicPrinterlist(ifIndex)

        clsDeviceName = fMainForm.frmOposPrinter.dicPrinter(strLogical)

        If (fMainForm.frmOposPrinter.dicPrinter.Count > 0 And fMainForm.frmOposPrinter.dicPrinter.ContainsKey(strLogical)) Then
            ' A closed control is reported without touching DeviceName. For an open one the name
            ' is read inside a try block, and a PosControlException there also gives "[Closed]".
            If (fMainForm.frmOposPrinter.dicPrinter(strLogical).State = ControlState.Closed) Then
                cpsDeviceName = "[Closed]"
            Else
                Try
                    strDeviceName = clsDeviceName.DeviceName.ToString()
                    ' For a device named ABC the text becomes "[ABC]", so the title is the
                    ' resource string, two spaces, then "[ABC]".
                    cpsDeviceName = "[" + strDeviceName + "]"
                Catch exp As Microsoft.PointOfService.PosControlException
                    cpsDeviceName = "[" + "Closed" + "]"
                End Try
            End If
        Else
            cpsDeviceName = "[Closed]"
        End If
        fMainForm.frmOposPrinter.Text = My.Resources.str2020 & "  " & cpsDeviceName
        fMainForm.frmOposPrinter.Text = My.Resources.str1081 & "  " & cpsDeviceName
    End Sub

    ''' <summary>
    ''' Drawer Device Name
    ''' </summary>
    Public Sub OPOS_DRAWER_DEVICENAME_R()
        Dim clsDeviceName As CashDrawer
        Dim strLogical As String
        Dim ifIndex As Short
        Dim strDeviceName As String = ""
        Dim cpsDrawerName As String

        ifIndex = fMainForm.frmOposDrawer.cmbDeviceName(1).SelectedIndex

        ' With no drawer configured nothing is selected, and the title keeps no device name.
        If ifIndex < 0 Then Exit Sub
        strLogical = fMainForm.frmOposDrawer.dicDrawerlist(ifIndex)

        clsDeviceName = fMainForm.frmOposDrawer.dicDrawer(strLogical)

        If (fMainForm.frmOposDrawer.dicDrawer.Count > 0 And fMainForm.frmOposDrawer.dicDrawer.ContainsKey(strLogical)) Then
            ' The drawer check follows the printer's, and its title uses the str2020 resource
            ' text.
            If (fMainForm.frmOposDrawer.dicDrawer(strLogical).State = ControlState.Closed) Then
                cpsDrawerName = "[Closed]"
            Else
                Try
                    strDeviceName = clsDeviceName.DeviceName.ToString()
                    cpsDrawerName = "[" + strDeviceName + "]"
                Catch exp As Microsoft.PointOfService.PosControlException
                    cpsDrawerName = "[" + "Closed" + "]"
                End Try
            End If
        Else
            cpsDrawerName = "[Closed]"
        End If
        fMainForm.frmOposDrawer.Text = My.Resources.str2020 & "  " & cpsDrawerName
    End Sub

    ''' <summary>
    ''' Display Device Name
    ''' </summary>
    Public Sub OPOS_LDISPLAY_DEVICENAME_R()
        Dim ifIndex As Short
        Dim strLogical As String
        Dim clsDeviceName As LineDisplay
        Dim strDeviceName As String = ""
        Dim cpsLineDisplayName As String

        ifIndex = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex

        ' With no line display configured nothing is selected, and the title keeps no device name.
        If ifIndex < 0 Then Exit Sub
        strLogical = fMainForm.frmOposLDisplay.diclDisplaylist(ifIndex)

        clsDeviceName = fMainForm.frmOposLDisplay.diclDisplay(strLogical)

        If (fMainForm.frmOposLDisplay.diclDisplay.Count > 0 Or fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(strLogical)) Then
            ' Only the display version records codes. Slot 2 of dicErrCode is zeroed before the
            ' read and takes the exception codes if DeviceName fails, while the title still falls
            ' back to "[Closed]".
            If (clsDeviceName.State = ControlState.Closed) Then
                cpsLineDisplayName = "[Closed]"
            Else
                Try
                    fMainForm.dicErrCode(2).ResultCode = 0
                    fMainForm.dicErrCode(2).ResultCodeExtended = 0

                    strDeviceName = clsDeviceName.DeviceName.ToString()
                    cpsLineDisplayName = "[" + strDeviceName + "]"
                Catch exp As Microsoft.PointOfService.PosControlException
                    fMainForm.dicErrCode(2).ResultCode = exp.ErrorCode
                    fMainForm.dicErrCode(2).ResultCodeExtended = exp.ErrorCodeExtended

                    cpsLineDisplayName = "[" + "Closed" + "]"
                End Try
            End If
        Else
            cpsLineDisplayName = "[Closed]"
        End If
        ' The title is the str1100 resource text followed by two spaces and the bracketed name.
        fMainForm.frmOposLDisplay.Text = My.Resources.str1100 & "  " & cpsLineDisplayName
    End Sub

End Module
