' Drives a test window for a line display. On load it lists the LineDisplay devices found by
' PosExplorer in the device-name combo, and fMainForm builds the index-to-name and name-to-device
' dictionaries from them. It also fills the row, column and health-level choices. Each button
' passes fixed or entered values to a matching Opos* helper and then calls ResultsListNewIndex,
' plus RENEW_OPOS_PROPERTY after a property write. Hot-plug events rebuild the list and drop
' cached devices whose names are gone, and focus handlers switch the main form's edit and format
' commands.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.PointOfService
Imports System.Collections.Generic
Imports System.Windows.Forms
Imports System.ComponentModel
Friend Class fOposLDisplay
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Created in Load and kept for the form's lifetime, because its add and remove events drive
    ''' the two hot-plug handlers below.
    ''' </summary>
    Public posExplorer As PosExplorer
    ''' <summary>
    ''' The device set last returned by GetDevices. It is replaced on every hot-plug event, so the
    ''' combo items always match its order.
    ''' </summary>
    Public ldisplayDevice As DeviceCollection
    ''' <summary>
    ''' Maps a device name to a LineDisplay instance. Entries outlive a rebuild of the list and are
    ''' pruned only in RemoveDevicedisplaylistEvent.
    ''' </summary>
    Public diclDisplay As New Dictionary(Of String, LineDisplay)
    ''' <summary>
    ''' Maps a combo position to a device name. It is cleared before every rebuild and refilled by
    ''' fMainForm.LinedisplayLstDic, so key 0 exists only when at least one device was listed.
    ''' </summary>
    Public diclDisplaylist As New Dictionary(Of Integer, String)
    Dim IsInitializing As Boolean = True

    ''' <summary>
    ''' Entering element 2 of the device-name combo selects its whole text. It then enables copy,
    ''' cut and paste and toolbar items 0–2, while toolbar items 4–6 and bold, italic and underline
    ''' stay off because formatting has no meaning here.
    ''' </summary>
    Private Sub cmbDeviceName_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbDeviceName.Enter
        Dim Index As Short = cmbDeviceName.GetIndex(eventSender)

        cmbDeviceName(2).SelectionStart = 0
        cmbDeviceName(2).SelectionLength = Len(cmbDeviceName(2).Text)
        ' 編集メニュー有効／無効
        fMainForm.mnuEditCopy.Enabled = True
        fMainForm.mnuEditCut.Enabled = True
        fMainForm.mnuEditPaste.Enabled = True
        ' 書式メニュー無効
        fMainForm.tbToolBar.Items(0).Enabled = True
        fMainForm.tbToolBar.Items(1).Enabled = True
        fMainForm.tbToolBar.Items(2).Enabled = True
        fMainForm.tbToolBar.Items(4).Enabled = False
        fMainForm.tbToolBar.Items(5).Enabled = False
        fMainForm.tbToolBar.Items(6).Enabled = False
        fMainForm.mnuEditBold.Enabled = False
        fMainForm.mnuEditItalic.Enabled = False
        fMainForm.mnuEditUnderline.Enabled = False
    End Sub

    ''' <summary>
    ''' Undoes what cmbDeviceName_Enter enabled, so the main form's edit commands are live only
    ''' while this combo has focus.
    ''' </summary>
    Private Sub cmbDeviceName_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbDeviceName.Leave
        Dim Index As Short = cmbDeviceName.GetIndex(eventSender)

        ' 編集メニューを無効
        fMainForm.mnuEditCopy.Enabled = False
        fMainForm.mnuEditCut.Enabled = False
        fMainForm.mnuEditPaste.Enabled = False
        ' 書式メニュー無効
        fMainForm.tbToolBar.Items(0).Enabled = False
        fMainForm.tbToolBar.Items(1).Enabled = False
        fMainForm.tbToolBar.Items(2).Enabled = False
        fMainForm.tbToolBar.Items(4).Enabled = False
        fMainForm.tbToolBar.Items(5).Enabled = False
        fMainForm.tbToolBar.Items(6).Enabled = False
        fMainForm.mnuEditBold.Enabled = False
        fMainForm.mnuEditItalic.Enabled = False
        fMainForm.mnuEditUnderline.Enabled = False

    End Sub

    ''' <summary>
    ''' Each command handler follows the same pattern: call the wrapper, then ResultsListNewIndex so
    ''' the outcome of that call is listed before the next action.
    ''' </summary>
    Private Sub cmdDesWindow_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDesWindow.Click
        OposDisplayDestroyWindow.OPOS_LDISPLAY_DESTROYWINDOW()
        Call ResultsListNewIndex()
    End Sub

    Private Sub cmdDspCheckHealth_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDspCheckHealth.Click
        ' The level is the combo text, one of " 1", " 2" or " 3" as filled in Load. The default is
        ' " 2".
        OposCheckHealth.OPOS_LDISPLAY_CHECKHEALTH(cmbDspCheckHealth.Text)
        Call ResultsListNewIndex()
        ' Only when slot 2 of the error table reports Extended is the ErrorCodeExtended property
        ' looked up. This must happen after the call, because the result code belongs to that
        ' call.
        If fMainForm.dicErrCode(2).ResultCode = ErrorCode.Extended Then
            Call PropItemSearch("DSP", "ErrorCodeExtended")
        End If
        Call RENEW_OPOS_PROPERTY()
    End Sub


    ''' <summary>
    ''' The button's array index selects the open, claim, enable, release or close step inside
    ''' OPOS_LDISPLAY_OPEN_CLOSE. The device name and properties are then read again, since they
    ''' change with the device state.
    ''' </summary>
    Private Sub cmdLDisplayOpen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLDisplayOpen.Click
        Dim Index As Short = cmdLDisplayOpen.GetIndex(eventSender)
        Call OposOpenClose.OPOS_LDISPLAY_OPEN_CLOSE(Index)
        Call OposDeviceName.OPOS_LDISPLAY_DEVICENAME_R()
        Call RENEW_OPOS_PROPERTY()
        Call ResultsListNewIndex()
    End Sub

    Private Sub cmdClearText_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClearText.Click
        ' Resets the inter-character wait to 0 before clearing. Otherwise the 1000 set by
        ' cmdInterCharacterWait_Click would keep slowing text sent by the other buttons.
        OposDisplayInterCharacterWait.OPOS_LDISPLAY_INTERCHARACTERWAIT_RW(0)
        OposDisplayClearText.OPOS_LDISPLAY_CLEARTEXT()
        Call ResultsListNewIndex()
    End Sub

    Private Sub cmdDisplayTextAt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDisplayTextAt.Click
        ' Val tolerates the leading space that Str puts into the combo items. For example, " 5"
        ' becomes 5 before CInt, and non-numeric text becomes 0.
        OposDisplayDisplayTextAt.OPOS_LDISPLAY_DISPLAYTEXTAT(CInt(Val(cmbRow.Text)), CInt(Val(cmbColumn.Text)), txtDisplayText.Text, DisplayTextMode.Normal)
        Call ResultsListNewIndex()
    End Sub

    Private Sub cmdBlink_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBlink.Click
         With txtDisplayText
            ' Sends the entered text with the Blink attribute at the current cursor position,
            ' unlike cmdDisplayTextAt_Click, which places it at a given row and column.
            OposDisplayDisplayText.OPOS_LDISPLAY_DISPLAYTEXT(.Text, DisplayTextMode.Blink)
        End With
        Call ResultsListNewIndex()
    End Sub

    Private Sub cmdInterCharacterWait_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdInterCharacterWait.Click
        ' The wait of 1000 is written first so it already applies to the text sent below. It stays
        ' in force until cmdClearText_Click sets it back to 0.
        OposDisplayInterCharacterWait.OPOS_LDISPLAY_INTERCHARACTERWAIT_RW(1000)
        Call RENEW_OPOS_PROPERTY()
        With txtDisplayText
            OposDisplayDisplayText.OPOS_LDISPLAY_DISPLAYTEXT(.Text, DisplayTextMode.Normal)
        End With
        Call ResultsListNewIndex()
    End Sub

    Private Sub cmdScrollText_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdScrollText.Click
        Dim Index As Short = cmdScrollText.GetIndex(eventSender)
        Dim Dir As Integer

        ' Each of the four buttons maps to a fixed first argument (index 0 passes 3, 1 passes 4, 2
        ' passes 1, 3 passes 2), while the second argument is the same Up value in every case.
        Select Case Index
        Case 0
            Dir = 3
            OposDisplayScrollText.OPOS_LDISPLAY_SCROLLTEXT(Dir, DisplayScrollText.Up)
        Case 1
            Dir = 4
            OposDisplayScrollText.OPOS_LDISPLAY_SCROLLTEXT(Dir, DisplayScrollText.Up)
        Case 2
            Dir = 1
            OposDisplayScrollText.OPOS_LDISPLAY_SCROLLTEXT(Dir, DisplayScrollText.Up)
        Case 3
            Dir = 2
            OposDisplayScrollText.OPOS_LDISPLAY_SCROLLTEXT(Dir, DisplayScrollText.Up)
        End Select
        Call ResultsListNewIndex()
    End Sub

    Private Sub cmdCreateWindow_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCreateWindow.Click
        ' Builds a marquee in a fixed order. The window is created first, then format, type Init
        ' and both waits are written, each followed by a property refresh.
        OposDisplayCreateWindow.OPOS_LDISPLAY_CREATEWINDOW(1, 10, 1, 10, 1, 34)
        Call ResultsListNewIndex()
        OposDisplayMarqueeProperty.OPOS_LDISPLAY_MARQUEEFORMAT_RW(DisplayMarqueeFormat.Walk)
        Call RENEW_OPOS_PROPERTY()
        OposDisplayMarqueeProperty.OPOS_LDISPLAY_MARQUEETYPE_RW(DisplayMarqueeType.Init)
        Call RENEW_OPOS_PROPERTY()
        OposDisplayMarqueeProperty.OPOS_LDISPLAY_MARQUEEREPEATWAIT_RW(1000)
        Call RENEW_OPOS_PROPERTY()
        OposDisplayMarqueeProperty.OPOS_LDISPLAY_MARQUEEUNITWAIT_RW(100)
        Call RENEW_OPOS_PROPERTY()
        ' The text is sent while the marquee type is still Init, so it is loaded into the window.
        ' Setting the type to Left afterwards starts the movement; reversing these two steps would
        ' scroll before the text is in place.
        With txtDisplayText
            OposDisplayDisplayText.OPOS_LDISPLAY_DISPLAYTEXT(.Text, DisplayTextMode.Normal)
        End With
        Call ResultsListNewIndex()
        OposDisplayMarqueeProperty.OPOS_LDISPLAY_MARQUEETYPE_RW(DisplayMarqueeType.Left)
        Call RENEW_OPOS_PROPERTY()
    End Sub

    ''' <summary>
    ''' Activation shows this form's title in the status bar and turns every edit and format command
    ''' off, the same state as after a Leave.
    ''' </summary>
    Private Sub fOposLDisplay_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        fMainForm.sbStatusBar.Items(0).Text = Me.Text  ' activateされたウィンドウのタイトル
        ' 編集メニューを無効
        fMainForm.mnuEditCopy.Enabled = False
        fMainForm.mnuEditCut.Enabled = False
        fMainForm.mnuEditPaste.Enabled = False
        ' 書式メニュー無効
        fMainForm.tbToolBar.Items(0).Enabled = False
        fMainForm.tbToolBar.Items(1).Enabled = False
        fMainForm.tbToolBar.Items(2).Enabled = False
        fMainForm.tbToolBar.Items(4).Enabled = False
        fMainForm.tbToolBar.Items(5).Enabled = False
        fMainForm.tbToolBar.Items(6).Enabled = False
        fMainForm.mnuEditBold.Enabled = False
        fMainForm.mnuEditItalic.Enabled = False
        fMainForm.mnuEditUnderline.Enabled = False
    End Sub

    Private Sub fOposLDisplay_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim i As Short
        ' Passing the form as the synchronizing object makes PosExplorer raise its device events
        ' on this form's thread, so the handlers may update the combo directly.
        posExplorer = New PosExplorer(Me)
        Me.Text = My.Resources.str1100
        AddHandler posExplorer.DeviceAddedEvent, AddressOf AddDevicedisplaylistEvent
        AddHandler posExplorer.DeviceRemovedEvent, AddressOf RemoveDevicedisplaylistEvent
        ' Only devices of type LineDisplay at compatibility level 1 are listed. The combo order
        ' follows this collection, and combo position n is the key n used later in
        ' diclDisplaylist.
        ldisplayDevice = posExplorer.GetDevices("LineDisplay", DeviceCompatibilities.CompatibilityLevel1)
        Dim names As String() = New String(ldisplayDevice.Count) {}
        For Each device As DeviceInfo In ldisplayDevice
            Me.cmbDeviceName(2).Items.Add(Me.GetDeviceDisplayName(device))
        Next
        ' Index 0 is used only when at least one line display was found, since it must exist in
        ' the combo and in diclDisplaylist.
        If fMainForm.frmOposLDisplay.cmbDeviceName(2).Items.Count > 0 Then
            fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex = 0
        End If
        ' The name dictionary is built after the combo is filled. Entry 0 is then opened as the
        ' default device through LinedisplayDic.
        fMainForm.LinedisplayLstDic()
        If fMainForm.frmOposLDisplay.diclDisplaylist.ContainsKey(0) Then
            fMainForm.LinedisplayDic(fMainForm.frmOposLDisplay.diclDisplaylist(0))
        End If
        txtDisplayText.Text = "SAMPLE POS DISPLAY"
        ' Row choices 0–2 and column choices 0–39 are added with Str, so each item carries a
        ' leading space. cmdDisplayTextAt_Click removes it again with Val.
        For i = 0 To 2
            cmbRow.Items.Add(Str(i))
        Next i
        cmbRow.SelectedIndex = 0
        For i = 0 To 39
            cmbColumn.Items.Add(Str(i))
        Next i
        cmbColumn.SelectedIndex = 0
        For i = 1 To 3
            cmbDspCheckHealth.Items.Add(Str(i))
        Next i
        cmbDspCheckHealth.SelectedIndex = 1
        ' The device name is read once here so the window shows it before any button is pressed.
        ' fOposLDisplayOpen is set last, only after every list is filled.
        Call OposDeviceName.OPOS_LDISPLAY_DEVICENAME_R()
        Call ResultsListNewIndex()
        fOposLDisplayOpen = True
    End Sub

    Private Sub fOposLDisplay_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Dim Index As Short
        ' Same indices as the buttons: release (4) comes before close (5). With no line display
        ' configured there is none to close.
        Index = 4
        If cmbDeviceName(2).SelectedIndex >= 0 Then
            Call OposOpenClose.OPOS_LDISPLAY_OPEN_CLOSE(Index)
            Index = 5
            Call OposOpenClose.OPOS_LDISPLAY_OPEN_CLOSE(Index)
        End If
        Call RENEW_OPOS_PROPERTY()
        Call ResultsListNewIndex()
        fOposLDisplayOpen = False
    End Sub

    Private Sub txtDisplayText_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDisplayText.TextChanged
        Dim buf As String
        buf = txtDisplayText.Text
        ' The length is stored in the shared textLength and shown in the status bar on every edit.
        ' This keeps the count current while typing, not only when the box is entered.
        textLength = LenMbcs(buf)
        fMainForm.sbStatusBar.Items(0).Text = "InputData: " & Str(textLength) & " byte"
    End Sub

    Private Sub txtDisplayText_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDisplayText.Enter
        Dim buf As String
        buf = txtDisplayText.Text
        textLength = LenMbcs(buf)
        fMainForm.sbStatusBar.Items(0).Text = "InputData: " & Str(textLength) & " byte"
        ' Selects all text on entry so typing replaces the sample text. Like the combo handler, it
        ' enables copy, cut, paste and toolbar items 0–2 only.
        txtDisplayText.SelectionStart = 0
        txtDisplayText.SelectionLength = Len(txtDisplayText.Text)
        ' 編集メニューを有効
        fMainForm.mnuEditCopy.Enabled = True
        fMainForm.mnuEditCut.Enabled = True
        fMainForm.mnuEditPaste.Enabled = True
        ' 書式メニュー無効
        fMainForm.tbToolBar.Items(0).Enabled = True
        fMainForm.tbToolBar.Items(1).Enabled = True
        fMainForm.tbToolBar.Items(2).Enabled = True
        fMainForm.tbToolBar.Items(4).Enabled = False
        fMainForm.tbToolBar.Items(5).Enabled = False
        fMainForm.tbToolBar.Items(6).Enabled = False
        fMainForm.mnuEditBold.Enabled = False
        fMainForm.mnuEditItalic.Enabled = False
        fMainForm.mnuEditUnderline.Enabled = False

    End Sub

    ''' <summary>
    ''' Mirror of txtDisplayText_Enter: everything it enabled is switched off again.
    ''' </summary>
    Private Sub txtDisplayText_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDisplayText.Leave
        ' 編集メニューを無効
        fMainForm.mnuEditCopy.Enabled = False
        fMainForm.mnuEditCut.Enabled = False
        fMainForm.mnuEditPaste.Enabled = False
        ' 書式メニュー無効
        fMainForm.tbToolBar.Items(0).Enabled = False
        fMainForm.tbToolBar.Items(1).Enabled = False
        fMainForm.tbToolBar.Items(2).Enabled = False
        fMainForm.tbToolBar.Items(4).Enabled = False
        fMainForm.tbToolBar.Items(5).Enabled = False
        fMainForm.tbToolBar.Items(6).Enabled = False
        fMainForm.mnuEditBold.Enabled = False
        fMainForm.mnuEditItalic.Enabled = False
        fMainForm.mnuEditUnderline.Enabled = False

    End Sub

    ''' <summary>
    ''' Prefers the joined logical names, falls back to the service object name and then to the
    ''' description. For example, a device with no logical names and an empty service object name is
    ''' shown by its description.
    ''' </summary>
    Private Function GetDeviceDisplayName(ByRef device As DeviceInfo) As String
        Dim displayName As String
        displayName = Me.CombineNames(device.LogicalNames)
        If displayName.Length = 0 Then
            displayName = device.ServiceObjectName
            If displayName.Length = 0 Then
                displayName = device.Description
            End If
        End If
        GetDeviceDisplayName = displayName
    End Function

    ''' <summary>
    ''' The ";" goes only between entries: {"LD1","LD2"} gives "LD1;LD2", one name gives it
    ''' unchanged, and an empty array gives "", which sends GetDeviceDisplayName to its fallback.
    ''' </summary>
    Private Function CombineNames(ByRef names As String()) As String
        Dim display As String = ""
        For Each name As String In names
            If display.Length > 0 Then
                display += ";"
            End If
            display += name
        Next
        CombineNames = display
    End Function

    ''' <summary>
    ''' Rebuilds the combo and name dictionary from a fresh GetDevices call rather than inserting
    ''' the new device. It then reselects the earlier position, or position 0 if nothing was
    ''' selected.
    ''' </summary>
    Public Sub AddDevicedisplaylistEvent(ByVal sender As Object, ByVal e As DeviceChangedEventArgs)
        Dim selectno As Integer = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
        fMainForm.frmOposLDisplay.cmbDeviceName(2).Items.Clear()
        fMainForm.frmOposLDisplay.diclDisplaylist.Clear()
        fMainForm.frmOposLDisplay.ldisplayDevice = posExplorer.GetDevices("LineDisplay", DeviceCompatibilities.CompatibilityLevel1)
        Dim names As String() = New String(ldisplayDevice.Count) {}
        For Each device As DeviceInfo In ldisplayDevice
            fMainForm.frmOposLDisplay.cmbDeviceName(2).Items.Add(Me.GetDeviceDisplayName(device))
        Next
        fMainForm.LinedisplayLstDic()

        If selectno >= 0 Then
            fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex = selectno
        Else
            fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the combo and name list the same way as the add handler. It also prunes diclDisplay
    ''' so no cached LineDisplay remains for a device that is no longer listed.
    ''' </summary>
    Public Sub RemoveDevicedisplaylistEvent(ByVal sender As Object, ByVal e As DeviceChangedEventArgs)
        Dim selectno As Integer = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
        Dim access As Integer = 0

        fMainForm.frmOposLDisplay.cmbDeviceName(2).Items.Clear()
        fMainForm.frmOposLDisplay.diclDisplaylist.Clear()
        fMainForm.frmOposLDisplay.ldisplayDevice = posExplorer.GetDevices("LineDisplay", DeviceCompatibilities.CompatibilityLevel1)
        Dim names As String() = New String(ldisplayDevice.Count) {}
        For Each device As DeviceInfo In ldisplayDevice
            fMainForm.frmOposLDisplay.cmbDeviceName(2).Items.Add(Me.GetDeviceDisplayName(device))
        Next
        fMainForm.LinedisplayLstDic()

        ' The keys are copied into a new list because Remove cannot run while the dictionary's own
        ' key collection is being enumerated. For example, with keys {"A","B"} and listed names
        ' {"A"}, only "B" is removed.
        For Each devicename As String In New List(Of String)(fMainForm.frmOposLDisplay.diclDisplay.Keys)
            For Each linedisplayname As String In fMainForm.frmOposLDisplay.diclDisplaylist.Values
                If devicename = linedisplayname Then
                    access += 1
                End If
            Next
            If access = 0 Then
                fMainForm.frmOposLDisplay.diclDisplay.Remove(devicename)
            End If
            ' The match counter is reset for each key, so a match found for one name never keeps
            ' another name alive.
            access = 0
        Next

        ' The list may have shrunk after a removal, so the old index is reused only while it is
        ' still in range; otherwise the first item is selected, if there is one.
        If selectno >= 0 AndAlso selectno < fMainForm.frmOposLDisplay.cmbDeviceName(2).Items.Count Then
            fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex = selectno
        ElseIf fMainForm.frmOposLDisplay.cmbDeviceName(2).Items.Count > 0 Then
            fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex = 0
        End If

    End Sub

End Class
