' Shows a message window whose existence is tracked in the shared fMsgOpen flag. On activation it
' takes over the main form's status bar text and turns off the editing menu and toolbar commands
' there. Load sets the caption, size and empty labels, then raises the flag. Each close attempt
' first calls CancelPrint and is refused while UnloadFlag is 1; FormClosed lowers the flag once
' closing goes through.
Option Strict Off
Option Explicit On
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Friend Class fMsg
	Inherits System.Windows.Forms.Form
	
	Private m_pWindow As System.Drawing.Point
	
	Private Sub fMsg_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
		' Copies this form's caption into the first status bar panel, so the main window reports
		' which child is active.
		OposModule.fMainForm.sbStatusBar.Items(0).Text = Me.Text
		
		'UPGRADE_ISSUE: MDIチャイルド・フォームにある MainメニューまたはToolBarのEnabled動作はサポートされていません。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"' をクリックしてください。
		OposModule.fMainForm.mnuEditCopy.Enabled = False
		'UPGRADE_ISSUE: MDIチャイルド・フォームにある MainメニューまたはToolBarのEnabled動作はサポートされていません。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"' をクリックしてください。
		OposModule.fMainForm.mnuEditCut.Enabled = False
		'UPGRADE_ISSUE: MDIチャイルド・フォームにある MainメニューまたはToolBarのEnabled動作はサポートされていません。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"' をクリックしてください。
		OposModule.fMainForm.mnuEditPaste.Enabled = False
		OposModule.fMainForm.mnuEditBold.Enabled = False
		OposModule.fMainForm.mnuEditItalic.Enabled = False
		OposModule.fMainForm.mnuEditUnderline.Enabled = False
		OposModule.fMainForm.mnuEditLeft.Enabled = False
		OposModule.fMainForm.mnuEditCenter.Enabled = False
		OposModule.fMainForm.mnuEditRight.Enabled = False
		' Toolbar items 3 and 7 are left as they are; only the listed indices are disabled.
		OposModule.fMainForm.tbToolBar.Items(0).Enabled = False
		OposModule.fMainForm.tbToolBar.Items(1).Enabled = False
		OposModule.fMainForm.tbToolBar.Items(2).Enabled = False
		OposModule.fMainForm.tbToolBar.Items(4).Enabled = False
		OposModule.fMainForm.tbToolBar.Items(5).Enabled = False
		OposModule.fMainForm.tbToolBar.Items(6).Enabled = False
		OposModule.fMainForm.tbToolBar.Items(8).Enabled = False
		OposModule.fMainForm.tbToolBar.Items(9).Enabled = False
		OposModule.fMainForm.tbToolBar.Items(10).Enabled = False
	End Sub
	
	Private Sub fMsg_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Me.Text = My.Resources.str2027
		
		'UPGRADE_WARNING: Screen プロパティに新しい動作が適用されました。 クリックしてアップグレードの補助を参照してください。
		'UPGRADE_WARNING: 表単位が変換されました。 引数の値を確認することをお薦めします。 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="81EFC5F4-AE87-44A5-B4D5-4CD4ED2171F8"'
		Me.Width = VB6.TwipsToPixelsX(4800)
		'UPGRADE_WARNING: Screen プロパティに新しい動作が適用されました。 クリックしてアップグレードの補助を参照してください。
		'UPGRADE_WARNING: 表単位が変換されました。 引数の値を確認することをお薦めします。 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="81EFC5F4-AE87-44A5-B4D5-4CD4ED2171F8"'
		Me.Height = VB6.TwipsToPixelsY(1620)
		
		lblCaption1.Text = ""
		lblCaption2.Text = ""
		
		' fMsgOpen stays True until FormClosed lowers it, so a close refused in FormClosing leaves
		' it True.
		fMsgOpen = True
	End Sub
	
	Private Sub fMsg_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		Dim Cancel As Boolean = eventArgs.Cancel
		Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason
		
		' CancelPrint runs before the decision, so it is called even when the close is then
		' refused.
		CancelPrint()
		
		' While UnloadFlag equals 1, every close attempt is cancelled; any other value keeps the
		' Cancel value that was passed in.
		If UnloadFlag = 1 Then
			eventArgs.Cancel = True
		Else
			eventArgs.Cancel = Cancel
		End If
	End Sub
	
	Private Sub fMsg_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		fMsgOpen = False
	End Sub
End Class
