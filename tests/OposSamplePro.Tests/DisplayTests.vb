''' <summary>
''' Checks the line display panel by clicking its buttons and reading linedisplay-screen.txt, which
''' shows each display row framed by "|". Every test first clicks the first three open buttons in
''' order and then checks text placement, scrolling, windows and health checks against the screen
''' file and the last results line. The screen is read again after each click, so every assertion
''' sees the state left by the click just before it.
''' </summary>
Public Class DisplayTests
    Inherits ProgramTest

    Private Shared Sub EnableDisplay()
        With fMainForm.frmOposLDisplay
            Click(._cmdLDisplayOpen_0)
            Click(._cmdLDisplayOpen_1)
            Click(._cmdLDisplayOpen_2)
        End With
    End Sub

    Private Function Screen() As String()
        Return File.ReadAllLines(Path.Combine(WorkFolder, "linedisplay-screen.txt"))
    End Function

    <Fact>
    Public Sub DisplayTextAtShowsTheTextAndRefusesARowOutsideTheScreen()
        EnableDisplay()
        Assert.Contains("DisplayDeviceEnabled-> True", Results()(Results().Count - 1))
        With fMainForm.frmOposLDisplay
            .txtDisplayText.Text = "ABC"
            ' Index 1 is the second row; index 2 is refused, so this screen has rows 0 and 1 only.
            .cmbRow.SelectedIndex = 1
            Click(.cmdDisplayTextAt)
            Assert.Contains("DisplayTextAt-> OposSuccess", LastResult())
            Assert.StartsWith("|ABC ", Screen()(1))
            .cmbRow.SelectedIndex = 2
            Click(.cmdDisplayTextAt)
            Assert.Contains("DisplayTextAt-> OposEIllegal", LastResult())
        End With
    End Sub

    <Fact>
    Public Sub CheckHealthReportsEachLevel()
        EnableDisplay()
        With fMainForm.frmOposLDisplay
            For level As Integer = 0 To 2
                .cmbDspCheckHealth.SelectedIndex = level
                Click(.cmdDspCheckHealth)
                ' Level 0, 1 and 2 pick "Internal", "External" and "Interactive" from the array,
                ' matching the combo index.
                Assert.Contains({"Internal", "External", "Interactive"}(level) & " HCheck: Successful", LastResult())
                Assert.Contains("OposSuccess", LastResult())
            Next
        End With
    End Sub

    <Fact>
    Public Sub ScrollButtonsMoveTheTextOneColumn()
        EnableDisplay()
        With fMainForm.frmOposLDisplay
            .txtDisplayText.Text = "ABC"
            Click(.cmdDisplayTextAt)
            ' Button 1 moves the text one column right and button 0 moves it back.
            Click(._cmdScrollText_1)
            Assert.StartsWith("| ABC", Screen()(0))
            Click(._cmdScrollText_0)
            Assert.StartsWith("|ABC ", Screen()(0))
        End With
    End Sub

    <Fact>
    Public Sub CreateWindowRunsTheMarqueeInItsViewportAndDestroyWindowRemovesIt()
        EnableDisplay()
        With fMainForm.frmOposLDisplay
            .txtDisplayText.Text = "MARQUEE"
            Click(.cmdCreateWindow)
            Assert.Contains(Results(), Function(line) line.Contains("CreateWindow-> OposSuccess"))
            ' The row is 20 columns: 10 spaces, the 7 letters of MARQUEE and 3 spaces.
            Assert.Equal("|          MARQUEE   |", Screen()(1))
            Click(.cmdDesWindow)
            Assert.Contains("DestroyWindow-> OposSuccess", LastResult())
            ' Destroying the window leaves row 1 as 20 blank columns.
            Assert.Equal("|" & Space(20) & "|", Screen()(1))
        End With
    End Sub
End Class
