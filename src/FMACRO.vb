' Lists the macro files found in the MACRO folder under the application directory and runs the
' selected one through Mac_MacroStart. Get_MacroFile fills the MacroFile array and lstMacro in the
' same order, so a list index picks the matching file path. Runs append start and end banners to
' the shared LogBuff and show it in the main form's frmMacroLog child, which is recreated whenever
' it is not visible. While this form is active it disables the main form's edit menus and most
' toolbar buttons.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Friend Class fMacro
	Inherits System.Windows.Forms.Form
	
	
	'
	' 名前     :フォーム MACRO
	'
	' 機能説明 :オリジナルのマクロコマンドの実行テストを行う
	'
	' 注意事項 : ありません
	'
	
	
	Private IsInitializing As Boolean
	
	Private Sub cmdMacroLog_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMacroLog.Click
		
		' Logフォームの表示
		If fMainForm.frmMacroLog.Visible = False Then
			' A hidden log form is replaced by a new instance parented to the main MDI form.
			fMainForm.frmMacroLog = New fMacroLog
			fMainForm.frmMacroLog.MdiParent = fMainForm
			fMainForm.frmMacroLog.Show()
			fMainForm.frmMacroLog.txtMacrolog.DeselectAll()
		End If
	End Sub
	
	Private Sub cmdMacro_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMacro.Click
		' Index 0 of the control array runs the selected macro, and index 1 reloads the file list.
		Dim Index As Short = cmdMacro.GetIndex(eventSender)
		
		Select Case Index
			Case 0      ' マクロの実行
				' With no selection nothing runs and the cursor is left unchanged.
				If lstMacro.SelectedIndex >= 0 Then
					Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
					
					' Macro開始のログ
					Dim LogMessage As String = "===================================== Start of Macro =====================================" & vbCrLf
					LogBuff = LogBuff & LogMessage
					' The whole accumulated LogBuff is written each time, so the text box shows
					' every earlier run too.
					fMainForm.frmMacroLog.txtMacrolog.Text = LogBuff
					
					Mac_MacroStart(MacroFile(lstMacro.SelectedIndex).FilePath)
					
					' Macro終了のログ
					LogMessage = "====================================== End of Macro ======================================" & vbCrLf
					LogBuff = LogBuff & LogMessage
					fMainForm.frmMacroLog.txtMacrolog.Text = LogBuff
					' Putting the caret at the end of the text keeps the newest log lines in view.
					fMainForm.frmMacroLog.txtMacrolog.SelectionStart = Len(fMainForm.frmMacroLog.txtMacrolog.Text)
					
					' Logフォームの表示
					If fMainForm.frmMacroLog.Visible = False Then
						fMainForm.frmMacroLog = New fMacroLog
						fMainForm.frmMacroLog.MdiParent = fMainForm
						fMainForm.frmMacroLog.Show()
						fMainForm.frmMacroLog.txtMacrolog.DeselectAll()
					End If
					
					Me.Cursor = Windows.Forms.Cursors.Default
				End If
			Case 1      ' ファイルの取り直し
				' The list is cleared first so that its indexes line up again with the MacroFile
				' array that Get_MacroFile rebuilds from zero.
				lstMacro.Items.Clear()
				Call Get_MacroFile()
		End Select
	End Sub
	
	Private Sub fMacro_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
		
		' ステータスバーにメニューの表示
		fMainForm.sbStatusBar.Items(0).Text = Me.Text
		' 通常メニューの使用不可
		fMainForm.mnuEditCopy.Enabled = False
		fMainForm.mnuEditCut.Enabled = False
		fMainForm.mnuEditPaste.Enabled = False
		' 通常ツールバーの使用不可
		fMainForm.tbToolBar.Items(0).Enabled = False
		fMainForm.tbToolBar.Items(1).Enabled = False
		fMainForm.tbToolBar.Items(2).Enabled = False
		' Toolbar item 3 is left as it is.
		fMainForm.tbToolBar.Items(4).Enabled = False
		fMainForm.tbToolBar.Items(5).Enabled = False
		fMainForm.tbToolBar.Items(6).Enabled = False
		' Richtextboxメニューはフォームレベルではコントロールできないので一番単純な方法
		fMainForm.mnuEditBold.Enabled = False
		fMainForm.mnuEditItalic.Enabled = False
		fMainForm.mnuEditUnderline.Enabled = False
	End Sub
	
	Private Sub fMacro_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		LoadResStrings(Me)
		'System項目 STEP1
		Me.Width = VB6.TwipsToPixelsX(4485)
		Me.Height = VB6.TwipsToPixelsY(6500)
		' Resize is called directly so the controls fit the size set above, 4485 by 6500 twips,
		' before the list is filled.
		Call fMacro_Resize(Me, New System.EventArgs())
		Call Get_MacroFile()
		
	End Sub
	
	Private Sub fMacro_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		' The log form is closed together with this form.
		fMainForm.frmMacroLog.Close()
	End Sub
	
	Private Sub lstMacro_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstMacro.SelectedIndexChanged
		
		If IsInitializing Then Exit Sub
		fMainForm.sbStatusBar.Items(0).Text = lstMacro.Text
	End Sub
	
	Private Sub lstmacro_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstMacro.DoubleClick
		' A double-click does the same as the run button.
		cmdMacro_Click(cmdMacro.Item(0), New System.EventArgs())
	End Sub
	
	Private Sub fMacro_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
		
		If IsInitializing Then Exit Sub
		With lstMacro
			' The list stays 150 twips narrower than the form and 895 twips shorter, which leaves
			' a strip at the bottom for the buttons.
			.Width = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.Width) - 150)
			.Height = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Me.Height) - 895)
		End With
		
		' 各コマンドボタンの表示
		With cmdMacro.Item(0)
			' The buttons sit 880 twips above the bottom edge with 1200 twips between their left
			' edges, e.g. at 4485 twips wide the run button starts at 3185.
			.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.Width) - 1300)
			.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Me.Height) - 880)
		End With
		With cmdMacro.Item(1)
			.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.Width) - 2500)
			.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Me.Height) - 880)
		End With
		With cmdMacroLog
			.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.Width) - 3700)
			.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Me.Height) - 880)
		End With
	End Sub
	
	Public Sub Get_MacroFile()
		Dim WorkStr As String
		Dim FileName As String
		Dim CBI As Short
		
		Dim FSO As Object
		Dim fl As Object
		Dim fls As Object
		Dim FlName As Object
		FSO = CreateObject("Scripting.FileSystemObject")
		fl = FSO.GetFolder(My.Application.Info.DirectoryPath & "\" & "MACRO")
		fls = fl.Files
		CBI = 0
		For	Each FlName In fls
			WorkStr = FlName.name
			
			Dim SeparatorPos As Short
			Dim TempPos As Short
			SeparatorPos = 0
			TempPos = 1
			' For "a.b.mac" the loop ends with SeparatorPos 5, one past the last dot, because the
			' search starts at position 2.
			Do While TempPos <> 0
				SeparatorPos = TempPos + 1
				TempPos = InStr(SeparatorPos, WorkStr, ".", CompareMethod.Text)
			Loop 
			' Because TempPos is 0 here, the length is Len minus 1, which Mid cuts short to the
			' rest of the name.
			FileName = Mid(WorkStr, SeparatorPos, Len(WorkStr) - (TempPos + 1))
			
			' The lowercase conversion makes the match case-insensitive, so "MAC" also counts.
			If StrConv(FileName, VbStrConv.Lowercase) = "mac" Then
				' Fileの配列の数を増やすREDIM
				ReDim Preserve MacroFile(CBI)
				MacroFile(CBI).FileName = WorkStr
				MacroFile(CBI).FilePath = FlName.Path
				lstMacro.Items.Add((WorkStr))
				' CBIのカウントアップ
				CBI = CBI + 1
			End If
			
		Next FlName
		FSO = Nothing
		fl = Nothing
		fls = Nothing
		FlName = Nothing
	End Sub
End Class
