Public Class PrinterTests
    Inherits ProgramTest

    <Fact>
    Public Sub OpenClaimEnableReleaseCloseEachAddTheirResultLine()
        Dim printer As fOposPrinter = fMainForm.frmOposPrinter
        EnablePrinter()
        Assert.Contains(Results(), Function(line) line.Contains("PrinterOpen-> OposSuccess[ 0]"))
        Assert.Contains(Results(), Function(line) line.Contains("PrinterClaim-> OposSuccess[ 0]::EC=0 EX=0"))
        Assert.Contains(Results(), Function(line) line.Contains("PrinterDeviceEnabled-> True"))
        Assert.Equal(fMainForm.frmOposResults.Results.Items.Count - 1, fMainForm.frmOposResults.Results.SelectedIndex)
        Assert.Contains("PosPrinter1", printer.Text)
        Assert.Contains(Events(), Function(line) line.Contains("PrinterStatusUpdateEvent-> Status=2001"))

        Click(printer._cmdOpen_3)
        Assert.Contains("PrinterDeviceEnabled-> False", LastResult())
        Click(printer._cmdOpen_4)
        Assert.Contains("PrinterReleaseDevice-> OposSuccess", LastResult())
        Click(printer._cmdOpen_5)
        Assert.Contains("PrinterClose-> OposSuccess", LastResult())
        Assert.EndsWith("[Closed]", printer.Text)
    End Sub

    <Fact>
    Public Sub ClaimBeforeOpenGivesAnErrorLine()
        Click(fMainForm.frmOposPrinter._cmdOpen_1)
        Assert.Contains("PrinterClaim-> OposEClosed[ 101]", LastResult())
    End Sub

    <Fact>
    Public Sub ClaimTimeoutTakesANumberAndKeepsTheOldValueOnCancel()
        AnswerNextDialog("2500", "OK")
        fMainForm.mnuEditClaimTimeOut.PerformClick()
        Assert.Equal(2500, lngClaimTimeOut)
        AnswerNextDialog("", "Cancel")
        fMainForm.mnuEditClaimTimeOut.PerformClick()
        Assert.Equal(2500, lngClaimTimeOut)
    End Sub

    <Fact>
    Public Sub PrintTextPrintsBothLinesWithTheirEscapeSequences()
        EnablePrinter()
        With fMainForm.frmOposPrinter
            .chkBold.Checked = True
            .txtPrint.Text = "Line one" & vbCrLf & "Line two" & vbCrLf
            Click(.cmdPrint)
        End With
        Dim paper As String() = PaperLines()
        Assert.True(paper.Length = 2, String.Join(vbLf, Results()))
        Assert.Contains("ESC|bCLine one", paper(0))
        Assert.Equal("Line two", paper(1))
    End Sub
End Class
