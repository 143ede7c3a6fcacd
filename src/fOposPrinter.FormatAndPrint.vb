' Event handlers for the OPOS printer test form. They keep the bold, italic and underline
' checkboxes and the alignment options in step with the main form's Edit menu and toolbar buttons,
' fill sample barcode data, and send printer commands. Each command button follows the same order:
' set the async mode, run the command, add a line to the results list, look up ErrorCodeExtended
' when the result code is 114, then refresh the shown properties. The print loop shares
' intCancelPrintFlag and intCancelWaitFlag with the cancel path, and pumps messages with DoEvents
' so that a cancel can arrive between copies.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class fOposPrinter
    Inherits System.Windows.Forms.Form

    Public WithEvents Label2 As System.Windows.Forms.Label

    '
    '   OPOS (Printer) Sample Program
    '

    Private Sub cmdClearReturn_Click()
        fMainForm.frmOposResults.Results.Items.Clear()
    End Sub

    ''' <summary>
    ''' Both buttons of the array raise CheckedChanged when the selection moves, so the Checked test
    ''' limits the work to the newly selected button. Index 0 turns async mode off and any other
    ''' index turns it on. The late-bound eventSender.Checked relies on Option Strict Off.
    ''' </summary>
    Private Sub Async_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Async.CheckedChanged
        If eventSender.Checked Then
            Dim index As Short = Async.GetIndex(eventSender)

            Select Case index
                Case 0
                    OposAsyncMode.OPOS_PRINTER_ASYNCMODE_FALSE()
                Case Else
                    OposAsyncMode.OPOS_PRINTER_ASYNCMODE_TRUE()
            End Select
        End If
    End Sub

    ' CheckedChanged: Mono's Checked setter (Edit menu, toolbar) raises it alone, not CheckStateChanged.
    Private Sub chkBold_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkBold.CheckedChanged
        ' A CheckState of 1 means checked. The font change, toolbar button 4 and the Edit Bold
        ' menu item are set together, so all three always show the same state.
        If chkBold.CheckState = 1 Then
            txtPrint.Font = VB6.FontChangeBold(txtPrint.Font, True)
            CType(fMainForm.tbToolBar.Items(4), System.Windows.Forms.ToolStripButton).Checked = True
            fMainForm.mnuEditBold.Checked = True
        Else
            txtPrint.Font = VB6.FontChangeBold(txtPrint.Font, False)
            CType(fMainForm.tbToolBar.Items(4), System.Windows.Forms.ToolStripButton).Checked = False
            fMainForm.mnuEditBold.Checked = False
        End If

    End Sub

    Private Sub chkHMagnification_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkHMagnification.CheckStateChanged

        ' Only states 0 and 1 are handled, so an indeterminate check box leaves the combo box's
        ' enabled state as it was.
        If chkHMagnification.CheckState = 0 Then
            cmbHMagnification.Enabled = False
        ElseIf chkHMagnification.CheckState = 1 Then
            cmbHMagnification.Enabled = True

        End If

    End Sub

    ' CheckedChanged: Mono's Checked setter (Edit menu, toolbar) raises it alone, not CheckStateChanged.
    Private Sub chkItalic_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkItalic.CheckedChanged
        If chkItalic.CheckState = 1 Then
            txtPrint.Font = VB6.FontChangeItalic(txtPrint.Font, True)
            CType(fMainForm.tbToolBar.Items(5), System.Windows.Forms.ToolStripButton).Checked = True
            fMainForm.mnuEditItalic.Checked = True
        Else
            txtPrint.Font = VB6.FontChangeItalic(txtPrint.Font, False)
            CType(fMainForm.tbToolBar.Items(5), System.Windows.Forms.ToolStripButton).Checked = False
            fMainForm.mnuEditItalic.Checked = False
        End If

    End Sub

    ' CheckedChanged: Mono's Checked setter (Edit menu, toolbar) raises it alone, not CheckStateChanged.
    Private Sub chkUnderLine_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkUnderLine.CheckedChanged
        ' Along with the font style, the underline option combo is enabled only while underline is
        ' on. Toolbar button 6 and the Edit Underline item mirror the check box.
        If chkUnderLine.CheckState = 1 Then
            txtPrint.Font = VB6.FontChangeUnderline(txtPrint.Font, True)
            cmbUnderLine.Enabled = True
            CType(fMainForm.tbToolBar.Items(6), System.Windows.Forms.ToolStripButton).Checked = True
            fMainForm.mnuEditUnderline.Checked = True
        Else
            txtPrint.Font = VB6.FontChangeUnderline(txtPrint.Font, False)
            cmbUnderLine.Enabled = False
            CType(fMainForm.tbToolBar.Items(6), System.Windows.Forms.ToolStripButton).Checked = False
            fMainForm.mnuEditUnderline.Checked = False
        End If

    End Sub

    Private Sub chkVMagnification_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkVMagnification.CheckStateChanged
        If chkVMagnification.CheckState = 0 Then
            cmbVMagnification.Enabled = False

        ElseIf chkVMagnification.CheckState = 1 Then
            cmbVMagnification.Enabled = True

        End If

    End Sub

    Private Sub cmbBarcodeName_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbBarcodeName.SelectedIndexChanged

        ' Each symbology name puts sample data of a suitable length and character set into the
        ' print text, for example PtrBcsEan13 gives 13 digits and PtrBcsEan8 gives 8. A name not
        ' listed here leaves the text unchanged.
        Select Case cmbBarcodeName.Text
            Case "PtrBcsUpca"
                txtPrint.Text = "123456789012"
            Case "PtrBcsUpce"
                txtPrint.Text = "01200000023"
            Case "PtrBcsJan8"
                txtPrint.Text = "12345678"
            Case "PtrBcsEan8"
                txtPrint.Text = "12345678"
            Case "PtrBcsJan13"
                txtPrint.Text = "1234567890123"
            Case "PtrBcsEan13"
                txtPrint.Text = "1234567890123"
            Case "PtrBcsTf"
                txtPrint.Text = "123456789012"
            Case "PtrBcsItf"
                txtPrint.Text = "123456789012"
            Case "PtrBcsCodabar"
                txtPrint.Text = "A234567890A"
            Case "PtrBcsCode39"
                txtPrint.Text = "ABCD567890"
            Case "PtrBcsCode93"
                txtPrint.Text = "ABCD567890"
            Case "PtrBcsCode128"
                txtPrint.Text = "{A567890"
            Case "PtrBcsUpcaS"
                txtPrint.Text = "123456789012"
            Case "PtrBcsUpceS"
                txtPrint.Text = "123456789012"
            Case "PtrBcsUpcd1"
                txtPrint.Text = "123456789012"
            Case "PtrBcsUpcd2"
                txtPrint.Text = "123456789012"
            Case "PtrBcsUpcd3"
                txtPrint.Text = "123456789012"
            Case "PtrBcsUpcd4"
                txtPrint.Text = "123456789012"
            Case "PtrBcsUpcd5"
                txtPrint.Text = "123456789012"
            Case "PtrBcsEan8S"
                txtPrint.Text = "12345678"
            Case "PtrBcsEan13S"
                txtPrint.Text = "1234567890123"
            Case "PtrBcsEan128"
                txtPrint.Text = "{A567890"
            Case "PtrBcsOcra"
                txtPrint.Text = "12345"
            Case "PtrBcsOcrb"
                txtPrint.Text = "12345"
            Case "PtrBcsPdf417"
                txtPrint.Text = "123456789"
            Case "PtrBcsMaxicode"
                txtPrint.Text = "123456789"
            Case "PtrBcsCode128Parsed"
                txtPrint.Text = "{A567890"
            Case "PtrBcsOther"
                txtPrint.Text = "123456789"
        End Select

    End Sub

    Private Sub cmbDeviceName_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbDeviceName.Enter
        Dim index As Short = cmbDeviceName.GetIndex(eventSender)

        ' Selecting the whole print text lets the Copy and Cut commands, enabled just below, act
        ' on all of it.
        txtPrint.SelectionStart = 0
        txtPrint.SelectionLength = Len(txtPrint.Text)

        ' While the device combo has focus, the clipboard commands and toolbar items 0 to 2 are
        ' enabled. The style and alignment commands and toolbar items 4 to 6 and 8 to 10 are
        ' disabled. Items 3 and 7 are not touched.
        fMainForm.mnuEditCopy.Enabled = True
        fMainForm.mnuEditCut.Enabled = True
        fMainForm.mnuEditPaste.Enabled = True
        fMainForm.mnuEditBold.Enabled = False
        fMainForm.mnuEditItalic.Enabled = False
        fMainForm.mnuEditUnderline.Enabled = False
        fMainForm.mnuEditLeft.Enabled = False
        fMainForm.mnuEditCenter.Enabled = False
        fMainForm.mnuEditRight.Enabled = False
        fMainForm.tbToolBar.Items(0).Enabled = True
        fMainForm.tbToolBar.Items(1).Enabled = True
        fMainForm.tbToolBar.Items(2).Enabled = True
        fMainForm.tbToolBar.Items(4).Enabled = False
        fMainForm.tbToolBar.Items(5).Enabled = False
        fMainForm.tbToolBar.Items(6).Enabled = False
        fMainForm.tbToolBar.Items(8).Enabled = False
        fMainForm.tbToolBar.Items(9).Enabled = False
        fMainForm.tbToolBar.Items(10).Enabled = False

        ' Although disabled, the style and alignment buttons and menu items still get their
        ' checked state from the form's controls, so they show the current settings.
        If chkBold.CheckState = 1 Then
            CType(fMainForm.tbToolBar.Items(4), System.Windows.Forms.ToolStripButton).Checked = True
            fMainForm.mnuEditBold.Checked = True
        Else
            CType(fMainForm.tbToolBar.Items(4), System.Windows.Forms.ToolStripButton).Checked = False
            fMainForm.mnuEditBold.Checked = False
        End If

        If chkItalic.CheckState = 1 Then
            CType(fMainForm.tbToolBar.Items(5), System.Windows.Forms.ToolStripButton).Checked = True
            fMainForm.mnuEditItalic.Checked = True
        Else
            CType(fMainForm.tbToolBar.Items(5), System.Windows.Forms.ToolStripButton).Checked = False
            fMainForm.mnuEditItalic.Checked = False
        End If

        If chkUnderLine.CheckState = 1 Then
            CType(fMainForm.tbToolBar.Items(6), System.Windows.Forms.ToolStripButton).Checked = True
            fMainForm.mnuEditUnderline.Checked = True
        Else
            CType(fMainForm.tbToolBar.Items(6), System.Windows.Forms.ToolStripButton).Checked = False
            fMainForm.mnuEditUnderline.Checked = False
        End If

        If optLeftEndAlignment.Checked Then
            CType(fMainForm.tbToolBar.Items(8), System.Windows.Forms.ToolStripButton).Checked = True
            fMainForm.mnuEditLeft.Checked = True
        Else
            CType(fMainForm.tbToolBar.Items(8), System.Windows.Forms.ToolStripButton).Checked = False
            fMainForm.mnuEditLeft.Checked = False
        End If

        If optCentering.Checked Then
            CType(fMainForm.tbToolBar.Items(9), System.Windows.Forms.ToolStripButton).Checked = True
            fMainForm.mnuEditCenter.Checked = True
        Else
            CType(fMainForm.tbToolBar.Items(9), System.Windows.Forms.ToolStripButton).Checked = False
            fMainForm.mnuEditCenter.Checked = False
        End If

        If optRightEndAlignment.Checked Then
            CType(fMainForm.tbToolBar.Items(10), System.Windows.Forms.ToolStripButton).Checked = True
            fMainForm.mnuEditRight.Checked = True
        Else
            CType(fMainForm.tbToolBar.Items(10), System.Windows.Forms.ToolStripButton).Checked = False
            fMainForm.mnuEditRight.Checked = False
        End If

    End Sub

    Private Sub cmbDeviceName_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbDeviceName.Leave
        Dim index As Short = cmbDeviceName.GetIndex(eventSender)

        ' On leaving the combo, every Edit command and every toolbar item that the Enter handler
        ' touched is disabled.
        fMainForm.mnuEditCopy.Enabled = False
        fMainForm.mnuEditCut.Enabled = False
        fMainForm.mnuEditPaste.Enabled = False
        fMainForm.mnuEditBold.Enabled = False
        fMainForm.mnuEditItalic.Enabled = False
        fMainForm.mnuEditUnderline.Enabled = False
        fMainForm.mnuEditLeft.Enabled = False
        fMainForm.mnuEditCenter.Enabled = False
        fMainForm.mnuEditRight.Enabled = False
        fMainForm.tbToolBar.Items(0).Enabled = False
        fMainForm.tbToolBar.Items(1).Enabled = False
        fMainForm.tbToolBar.Items(2).Enabled = False
        fMainForm.tbToolBar.Items(4).Enabled = False
        fMainForm.tbToolBar.Items(5).Enabled = False
        fMainForm.tbToolBar.Items(6).Enabled = False
        fMainForm.tbToolBar.Items(8).Enabled = False
        fMainForm.tbToolBar.Items(9).Enabled = False
        fMainForm.tbToolBar.Items(10).Enabled = False

        ' The checked states are refreshed in the same way as on Enter, so the menu and toolbar
        ' match the form whichever way focus moved.
        If chkBold.CheckState = 1 Then
            CType(fMainForm.tbToolBar.Items(4), System.Windows.Forms.ToolStripButton).Checked = True
            fMainForm.mnuEditBold.Checked = True
        Else
            CType(fMainForm.tbToolBar.Items(4), System.Windows.Forms.ToolStripButton).Checked = False
            fMainForm.mnuEditBold.Checked = False
        End If

        If chkItalic.CheckState = 1 Then
            CType(fMainForm.tbToolBar.Items(5), System.Windows.Forms.ToolStripButton).Checked = True
            fMainForm.mnuEditItalic.Checked = True
        Else
            CType(fMainForm.tbToolBar.Items(5), System.Windows.Forms.ToolStripButton).Checked = False
            fMainForm.mnuEditItalic.Checked = False
        End If

        If chkUnderLine.CheckState = 1 Then
            CType(fMainForm.tbToolBar.Items(6), System.Windows.Forms.ToolStripButton).Checked = True
            fMainForm.mnuEditUnderline.Checked = True
        Else
            CType(fMainForm.tbToolBar.Items(6), System.Windows.Forms.ToolStripButton).Checked = False
            fMainForm.mnuEditUnderline.Checked = False
        End If

        If optLeftEndAlignment.Checked Then
            CType(fMainForm.tbToolBar.Items(8), System.Windows.Forms.ToolStripButton).Checked = True
            fMainForm.mnuEditLeft.Checked = True
        Else
            CType(fMainForm.tbToolBar.Items(8), System.Windows.Forms.ToolStripButton).Checked = False
            fMainForm.mnuEditLeft.Checked = False
        End If

        If optCentering.Checked Then
            CType(fMainForm.tbToolBar.Items(9), System.Windows.Forms.ToolStripButton).Checked = True
            fMainForm.mnuEditCenter.Checked = True
        Else
            CType(fMainForm.tbToolBar.Items(9), System.Windows.Forms.ToolStripButton).Checked = False
            fMainForm.mnuEditCenter.Checked = False
        End If

        If optRightEndAlignment.Checked Then
            CType(fMainForm.tbToolBar.Items(10), System.Windows.Forms.ToolStripButton).Checked = True
            fMainForm.mnuEditRight.Checked = True
        Else
            CType(fMainForm.tbToolBar.Items(10), System.Windows.Forms.ToolStripButton).Checked = False
            fMainForm.mnuEditRight.Checked = False
        End If

    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click

    End Sub

    Private Sub cmdCancel_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdCancel.MouseDown
        Dim Button As Short = eventArgs.Button \ &H100000
        Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = VB6.PixelsToTwipsX(eventArgs.X)
        Dim Y As Single = VB6.PixelsToTwipsY(eventArgs.Y)

        ' Cancelling happens on mouse down. The print loop in cmdPrint_Click stops when it sees
        ' intCancelPrintFlag equal to 1 at one of its checks.
        CancelPrint()
    End Sub

    Private Sub cmdCheckHealth_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCheckHealth.Click
        OPOS_ASYNCMODE()
        ' The health level is parsed from the combo text, so text that is not a whole number makes
        ' Integer.Parse throw before the command runs.
        OposCheckHealth.OPOS_PRINTER_CHECKHEALTH(Integer.Parse(cmbCheckHealth.Text))
        ResultsListNewIndex()

        ' The extended error code is looked up only for result code 114.
        If fMainForm.dicErrCode(0).ResultCode = 114 Then
            PropItemSearch("PRN", "ErrorCodeExtended")
        End If

        RENEW_OPOS_PROPERTY()

    End Sub

    Private Sub cmdEscB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEscB.Click
        OPOS_ASYNCMODE()
        ' With the main form's Validate Data menu item checked, the escape sequence goes to the
        ' validation routine instead of the normal print routine.
        If fMainForm.mnuValidateData.Checked = True Then
            OposValidateData.OPOS_PRINTER_VALIDATEDATA_ESCB()
        ElseIf fMainForm.mnuValidateData.Checked = False Then
            OposPrinterPrintNormalEsc.OPOS_PRINTER_ESCB()
        End If

        ResultsListNewIndex()

        If fMainForm.dicErrCode(0).ResultCode = 114 Then
            PropItemSearch("PRN", "ErrorCodeExtended")
        End If

        RENEW_OPOS_PROPERTY()

    End Sub

    Private Sub cmdEscCut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEscCut.Click
        OPOS_ASYNCMODE()
        If fMainForm.mnuValidateData.Checked = True Then
            ' Same routing as the other escape buttons. The validate-data setting chooses between
            ' validating the cut sequence and sending it.
            OposValidateData.OPOS_PRINTER_VALIDATEDATA_ESCP()
        ElseIf fMainForm.mnuValidateData.Checked = False Then
            OposPrinterPrintNormalEsc.OPOS_PRINTER_ESCP()
        End If

        ResultsListNewIndex()

        If fMainForm.dicErrCode(0).ResultCode = 114 Then
            PropItemSearch("PRN", "ErrorCodeExtended")
        End If

        RENEW_OPOS_PROPERTY()

    End Sub

    Private Sub cmdEscLF_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEscLF.Click
        OPOS_ASYNCMODE()
        If fMainForm.mnuValidateData.Checked = True Then
            ' The validation routine called here has no PRINTER in its name, unlike its sibling on
            ' the print side.
            OposValidateData.OPOS_VALIDATEDATA_ESCLF()
        ElseIf fMainForm.mnuValidateData.Checked = False Then
            OposPrinterPrintNormalEsc.OPOS_PRINTER_ESCLF()
        End If

        ResultsListNewIndex()

        If fMainForm.dicErrCode(0).ResultCode = 114 Then
            PropItemSearch("PRN", "ErrorCodeExtended")
        End If

        RENEW_OPOS_PROPERTY()

    End Sub

    Private Sub cmdPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrint.Click

        Dim i As Integer
        Dim j As Integer
        Dim l As Integer
        Dim n As String
        Dim o As String

        ' Both cancel flags are cleared first, so a cancel left from an earlier run cannot stop
        ' this one at once. UnloadFlag stays 1 until the end of the handler.
        UnloadFlag = 1
        intCancelPrintFlag = 0
        intCancelWaitFlag = 0

        Dim Enabled As Boolean
        Dim Style As Integer
        Dim Response As String
        Dim rchar As String
        Dim pi As Microsoft.PointOfService.PosPrinter
        Dim pe As Microsoft.PointOfService.PosControlException

        Enabled = False

        ' The form's controls stay disabled for the whole run and are enabled again after the
        ' loop. Focus then moves to Cancel.
        CONTROL_ENABLED(Enabled)

        cmdCancel.Focus()
        ' When the text does not end with a line feed, which includes empty text, the user is
        ' asked whether to add CR LF. Response holds the dialog result as text, so it is compared
        ' with the Yes value converted to text in the same way.
        rchar = VB.Right(txtPrint.Text, 1)
        If rchar <> Chr(10) Then
            Response = MsgBox(My.Resources.str2024, MsgBoxStyle.YesNo + MsgBoxStyle.Information, My.Application.Info.Title)
            If Response = CStr(MsgBoxResult.Yes) Then
                txtPrint.Text = txtPrint.Text & vbCrLf
            End If
        End If
        ' With no column count entered, the printer for the selected device is created on first
        ' use, together with its error-code entry. Its RecLineChars then fills the column box.
        If fMainForm.frmOposPrinter.txtColumn.Text = "" Then
            Dim intdevice As Short = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
            Dim DeviceNames As String = fMainForm.frmOposPrinter.dicPrinterlist.Item(intdevice)
            ' Or evaluates both sides. The ContainsKey test alone decides whether the entry is
            ' missing.
            If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or fMainForm.frmOposPrinter.dicPrinter.ContainsKey(DeviceNames) = False Then
                fMainForm.posPrinterDic(DeviceNames)
                fMainForm.errCodeDic()
            End If
            pi = fMainForm.frmOposPrinter.dicPrinter.Item(DeviceNames)
            Try
                fMainForm.dicErrCode(0).ResultCode = 0
                fMainForm.dicErrCode(0).ResultCodeExtended = 0
                fMainForm.frmOposPrinter.txtColumn.Text = pi.RecLineChars.ToString
            Catch pe
                fMainForm.dicErrCode(0).ResultCode = pe.ErrorCode
                fMainForm.dicErrCode(0).ResultCodeExtended = pe.ErrorCodeExtended
            End Try

        End If

        ' Under Option Strict Off the text is compared as a number. Empty text or a value outside
        ' 0 to 99999 becomes 1, so 250000 prints one copy. A quantity of 0 is kept and the loop
        ' body never runs.
        Select Case txtQty.Text
            Case ""
                txtQty.Text = "1"
            Case 0 To 99999
            Case Else
                txtQty.Text = "1"
        End Select

        ' The wait time is checked the same way, with empty or out-of-range values reset to 0.
        Select Case txtWaitTime.Text
            Case ""
                txtWaitTime.Text = "0"
            Case 0 To 999999
            Case Else
                txtWaitTime.Text = "0"
        End Select

        OPOS_ASYNCMODE()

        ' printingQty counts from 0. DoEvents before each copy lets the cancel button's mouse-down
        ' handler run, and the check that follows stops on a pending error or cancel.
        For printingQty = 0 To Val(txtQty.Text) - 1
            System.Windows.Forms.Application.DoEvents()
            If fMainForm.dicErrCode(0).ResultCode <> 0 Or intCancelPrintFlag = 1 Then
                intCancelPrintFlag = 0
                intCancelWaitFlag = 0
                fMainForm.dicErrCode(0).ResultCode = 0
                Exit For
            Else
                Enabled = True
                Style = &H0
                ' The progress form gets the total copies, the 1-based current copy and a caption.
                ' For copy 2 of 3, o becomes " 2 / 3", because Str adds a leading space.
                i = Val(txtQty.Text)
                j = Val(CStr(Val(printingQty) + 1))
                n = "Now Printing..."
                o = Str(printingQty + 1) & " / " & txtQty.Text
                ShowProgressForm(Enabled, Style, i, j, n, o)
                ' j is reused here to carry the column count, which is applied before every copy
                ' in case the box was changed.
                j = Val(txtColumn.Text)
                OPOS_PRINTER_RECLINECHARS_RW(j)
                ' Normal printing honours the Validate Data menu item. The other option always
                ' calls the rotate print routine.
                If optRpNormal.Checked Then
                    If fMainForm.mnuValidateData.Checked = True Then
                        OposValidateData.OPOS_PRINTER_VALIDATEDATA()
                    ElseIf fMainForm.mnuValidateData.Checked = False Then
                        OposPrinterPrintNormalEsc.OPOS_PRINTER_PRINTNORMAL2()
                    End If
                Else
                    OposPrinterRotatePrint.OPOS_PRINTER_ROTATEPRINT1()
                End If
                ResultsListNewIndex()
                If fMainForm.dicErrCode(0).ResultCode = 114 Then
                    PropItemSearch("PRN", "ErrorCodeExtended")
                End If

                RENEW_OPOS_PROPERTY()
                ' After each copy, an error or cancel ends the run. The flags and ResultCode are
                ' reset so the next run starts clean. The wait runs only between copies: with 3
                ' copies the order is print, wait, print, wait, print, then exit.
                If fMainForm.dicErrCode(0).ResultCode <> 0 Or intCancelPrintFlag = 1 Then
                    intCancelPrintFlag = 0
                    intCancelWaitFlag = 0
                    fMainForm.dicErrCode(0).ResultCode = 0
                    Exit For
                ElseIf printingQty <> Val(txtQty.Text) - 1 Then
                    ' The wait time text is converted to the integer j implicitly.
                    j = txtWaitTime.Text
                    Wait(j)
                Else
                    Exit For
                End If
            End If
        Next printingQty
        ' The closing call keeps the argument positions of the loop's call: zeros for style and
        ' counts, the end message, then the count text. printingQty keeps the index of the copy
        ' where the loop stopped, so a full run of 3 shows " 3 / 3" and an error after copy 2
        ' shows " 2 / 3".
        CONTROL_ENABLED(True)
        Enabled = False
        j = 0
        i = 0
        l = 0
        o = "End of Print."
        n = Str(printingQty + 1) & " / " & txtQty.Text
        ShowProgressForm(Enabled, j, i, l, o, n)
        ' Clearing UnloadFlag marks the print run as finished.
        UnloadFlag = 0

    End Sub

End Class
