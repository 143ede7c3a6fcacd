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

    <Fact>
    Public Sub StartsAndClosesWithOnlyAPrinterConfigured()
        Dim key As String = "HKEY_LOCAL_MACHINE\" & Microsoft.PointOfService.PosExplorer.PosRegistryKey
        Dim shipped As String = CStr(Microsoft.Win32.Registry.GetValue(key, "Configuration", Nothing))
        Dim config As XElement = XElement.Load(shipped)
        config.Elements("ServiceObject").Where(Function(so) so.Attribute("Type").Value <> "PosPrinter").Remove()
        Dim onlyPrinter As String = Path.Combine(WorkFolder, "PosConfig.xml")
        config.Save(onlyPrinter)
        Microsoft.Win32.Registry.SetValue(key, "Configuration", onlyPrinter)
        Try
            fMainForm.Close()
            fMainForm = New fMain
            fMainForm.Show()
            Pump()
            Assert.True(fMainForm.frmOposDrawer.Visible)
            Assert.Equal(0, fMainForm.frmOposLDisplay.cmbDeviceName(2).Items.Count)
            EnablePrinter()
            Assert.Contains("PrinterDeviceEnabled-> True", LastResult())
            fMainForm.Close()
        Finally
            Microsoft.Win32.Registry.SetValue(key, "Configuration", shipped)
        End Try
    End Sub

    <Fact>
    Public Sub MainWindowComesBackAtItsSavedPlace()
        fMainForm.SetBounds(40, 60, 500, 400)
        fMainForm.Close()
        fMainForm = New fMain
        fMainForm.Show()
        Pump()
        Assert.Equal(New Drawing.Rectangle(40, 60, 500, 400), fMainForm.Bounds)
    End Sub
End Class
