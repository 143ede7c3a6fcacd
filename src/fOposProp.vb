' Gathers and shows point-of-service device properties for the printer, the cash drawer and an
' optional line display chosen on the other device forms. The get-properties handler looks up each
' device object by the name selected on its form, asking fMainForm to build the dictionary entry
' when it is missing. It then reads each device's properties into the shared Outlog_1 buffer and
' writes that buffer with comOutLogFile before the next device is read. The list can copy selected
' lines to the clipboard, edit an item on double-click or Enter, and echo the current line to the
' main status bar, while fOposPropOpen tracks whether the window is loaded.
Option Strict Off
Option Explicit On

Imports Microsoft.PointOfService
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class fOposProp
	Inherits System.Windows.Forms.Form
	''********************************************************************
	''　<< fOposProp.frm >>
	''　　　機能　：　フォーム　プロパティ
	''　　　更新日：　平成１５年　１月　５日
	''　　　更新日：　平成１５年　１月　８日　ステータスバー対応
	''　　　備考　：　複数選択時
	''********************************************************************
	
	Dim IsInitializing As Boolean
	
	Private Sub cmdGetProperties_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGetProperties.Click
		
		Dim PTR As CashDrawer
		Dim DrawerNo As Short
		Dim drawername As String
		Dim LinedisplayNo As Short
		Dim PDispla As LineDisplay
		Dim LineDisplayName As String
		
		Dim PPtr As PosPrinter
        Dim printerNo As Short
		Dim Printername As String
		
		
		' The selected index of each device combo is used as the key into that form's name list,
		' which turns the on-screen choice into the device name used below.
		printerNo = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
		
        Printername = fMainForm.frmOposPrinter.dicPrinterlist(printerNo)
		
        ' Or evaluates both tests, which is harmless here. When the dictionary is empty or lacks
        ' this name, posPrinterDic and errCodeDic run first so that the Item lookup has an entry
        ' to return.
        If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or fMainForm.frmOposPrinter.dicPrinter.ContainsKey(Printername) = False Then
            Call fMainForm.posPrinterDic(Printername)
            Call fMainForm.errCodeDic()
        End If
		'UPGRADE_WARNING: オブジェクト fMainForm.frmOposPrinter.diclPrinter().Item の既定プロパティを解決するには、"'6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
		PPtr = fMainForm.frmOposPrinter.dicPrinter.Item(Printername)
		
                DrawerNo = fMainForm.frmOposDrawer.cmbDeviceName(1).SelectedIndex
                drawername = fMainForm.frmOposDrawer.dicDrawerlist(DrawerNo)

                ' Same lazy set-up as for the printer, but through cashDrawerDic and the drawer
                ' form's dictionaries.
                If fMainForm.frmOposDrawer.dicDrawer.Count <= 0 Or fMainForm.frmOposDrawer.dicDrawer.ContainsKey(drawername) = False Then
                    Call fMainForm.cashDrawerDic(drawername)
                    Call fMainForm.errCodeDic()
                End If
                '    'UPGRADE_WARNING: オブジェクト fMainForm.frmOposDrawer.diclDrawer().Item の既定プロパティを解決するには、"'6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
                PTR = fMainForm.frmOposDrawer.dicDrawer.Item(drawername)

                LinedisplayNo = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
                ' The line display is optional. With no combo selection the index is -1, PDispla
                ' stays Nothing, and its property read is skipped further down.
                If LinedisplayNo >= 0 Then

                    LineDisplayName = fMainForm.frmOposLDisplay.diclDisplaylist(LinedisplayNo)

                    If fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(LineDisplayName) = False Then
                        Call fMainForm.LinedisplayDic(LineDisplayName)
                        Call fMainForm.errCodeDic()
                    End If
                    PDispla = fMainForm.frmOposLDisplay.diclDisplay.Item(LineDisplayName)
                Else
                    PDispla = Nothing
                End If

                ' RENEW_OPOS_PROPERTY runs before any device is read. Each comGet call then
                ' refills Outlog_1 and is logged straight away, so one device's output never
                ' overwrites another's before it is written.
                Call RENEW_OPOS_PROPERTY()

                Call comGetPrinterProperty(PPtr, Outlog_1)

		Call comOutLogFile(1, Outlog_1)

                Call comGetDrawerProperty(PTR, Outlog_1)
                Call comOutLogFile(1, Outlog_1)


                ' Only the display can be absent; the printer and drawer reads above run
                ' unconditionally.
                If Not IsNothing(PDispla) Then
                    Call comGetDisplayProperty(PDispla, Outlog_1)
                    Call comOutLogFile(1, Outlog_1)
                End If

	End Sub
	
	'UPGRADE_WARNING: cmdPropertyCopy.Click イベントは Click から Click に拡張されました。 詳細については、'FAE78A8D-8978-4FD4-8208-5B7324A8F795"' をクリックしてください。
	Private Sub cmdPropertyCopy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPropertyCopy.Click
		Dim i As Integer
		Dim buffer As String = ""
		
		'クリップボードをクリア
		'UPGRADE_WARNING: Clipboard オブジェクト には、プロパティ Clear のデフォルト メンバーを入れることができません。現在の Clear を置換する必要があります。 詳細については、'803EAE27-8AEE-4592-9730-C5AEB4BE08A7"' をクリックしてください。
        My.Computer.Clipboard.Clear()


        ' Selected lines are joined in list order, each ending in CR LF. For example, with items 1
        ' and 3 of "A","B","C","D" selected, the buffer becomes "B" CR LF "D" CR LF.
        For i = 0 To lstProperties.Items.Count - 1 Step 1
            If lstProperties.GetSelected(i) = True Then
                buffer = buffer & VB6.GetItemString(lstProperties, i) & Chr(13) & Chr(10)
            End If
        Next i

        'クリップボードに書き込み
        'UPGRADE_WARNING: Clipboard オブジェクト には、プロパティ SetText のデフォルト メンバーを入れることができません。現在の SetText を置換する必要があります。 詳細については、'803EAE27-8AEE-4592-9730-C5AEB4BE08A7"' をクリックしてください。
        If buffer <> "" Then
            ' Clipboard.SetText rejects an empty string, so when nothing is selected the clipboard
            ' is simply left cleared.
            My.Computer.Clipboard.SetText(buffer)
        End If

	End Sub
	
	Private Sub fOposProp_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		' Pairs with the True set at the end of Load, so the flag reports whether this window is
		' currently open.
		fOposPropOpen = False
	End Sub
	
	Private Sub lstProperties_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstProperties.SelectedIndexChanged
		' Ignored while IsInitializing is True. Otherwise the first status-bar panel shows the
		' current item's text.
		If IsInitializing = True Then Exit Sub
		
		'**************************************************************
		'ステータスバーに表示する
		'**************************************************************
		fMainForm.sbStatusBar.Items.Item(0).Text = lstProperties.Text

	End Sub

	Private Sub lstProperties_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstProperties.DoubleClick
		
		Dim a_Index As Short
        Dim Buf As String

		Buf = lstProperties.Text
		' The index is captured before EditlstProperties and reapplied after it, so the same row
		' stays selected; ResultsListNewIndex then runs.
		a_Index = lstProperties.SelectedIndex
		Call EditlstProperties(a_Index, Buf)
		lstProperties.SelectedIndex = a_Index

        Call ResultsListNewIndex()
		
	End Sub
	Private Sub lstProperties_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles lstProperties.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		Dim a_Index As Short
        Dim Buf As String

        ' Enter (code 13) triggers the same edit sequence as a double-click.
        If KeyAscii = 13 Then
            Buf = lstProperties.Text
            a_Index = lstProperties.SelectedIndex
            ' The parentheses make Buf an expression, so it is passed by value and
            ' EditlstProperties cannot change this local copy.
            Call EditlstProperties(a_Index, (Buf))
            lstProperties.SelectedIndex = a_Index

            Call ResultsListNewIndex()
        End If


        ' The code is written back unchanged. A zero code would mark the key as handled and
        ' swallow it.
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
	
	'UPGRADE_WARNING: Form イベント fOposProp.Activate には、メニューのインスタンスを使用できるというトリガーが含まれています。 詳細については、'C0AA0867-15C3-43FE-9D91-BDEFB6192178"' をクリックしてください。
	' Also on lstProperties.GotFocus: Mono raises no Activated when the user clicks into an MDI child already open.
	Private Sub fOposProp_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated, lstProperties.GotFocus
		' Sets the main form for this read-only list. Copy and toolbar item 1 are enabled, cut,
		' paste and items 0 and 2 are disabled, and items 4 to 6 are unchecked and disabled along
		' with the bold, italic and underline menus.
		fMainForm.sbStatusBar.Items.Item(0).Text = Text
		fMainForm.mnuEditCopy.Enabled = True
		
		fMainForm.mnuEditCut.Enabled = False
		fMainForm.mnuEditPaste.Enabled = False
		
		fMainForm.tbToolBar.Items.Item(0).Enabled = False
		fMainForm.tbToolBar.Items.Item(1).Enabled = True
		fMainForm.tbToolBar.Items.Item(2).Enabled = False
		
		'UPGRADE_WARNING: オブジェクト fMainForm.tbToolBar.Buttons().Value の既定プロパティを解決するには、"'6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
		'UPGRADE_ISSUE: Control FontBold は種類 Button と互換性のないメンバーをデフォルトに持ちます。 詳細については、'A9E4979A-37FA-4718-9994-97DD76ED70A7"' をクリックしてください。
		CType(fMainForm.tbToolBar.Items.Item(4), System.Windows.Forms.ToolStripButton).Checked = False
		'UPGRADE_WARNING: オブジェクト fMainForm.tbToolBar.Buttons().Value の既定プロパティを解決するには、"'6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
		'UPGRADE_ISSUE: Control FontItalic は種類 Button と互換性のないメンバーをデフォルトに持っています。 詳細については、'A9E4979A-37FA-4718-9994-97DD76ED70A7"' をクリックしてください。
		CType(fMainForm.tbToolBar.Items.Item(5), System.Windows.Forms.ToolStripButton).Checked = False
		'UPGRADE_WARNING: オブジェクト fMainForm.tbToolBar.Buttons().Value の既定プロパティを解決するには、"'6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
		'UPGRADE_ISSUE: Control FontUnderline は種類 Button と互換性のないメンバーをデフォルトに持ちます。 詳細については、'A9E4979A-37FA-4718-9994-97DD76ED70A7"' をクリックしてください。
		CType(fMainForm.tbToolBar.Items.Item(6), System.Windows.Forms.ToolStripButton).Checked = False
		fMainForm.tbToolBar.Items.Item(4).Enabled = False
		fMainForm.tbToolBar.Items.Item(5).Enabled = False
		fMainForm.tbToolBar.Items.Item(6).Enabled = False
		
		fMainForm.mnuEditBold.Enabled = False
		fMainForm.mnuEditItalic.Enabled = False
		fMainForm.mnuEditUnderline.Enabled = False
		
    End Sub

    '画面初期時設定
    Private Sub fOposProp_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        LoadResStrings(Me)

        ' The initial size is given in twips (4510 by 5700) and converted to pixels for the Form
        ' properties.
        Me.Width = VB6.TwipsToPixelsX(4510)
        Me.Height = VB6.TwipsToPixelsY(5700)

        ' Layout is run directly, so it happens even when setting the size did not change it and
        ' no Resize event was raised.
        Call fOposProp_Resize(Me, New System.EventArgs())

        Call RENEW_OPOS_PROPERTY()
        Call PropDevNameSerch()

        ' The flag is set only after the list has been filled by RENEW_OPOS_PROPERTY and
        ' PropDevNameSerch.
        fOposPropOpen = True

    End Sub

    Private Sub fOposProp_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
        If IsInitializing = True Then Exit Sub

        '幅が負または0にはできない
        With lstProperties
            ' Layout is measured from the form's size in twips. At the load size of 4510 by 5700,
            ' the list is 4360 wide and 4845 high.
            .Width = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.Width) - 150)
            .Height = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Me.Height) - 855)
        End With

        With cmdGetProperties
            ' The buttons are anchored to the bottom right. At 4510 by 5700, the get button's left
            ' edge is at 3210 and its top at 4820 twips.
            .Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.Width) - 1300)
            .Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Me.Height) - 880)
        End With

        With cmdPropertyCopy
            ' The copy button sits 1200 twips further left than the get button (left edge at 2010
            ' at the load width), on the same row.
            .Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.Width) - 2500)
            .Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Me.Height) - 880)
        End With

    End Sub


End Class
