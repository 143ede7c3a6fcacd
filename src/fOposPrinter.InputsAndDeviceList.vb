Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Runtime.InteropServices
Imports Microsoft.PointOfService
Imports System.Collections.Generic
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class fOposPrinter
	Inherits System.Windows.Forms.Form


	''' <summary>
	''' Connects the printer form's input controls to the main window and keeps its device list
	''' current. When the column or print text box gains or loses focus, its text is selected and
	''' the main window's clipboard and formatting commands are enabled or disabled. The form's
	''' bold, italic, underline and alignment choices are copied onto the menu and toolbar check
	''' marks. Key presses in the column, quantity and wait-time boxes go through CheckKeyCode,
	''' which can reject a key by turning it into 0. Device add and remove events rebuild the
	''' printer combo box from a new PosExplorer query and restore the selection by index.
	''' </summary>
	Public Sub OPOS_ASYNCMODE()

		' Async(0) selects synchronous mode; any other choice turns asynchronous mode on.
		If [Async](0).Checked Then
			' The mode is chosen from the current check state on each call. Nothing here remembers
			' the previous mode, so calling this again after the user changes the option applies
			' the new choice.
			OPOS_PRINTER_ASYNCMODE_FALSE()
		Else
			OPOS_PRINTER_ASYNCMODE_TRUE()
		End If

	End Sub


	''' <summary>
	''' Enabled_Renamed is only read. Disabling a GroupBox also disables the controls inside it.
	''' </summary>
	Public Sub CONTROL_ENABLED(ByRef Enabled_Renamed As Boolean)

		' Both branches set the same nine controls to the argument's value, so they all end in one
		' state whatever they were before. A group added to the form must be listed in both
		' branches, or it will not follow the others.
		If Enabled_Renamed Then
			fAsyncMode.Enabled = True
			fStation.Enabled = True
			fDemo.Enabled = True
			fPrinter.Enabled = True
			txtPrint.Enabled = True
			fAlignment.Enabled = True
			fRotate.Enabled = True
			fFont.Enabled = True
			fPrint.Enabled = True
		Else
			fAsyncMode.Enabled = False
			fStation.Enabled = False
			fDemo.Enabled = False
			fPrinter.Enabled = False
			txtPrint.Enabled = False
			fAlignment.Enabled = False
			fRotate.Enabled = False
			fFont.Enabled = False
			fPrint.Enabled = False
		End If

	End Sub


    ''' <summary>
    ''' Selecting all text on entry lets typing replace the whole value.
    ''' </summary>
    Private Sub txtColumn_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtColumn.Enter
        ' Setting SelectionStart first anchors the selection at the beginning. Len returns 0 for
        ' an empty box, which gives an empty selection at position 0.
        txtColumn.SelectionStart = 0
        txtColumn.SelectionLength = Len(txtColumn.Text)

        ' 選択編集モード
        fMainForm.mnuEditCopy.Enabled = True
        ' For the column box only copy, cut and paste are offered. The bold, italic, underline and
        ' alignment menu items are disabled here, whereas txtPrint_Enter enables all nine.
        fMainForm.mnuEditCut.Enabled = True
        fMainForm.mnuEditPaste.Enabled = True
        fMainForm.mnuEditBold.Enabled = False
        fMainForm.mnuEditItalic.Enabled = False
        fMainForm.mnuEditUnderline.Enabled = False
        fMainForm.mnuEditLeft.Enabled = False
        fMainForm.mnuEditCenter.Enabled = False
        fMainForm.mnuEditRight.Enabled = False
        ' Toolbar items are addressed by position; indices 3 and 7 are never touched here. Items
        ' 4, 5, 6, 8, 9 and 10 are cast to ToolStripButton, so those positions must hold buttons.
        fMainForm.tbToolBar.Items.Item(0).Enabled = True
        ' Toolbar positions 0 to 2 are enabled in the same step as the three clipboard menu items.
        ' Positions 4 to 10 are disabled along with the formatting items.
        fMainForm.tbToolBar.Items.Item(1).Enabled = True
        fMainForm.tbToolBar.Items.Item(2).Enabled = True
        fMainForm.tbToolBar.Items.Item(4).Enabled = False
        fMainForm.tbToolBar.Items.Item(5).Enabled = False
        fMainForm.tbToolBar.Items.Item(6).Enabled = False
        fMainForm.tbToolBar.Items.Item(8).Enabled = False
        fMainForm.tbToolBar.Items.Item(9).Enabled = False
        fMainForm.tbToolBar.Items.Item(10).Enabled = False


        ' Each checked state on the main window mirrors the matching check box or option here, on
        ' both the toolbar and the menu.
        If chkBold.CheckState = System.Windows.Forms.CheckState.Checked Then
            ' Disabling an item keeps its Checked value, and these blocks still set it, so the
            ' greyed-out buttons show the current styles. A check box in the Indeterminate state
            ' is not Checked, so it takes the Else branch and clears both the button and the menu
            ' check.
            CType(fMainForm.tbToolBar.Items.Item(4), System.Windows.Forms.ToolStripButton).Checked = True
            fMainForm.mnuEditBold.Checked = True
        Else
            CType(fMainForm.tbToolBar.Items.Item(4), System.Windows.Forms.ToolStripButton).Checked = False
            fMainForm.mnuEditBold.Checked = False
        End If
        If chkItalic.CheckState = System.Windows.Forms.CheckState.Checked Then
            CType(fMainForm.tbToolBar.Items.Item(5), System.Windows.Forms.ToolStripButton).Checked = True
            fMainForm.mnuEditItalic.Checked = True
        Else
            CType(fMainForm.tbToolBar.Items.Item(5), System.Windows.Forms.ToolStripButton).Checked = False
            fMainForm.mnuEditItalic.Checked = False
        End If
        If chkUnderLine.CheckState = System.Windows.Forms.CheckState.Checked Then
            CType(fMainForm.tbToolBar.Items.Item(6), System.Windows.Forms.ToolStripButton).Checked = True
            fMainForm.mnuEditUnderline.Checked = True
        Else
            CType(fMainForm.tbToolBar.Items.Item(6), System.Windows.Forms.ToolStripButton).Checked = False
            fMainForm.mnuEditUnderline.Checked = False
        End If
        ' The three alignment options are tested separately rather than as one choice. If none of
        ' them is checked, all three mirrors end up unchecked.
        If optLeftEndAlignment.Checked = True Then
            CType(fMainForm.tbToolBar.Items.Item(8), System.Windows.Forms.ToolStripButton).Checked = True
            fMainForm.mnuEditLeft.Checked = True
        Else
            CType(fMainForm.tbToolBar.Items.Item(8), System.Windows.Forms.ToolStripButton).Checked = False
            fMainForm.mnuEditLeft.Checked = False
        End If
        If optCentering.Checked = True Then
            CType(fMainForm.tbToolBar.Items.Item(9), System.Windows.Forms.ToolStripButton).Checked = True
            fMainForm.mnuEditCenter.Checked = True
        Else
            CType(fMainForm.tbToolBar.Items.Item(9), System.Windows.Forms.ToolStripButton).Checked = False
            fMainForm.mnuEditCenter.Checked = False
        End If
        If optRightEndAlignment.Checked = True Then
            CType(fMainForm.tbToolBar.Items.Item(10), System.Windows.Forms.ToolStripButton).Checked = True
            fMainForm.mnuEditRight.Checked = True
        Else
            CType(fMainForm.tbToolBar.Items.Item(10), System.Windows.Forms.ToolStripButton).Checked = False
            fMainForm.mnuEditRight.Checked = False
        End If
    End Sub

    Private Sub txtColumn_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtColumn.KeyPress
        ' The character is turned into its numeric code so that CheckKeyCode can inspect or
        ' replace it, and so the result can be compared with 0.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' The possibly changed code is written back to KeyChar, so any substitution by
        ' CheckKeyCode is what gets typed.
        CheckKeyCode(KeyAscii) : eventArgs.KeyChar = Chr(KeyAscii)
        ' A KeyAscii of 0 after CheckKeyCode marks the key as rejected. Setting Handled stops the
        ' TextBox from inserting it.
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Losing focus disables every clipboard and formatting command on both the menu and the
    ''' toolbar. The check marks are still refreshed, so they go on showing the form's current
    ''' styles.
    ''' </summary>
    Private Sub txtColumn_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtColumn.Leave
        ' 非編集モード
        fMainForm.mnuEditCopy.Enabled = False
        fMainForm.mnuEditCut.Enabled = False
        fMainForm.mnuEditPaste.Enabled = False
        fMainForm.mnuEditBold.Enabled = False
        fMainForm.mnuEditItalic.Enabled = False
        fMainForm.mnuEditUnderline.Enabled = False
        fMainForm.mnuEditLeft.Enabled = False
        fMainForm.mnuEditCenter.Enabled = False
        fMainForm.mnuEditRight.Enabled = False
        fMainForm.tbToolBar.Items.Item(0).Enabled = False
        fMainForm.tbToolBar.Items.Item(1).Enabled = False
        fMainForm.tbToolBar.Items.Item(2).Enabled = False
        fMainForm.tbToolBar.Items.Item(4).Enabled = False
        fMainForm.tbToolBar.Items.Item(5).Enabled = False
        fMainForm.tbToolBar.Items.Item(6).Enabled = False
        fMainForm.tbToolBar.Items.Item(8).Enabled = False
        fMainForm.tbToolBar.Items.Item(9).Enabled = False
        fMainForm.tbToolBar.Items.Item(10).Enabled = False
        ' This mirroring block is repeated in all four focus handlers for txtColumn and txtPrint.
        ' Moving a toolbar button to another position means changing its index in each of them.
        If chkBold.CheckState = System.Windows.Forms.CheckState.Checked Then
            CType(fMainForm.tbToolBar.Items.Item(4), System.Windows.Forms.ToolStripButton).Checked = True
            fMainForm.mnuEditBold.Checked = True
        Else
            CType(fMainForm.tbToolBar.Items.Item(4), System.Windows.Forms.ToolStripButton).Checked = False
            fMainForm.mnuEditBold.Checked = False
        End If
        If chkItalic.CheckState = System.Windows.Forms.CheckState.Checked Then
            CType(fMainForm.tbToolBar.Items.Item(5), System.Windows.Forms.ToolStripButton).Checked = True
            fMainForm.mnuEditItalic.Checked = True
        Else
            CType(fMainForm.tbToolBar.Items.Item(5), System.Windows.Forms.ToolStripButton).Checked = False
            fMainForm.mnuEditItalic.Checked = False
        End If
        If chkUnderLine.CheckState = System.Windows.Forms.CheckState.Checked Then
            CType(fMainForm.tbToolBar.Items.Item(6), System.Windows.Forms.ToolStripButton).Checked = True
            fMainForm.mnuEditUnderline.Checked = True
        Else
            CType(fMainForm.tbToolBar.Items.Item(6), System.Windows.Forms.ToolStripButton).Checked = False
            fMainForm.mnuEditUnderline.Checked = False
        End If
        If optLeftEndAlignment.Checked = True Then
            CType(fMainForm.tbToolBar.Items.Item(8), System.Windows.Forms.ToolStripButton).Checked = True
            fMainForm.mnuEditLeft.Checked = True
        Else
            CType(fMainForm.tbToolBar.Items.Item(8), System.Windows.Forms.ToolStripButton).Checked = False
            fMainForm.mnuEditLeft.Checked = False
        End If
        If optCentering.Checked = True Then
            CType(fMainForm.tbToolBar.Items.Item(9), System.Windows.Forms.ToolStripButton).Checked = True
            fMainForm.mnuEditCenter.Checked = True
        Else
            CType(fMainForm.tbToolBar.Items.Item(9), System.Windows.Forms.ToolStripButton).Checked = False
            fMainForm.mnuEditCenter.Checked = False
        End If
        If optRightEndAlignment.Checked = True Then
            CType(fMainForm.tbToolBar.Items.Item(10), System.Windows.Forms.ToolStripButton).Checked = True
            fMainForm.mnuEditRight.Checked = True
        Else
            CType(fMainForm.tbToolBar.Items.Item(10), System.Windows.Forms.ToolStripButton).Checked = False
            fMainForm.mnuEditRight.Checked = False
        End If
    End Sub

    Private Sub txtPrint_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPrint.TextChanged
        ' Text set while IsInitializing is True does not call TxtPrint_LenMbcs.
        If IsInitializing = True Then Exit Sub
        TxtPrint_LenMbcs()
    End Sub

    ''' <summary>
    ''' Entering the print text box enables all nine menu commands and all nine addressed toolbar
    ''' items. Of the handlers here it is the only one that enables the formatting commands, and
    ''' txtPrint_Leave disables them again.
    ''' </summary>
    Private Sub txtPrint_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPrint.Enter
        ' TxtPrint_LenMbcs runs before the text is selected, as well as on every text change.
        Call TxtPrint_LenMbcs()

        txtPrint.SelectionStart = 0
        txtPrint.SelectionLength = Len(txtPrint.Text)

        ' 選択編集モード
        fMainForm.mnuEditCopy.Enabled = True
        fMainForm.mnuEditCut.Enabled = True
        fMainForm.mnuEditPaste.Enabled = True
        ' These are the formatting menu items that txtColumn_Enter keeps disabled. Their check
        ' marks are set below from this form's own controls, so the menu matches this form as soon
        ' as the box gains focus.
        fMainForm.mnuEditBold.Enabled = True
        fMainForm.mnuEditItalic.Enabled = True
        fMainForm.mnuEditUnderline.Enabled = True
        fMainForm.mnuEditLeft.Enabled = True
        fMainForm.mnuEditCenter.Enabled = True
        fMainForm.mnuEditRight.Enabled = True
        fMainForm.tbToolBar.Items.Item(0).Enabled = True
        fMainForm.tbToolBar.Items.Item(1).Enabled = True
        fMainForm.tbToolBar.Items.Item(2).Enabled = True
        fMainForm.tbToolBar.Items.Item(4).Enabled = True
        fMainForm.tbToolBar.Items.Item(5).Enabled = True
        fMainForm.tbToolBar.Items.Item(6).Enabled = True
        fMainForm.tbToolBar.Items.Item(8).Enabled = True
        fMainForm.tbToolBar.Items.Item(9).Enabled = True
        fMainForm.tbToolBar.Items.Item(10).Enabled = True
        If chkBold.CheckState = System.Windows.Forms.CheckState.Checked Then
            CType(fMainForm.tbToolBar.Items.Item(4), System.Windows.Forms.ToolStripButton).Checked = True
            fMainForm.mnuEditBold.Checked = True
        Else
            CType(fMainForm.tbToolBar.Items.Item(4), System.Windows.Forms.ToolStripButton).Checked = False
            fMainForm.mnuEditBold.Checked = False
        End If
        If chkItalic.CheckState = System.Windows.Forms.CheckState.Checked Then
            CType(fMainForm.tbToolBar.Items.Item(5), System.Windows.Forms.ToolStripButton).Checked = True
            fMainForm.mnuEditItalic.Checked = True
        Else
            CType(fMainForm.tbToolBar.Items.Item(5), System.Windows.Forms.ToolStripButton).Checked = False
            fMainForm.mnuEditItalic.Checked = False
        End If
        If chkUnderLine.CheckState = System.Windows.Forms.CheckState.Checked Then
            CType(fMainForm.tbToolBar.Items.Item(6), System.Windows.Forms.ToolStripButton).Checked = True
            fMainForm.mnuEditUnderline.Checked = True
        Else
            CType(fMainForm.tbToolBar.Items.Item(6), System.Windows.Forms.ToolStripButton).Checked = False
            fMainForm.mnuEditUnderline.Checked = False
        End If
        If optLeftEndAlignment.Checked = True Then
            CType(fMainForm.tbToolBar.Items.Item(8), System.Windows.Forms.ToolStripButton).Checked = True
            fMainForm.mnuEditLeft.Checked = True
        Else
            CType(fMainForm.tbToolBar.Items.Item(8), System.Windows.Forms.ToolStripButton).Checked = False
            fMainForm.mnuEditLeft.Checked = False
        End If
        If optCentering.Checked = True Then
            CType(fMainForm.tbToolBar.Items.Item(9), System.Windows.Forms.ToolStripButton).Checked = True
            fMainForm.mnuEditCenter.Checked = True
        Else
            CType(fMainForm.tbToolBar.Items.Item(9), System.Windows.Forms.ToolStripButton).Checked = False
            fMainForm.mnuEditCenter.Checked = False
        End If
        If optRightEndAlignment.Checked = True Then
            CType(fMainForm.tbToolBar.Items.Item(10), System.Windows.Forms.ToolStripButton).Checked = True
            fMainForm.mnuEditRight.Checked = True
        Else
            CType(fMainForm.tbToolBar.Items.Item(10), System.Windows.Forms.ToolStripButton).Checked = False
            fMainForm.mnuEditRight.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Performs the same steps as txtColumn_Leave. Whichever of the two boxes loses focus, the main
    ''' window ends in the same non-editing state with current check marks.
    ''' </summary>
    Private Sub txtPrint_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPrint.Leave
        ' 非編集モード
        fMainForm.mnuEditCopy.Enabled = False
        fMainForm.mnuEditCut.Enabled = False
        fMainForm.mnuEditPaste.Enabled = False
        fMainForm.mnuEditBold.Enabled = False
        fMainForm.mnuEditItalic.Enabled = False
        fMainForm.mnuEditUnderline.Enabled = False
        fMainForm.mnuEditLeft.Enabled = False
        fMainForm.mnuEditCenter.Enabled = False
        fMainForm.mnuEditRight.Enabled = False
        fMainForm.tbToolBar.Items.Item(0).Enabled = False
        fMainForm.tbToolBar.Items.Item(1).Enabled = False
        fMainForm.tbToolBar.Items.Item(2).Enabled = False
        fMainForm.tbToolBar.Items.Item(4).Enabled = False
        fMainForm.tbToolBar.Items.Item(5).Enabled = False
        fMainForm.tbToolBar.Items.Item(6).Enabled = False
        fMainForm.tbToolBar.Items.Item(8).Enabled = False
        fMainForm.tbToolBar.Items.Item(9).Enabled = False
        fMainForm.tbToolBar.Items.Item(10).Enabled = False
        If chkBold.CheckState = System.Windows.Forms.CheckState.Checked Then
            CType(fMainForm.tbToolBar.Items.Item(4), System.Windows.Forms.ToolStripButton).Checked = True
            fMainForm.mnuEditBold.Checked = True
        Else
            CType(fMainForm.tbToolBar.Items.Item(4), System.Windows.Forms.ToolStripButton).Checked = False
            fMainForm.mnuEditBold.Checked = False
        End If
        If chkItalic.CheckState = System.Windows.Forms.CheckState.Checked Then
            CType(fMainForm.tbToolBar.Items.Item(5), System.Windows.Forms.ToolStripButton).Checked = True
            fMainForm.mnuEditItalic.Checked = True
        Else
            CType(fMainForm.tbToolBar.Items.Item(5), System.Windows.Forms.ToolStripButton).Checked = False
            fMainForm.mnuEditItalic.Checked = False
        End If
        If chkUnderLine.CheckState = System.Windows.Forms.CheckState.Checked Then
            CType(fMainForm.tbToolBar.Items.Item(6), System.Windows.Forms.ToolStripButton).Checked = True
            fMainForm.mnuEditUnderline.Checked = True
        Else
            CType(fMainForm.tbToolBar.Items.Item(6), System.Windows.Forms.ToolStripButton).Checked = False
            fMainForm.mnuEditUnderline.Checked = False
        End If
        If optLeftEndAlignment.Checked = True Then
            CType(fMainForm.tbToolBar.Items.Item(8), System.Windows.Forms.ToolStripButton).Checked = True
            fMainForm.mnuEditLeft.Checked = True
        Else
            CType(fMainForm.tbToolBar.Items.Item(8), System.Windows.Forms.ToolStripButton).Checked = False
            fMainForm.mnuEditLeft.Checked = False
        End If
        If optCentering.Checked = True Then
            CType(fMainForm.tbToolBar.Items.Item(9), System.Windows.Forms.ToolStripButton).Checked = True
            fMainForm.mnuEditCenter.Checked = True
        Else
            CType(fMainForm.tbToolBar.Items.Item(9), System.Windows.Forms.ToolStripButton).Checked = False
            fMainForm.mnuEditCenter.Checked = False
        End If
        If optRightEndAlignment.Checked = True Then
            CType(fMainForm.tbToolBar.Items.Item(10), System.Windows.Forms.ToolStripButton).Checked = True
            fMainForm.mnuEditRight.Checked = True
        Else
            CType(fMainForm.tbToolBar.Items.Item(10), System.Windows.Forms.ToolStripButton).Checked = False
            fMainForm.mnuEditRight.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Entering the quantity box only selects its text. The main window's menu and toolbar keep
    ''' whatever state the previously focused box set.
    ''' </summary>
    Private Sub txtQty_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtQty.Enter
        txtQty.SelectionStart = 0
        txtQty.SelectionLength = Len(txtQty.Text)
    End Sub

    Private Sub txtQty_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtQty.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' Same filter as txtColumn: a key that CheckKeyCode turns into 0 is swallowed.
        CheckKeyCode(KeyAscii) : eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtQty_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles txtQty.MouseDown
        ' This maps to the old button numbers by dividing by &H100000. For example,
        ' MouseButtons.Left (&H100000) gives 1 and MouseButtons.Right (&H200000) gives 2.
        Dim Button As Short = eventArgs.Button \ &H100000
        ' This divides by &H10000. For example, Keys.Shift (&H10000) gives 1, Keys.Control
        ' (&H20000) gives 2 and Keys.Alt (&H40000) gives 4.
        Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = VB6.PixelsToTwipsX(eventArgs.X)
        Dim Y As Single = VB6.PixelsToTwipsY(eventArgs.Y)
        ' Button is 2 only when the right button alone is reported. Left plus Right gives &H300000
        ' \ &H100000 = 3, so that combination shows no message.
        If Button = 2 Then
            ' On a right-click the box stays disabled while the message box is open. It is
            ' re-enabled before Focus because a disabled control cannot take focus.
            With txtQty
                .Enabled = False
                ' MsgBox is modal and returns only after OK is pressed. The box is therefore
                ' re-enabled and focused only once the message has been dismissed.
                MsgBox(My.Resources.str2028, MsgBoxStyle.OkOnly, My.Application.Info.Title)
                .Enabled = True
                .Focus()
            End With
        End If

    End Sub

    ''' <summary>
    ''' Same select-all behaviour as txtQty_Enter, with no change to the main window's commands.
    ''' </summary>
    Private Sub txtWaitTime_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtWaitTime.Enter
        txtWaitTime.SelectionStart = 0
        txtWaitTime.SelectionLength = Len(txtWaitTime.Text)
    End Sub

    Private Sub txtWaitTime_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtWaitTime.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' Same filter as txtColumn: a key that CheckKeyCode turns into 0 is swallowed.
        CheckKeyCode(KeyAscii) : eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Follows txtQty_MouseDown step for step. For example, the middle button (&amp;H400000) gives
    ''' 4 and is ignored, so only a right-click shows str2028.
    ''' </summary>
    Private Sub txtWaitTime_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles txtWaitTime.MouseDown
        Dim Button As Short = eventArgs.Button \ &H100000
        Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = VB6.PixelsToTwipsX(eventArgs.X)
        Dim Y As Single = VB6.PixelsToTwipsY(eventArgs.Y)
        If Button = 2 Then
            With txtWaitTime
                .Enabled = False
                MsgBox(My.Resources.str2028, MsgBoxStyle.OkOnly, My.Application.Info.Title)
                .Enabled = True
                .Focus()
            End With
        End If

    End Sub

    ''' <summary>
    ''' The display name falls back step by step: the joined logical names, then ServiceObjectName
    ''' if there are none, then Description if that is empty too.
    ''' </summary>
    Private Function GetDeviceDisplayName(ByRef device As DeviceInfo) As String
        Dim names As String = CombineNames(device.LogicalNames)
        ' Each fallback reads Length, so ServiceObjectName must not be Nothing when the device has
        ' no logical names. Description is returned without any check, so if it is empty the combo
        ' box entry is an empty string.
        If names.Length = 0 Then
            names = device.ServiceObjectName
            If names.Length = 0 Then
                names = device.Description
            End If
        End If
        Return names
    End Function

	''' <summary>
	''' Joins names with ";" only between items, so {"P1", "P2"} gives "P1;P2", one name gives it
	''' unchanged, and an empty array gives "". The array must not be Nothing, or For Each throws.
	''' </summary>
	Private Function CombineNames(ByRef names() As String) As String

		Dim ret As String = ""
		For Each Str As String In names
			' The separator test looks at the text built so far, not at the item's position. An
			' empty first name therefore adds neither text nor a separator: {"", "P2"} gives "P2",
			' while {"P1", ""} gives "P1;".
			If ret.Length > 0 Then
				ret += ";"
			End If
			ret += Str
		Next
		Return ret

	End Function

    ''' <summary>
    ''' Rebuilds the whole list from a new GetDevices query instead of inserting only the added
    ''' device. It works on fMainForm.frmOposPrinter rather than Me, so the refreshed combo box and
    ''' dictionary belong to that instance.
    ''' </summary>
    Public Sub AddDevicePrinterlistEvent(ByVal sender As Object, ByVal e As DeviceChangedEventArgs)
        ' The index is read before Items.Clear, which drops the selection. It is restored by
        ' position, not by name, so after a refresh it points at whichever device now sits in that
        ' slot.
        Dim idx As Integer = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex

        fMainForm.frmOposPrinter.cmbDeviceName(0).Items.Clear()

        fMainForm.frmOposPrinter.dicPrinterlist.Clear()
        ' Only devices at CompatibilityLevel1 are listed, and the combo box entries follow the
        ' order of this collection.
        fMainForm.frmOposPrinter.printerDevice = posExplorer.GetDevices(DeviceType.PosPrinter, DeviceCompatibilities.CompatibilityLevel1)

        Dim posPrinterName(printerDevice.Count) As String
        For Each device As DeviceInfo In printerDevice
            ' One entry is added for each device in enumeration order, so combo box index i names
            ' the i-th device of the collection. Restoring the selection by index depends on this.
            fMainForm.frmOposPrinter.cmbDeviceName(0).Items.Add(GetDeviceDisplayName(device))
        Next device

        ' posPrinterLstDic is called after dicPrinterlist has been cleared and the combo box
        ' refilled.
        fMainForm.posPrinterLstDic()

        ' idx is -1 when nothing was selected, and then the first entry is chosen. Otherwise the
        ' old position is reused, so a selection at index 2 before the refresh selects the third
        ' entry afterwards.
        If idx >= 0 Then
            fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex = idx
        Else
            fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' On a device-removed notification, the combo box and dicPrinterlist are rebuilt as on add.
    ''' Every dicPrinter key that no longer appears among the dicPrinterlist values is then removed,
    ''' and the old selection is clamped to the shorter list.
    ''' </summary>
    Public Sub RemoveDevicePrinterlistEvent(ByVal sender As System.Object, ByVal e As DeviceChangedEventArgs)
        Dim idx As Integer = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
        ' count holds how many dicPrinterlist values match the current dicPrinter key. Only
        ' whether it is zero matters.
        Dim count As Integer = 0

        fMainForm.frmOposPrinter.cmbDeviceName(0).Items.Clear()

        fMainForm.frmOposPrinter.dicPrinterlist.Clear()

        ' The list is rebuilt the same way as in AddDevicePrinterlistEvent. Only the removal path
        ' prunes dicPrinter afterwards.
        fMainForm.frmOposPrinter.printerDevice = posExplorer.GetDevices(DeviceType.PosPrinter, DeviceCompatibilities.CompatibilityLevel1)
        Dim posPrinterName(printerDevice.Count) As String
        For Each device As DeviceInfo In printerDevice
            fMainForm.frmOposPrinter.cmbDeviceName(0).Items.Add(GetDeviceDisplayName(device))
        Next device

        fMainForm.posPrinterLstDic()

        ' 一覧にないデバイスの削除

        For Each i As String In New List(Of String)(fMainForm.frmOposPrinter.dicPrinter.Keys)

            ' A dicPrinter entry is kept only if its key equals some value in dicPrinterlist, so
            ' both must hold the same name strings. If dicPrinterlist is empty after
            ' posPrinterLstDic returns, every entry in dicPrinter is removed.
            For Each j As String In fMainForm.frmOposPrinter.dicPrinterlist.Values
                If i = j Then
                    ' The inner loop does not stop at the first match. A name listed twice in
                    ' dicPrinterlist gives a count of 2, and the key is still kept.
                    count = count + 1
                End If
            Next
            ' Remove acts on dicPrinter while the outer loop walks the copy of its keys taken when
            ' the loop began. The enumeration is therefore not disturbed by these removals.
            If count = 0 Then
                fMainForm.frmOposPrinter.dicPrinter.Remove(i)
            End If
            ' The count must be reset for each key. Otherwise a match on an earlier key would keep
            ' every later key too.
            count = 0
        Next

        ' Math.Min clamps the old index to the shorter list. With idx 3 and two devices left,
        ' Items.Count - 1 is 1, so the second entry is selected. With no devices left the result
        ' is -1, which clears the selection.
        If idx >= 0 Then
            fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex = Math.Min(idx, fMainForm.frmOposPrinter.cmbDeviceName(0).Items.Count - 1)
        Else
            fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex = 0
        End If

    End Sub
End Class
