''' <summary>
''' Adds the service object description of the selected printer, cash drawer or line display to the
''' results list, with the time of day and a fixed label in front. As in the release routines, the
''' device key comes from the form's combo box selection through the matching list dictionary, and
''' that step runs outside the Try.
''' </summary>
Module OposSoDescription

    Public Sub OPOS_PRINTER_SODESCRIPTION_R()
        Dim devcnt As Short = OposModule.fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
        Dim PrinterIdx As String = OposModule.fMainForm.frmOposPrinter.dicPrinterlist(devcnt)

        Try
            ' An exception from the dictionary lookup, the cast or the property read, such as a
            ' key missing from dicPrinter, lands in the Catch.
            OposModule.fMainForm.frmOposResults.Results.Items.Add(TimeOfDay & " " & "PrinterServiceObjectDescription-> " & CType(OposModule.fMainForm.frmOposPrinter.dicPrinter(PrinterIdx), Microsoft.PointOfService.PosCommon).ServiceObjectDescription)

        Catch ex As Exception
            ' The Catch still adds the timestamped label with an empty value, so each call that
            ' gets past the key lookup adds exactly one line.
            OposModule.fMainForm.frmOposResults.Results.Items.Add(TimeOfDay & " " & "PrinterServiceObjectDescription-> ")

        End Try

    End Sub

    Public Sub OPOS_DRAWER_SODESCRIPTION_R()
        Dim devcnt As Short = OposModule.fMainForm.frmOposDrawer.cmbDeviceName(1).SelectedIndex
        Dim DrawerIdx As String = OposModule.fMainForm.frmOposDrawer.dicDrawerlist(devcnt)

        Try
            OposModule.fMainForm.frmOposResults.Results.Items.Add(TimeOfDay & " " & "DrawerServiceObjectDescription-> " & CType(OposModule.fMainForm.frmOposDrawer.dicDrawer(DrawerIdx), Microsoft.PointOfService.PosCommon).ServiceObjectDescription)

        Catch ex As Exception
            OposModule.fMainForm.frmOposResults.Results.Items.Add(TimeOfDay & " " & "DrawerServiceObjectDescription-> ")

        End Try

    End Sub

    Public Sub OPOS_LDISPLAY_SODESCRIPTION_R()
        Dim devcnt As Short = OposModule.fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
        ' Uses combo index 2 and diclDisplaylist, matching the slot the display release routine
        ' uses.
        Dim LDisplayIdx As String = OposModule.fMainForm.frmOposLDisplay.diclDisplaylist(devcnt)

        Try
            OposModule.fMainForm.frmOposResults.Results.Items.Add(TimeOfDay & " " & "DisplayServiceObjectDescription-> " & CType(OposModule.fMainForm.frmOposLDisplay.diclDisplay(LDisplayIdx), Microsoft.PointOfService.PosCommon).ServiceObjectDescription)

        Catch ex As Exception
            OposModule.fMainForm.frmOposResults.Results.Items.Add(TimeOfDay & " " & "DisplayServiceObjectDescription-> ")

        End Try

    End Sub

End Module
