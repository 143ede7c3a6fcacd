''' <summary>
''' Runs macro files line by line with RunMacro and checks what they leave in LogBuff, the panels,
''' the events list and the properties list. Each line has the form Device.Command or
''' Device.Property = value. A line without a dot stops reading with a syntax message, while earlier
''' lines have already run. A file that throws while being read must not stop the next file from
''' being read.
''' </summary>
Public Class MacroTests
    Inherits ProgramTest

    <Fact>
    Public Sub LDisplayCommandsWorkOnThePanelsDisplay()
        RunMacro("LDisplay.Open(x)", "LDisplay.Claim(1000)", "LDisplay.DeviceEnabled = True")
        ' Single requires that the panel's dictionary holds exactly one display after the macro
        ' opened it.
        Dim display As Microsoft.PointOfService.LineDisplay = fMainForm.frmOposLDisplay.diclDisplay.Values.Single()
        Assert.True(display.DeviceEnabled)
        Assert.Contains("LDisplay_DeviceEnabled", LogBuff)
    End Sub

    <Fact>
    Public Sub ADeviceOpenedByAMacroSendsItsEventsOnceThenFromThePanel()
        RunMacro("Drawer.Open(x)", "Drawer.Claim(1000)", "Drawer.DeviceEnabled = True", "Drawer.OpenDrawer()")
        ' Single checks that the macro's device reports the event once and not twice.
        Assert.Single(Events(), Function(line) line.Contains("DrawerStatusUpdateEvent-> Status=1 "))
        Click(fMainForm.frmOposDrawer._cmdDrawerOpen_5)
        Click(fMainForm.frmOposDrawer._cmdDrawerOpen_0)
        Click(fMainForm.frmOposDrawer._cmdDrawerOpen_2)
        ' Opening the same device again from the panel must also report its event only once.
        Assert.Single(Events(), Function(line) line.Contains("DrawerStatusUpdateEvent-> Status=2001"))
    End Sub

    <Fact>
    Public Sub LookUpPropertyShowsACombinedCursorTypeMask()
        RunMacro("LDisplay.Open(x)", "LDisplay.LookUpProperty(CapCursorType)")
        Assert.Contains("LDisplay_CapCursorType Value: 10", LogBuff)
    End Sub

    <Fact>
    Public Sub ALineWithoutADotStopsReadingWithAMessage()
        AnswerNextDialog(Nothing, "OK")
        ' The second line has a space instead of a dot, so Open runs, reading stops, and
        ' DeviceEnabled never runs; OK answers the syntax message.
        RunMacro("Printer.Open(x)", "Printer Claim(1000)", "Printer.DeviceEnabled = True")
        Assert.Contains("--Macro file syntax error--", LogBuff)
        Assert.Contains("Printer_Open", LogBuff)
        Assert.DoesNotContain("Printer_DeviceEnabled", LogBuff)
    End Sub

    <Fact>
    Public Sub AFileThatFailsToReadLeavesTheNextOneReadable()
        ' PrintNormal with 22 arguments makes reading throw.
        Assert.ThrowsAny(Of Exception)(Sub() RunMacro("Printer.PrintNormal(" & String.Join(",", Enumerable.Repeat("1", 22)) & ")"))
        RunMacro("LDisplay.Open(x)")
        Assert.Contains("LDisplay_Open", LogBuff)
    End Sub

    <Fact>
    Public Sub OposConstantsSetTheirValues()
        RunMacro("Printer.Open(x)", "Printer.PowerNotify = OPOS_PN_ENABLED", "Printer.MapMode = PTR_MM_METRIC")
        ' The properties list is refreshed before it is read.
        Call RENEW_OPOS_PROPERTY()
        Assert.Contains("PowerNotify : PowerNotification.Enabled", Properties())
        Assert.Contains("MapMode : MapMode.Metric", Properties())
    End Sub
End Class
