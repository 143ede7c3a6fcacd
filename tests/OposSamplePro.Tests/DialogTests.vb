''' <summary>
''' Jobs that ask for a file. A zenity script on the PATH plays the user at the file chooser: it
''' answers with the path in ZENITY_ANSWER, or cancels when that is empty.
''' </summary>
Public Class DialogTests
    Inherits ProgramTest

    ''' <summary>
    ''' The constructor puts a shell script named zenity in a bin folder under the work folder and
    ''' puts that folder first on PATH, so any run of zenity by name from this process finds it. The
    ''' script appends its arguments to zenity-args, exits with status 1 when ZENITY_ANSWER is
    ''' empty, and otherwise prints that answer as the chosen path.
    ''' </summary>
    Public Sub New()
        Dim bin As String = Path.Combine(WorkFolder, "bin")
        Directory.CreateDirectory(bin)
        File.WriteAllText(Path.Combine(bin, "zenity"), "#!/bin/sh" & vbLf & "echo ""$*"" >> """ & Path.Combine(WorkFolder, "zenity-args") & """" & vbLf &
                          "[ -n ""$ZENITY_ANSWER"" ] || exit 1" & vbLf & "echo ""$ZENITY_ANSWER""" & vbLf)
        ' File.WriteAllText creates the script without the execute bit, so chmod is needed, and
        ' Shell waits for it so the script can run before any click.
        Shell("chmod +x " & Path.Combine(bin, "zenity"), AppWinStyle.Hide, True)
        Environment.SetEnvironmentVariable("PATH", bin & ":" & Environment.GetEnvironmentVariable("PATH"))
    End Sub

    ''' <summary>
    ''' This changes the process environment, so the answer holds for every later chooser in the
    ''' test until Choose is called again; an empty string makes the script cancel.
    ''' </summary>
    Private Shared Sub Choose(ByVal file As String)
        Environment.SetEnvironmentVariable("ZENITY_ANSWER", file)
    End Sub

    ''' <summary>
    ''' The 4 by 2 image is where "4x2" in the expected paper lines comes from.
    ''' </summary>
    Private Function Bitmap() As String
        Dim file As String = Path.Combine(WorkFolder, "logo.bmp")
        Using image As New Drawing.Bitmap(4, 2)
            image.Save(file, Drawing.Imaging.ImageFormat.Bmp)
        End Using
        Return file
    End Function

    <Fact>
    Public Sub PrintBitmapPrintsTheChosenFileAndCancelPrintsNothing()
        EnablePrinter()
        ' The first click is cancelled, so nothing may reach the paper.
        Choose("")
        Click(fMainForm.frmOposPrinter.cmdPrintBitmap)
        Assert.Empty(PaperLines())
        Choose(Bitmap())
        Click(fMainForm.frmOposPrinter.cmdPrintBitmap)
        Assert.Equal({"[Bitmap logo.bmp 4x2 width -11 align -1]"}, PaperLines())
        ' The script appends on every run, so the file holds the arguments of both chooser runs.
        Assert.Contains("--title=Select Bitmap File  --filename=", File.ReadAllText(Path.Combine(WorkFolder, "zenity-args")))
        Assert.Contains("--file-filter=Bitmap Files (*.bmp) |*.[bB][mM][pP]", File.ReadAllText(Path.Combine(WorkFolder, "zenity-args")))
    End Sub

    <Fact>
    Public Sub PrintBitmapOfAFileThatIsNoBitmapGivesTheExtendedCode()
        EnablePrinter()
        ' The .bmp name passes the chooser's filter, but the content is text, so the print call
        ' fails with the extended code checked below.
        Dim notBitmap As String = Path.Combine(WorkFolder, "note.bmp")
        File.WriteAllText(notBitmap, "not a bitmap")
        Choose(notBitmap)
        Click(fMainForm.frmOposPrinter.cmdPrintBitmap)
        Assert.Contains("PrintBitmap-> OposEExtended[ 114]", LastResult())
        Assert.Contains("ErrorCodeExtended : 207", Properties())
        Assert.Empty(PaperLines())
    End Sub

    <Fact>
    Public Sub SetBitmapStoresTheChosenFileForEscB()
        EnablePrinter()
        Choose(Bitmap())
        ' The click raises a dialog after the file is chosen, and this queues Yes as its answer.
        AnswerNextDialog(Nothing, "Yes")
        Click(fMainForm.frmOposPrinter.cmdSetBitmap)
        Assert.Contains(Results(), Function(line) line.Contains("SetBitmap-> OposSuccess"))
        Assert.Contains("[Bitmap 1: logo.bmp 4x2]", PaperLines().Last())
    End Sub

    <Fact>
    Public Sub FilePrintSendsTheChosenFileAsEmbeddedData()
        EnablePrinter()
        Dim prn As String = Path.Combine(WorkFolder, "test.PRN")
        File.WriteAllText(prn, "RAW")
        Choose(prn)
        Click(fMainForm.frmOposPrinter.cmdTestPrint)
        Assert.Equal({"ESC|3ERAW"}, PaperLines())
    End Sub

    <Fact>
    Public Sub OpenLogMakesTheOposLogWriteToTheChosenFile()
        Dim log As String = Path.Combine(WorkFolder, "opos.log")
        Choose(log)
        fMainForm.mOpenLog.PerformClick()
        Click(fMainForm.frmOposPrinter._cmdOpen_0)
        Assert.Contains("PRINTER PrinterOpen-> OposSuccess[ 0]", File.ReadAllText(log))
        ' The log file name is set back to empty so later tests do not keep writing into this
        ' test's file.
        Call comSetLogFile("", 1)
    End Sub

    <Fact>
    Public Sub MacroLogSaveWritesTheLogToTheChosenFile()
        Dim saved As String = Path.Combine(WorkFolder, "macro.log")
        LogBuff = "one macro line"
        Choose(saved)
        fMainForm.frmMacroLog.Show()
        Click(fMainForm.frmMacroLog.cmdSaveFile)
        Assert.Contains("one macro line", File.ReadAllText(saved))
        ' Saving runs the chooser in save mode with overwrite confirmation, unlike the open
        ' choosers above.
        Assert.Contains("--save --confirm-overwrite", File.ReadAllText(Path.Combine(WorkFolder, "zenity-args")))
    End Sub
End Class
