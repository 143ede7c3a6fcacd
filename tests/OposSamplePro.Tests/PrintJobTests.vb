''' <summary>
''' Checks printer jobs once the constructor has enabled the printer, which xUnit repeats for each
''' test because it builds a new instance per test. Each test clicks a panel button and compares
''' PaperLines, the results or the events with what the job should print. Receipt and ticket images
''' end with a cut, Validate Data prints nothing, and an asynchronous print is reported by an
''' output-complete event after Pump. The OPOS log test writes to a file in the work folder and must
''' restore the empty log name before it reads that file.
''' </summary>
Public Class PrintJobTests
    Inherits ProgramTest

    Public Sub New()
        EnablePrinter()
    End Sub

    <Fact>
    Public Sub ReceiptImageAppearsAtTheTransactionsEndThenIsCut()
        With fMainForm.frmOposPrinter
            ' Index 9 and index 2 give the Code39 symbology with the text below, as the expected
            ' barcode line shows.
            .cmbBarcodeName.SelectedIndex = 9
            .cmbBarcodeTextPosition.SelectedIndex = 2
            Click(.cmdPrintReceipt)
        End With
        Dim paper As String() = PaperLines()
        Assert.StartsWith("[Transaction of ", paper(0))
        Assert.Contains(paper, Function(line) line.Contains("Thank you for shopping."))
        Assert.Contains(paper, Function(line) line.StartsWith("[BarCode Code39 height 100 width 100 align -1 text Below rotation Normal: "))
        Assert.Equal("[Cut 90%]", paper.Last())
    End Sub

    <Fact>
    Public Sub TicketImageIsPrintedSidewaysThenCut()
        Click(fMainForm.frmOposPrinter.cmdPrintTicket)
        Dim paper As String() = PaperLines()
        Assert.Equal("[Rotate Right90]", paper(0))
        Assert.Contains("[Rotate Normal]", paper)
        Assert.Equal("[Cut 90%]", paper.Last())
    End Sub

    <Fact>
    Public Sub EscapeButtonsFeedAndCut()
        With fMainForm.frmOposPrinter
            Click(.cmdEscLF)
            Click(.cmdEscCut)
        End With
        Assert.Equal({"[Feed 1 lines]", "[Cut 90%]"}, PaperLines())
    End Sub

    <Fact>
    Public Sub ValidateDataChecksWithoutPrinting()
        ' After this menu the LF button only validates, so the paper stays empty.
        fMainForm.mnuValidateData.PerformClick()
        Click(fMainForm.frmOposPrinter.cmdEscLF)
        Assert.Contains("ValidateData-> OposSuccess", LastResult())
        Assert.Empty(PaperLines())
    End Sub

    <Fact>
    Public Sub AsyncPrintCompletesWithAnOutputCompleteEvent()
        With fMainForm.frmOposPrinter
            .Async(1).Checked = True
            Click(.cmdEscLF)
        End With
        ' Pump runs first so the output-complete event can reach the events list.
        Pump()
        Assert.Contains(Events(), Function(line) line.Contains("PrinterOutputCompleteEvent-> OutputID=1"))
        Assert.Equal({"[Feed 1 lines]"}, PaperLines())
    End Sub

    <Fact>
    Public Sub CheckHealthReportsTheLevelAndOutcome()
        Click(fMainForm.frmOposPrinter.cmdCheckHealth)
        ' "CheckHelth" is matched exactly as the program writes it.
        Assert.Contains("CheckHelth_External-> OposSuccess[ 0] EX=0 RC=External HCheck: Successful", LastResult())
    End Sub

    <Fact>
    Public Sub OposLogHoldsTheResultAndEventLines()
        Dim log As String = Path.Combine(WorkFolder, "opos.log")
        Call comSetLogFile(log, 1)
        Click(fMainForm.frmOposPrinter._cmdOpen_3)
        Click(fMainForm.frmOposPrinter._cmdOpen_2)
        ' The log name is set back to empty before the file is read and so that later tests do not
        ' write to it.
        Call comSetLogFile("", 1)
        Dim text As String = File.ReadAllText(log)
        Assert.Contains("PrinterDeviceEnabled-> True", text)
        Assert.Contains("PRINTER PrinterStatusUpdateEvent-> Status=2001", text)
    End Sub
End Class
