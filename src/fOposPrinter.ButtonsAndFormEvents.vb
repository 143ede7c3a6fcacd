' Connects the printer form's buttons and form events to OPOS_PRINTER_* routines that drive a POS
' for .NET printer, then refreshes the results list and the shown properties after each call. Most
' command buttons follow one order: OPOS_ASYNCMODE, the printer operation, ResultsListNewIndex, a
' lookup of ErrorCodeExtended when fMainForm.dicErrCode.Item(0).ResultCode is 114, and
' RENEW_OPOS_PROPERTY last. The barcode button repeats that sequence in a loop. UnloadFlag,
' intCancelPrintFlag and intCancelWaitFlag are shared between the barcode loop, cmdOpen and the
' closing events, so a close or open request ends a running batch. Load fills the combo boxes and
' the device list, Activated copies the form's style and alignment choices into fMainForm's
' toolbar and Edit menu, and FormClosed closes the device and clears fOposPrinterOpen.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.PointOfService

Partial Friend Class fOposPrinter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Prints the barcode txtQty.Text times, waiting txtWaitTime.Text between copies and showing
    ''' progress. It stops early on a nonzero shared result code or a raised cancel flag.
    ''' </summary>
    Private Sub cmdPrintBarcode_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrintBarcode.Click

        ' While UnloadFlag is 1, FormClosing refuses to close the form. It is set back to 0 only
        ' as the last step of this handler, after the controls are re-enabled.
        UnloadFlag = 1

        'キャンセルでコールバック検出を削除
        intCancelPrintFlag = 0
        ' Both cancel flags start lowered, so only a request made during this batch stops it.
        ' FormClosing and cmdOpen set them to 1, and Application.DoEvents inside the loop lets
        ' those handlers run.
        intCancelWaitFlag = 0

        ' Controls stay disabled for the whole batch and are enabled again only after the loop has
        ' ended, by any of its exits.
        Call CONTROL_ENABLED(False)

        cmdCancel.Focus()
        ' Quantities outside 0 to 99999 fall back to 1. For example "250" is kept, while "" and
        ' "100000" both become "1". A text of "0" is kept and makes the loop below run no passes.
        Select Case txtQty.Text
            Case ""
                txtQty.Text = "1"
            Case 0 To 99999
            Case Else
                txtQty.Text = "1"
        End Select

        ' The wait gets the same clamp. Values from 0 to 999999 are kept, and an empty box or a
        ' larger number becomes "0". That value is what Wait receives between copies.
        Select Case txtWaitTime.Text
            Case ""
                txtWaitTime.Text = "0"
            Case 0 To 999999
            Case Else
                txtWaitTime.Text = "0"
        End Select


        ' Async mode is set once before the loop rather than once per copy.
        Call OPOS_ASYNCMODE()

        'txtQty.Textの数だけプリント
        For printingQty = 0 To Val(txtQty.Text) - 1

            ' DoEvents for progress form
            Application.DoEvents()

            'エラーコード確認、キャンセル検出
            If Not fMainForm.dicErrCode.Item(0).ResultCode = 0 _
                Or intCancelPrintFlag = 1 Then

                ' The flags and the shared ResultCode are cleared before leaving. Without this,
                ' the next press of any button would see a stale error or cancel and stop at once.
                intCancelPrintFlag = 0
                intCancelWaitFlag = 0
                fMainForm.dicErrCode.Item(0).ResultCode = 0

                Exit For
            End If

            ' The current copy is printingQty + 1. With txtQty "3", the second pass shows " 2 /
            ' 3"; the leading space comes from Str.
            Call ShowProgressForm(True, 0, Val(txtQty.Text), Val(Val(printingQty) + 1), "Now Printing...", Str(printingQty + 1) + " / " + txtQty.Text)

            Call OPOS_PRINTER_PRINTBARCODE()
            ' The results list gets a new entry after every copy, before the error check reads the
            ' result code.
            Call ResultsListNewIndex()

            'ErrorCode = 114の場合ErrorCodeExtendedをフォームに表示
            If fMainForm.dicErrCode.Item(0).ResultCode = 114 Then
                Call PropItemSearch("PRN", "ErrorCodeExtended")
            End If

            ' Properties are refreshed before the second check, so the form still shows the state
            ' that caused a stop.
            Call RENEW_OPOS_PROPERTY()

            'エラーコード確認、キャンセル検出
            If Not fMainForm.dicErrCode.Item(0).ResultCode = 0 _
                Or intCancelPrintFlag = 1 Then

                ' This is the same reset as in the check before printing, so an error or cancel
                ' found after a copy also leaves clean flags behind.
                intCancelPrintFlag = 0
                intCancelWaitFlag = 0
                fMainForm.dicErrCode.Item(0).ResultCode = 0

                Exit For

            Else
                '残数が1件ではないとき
                If printingQty <> Val(txtQty.Text) - 1 Then
                    'txtWaitTime.Textの時間待つ
                    Wait(txtWaitTime.Text)
                Else
                    ' The last copy leaves through Exit For before Next can increment printingQty,
                    ' and no wait follows it. For a quantity of 3, printingQty stays 2 and the
                    ' final text reads " 3 / 3".
                    Exit For
                End If
            End If

        Next

        Call CONTROL_ENABLED(True)

        ' printingQty + 1 reports the copy where the loop stopped, whether it finished, hit an
        ' error or was cancelled.
        Call ShowProgressForm(False, 0, 0, 0, "End of Print.", Str(printingQty + 1) + " / " + txtQty.Text)

        ' Clearing UnloadFlag lets FormClosing accept a close again.
        UnloadFlag = 0

    End Sub

    Private Sub cmdPrintBitmap_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrintBitmap.Click
        ' ********************************************************************************
        '   Purpose:     Prints a bitmap to the Printer.
        '                   Parameters:
        '                   Station:Specifies the Printer Station.
        '                   FileName:Specifies the name of the BMP file.
        '                   Width:Specifies the width of the Bitmap in printer dots.
        '                   Alignment:Specifies the alignment of the Bitmap printed.
        ' ********************************************************************************
        Call OPOS_ASYNCMODE()
        ' The 114 check reads fMainForm.dicErrCode.Item(0).ResultCode after both the operation and
        ' ResultsListNewIndex have run. RENEW_OPOS_PROPERTY comes last, so the shown properties
        ' include any change the operation made.
        Call OPOS_PRINTER_PRINTBITMAP()
        Call ResultsListNewIndex()
        'ErrorCode = 114の場合ErrorCodeExtendedをフォームに表示
        If fMainForm.dicErrCode.Item(0).ResultCode = 114 Then
            Call PropItemSearch("PRN", "ErrorCodeExtended")
        End If
        Call RENEW_OPOS_PROPERTY() ' SI02097
    End Sub

    Private Sub cmdPrintReceipt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrintReceipt.Click
        ' ********************************************************************************
        '   Purpose:    This function sets parameters as arguments, cut the paper.
        '               Parameters:
        '               CutRatio:<Number of steps>Specifies the number of steps.
        ' ********************************************************************************
        Call OPOS_ASYNCMODE()
        ' The transaction is printed first and the paper is cut only afterwards. Val turns the
        ' selected cut ratio text, such as " 90", into 90.
        Call OPOS_PRINTER_TRANSACTIONPRINT()
        Call OPOS_PRINTER_CUTPAPER(Val(cmbCutRatio.Text))
        Call ResultsListNewIndex()
        'ErrorCode = 114の場合ErrorCodeExtendedをフォームに表示
        If fMainForm.dicErrCode.Item(0).ResultCode = 114 Then
            Call PropItemSearch("PRN", "ErrorCodeExtended")
        End If
        Call RENEW_OPOS_PROPERTY()
    End Sub

    Private Sub cmdPrintTicket_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrintTicket.Click
        ' ********************************************************************************
        '   Purpose:    This function sets parameters as arguments, cut the paper.
        '               Parameters:
        '               CutRatio:<Number of steps>Specifies the number of steps.
        ' ********************************************************************************
        Call OPOS_ASYNCMODE()
        ' A rotated print is followed by a cut, using the same cut ratio conversion as the receipt
        ' button.
        Call OPOS_PRINTER_ROTATEPRINT2()
        Call OPOS_PRINTER_CUTPAPER(Val(cmbCutRatio.Text))
        Call ResultsListNewIndex()
        'ErrorCode = 114の場合ErrorCodeExtendedをフォームに表示
        If fMainForm.dicErrCode.Item(0).ResultCode = 114 Then
            Call PropItemSearch("PRN", "ErrorCodeExtended")
        End If
        Call RENEW_OPOS_PROPERTY()
    End Sub

    Private Sub cmdSetBitmap_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSetBitmap.Click
        Call OPOS_ASYNCMODE()
        ' SetBitmap runs through the same sequence of async mode, result entry, 114 check and
        ' property refresh as the print buttons.
        Call OPOS_PRINTER_SETBITMAP()
        Call ResultsListNewIndex()
        'ErrorCode = 114の場合ErrorCodeExtendedをフォームに表示
        If fMainForm.dicErrCode.Item(0).ResultCode = 114 Then
            Call PropItemSearch("PRN", "ErrorCodeExtended")
        End If
        Call RENEW_OPOS_PROPERTY()
    End Sub

    Private Sub cmdClearOutput_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClearOutput.Click
        ' ********************************************************************************
        '   Purpose:    Clears pending asynchronous output of the Printer.
        ' ********************************************************************************
        Call OPOS_ASYNCMODE()
        ' Clearing output is itself preceded by OPOS_ASYNCMODE, like every other single-operation
        ' button.
        Call OPOS_PRINTER_CLEAROUTPUT()
        Call ResultsListNewIndex()
        'ErrorCode = 114の場合ErrorCodeExtendedをフォームに表示
        If fMainForm.dicErrCode.Item(0).ResultCode = 114 Then
            Call PropItemSearch("PRN", "ErrorCodeExtended")
        End If
        Call RENEW_OPOS_PROPERTY()
    End Sub

    Private Sub cmdOpen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOpen.Click
        ' cmdOpen is a control array; GetIndex gives the index of the button that raised the
        ' event, and that index is passed straight to OPOS_PRINTER_OPEN_CLOSE.
        Dim Index As Short = cmdOpen.GetIndex(eventSender)

        ' Raising both cancel flags makes a running barcode batch stop at its next check. This
        ' happens before the device is opened or closed underneath it.
        intCancelPrintFlag = 1
        intCancelWaitFlag = 1

        Call OPOS_PRINTER_OPEN_CLOSE(Index)
        ' The device name and properties are read again after the open/close so the form shows the
        ' new state. Unlike the print buttons, the results list is updated last here.
        Call OPOS_PRINTER_DEVICENAME_R()
        Call RENEW_OPOS_PROPERTY() ' SI02097
        Call ResultsListNewIndex()
    End Sub

    Private Sub cmdTestPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTestPrint.Click
        Call OPOS_ASYNCMODE()
        ' The test print uses PrintNormal with the standard sequence of async mode, result entry,
        ' 114 check and property refresh.
        Call OPOS_PRINTER_PRINTNORMAL()
        Call ResultsListNewIndex()
        'ErrorCode = 114の場合ErrorCodeExtendedをフォームに表示
        If fMainForm.dicErrCode.Item(0).ResultCode = 114 Then
            Call PropItemSearch("PRN", "ErrorCodeExtended")
        End If
        Call RENEW_OPOS_PROPERTY()
    End Sub

    Private Sub fOposPrinter_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
        ' The status bar, toolbar and Edit menu belong to fMainForm rather than this form. Their
        ' state is therefore rebuilt from this form's controls on every activation.
        fMainForm.sbStatusBar.Items.Item(0).Text = Me.Text
        ' Every activation takes the station from the checked station button.
        If stationJ.Checked Then
            PrintStation = Microsoft.PointOfService.PrinterStation.Journal
        Else
            PrintStation = Microsoft.PointOfService.PrinterStation.Receipt
        End If

        With fMainForm
            '表示しているsubForm(frmOPOSPrinter)
            .mnuEditCopy.Enabled = False
            .mnuEditCut.Enabled = False
            .mnuEditPaste.Enabled = False
            .mnuEditBold.Enabled = False
            .mnuEditItalic.Enabled = False
            .mnuEditUnderline.Enabled = False
            .mnuEditLeft.Enabled = False
            .mnuEditCenter.Enabled = False
            .mnuEditRight.Enabled = False

            .tbToolBar.Items.Item(0).Enabled = False
            .tbToolBar.Items.Item(1).Enabled = False
            .tbToolBar.Items.Item(2).Enabled = False
            .tbToolBar.Items.Item(4).Enabled = False
            .tbToolBar.Items.Item(5).Enabled = False
            .tbToolBar.Items.Item(6).Enabled = False
            .tbToolBar.Items.Item(8).Enabled = False
            .tbToolBar.Items.Item(9).Enabled = False
            .tbToolBar.Items.Item(10).Enabled = False

            If chkItalic.CheckState = System.Windows.Forms.CheckState.Checked Then
                ' Toolbar items 4, 5 and 6 must be ToolStripButtons, or these CType casts throw.
                ' They follow chkItalic, chkUnderLine and chkBold.
                CType(.tbToolBar.Items.Item(4), System.Windows.Forms.ToolStripButton).Checked = True
                .mnuEditItalic.Checked = True
            Else
                CType(.tbToolBar.Items.Item(4), System.Windows.Forms.ToolStripButton).Checked = False
                .mnuEditItalic.Checked = False
            End If

            If chkUnderLine.CheckState = System.Windows.Forms.CheckState.Checked Then
                CType(.tbToolBar.Items.Item(5), System.Windows.Forms.ToolStripButton).Checked = True
                .mnuEditUnderline.Checked = True
            Else
                CType(.tbToolBar.Items.Item(5), System.Windows.Forms.ToolStripButton).Checked = False
                .mnuEditUnderline.Checked = False
            End If

            If chkBold.CheckState = System.Windows.Forms.CheckState.Checked Then
                CType(.tbToolBar.Items.Item(6), System.Windows.Forms.ToolStripButton).Checked = True
                .mnuEditBold.Checked = True
            Else
                CType(.tbToolBar.Items.Item(6), System.Windows.Forms.ToolStripButton).Checked = False
                .mnuEditBold.Checked = False
            End If

            If optLeftEndAlignment.Checked = True Then
                ' Toolbar items 8, 9 and 10 follow the left, centre and right alignment buttons.
                ' Each is set from its own option button independently, together with the matching
                ' Edit menu entry.
                CType(.tbToolBar.Items.Item(8), System.Windows.Forms.ToolStripButton).Checked = True
                .mnuEditLeft.Checked = True
            Else
                CType(.tbToolBar.Items.Item(8), System.Windows.Forms.ToolStripButton).Checked = False
                .mnuEditLeft.Checked = False
            End If

            If optCentering.Checked = True Then
                CType(.tbToolBar.Items.Item(9), System.Windows.Forms.ToolStripButton).Checked = True
                .mnuEditCenter.Checked = True
            Else
                CType(.tbToolBar.Items.Item(9), System.Windows.Forms.ToolStripButton).Checked = False
                .mnuEditCenter.Checked = False
            End If

            If optRightEndAlignment.Checked = True Then
                CType(.tbToolBar.Items.Item(10), System.Windows.Forms.ToolStripButton).Checked = True
                .mnuEditRight.Checked = True
            Else
                CType(.tbToolBar.Items.Item(10), System.Windows.Forms.ToolStripButton).Checked = False
                .mnuEditRight.Checked = False
            End If

            '表示しているsubForm(frmOPOSPrinter)
            .mnuValidateData.Enabled = True
        End With

    End Sub

    Private Sub fOposPrinter_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim TmpFlag As Short
        Dim strDeviceName() As String

        ' Passing the form makes it the synchronizing object, so PosExplorer raises
        ' DeviceAddedEvent and DeviceRemovedEvent on the UI thread, where their handlers can
        ' update the combo boxes.
        posExplorer = New Microsoft.PointOfService.PosExplorer(Me)
        '動的なデバイス追加
        AddHandler posExplorer.DeviceAddedEvent, AddressOf AddDevicePrinterlistEvent
        '動的なデバイス削除
        AddHandler posExplorer.DeviceRemovedEvent, AddressOf RemoveDevicePrinterlistEvent

        ' Only PosPrinter devices at CompatibilityLevel1 are listed. The order of this collection
        ' decides the order of names added to cmbDeviceName(0).
        printerDevice = posExplorer.GetDevices("PosPrinter", Microsoft.PointOfService.DeviceCompatibilities.CompatibilityLevel1)

        ReDim strDeviceName(printerDevice.Count)

        Me.Text = My.Resources.str1081
        ' The size is given in twips, 10575 by 5700, and is converted to pixels for the current
        ' screen.
        Me.Width = VB6.TwipsToPixelsX(10575)
        Me.Height = VB6.TwipsToPixelsY(5700)

        For Each thisDevice As Microsoft.PointOfService.DeviceInfo In printerDevice
            cmbDeviceName(0).Items.Add(GetDeviceDisplayName(thisDevice))
        Next

        ' Index 0 is used only when at least one printer was found.
        If fMainForm.frmOposPrinter.cmbDeviceName(0).Items.Count > 0 Then
            fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex = 0
        End If

        ' posPrinterDic is called with entry 0 of dicPrinterlist only when that key exists, so an
        ' empty printer list skips it. errCodeDic runs in either case.
        fMainForm.posPrinterLstDic()
        If fMainForm.frmOposPrinter.dicPrinterlist.ContainsKey(0) Then
            fMainForm.posPrinterDic(fMainForm.frmOposPrinter.dicPrinterlist.Item(0))
        End If
        fMainForm.errCodeDic()

        txtColumn.Text = "0"

        ' Str puts a leading space before positive numbers, so the items read " 1" to " 20". Val,
        ' as used for the cut ratio, ignores that space.
        For TmpFlag = 1 To 20
            cmbSetBitmapNumber.Items.Add((Str(TmpFlag)))
        Next TmpFlag
        cmbSetBitmapNumber.SelectedIndex = 0

        For TmpFlag = 0 To 10
            cmbLFAmount.Items.Add((Str(TmpFlag)))
        Next TmpFlag
        ' Index 1 of the line-feed list, which runs from 0 to 10, is " 1".
        cmbLFAmount.SelectedIndex = 1

        For TmpFlag = 0 To 100 Step 10
            cmbCutRatio.Items.Add((Str(TmpFlag)))
        Next TmpFlag
        ' The cut ratios run from 0 to 100 in steps of 10, giving 11 items, so index 9 selects "
        ' 90".
        cmbCutRatio.SelectedIndex = 9

        For TmpFlag = 1 To 3
            cmbCheckHealth.Items.Add((Str(TmpFlag)))
        Next TmpFlag
        ' Index 1 of the health-check list, which runs from 1 to 3, is " 2".
        cmbCheckHealth.SelectedIndex = 1

        For TmpFlag = 1 To 8
            cmbVMagnification.Items.Add((Str(TmpFlag)))
        Next TmpFlag
        cmbVMagnification.SelectedIndex = 0

        For TmpFlag = 1 To 8
            cmbHMagnification.Items.Add((Str(TmpFlag)))
        Next TmpFlag
        cmbHMagnification.SelectedIndex = 0

        For TmpFlag = 1 To 2
            cmbUnderLine.Items.Add((Str(TmpFlag)))
        Next TmpFlag
        cmbUnderLine.SelectedIndex = 0

        cmbHMagnification.Enabled = False
        cmbVMagnification.Enabled = False
        cmbUnderLine.Enabled = False

        StrUseNVRAM = "000"

        txtPrint.Text = "Enter Text to Format" + vbCrLf      'SI02268
        txtWaitTime.Text = "0"
        txtQty.Text = "1"

        With cmbBarcodeName
            .Items.Add("PtrBcsUpca")            '0
            .Items.Add("PtrBcsUpce")            '1
            .Items.Add("PtrBcsJan8")            '2
            .Items.Add("PtrBcsEan8")            '3
            .Items.Add("PtrBcsJan13")           '4
            .Items.Add("PtrBcsEan13")           '5
            .Items.Add("PtrBcsTf")              '6
            .Items.Add("PtrBcsItf")             '7
            .Items.Add("PtrBcsCodabar")         '8
            .Items.Add("PtrBcsCode39")          '9
            .Items.Add("PtrBcsCode93")          '10
            .Items.Add("PtrBcsCode128")         '11
            .Items.Add("PtrBcsUpcaS")           '12
            .Items.Add("PtrBcsUpceS")           '13
            .Items.Add("PtrBcsUpcd1")           '14
            .Items.Add("PtrBcsUpcd2")           '15
            .Items.Add("PtrBcsUpcd3")           '16
            .Items.Add("PtrBcsUpcd4")           '17
            .Items.Add("PtrBcsUpcd5")           '18
            .Items.Add("PtrBcsEan8S")           '19
            .Items.Add("PtrBcsEan13S")          '20
            .Items.Add("PtrBcsEan128")          '21
            .Items.Add("PtrBcsOcra")            '22
            .Items.Add("PtrBcsOcrb")            '23
            .Items.Add("PtrBcsPdf417")          '24
            .Items.Add("PtrBcsMaxicode")        '25
            .Items.Add("PtrBcsCode128Parsed")   '26
            .Items.Add("PtrBcsOther")           '27
            ToolTip1.SetToolTip(cmbBarcodeName, (My.Resources.str2022))
        End With

        With cmbBarcodeTextPosition
            .Items.Add("PtrBcTextNone")         '11-3:PtrBcTextNone
            .Items.Add("PtrBcTextAbove")        '11-3:PtrBcTextAbove
            .Items.Add("PtrBcTextBelow")        '11-3:PtrBcTextBelow
            ToolTip1.SetToolTip(cmbBarcodeTextPosition, (My.Resources.str2023))
        End With

        ToolTip1.SetToolTip(txtColumn, (My.Resources.str2031))

        ' The device name and results list are filled only after every list is ready.
        ' fOposPrinterOpen is set last, so it is true only once loading has finished.
        Call OPOS_PRINTER_DEVICENAME_R()
        Call ResultsListNewIndex()

        fMainForm.mnuValidateData.Checked = False

        fOposPrinterOpen = True
    End Sub

    Private Sub fOposPrinter_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The incoming Cancel value is kept and can only be forced to True here, so a cancel
        ' already requested is never undone.
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason

        ' The flags are raised even when the close is then refused. A running batch stops at its
        ' next check, and once UnloadFlag is back to 0 a later close attempt succeeds.
        intCancelPrintFlag = 1
        intCancelWaitFlag = 1

        If UnloadFlag = 1 Then
            Cancel = True
        End If
        eventArgs.Cancel = Cancel
    End Sub

    Private Sub fOposPrinter_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        intCancelPrintFlag = 1
        intCancelWaitFlag = 1

        ' The Validate Data menu item lives on fMainForm, so it is unchecked and disabled when
        ' this form goes away; Activated enables it again.
        fMainForm.mnuValidateData.Checked = False
        fMainForm.mnuValidateData.Enabled = False

        ' Called with 4 and then 5, in that order, after the cancel flags are raised and before
        ' the open flag is cleared. With no printer configured there is none to close.
        If cmbDeviceName(0).SelectedIndex >= 0 Then
            Call OPOS_PRINTER_OPEN_CLOSE(4)
            Call OPOS_PRINTER_OPEN_CLOSE(5)
        End If

        ' The property view and results list are refreshed after the close calls so they show the
        ' final state.
        Call RENEW_OPOS_PROPERTY()
        Call ResultsListNewIndex()

        ' This flag is cleared only after the device calls and the refresh have run.
        fOposPrinterOpen = False


    End Sub

    Private Sub cmdBinaryConversion_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBinaryConversion.Click
        Call OPOS_ASYNCMODE()
        ' The binary conversion uses the same sequence as the other single-operation buttons.
        Call OPOS_PRINTER_BINARYCONVERSION()
        Call ResultsListNewIndex()
        'ErrorCode = 114の場合ErrorCodeExtendedをフォームに表示
        If fMainForm.dicErrCode.Item(0).ResultCode = 114 Then
            Call PropItemSearch("PRN", "ErrorCodeExtended")
        End If
        Call RENEW_OPOS_PROPERTY()
    End Sub

    Private Sub optCentering_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optCentering.CheckedChanged
        ' Events raised while IsInitializing is set are ignored. Of the pair of events a radio
        ' change produces, only the one for the button that became checked does any work.
        If IsInitializing Then Exit Sub
        If eventSender.Checked Then
            If optCentering.Checked = True Then
                ' The text box preview takes the chosen alignment. This button's toolbar item and
                ' Edit entry are checked and the other two are cleared, so fMainForm shows a
                ' single alignment.
                txtPrint.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
                CType(fMainForm.tbToolBar.Items.Item(9), System.Windows.Forms.ToolStripButton).Checked = True
                CType(fMainForm.tbToolBar.Items.Item(8), System.Windows.Forms.ToolStripButton).Checked = False
                CType(fMainForm.tbToolBar.Items.Item(10), System.Windows.Forms.ToolStripButton).Checked = False
                fMainForm.mnuEditCenter.Checked = True
                fMainForm.mnuEditLeft.Checked = False
                fMainForm.mnuEditRight.Checked = False
            Else
                txtPrint.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
                CType(fMainForm.tbToolBar.Items.Item(9), System.Windows.Forms.ToolStripButton).Checked = False
                fMainForm.mnuEditCenter.Checked = False
            End If
        End If
    End Sub

    Private Sub optLeftEndAlignment_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optLeftEndAlignment.CheckedChanged
        If IsInitializing Then Exit Sub

        If eventSender.Checked Then
            If optLeftEndAlignment.Checked = True Then
                ' Same scheme as centring: the left toolbar item and Edit entry are checked, and
                ' the centre and right ones are cleared.
                txtPrint.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
                CType(fMainForm.tbToolBar.Items.Item(8), System.Windows.Forms.ToolStripButton).Checked = True
                CType(fMainForm.tbToolBar.Items.Item(9), System.Windows.Forms.ToolStripButton).Checked = False
                CType(fMainForm.tbToolBar.Items.Item(10), System.Windows.Forms.ToolStripButton).Checked = False
                fMainForm.mnuEditLeft.Checked = True
                fMainForm.mnuEditCenter.Checked = False
                fMainForm.mnuEditRight.Checked = False
            Else
                txtPrint.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
                CType(fMainForm.tbToolBar.Items.Item(8), System.Windows.Forms.ToolStripButton).Checked = False
                fMainForm.mnuEditLeft.Checked = False
            End If
        End If
    End Sub

    Private Sub optRightEndAlignment_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optRightEndAlignment.CheckedChanged
        If IsInitializing Then Exit Sub

        If eventSender.Checked Then
            If optRightEndAlignment.Checked = True Then
                ' Same scheme again for right alignment, clearing the left and centre toolbar
                ' items and menu entries.
                txtPrint.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
                CType(fMainForm.tbToolBar.Items.Item(10), System.Windows.Forms.ToolStripButton).Checked = True
                CType(fMainForm.tbToolBar.Items.Item(8), System.Windows.Forms.ToolStripButton).Checked = False
                CType(fMainForm.tbToolBar.Items.Item(9), System.Windows.Forms.ToolStripButton).Checked = False
                fMainForm.mnuEditRight.Checked = True
                fMainForm.mnuEditCenter.Checked = False
                fMainForm.mnuEditLeft.Checked = False
            Else
                txtPrint.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
                CType(fMainForm.tbToolBar.Items.Item(10), System.Windows.Forms.ToolStripButton).Checked = False
                fMainForm.mnuEditRight.Checked = False
            End If
        End If
    End Sub

    Private Sub stationJ_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles stationJ.CheckedChanged
        If IsInitializing Then Exit Sub

        ' PrintStation changes only when a station button becomes checked; the unchecked event of
        ' the other button is ignored. Activated also sets it again from stationJ.
        If eventSender.Checked Then
            PrintStation = Microsoft.PointOfService.PrinterStation.Journal 'SI02271
        End If
    End Sub

    Private Sub stationR_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles stationR.CheckedChanged
        If IsInitializing Then Exit Sub

        ' Receipt is chosen here on the checked event only, mirroring the journal handler.
        If eventSender.Checked Then
            PrintStation = Microsoft.PointOfService.PrinterStation.Receipt 'SI02271
        End If
    End Sub

End Class
