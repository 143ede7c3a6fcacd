''' <summary>
''' Checks how the program starts: the panels and captions it shows, that it still starts and works
''' when the POS configuration names only some devices, and that the main window returns to the
''' bounds it had when closed. RestartWith points the registry at a filtered copy of the
''' configuration, rebuilds fMainForm, runs the test body, and puts the shipped path back in its
''' Finally block, even when an assertion fails.
''' </summary>
Public Class StartTests
    Inherits ProgramTest

    <Fact>
    Public Sub StartShowsThePanelsWithTheirCaptions()
        Assert.True(fMainForm.frmOposPrinter.Visible)
        Assert.True(fMainForm.frmOposDrawer.Visible)
        Assert.True(fMainForm.frmOposLDisplay.Visible)
        Assert.Equal("Printer Control Panel  [Closed]", fMainForm.frmOposPrinter.Text)
        Assert.Equal("Line Display Control Panel  [Closed]", fMainForm.frmOposLDisplay.Text)
        Assert.Equal("Properties", fMainForm.frmOposProp.Text)
        For Each item As ToolStripItem In fMainForm.MainMenu1.Items
            Assert.False(String.IsNullOrEmpty(item.Text))
        Next
        Assert.Equal("Copy", fMainForm._tbToolBar_Button2.ToolTipText)
    End Sub

    ''' <summary>Restarts the program with only the configured devices whose type passes keep.</summary>
    Private Sub RestartWith(ByVal keep As Func(Of String, Boolean), ByVal use As Action)
        Dim key As String = "HKEY_LOCAL_MACHINE\" & Microsoft.PointOfService.PosExplorer.PosRegistryKey
        ' The registry value names the configuration XML the POS library reads, so keeping it here
        ' lets the Finally block restore it.
        Dim shipped As String = CStr(Microsoft.Win32.Registry.GetValue(key, "Configuration", Nothing))
        Dim config As XElement = XElement.Load(shipped)
        ' Removes every ServiceObject whose Type fails keep; an element without a Type attribute
        ' would throw here.
        config.Elements("ServiceObject").Where(Function(so) Not keep(so.Attribute("Type").Value)).Remove()
        Dim fewer As String = Path.Combine(WorkFolder, "PosConfig.xml")
        config.Save(fewer)
        ' The filtered copy lives in WorkFolder, which Dispose deletes, so the registry has to
        ' point back before the test ends.
        Microsoft.Win32.Registry.SetValue(key, "Configuration", fewer)
        Try
            fMainForm.Close()
            fMainForm = New fMain
            fMainForm.Show()
            Pump()
            use()
            fMainForm.Close()
        Finally
            Microsoft.Win32.Registry.SetValue(key, "Configuration", shipped)
        End Try
    End Sub

    <Fact>
    Public Sub StartsAndClosesWithOnlyAPrinterConfigured()
        RestartWith(Function(type) type = "PosPrinter",
            Sub()
                Assert.True(fMainForm.frmOposDrawer.Visible)
                ' With no line display configured, its device-name list comes up empty while the
                ' panel still loads.
                Assert.Equal(0, fMainForm.frmOposLDisplay.cmbDeviceName(2).Items.Count)
                EnablePrinter()
                Assert.Contains("PrinterDeviceEnabled-> True", LastResult())
                RunMacro("Printer.LookUpProperty(DeviceEnabled)")
                Assert.Contains("Printer_DeviceEnabled Value: True", LogBuff)
            End Sub)
    End Sub

    <Fact>
    Public Sub StartsAndClosesWithNoPrinterConfigured()
        RestartWith(Function(type) type <> "PosPrinter",
            Sub()
                Assert.True(fMainForm.frmOposPrinter.Visible)
                Click(fMainForm.frmOposDrawer._cmdDrawerOpen_0)
                Assert.Contains(Results(), Function(line) line.Contains("DrawerOpen-> OposSuccess"))
                RunMacro("Drawer.LookUpProperty(Claimed)")
                Assert.Contains("Drawer_Claimed Value: False", LogBuff)
            End Sub)
    End Sub

    <Fact>
    Public Sub MainWindowComesBackAtItsSavedPlace()
        ' Closing keeps these bounds, and the new form must come back at exactly 40, 60 with a
        ' size of 500 by 400.
        fMainForm.SetBounds(40, 60, 500, 400)
        fMainForm.Close()
        fMainForm = New fMain
        fMainForm.Show()
        Pump()
        Assert.Equal(New Drawing.Rectangle(40, 60, 500, 400), fMainForm.Bounds)
    End Sub
End Class
