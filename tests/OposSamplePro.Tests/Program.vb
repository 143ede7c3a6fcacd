' Starts the program as its Sub Main does, under the display the test command provides, and drives
' it as a user would: buttons, menus and the lists it fills.
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public MustInherit Class ProgramTest
    Implements IDisposable

    Protected ReadOnly WorkFolder As String = Path.Combine(Path.GetTempPath(), "opostest-" & Guid.NewGuid().ToString("N"))

    Protected Sub New()
        Directory.CreateDirectory(WorkFolder)
        Environment.CurrentDirectory = WorkFolder
        fMainForm = New fMain
        fMainForm.Show()
        Pump()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        fMainForm.Close()
        fMainForm.Dispose()
        Pump()
        Environment.CurrentDirectory = Path.GetTempPath()
        Directory.Delete(WorkFolder, True)
    End Sub

    ''' <summary>Lets queued window messages and device events through.</summary>
    Protected Shared Sub Pump()
        For i As Integer = 1 To 5
            Application.DoEvents()
        Next
    End Sub

    Protected Shared Sub Click(ByVal button As Button)
        button.PerformClick()
        Pump()
    End Sub

    Protected Shared Function Results() As List(Of String)
        Return fMainForm.frmOposResults.Results.Items.Cast(Of Object).Select(Function(o) o.ToString()).ToList()
    End Function

    Protected Shared Function Events() As List(Of String)
        Return fMainForm.frmOposEvents.EventList.Items.Cast(Of Object).Select(Function(o) o.ToString()).ToList()
    End Function

    Protected Shared Function LastResult() As String
        Return Results().Last()
    End Function

    Protected Shared Function Properties() As List(Of String)
        Return fMainForm.frmOposProp.lstProperties.Items.Cast(Of Object).Select(Function(o) o.ToString()).ToList()
    End Function

    Protected Function PaperLines() As String()
        Dim paper As String = Path.Combine(WorkFolder, "printer-paper.txt")
        Return If(File.Exists(paper), File.ReadAllLines(paper), New String() {})
    End Function

    ''' <summary>Runs a macro file of these lines, as Run in the macro window does.</summary>
    Protected Sub RunMacro(ParamArray lines As String())
        Dim macro As String = Path.Combine(WorkFolder, "test.mac")
        File.WriteAllLines(macro, lines)
        LogBuff = ""
        Mac_MacroStart(macro)
        Pump()
    End Sub

    ''' <summary>Open, Claim and DevEnabledTrue on the printer panel.</summary>
    Protected Shared Sub EnablePrinter()
        With fMainForm.frmOposPrinter
            Click(._cmdOpen_0)
            Click(._cmdOpen_1)
            Click(._cmdOpen_2)
        End With
    End Sub

    ''' <summary>The labels of the last dialog that AnswerNextDialog answered.</summary>
    Protected Shared DialogText As String

    ''' <summary>
    ''' Answers the next modal dialog (InputBox, MsgBox) as a user would: types the text, if any, into
    ''' its text box and presses its first button whose text is one of the answers.
    ''' </summary>
    Protected Shared Sub AnswerNextDialog(ByVal typed As String, ParamArray buttons As String())
        Dim ours As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form))
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick,
            Sub()
                For Each dialog As Form In Application.OpenForms.Cast(Of Form).ToList()
                    If ours.Contains(dialog) OrElse Not dialog.Visible Then Continue For
                    timer.Stop()
                    Dim controls As List(Of Control) = AllControls(dialog)
                    DialogText = String.Join(vbLf, controls.OfType(Of Label).Select(Function(l) l.Text))
                    Dim box As TextBox = controls.OfType(Of TextBox).FirstOrDefault()
                    If box IsNot Nothing AndAlso typed IsNot Nothing Then box.Text = typed
                    controls.OfType(Of Button).First(Function(b) buttons.Contains(b.Text.Replace("&", ""))).PerformClick()
                    timer.Dispose()
                    Return
                Next
            End Sub
        timer.Start()
    End Sub

    Private Shared Function AllControls(ByVal parent As Control) As List(Of Control)
        Dim list As New List(Of Control)
        For Each child As Control In parent.Controls
            list.Add(child)
            list.AddRange(AllControls(child))
        Next
        Return list
    End Function
End Class
