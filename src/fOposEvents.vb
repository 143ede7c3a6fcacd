' Keeps a resizable log window that lists event text lines and lets the user clear them or copy
' the selected lines to the clipboard. Other code appends lines with AddEventList and highlights
' the newest with SelectEventList; the two delegate types match those signatures. Load and
' FormClosed set and clear the shared fOposEventsOpen flag. Activation, or focus on the list,
' updates fMainForm's status bar, menus and toolbar for a list that can be copied but not edited.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class fOposEvents
    Inherits System.Windows.Forms.Form
    Private IsInitializing As Boolean
    
    Private Sub cmdClearEvent_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClearEvent.Click
        EventList.Items.Clear()
    End Sub
    
    Private Sub cmdEventCopy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEventCopy.Click
        My.Computer.Clipboard.Clear()
        Dim i As Integer
        Dim work As String
        work = ""
        ' Selected lines are joined in list order, each ending in CRLF; selecting "A" and "C" from
        ' "A","B","C" gives "A" CRLF "C" CRLF.
        For i = 0 To EventList.Items.Count - 1
            If EventList.GetSelected(i) Then
                work = work & VB6.GetItemString(EventList, i) & vbCrLf
            End If
        Next i
        ' The clipboard was already cleared, so with no selection it stays empty.
        If work <> "" Then
            My.Computer.Clipboard.SetText(work)
        End If
    End Sub
    
    Private Sub EventList_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles EventList.SelectedIndexChanged
        If IsInitializing Then Exit Sub
        ' Text is the selected item's string, shown in the first status bar panel.
        fMainForm.sbStatusBar.Items(0).Text = EventList.Text
    End Sub
    
    ' Also on EventList.GotFocus: Mono raises no Activated when the user clicks into an MDI child already open.
    Private Sub fOposEvents_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated, EventList.GotFocus
        ' Only Copy is left enabled, and toolbar items 4 to 6 are unchecked and disabled; toolbar
        ' item 3 is not touched.
        fMainForm.sbStatusBar.Items(0).Text = Me.Text
        fMainForm.mnuEditCopy.Enabled = True
        fMainForm.mnuEditCut.Enabled = False
        fMainForm.mnuEditPaste.Enabled = False
        fMainForm.tbToolBar.Items(0).Enabled = False
        fMainForm.tbToolBar.Items(1).Enabled = True
        fMainForm.tbToolBar.Items(2).Enabled = False
        CType(fMainForm.tbToolBar.Items(4), System.Windows.Forms.ToolStripButton).Checked = False
        CType(fMainForm.tbToolBar.Items(5), System.Windows.Forms.ToolStripButton).Checked = False
        CType(fMainForm.tbToolBar.Items(6), System.Windows.Forms.ToolStripButton).Checked = False
        fMainForm.tbToolBar.Items(4).Enabled = False
        fMainForm.tbToolBar.Items(5).Enabled = False
        fMainForm.tbToolBar.Items(6).Enabled = False
        fMainForm.mnuEditBold.Enabled = False
        fMainForm.mnuEditItalic.Enabled = False
        fMainForm.mnuEditUnderline.Enabled = False
    End Sub

    Private Sub fOposEvents_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        LoadResStrings(Me)
        ' The default size is given in twips and converted to pixels.
        Me.Width = VB6.TwipsToPixelsX(4890)
        Me.Height = VB6.TwipsToPixelsY(2820)

        ' Resize is called directly so the controls are laid out for the starting size.
        fOposEvents_Resize(Me, New System.EventArgs())

        fOposEventsOpen = True
    End Sub

    Private Sub fOposEvents_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        If IsInitializing Then Exit Sub
        With EventList
            ' Margins are in twips: at the default width of 4890, the list is 4740 wide, Clear
            ' sits at 3590 and Copy at 2390, 1200 twips to its left.
            .Width = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.Width) - 150)
            .Height = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Me.Height) - 855)
        End With
        With cmdClearEvent
            .Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.Width) - 1300)
            .Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Me.Height) - 880)
        End With
        With cmdEventCopy
            .Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.Width) - 2500)
            .Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Me.Height) - 880)
        End With
    End Sub

    Private Sub fOposEvents_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        fOposEventsOpen = False
    End Sub

    Public Sub AddEventList(ByVal text As String)
        EventList.Items.Add(text)
    End Sub

    Delegate Sub AddEventListDelegate(ByVal text As String)

    Public Sub SelectEventList()
        EventList.ClearSelected()
        ' On an empty list this is -1, which leaves nothing selected.
        EventList.SelectedIndex = EventList.Items.Count - 1
    End Sub

    Delegate Sub SelectEventListDelegate()

End Class
