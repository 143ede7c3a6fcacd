''' <summary>
''' Checks the results list window and the Edit menu that acts on it. Copying takes the selected
''' results line with a CRLF, Copy with nothing selected clears the clipboard, Clear empties the
''' list, and Edit commands must not throw when every child window is closed.
''' </summary>
Public Class ListTests
    Inherits ProgramTest

    <Fact>
    Public Sub EditCopyPutsTheSelectedResultsLineOnTheClipboard()
        Click(fMainForm.frmOposPrinter._cmdOpen_0)
        fMainForm.frmOposPrinter.Activate()
        Pump()
        With fMainForm.frmOposResults
            .Results.Focus()
            Pump()
            .Results.ClearSelected()
            .Results.SelectedIndex = 0
        End With
        Assert.True(fMainForm.mnuEditCopy.Enabled)
        ' A click also makes the window the active child, which Focus alone does not.
        fMainForm.frmOposResults.Activate()
        fMainForm.mnuEditCopy.PerformClick()
        Assert.Equal(Results()(0) & vbCrLf, Clipboard.GetText())
    End Sub

    <Fact>
    Public Sub EditCommandsWithEveryWindowClosedDoNothing()
        fMainForm.frmOposResults.Results.Focus()
        Pump()
        For Each child As Form In fMainForm.MdiChildren
            child.Close()
        Next
        Pump()
        ' Copy stays enabled with no child window, so the three Edit commands run and only need to
        ' return without error.
        Assert.True(fMainForm.mnuEditCopy.Enabled)
        fMainForm.mnuEditCopy.PerformClick()
        fMainForm.mnuEditCut_Click(Nothing, EventArgs.Empty)
        fMainForm.mnuEditPaste_Click(Nothing, EventArgs.Empty)
    End Sub

    <Fact>
    Public Sub CopyWithNothingSelectedLeavesTheClipboardEmpty()
        Clipboard.SetText("old")
        Click(fMainForm.frmOposResults.cmdResultCopy)
        ' The old clipboard text is removed instead of kept.
        Assert.False(Clipboard.ContainsText())
    End Sub

    <Fact>
    Public Sub ClearEmptiesTheResultsList()
        Click(fMainForm.frmOposPrinter._cmdOpen_0)
        Click(fMainForm.frmOposResults.cmdClearReturn)
        Assert.Empty(Results())
    End Sub
End Class
