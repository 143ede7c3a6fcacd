''' <summary>
''' Adds the service object version of the selected printer, cash drawer or line display to the
''' results list, with the time of day and a label in front. It uses the same selection-to-key
''' lookup and the same catch-all fallback as the description readers.
''' </summary>
Module OposSoVersion

    Public Sub OPOS_PRINTER_SOVERSION_R()
        Dim devcnt As Short = OposModule.fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
        Dim PrinterIdx As String = OposModule.fMainForm.frmOposPrinter.dicPrinterlist(devcnt)

        Try
            ' ServiceObjectVersion is a System.Version, so ToString prints its dotted parts; a
            ' version built from 1, 14 and 0 shows as 1.14.0 after the label.
            OposModule.fMainForm.frmOposResults.Results.Items.Add(TimeOfDay & " " & "PrinterServiceObjectVersion-> " & CType(OposModule.fMainForm.frmOposPrinter.dicPrinter(PrinterIdx), Microsoft.PointOfService.PosCommon).ServiceObjectVersion.ToString)

        Catch ex As Exception
            ' Any failure in the lookup, cast or property read ends here and adds the label with
            ' no version, so there is still one results line per call.
            OposModule.fMainForm.frmOposResults.Results.Items.Add(TimeOfDay & " " & "PrinterServiceObjectVersion-> ")

        End Try

    End Sub

    Public Sub OPOS_DRAWER_SOVERSION_R()
        Dim devcnt As Short = OposModule.fMainForm.frmOposDrawer.cmbDeviceName(1).SelectedIndex
        Dim DrawerIdx As String = OposModule.fMainForm.frmOposDrawer.dicDrawerlist(devcnt)

        Try
            OposModule.fMainForm.frmOposResults.Results.Items.Add(TimeOfDay & " " & "DrawerServiceObjectVersion-> " & CType(OposModule.fMainForm.frmOposDrawer.dicDrawer(DrawerIdx), Microsoft.PointOfService.PosCommon).ServiceObjectVersion.ToString)

        Catch ex As Exception
            OposModule.fMainForm.frmOposResults.Results.Items.Add(TimeOfDay & " " & "DrawerServiceObjectVersion-> ")

        End Try

    End Sub

    Public Sub OPOS_LDISPLAY_SOVERSION_R()
        ' Combo index 2 and diclDisplaylist, as in the other line display routines.
        Dim devcnt As Short = OposModule.fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
        Dim LDisplayIdx As String = OposModule.fMainForm.frmOposLDisplay.diclDisplaylist(devcnt)

        Try
            OposModule.fMainForm.frmOposResults.Results.Items.Add(TimeOfDay & " " & "DisplayServiceObjectVersion-> " & CType(OposModule.fMainForm.frmOposLDisplay.diclDisplay(LDisplayIdx), Microsoft.PointOfService.PosCommon).ServiceObjectVersion.ToString)

        Catch ex As Exception
            OposModule.fMainForm.frmOposResults.Results.Items.Add(TimeOfDay & " " & "DisplayServiceObjectVersion-> ")

        End Try

    End Sub

End Module
