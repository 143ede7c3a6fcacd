' Shows the shared log text held in LogBuff in a text box, and lets the user clear it or write it
' to a file. Load copies LogBuff into the box, sizes the form and then runs the resize layout.
' Clearing empties both the box and LogBuff, so a later load shows nothing. Activation updates the
' main form's status bar and disables its edit commands.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Friend Class fMacroLog
    Inherits System.Windows.Forms.Form
    Dim IsInitializing As Boolean
    Private Sub cmdClear_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClear.Click
        Dim Response As Short
        Response = MsgBox(My.Resources.str2006, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, My.Application.Info.Title)
        ' Only a Yes answer clears anything, and the box and the shared buffer are emptied
        ' together so they stay in step.
        If Response = MsgBoxResult.Yes Then 'Yes
            txtMacrolog.Text = "" 'Clear Display
            LogBuff = "" '  Clear Log Buffer
        End If
    End Sub
	
	Private Sub cmdSaveFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSaveFile.Click
        Dim flg As Integer
        Dim strFilter, strDirectory, strTitle As String
        strFilter = "Log Files (*.log)" & Chr(0) & "*.log" + Chr(0) + _
                    "Text Files (*.txt)" & Chr(0) & "*.txt" + Chr(0) + _
                    "All Files (*.*)" & Chr(0) & "*.*" + Chr(0)
        strDirectory = My.Application.Info.DirectoryPath & "\Log\"
        strTitle = My.Resources.str1095
        flg = OposModule.SaveFileDialog(strFilter, strDirectory, strTitle)
        ' A nonzero result counts as True. The whole buffer is then written to the file named by
        ' strDataPath, and OpenMode.Output replaces any contents already in that file.
        If flg Then
            FileOpen(1, strDataPath, OpenMode.Output)
            PrintLine(1, LogBuff)
            FileClose(1)
        End If
    End Sub

    Private Sub fMacroLog_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        LoadResStrings(Me)

        'Initialize Form
        Me.Width = VB6.TwipsToPixelsX(9000)
        Me.Height = VB6.TwipsToPixelsY(6500)
        ' Resize is called directly so the layout runs once for the size just set.
        fMacroLog_Resize(Me, New System.EventArgs())

        'Display Buffer
        txtMacrolog.Text = ""
        txtMacrolog.Text = LogBuff
        ' 表示文字のフォントを変更
        txtMacrolog.Font = VB6.FontChangeName(txtMacrolog.Font, "MS Gothic")

    End Sub
    Private Sub fMacroLog_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        If IsInitializing = True Then Exit Sub

        ' Layout is worked out in twips from the form size. At the load size of 9000 by 6500
        ' twips, the box is 8850 by 5600. Save sits at left 7700 and Clear at left 6500, both at
        ' top 5620.
        With txtMacrolog
            .Width = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.Width) - 150)
            .Height = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Me.Height) - 900)
        End With
        With cmdSaveFile
            .Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.Width) - 1300)
            .Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Me.Height) - 880)
        End With
        With cmdClear
            .Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.Width) - 2500)
            .Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Me.Height) - 880)
        End With
    End Sub
    Private Sub fMacroLog_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        If IsInitializing = True Then Exit Sub
        ' Toolbar item 3 is left unchanged, and every other listed menu and toolbar command is
        ' disabled while this form is active.
        fMainForm.sbStatusBar.Items(0).Text = Me.Text
        fMainForm.mnuEditCopy.Enabled = False
        fMainForm.mnuEditCut.Enabled = False
        fMainForm.mnuEditPaste.Enabled = False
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

End Class
