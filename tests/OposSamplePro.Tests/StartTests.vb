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
    Public Sub MainWindowComesBackAtItsSavedPlace()
        fMainForm.SetBounds(40, 60, 500, 400)
        fMainForm.Close()
        fMainForm = New fMain
        fMainForm.Show()
        Pump()
        Assert.Equal(New Drawing.Rectangle(40, 60, 500, 400), fMainForm.Bounds)
    End Sub
End Class
