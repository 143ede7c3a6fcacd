Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports VB = Microsoft.VisualBasic

Partial Friend Class fOposResults
	Inherits System.Windows.Forms.Form
	'********************************************************************
	'　<< fOposResults.frm >>
	'　　　機能　：　フォーム　結果
	'　　　更新日：　平成１５年　１月　５日
	'　　　更新日：　平成１５年　１月　８日　ステータスバー対応
	'　　　備考　：　複数選択時
	'********************************************************************

	Dim IsInitializing As Boolean

    ''' <summary>
    ''' Same parameterless signature as SelectResults below.
    ''' </summary>
    Public Delegate Sub SelectResultsDelegate()


	
	''' <summary>
	''' Only the list is emptied; text already copied stays on the clipboard.
	''' </summary>
	Private Sub cmdClearReturn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClearReturn.Click
		'結果クリア
		Results.Items.Clear()


		
	End Sub
	
    Private Sub cmdResultCopy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdResultCopy.Click
        Dim i As Integer
        Dim Buffer As String = ""


        'クリップボードをクリア
        'UPGRADE_WARNING: Clipboard オブジェクト には、プロパティ Clear のデフォルト メンバーを入れることができません。現在の Clear を置換する必要があります。 詳細については、'803EAE27-8AEE-4592-9730-C5AEB4BE08A7"' をクリックしてください。
        My.Computer.Clipboard.Clear()

        For i = 0 To Results.Items.Count - 1 Step 1

            If Results.GetSelected(i) = True Then
                ' As in the properties window, each selected line ends in CR LF in list order.
                Buffer = Buffer & VB6.GetItemString(Results, i) & Chr(13) & Chr(10)
            End If
        Next i

        'UPGRADE_WARNING: Clipboard オブジェクト には、プロパティ SetText のデフォルト メンバーを入れることができません。現在の SetText を置換する必要があります。 詳細については、'803EAE27-8AEE-4592-9730-C5AEB4BE08A7"' をクリックしてください。
        If Buffer <> "" Then
            My.Computer.Clipboard.SetText(Buffer)
        End If

    End Sub
	
	Private Sub fOposResults_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		fOposResultsOpen = False
	End Sub
	
	Private Sub Results_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Results.SelectedIndexChanged
		' Skips events fired while InitializeComponent sets up the list.
		If IsInitializing = True Then Exit Sub
		
		'**************************************************************
		'ステータスバーに表示する
		'**************************************************************
		fMainForm.sbStatusBar.Items.Item(0).Text = Results.Text

	End Sub
	
	
	'UPGRADE_WARNING: Form イベント fOposResults.Activate には、メニューのインスタンスを使用できるというトリガーが含まれています。 詳細については、'C0AA0867-15C3-43FE-9D91-BDEFB6192178"' をクリックしてください。
	' Also on Results.GotFocus: Mono raises no Activated when the user clicks into an MDI child already open.
	Private Sub fOposResults_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated, Results.GotFocus


		' Same menu and toolbar state as the properties window: only Copy and toolbar item 1 stay
		' enabled.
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
	Private Sub fOposResults_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

		

		LoadResStrings(Me)
		
		' At 15 twips per pixel (96 DPI) this is about 326 by 188 pixels.
		Me.Width = VB6.TwipsToPixelsX(4890)
        Me.Height = VB6.TwipsToPixelsY(2820)

        ' Lays out the controls for the size just set.
        Call fOposResults_Resize(Me, New System.EventArgs())

        ' Paired with the reset in FormClosed.
        fOposResultsOpen = True
		
	End Sub
	
	Private Sub fOposResults_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
		If IsInitializing = True Then Exit Sub
		'幅が負または0にはできない
		With Results
			' Same offsets as the properties window: the list is 150 twips narrower and 855
			' shorter, with Clear 1300 and Copy 2500 twips in from the right, both 880 up.
			.Width = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.Width) - 150)
			.Height = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Me.Height) - 855)
		End With
		
		With cmdClearReturn
			.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.Width) - 1300)
			.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Me.Height) - 880)
		End With
		
		With cmdResultCopy
			.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.Width) - 2500)
			.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Me.Height) - 880)
		End With
		
	End Sub

    ''' <summary>
    ''' Moves the selection to the newest line. ClearSelected comes first because in MultiExtended
    ''' mode setting SelectedIndex adds to the selection instead of replacing it. On an empty list
    ''' the index is -1, which just leaves nothing selected.
    ''' </summary>
    Public Sub SelectResults()
        Results.ClearSelected()
        Results.SelectedIndex = Results.Items.Count - 1

    End Sub

End Class
