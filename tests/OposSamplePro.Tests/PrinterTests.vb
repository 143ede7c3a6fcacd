''' <summary>
''' Checks the printer panel: the results line each step adds, the window title, error lines, the
''' Edit menu's claim timeout and bold commands, barcode samples and text printing. Tests that print
''' first call EnablePrinter, which clicks open, claim and enable and then expects a status event.
''' Dialogs are answered ahead of time with AnswerNextDialog, whose text and button are used by the
''' next dialog shown. Closing the message window or the main window during a long print must stop
''' the print with ClearOutput and leave both windows open; the closing is done by a one-shot timer
''' started before the print click.
''' </summary>
Public Class PrinterTests
    Inherits ProgramTest

    <Fact>
    Public Sub OpenClaimEnableReleaseCloseEachAddTheirResultLine()
        Dim printer As fOposPrinter = fMainForm.frmOposPrinter
        EnablePrinter()
        Assert.Contains(Results(), Function(line) line.Contains("PrinterOpen-> OposSuccess[ 0]"))
        Assert.Contains(Results(), Function(line) line.Contains("PrinterClaim-> OposSuccess[ 0]::EC=0 EX=0"))
        Assert.Contains(Results(), Function(line) line.Contains("PrinterDeviceEnabled-> True"))
        ' After each step the results list selects its last line.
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
        ' Claim before Open fails with OposEClosed.
        Click(fMainForm.frmOposPrinter._cmdOpen_1)
        Assert.Contains("PrinterClaim-> OposEClosed[ 101]", LastResult())
    End Sub

    <Fact>
    Public Sub ClaimTimeoutTakesANumberAndKeepsTheOldValueOnCancel()
        AnswerNextDialog("2500", "OK")
        fMainForm.mnuEditClaimTimeOut.PerformClick()
        Assert.Equal(2500, lngClaimTimeOut)
        ' Cancel keeps the old value of 2500 instead of taking the empty text.
        AnswerNextDialog("", "Cancel")
        fMainForm.mnuEditClaimTimeOut.PerformClick()
        Assert.Equal(2500, lngClaimTimeOut)
        ' "3000ms" gives 3000, so the leading digits are taken and the trailing text is ignored.
        AnswerNextDialog("3000ms", "OK")
        fMainForm.mnuEditClaimTimeOut.PerformClick()
        Assert.Equal(3000, lngClaimTimeOut)
    End Sub

    <Fact>
    Public Sub EditBoldTurnsThePrintTextBoldAndBack()
        ' The text box must have focus, which Pump lets take effect, for Edit Bold to act on it.
        fMainForm.frmOposPrinter.txtPrint.Focus()
        Pump()
        fMainForm.mnuEditBold.PerformClick()
        Assert.True(fMainForm.frmOposPrinter.txtPrint.Font.Bold)
        fMainForm.mnuEditBold.PerformClick()
        Assert.False(fMainForm.frmOposPrinter.txtPrint.Font.Bold)
    End Sub

    <Fact>
    Public Sub Code128ParsedFillsItsSampleAndPrintsIt()
        EnablePrinter()
        With fMainForm.frmOposPrinter
            ' Picking this symbology fills txtPrint with its sample "{A567890", which is then
            ' printed.
            .cmbBarcodeName.SelectedItem = "PtrBcsCode128Parsed"
            Assert.Equal("{A567890", .txtPrint.Text)
            .cmbBarcodeTextPosition.SelectedIndex = 0
            Click(.cmdPrintBarcode)
        End With
        Assert.Contains(PaperLines(), Function(line) line.Contains("Code128Parsed") AndAlso line.Contains("{A567890"))
    End Sub

    <Fact>
    Public Sub ClosingDuringAPrintStopsItAndIsRefused()
        EnablePrinter()
        With fMainForm.frmOposPrinter
            .txtPrint.Text = "Line" & vbCrLf
            ' 20 copies with a 200 ms wait take about 4000 ms, long past the 500 ms timer, so the
            ' close lands during the print.
            .txtQty.Text = "20"
            .txtWaitTime.Text = "200"
            CloseDuringThePrint(fMainForm.frmMsg)
            Click(.cmdPrint)
            Assert.Contains("ClearOutput-> OposSuccess", LastResult())
            ' The message window must still be open after the print was stopped.
            Assert.False(fMainForm.frmMsg.IsDisposed)
            CloseDuringThePrint(fMainForm)
            Click(.cmdPrint)
        End With
        Assert.Contains("ClearOutput-> OposSuccess", LastResult())
        Assert.False(fMainForm.IsDisposed)
    End Sub

    ''' <summary>
    ''' The timer disposes itself in its first tick, so the window is closed once.
    ''' </summary>
    Private Shared Sub CloseDuringThePrint(ByVal window As Form)
        Dim timer As New Timer With {.Interval = 500}
        AddHandler timer.Tick, Sub()
                                   timer.Dispose()
                                   window.Close()
                               End Sub
        timer.Start()
    End Sub

    <Fact>
    Public Sub PrintTextPrintsBothLinesWithTheirEscapeSequences()
        EnablePrinter()
        With fMainForm.frmOposPrinter
            ' Bold adds ESC|bC to the first line only; the second line is printed plain.
            .chkBold.Checked = True
            .txtPrint.Text = "Line one" & vbCrLf & "Line two" & vbCrLf
            Click(.cmdPrint)
        End With
        Dim paper As String() = PaperLines()
        ' On failure the message shows every results line.
        Assert.True(paper.Length = 2, String.Join(vbLf, Results()))
        Assert.Contains("ESC|bCLine one", paper(0))
        Assert.Equal("Line two", paper(1))
    End Sub
End Class
