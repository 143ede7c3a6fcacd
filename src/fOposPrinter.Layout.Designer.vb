Option Strict Off
Option Explicit On
Partial Class fOposPrinter
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.fPrint = New System.Windows.Forms.GroupBox()
        Me.txtQty = New System.Windows.Forms.TextBox()
        Me.txtWaitTime = New System.Windows.Forms.TextBox()
        Me.cmdPrint = New System.Windows.Forms.Button()
        Me.cmbBarcodeTextPosition = New System.Windows.Forms.ComboBox()
        Me.cmbBarcodeName = New System.Windows.Forms.ComboBox()
        Me.cmdPrintBarcode = New System.Windows.Forms.Button()
        Me.lblWaitTimeMs = New System.Windows.Forms.Label()
        Me.lblWaitTime = New System.Windows.Forms.Label()
        Me.lblQty = New System.Windows.Forms.Label()
        Me.fFont = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbUnderLine = New System.Windows.Forms.ComboBox()
        Me.cmbHMagnification = New System.Windows.Forms.ComboBox()
        Me.cmbVMagnification = New System.Windows.Forms.ComboBox()
        Me.chkHMagnification = New System.Windows.Forms.CheckBox()
        Me.chkVMagnification = New System.Windows.Forms.CheckBox()
        Me.chkUnderLine = New System.Windows.Forms.CheckBox()
        Me.chkBold = New System.Windows.Forms.CheckBox()
        Me.chkItalic = New System.Windows.Forms.CheckBox()
        Me.opt2xVertical = New System.Windows.Forms.RadioButton()
        Me.opt2xHorizontal = New System.Windows.Forms.RadioButton()
        Me.opt2xBoth = New System.Windows.Forms.RadioButton()
        Me.optChrSizeStandard = New System.Windows.Forms.RadioButton()
        Me.optChrSize = New System.Windows.Forms.RadioButton()
        Me.txtColumn = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblColumn = New System.Windows.Forms.Label()
        Me.lblAttribute = New System.Windows.Forms.Label()
        Me.lblScale = New System.Windows.Forms.Label()
        Me.Line4 = New System.Windows.Forms.Label()
        Me.Line3 = New System.Windows.Forms.Label()
        Me.Line1 = New System.Windows.Forms.Label()
        Me.fDemo = New System.Windows.Forms.GroupBox()
        Me.cmdTestPrint = New System.Windows.Forms.Button()
        Me.cmdPrintReceipt = New System.Windows.Forms.Button()
        Me.cmdPrintTicket = New System.Windows.Forms.Button()
        Me.Frame2 = New System.Windows.Forms.GroupBox()
        Me._cmdOpen_3 = New System.Windows.Forms.Button()
        Me._cmdOpen_4 = New System.Windows.Forms.Button()
        Me._cmdOpen_5 = New System.Windows.Forms.Button()
        Me._cmbDeviceName_0 = New System.Windows.Forms.ComboBox()
        Me._cmdOpen_0 = New System.Windows.Forms.Button()
        Me._cmdOpen_1 = New System.Windows.Forms.Button()
        Me._cmdOpen_2 = New System.Windows.Forms.Button()
        Me.lblPrinterName = New System.Windows.Forms.Label()
        Me.txtPrint = New System.Windows.Forms.TextBox()
        Me.fStation = New System.Windows.Forms.GroupBox()
        Me.stationR = New System.Windows.Forms.RadioButton()
        Me.stationJ = New System.Windows.Forms.RadioButton()
        Me.fAlignment = New System.Windows.Forms.GroupBox()
        Me.optLeftEndAlignment = New System.Windows.Forms.RadioButton()
        Me.optRightEndAlignment = New System.Windows.Forms.RadioButton()
        Me.optCentering = New System.Windows.Forms.RadioButton()
        Me.fAsyncMode = New System.Windows.Forms.GroupBox()
        Me._Async_1 = New System.Windows.Forms.RadioButton()
        Me._Async_0 = New System.Windows.Forms.RadioButton()
        Me.fPrinter = New System.Windows.Forms.GroupBox()
        Me.cmdEscB = New System.Windows.Forms.Button()
        Me.cmbCheckHealth = New System.Windows.Forms.ComboBox()
        Me.cmdCheckHealth = New System.Windows.Forms.Button()
        Me.cmdClearOutput = New System.Windows.Forms.Button()
        Me.cmdEscCut = New System.Windows.Forms.Button()
        Me.cmbCutRatio = New System.Windows.Forms.ComboBox()
        Me.cmbLFAmount = New System.Windows.Forms.ComboBox()
        Me.cmdEscLF = New System.Windows.Forms.Button()
        Me.cmdBinaryConversion = New System.Windows.Forms.Button()
        Me.cmdPrintBitmap = New System.Windows.Forms.Button()
        Me.cmbSetBitmapNumber = New System.Windows.Forms.ComboBox()
        Me.cmdSetBitmap = New System.Windows.Forms.Button()
        Me.fRotate = New System.Windows.Forms.GroupBox()
        Me.optRpNormal = New System.Windows.Forms.RadioButton()
        Me.optRpR90 = New System.Windows.Forms.RadioButton()
        Me.optRpL90 = New System.Windows.Forms.RadioButton()
        Me.optRp180 = New System.Windows.Forms.RadioButton()
        Me.Async = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.cmbDeviceName = New Microsoft.VisualBasic.Compatibility.VB6.ComboBoxArray(Me.components)
        Me.cmdOpen = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me.fPrint.SuspendLayout()
        Me.fFont.SuspendLayout()
        Me.fDemo.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me.fStation.SuspendLayout()
        Me.fAlignment.SuspendLayout()
        Me.fAsyncMode.SuspendLayout()
        Me.fPrinter.SuspendLayout()
        Me.fRotate.SuspendLayout()
        CType(Me.Async, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbDeviceName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdOpen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(190, 14)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(57, 22)
        Me.cmdCancel.TabIndex = 50
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'fPrint
        '
        Me.fPrint.BackColor = System.Drawing.SystemColors.Control
        Me.fPrint.Controls.Add(Me.cmdCancel)
        Me.fPrint.Controls.Add(Me.txtQty)
        Me.fPrint.Controls.Add(Me.txtWaitTime)
        Me.fPrint.Controls.Add(Me.cmdPrint)
        Me.fPrint.Controls.Add(Me.cmbBarcodeTextPosition)
        Me.fPrint.Controls.Add(Me.cmbBarcodeName)
        Me.fPrint.Controls.Add(Me.cmdPrintBarcode)
        Me.fPrint.Controls.Add(Me.lblWaitTimeMs)
        Me.fPrint.Controls.Add(Me.lblWaitTime)
        Me.fPrint.Controls.Add(Me.lblQty)
        Me.fPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fPrint.Location = New System.Drawing.Point(344, 273)
        Me.fPrint.Name = "fPrint"
        Me.fPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fPrint.Size = New System.Drawing.Size(351, 72)
        Me.fPrint.TabIndex = 64
        Me.fPrint.TabStop = False
        Me.fPrint.Text = "Print"
        '
        'txtQty
        '
        Me.txtQty.AcceptsReturn = True
        Me.txtQty.BackColor = System.Drawing.SystemColors.Window
        Me.txtQty.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtQty.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtQty.Location = New System.Drawing.Point(28, 16)
        Me.txtQty.MaxLength = 5
        Me.txtQty.Name = "txtQty"
        Me.txtQty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtQty.Size = New System.Drawing.Size(49, 21)
        Me.txtQty.TabIndex = 48
        Me.txtQty.Text = "99999"
        Me.txtQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtWaitTime
        '
        Me.txtWaitTime.AcceptsReturn = True
        Me.txtWaitTime.BackColor = System.Drawing.SystemColors.Window
        Me.txtWaitTime.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtWaitTime.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtWaitTime.Location = New System.Drawing.Point(113, 16)
        Me.txtWaitTime.MaxLength = 6
        Me.txtWaitTime.Name = "txtWaitTime"
        Me.txtWaitTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtWaitTime.Size = New System.Drawing.Size(49, 21)
        Me.txtWaitTime.TabIndex = 49
        Me.txtWaitTime.Text = "999999"
        Me.txtWaitTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmdPrint
        '
        Me.cmdPrint.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPrint.Location = New System.Drawing.Point(252, 14)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrint.Size = New System.Drawing.Size(89, 22)
        Me.cmdPrint.TabIndex = 51
        Me.cmdPrint.Text = "Print Text"
        Me.cmdPrint.UseVisualStyleBackColor = False
        '
        'cmbBarcodeTextPosition
        '
        Me.cmbBarcodeTextPosition.BackColor = System.Drawing.SystemColors.Window
        Me.cmbBarcodeTextPosition.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbBarcodeTextPosition.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBarcodeTextPosition.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbBarcodeTextPosition.Location = New System.Drawing.Point(131, 40)
        Me.cmbBarcodeTextPosition.Name = "cmbBarcodeTextPosition"
        Me.cmbBarcodeTextPosition.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbBarcodeTextPosition.Size = New System.Drawing.Size(116, 23)
        Me.cmbBarcodeTextPosition.TabIndex = 53
        '
        'cmbBarcodeName
        '
        Me.cmbBarcodeName.BackColor = System.Drawing.SystemColors.Window
        Me.cmbBarcodeName.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbBarcodeName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBarcodeName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbBarcodeName.Location = New System.Drawing.Point(7, 40)
        Me.cmbBarcodeName.Name = "cmbBarcodeName"
        Me.cmbBarcodeName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbBarcodeName.Size = New System.Drawing.Size(116, 23)
        Me.cmbBarcodeName.TabIndex = 52
        '
        'cmdPrintBarcode
        '
        Me.cmdPrintBarcode.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPrintBarcode.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrintBarcode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPrintBarcode.Location = New System.Drawing.Point(252, 40)
        Me.cmdPrintBarcode.Name = "cmdPrintBarcode"
        Me.cmdPrintBarcode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrintBarcode.Size = New System.Drawing.Size(89, 22)
        Me.cmdPrintBarcode.TabIndex = 54
        Me.cmdPrintBarcode.Text = "PrintBarcode"
        Me.cmdPrintBarcode.UseVisualStyleBackColor = False
        '
        'lblWaitTimeMs
        '
        Me.lblWaitTimeMs.BackColor = System.Drawing.SystemColors.Control
        Me.lblWaitTimeMs.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblWaitTimeMs.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblWaitTimeMs.Location = New System.Drawing.Point(164, 18)
        Me.lblWaitTimeMs.Name = "lblWaitTimeMs"
        Me.lblWaitTimeMs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWaitTimeMs.Size = New System.Drawing.Size(33, 17)
        Me.lblWaitTimeMs.TabIndex = 67
        Me.lblWaitTimeMs.Text = "ms"
        '
        'lblWaitTime
        '
        Me.lblWaitTime.BackColor = System.Drawing.SystemColors.Control
        Me.lblWaitTime.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblWaitTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblWaitTime.Location = New System.Drawing.Point(81, 18)
        Me.lblWaitTime.Name = "lblWaitTime"
        Me.lblWaitTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWaitTime.Size = New System.Drawing.Size(33, 17)
        Me.lblWaitTime.TabIndex = 66
        Me.lblWaitTime.Text = "Wait"
        '
        'lblQty
        '
        Me.lblQty.BackColor = System.Drawing.SystemColors.Control
        Me.lblQty.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblQty.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblQty.Location = New System.Drawing.Point(2, 18)
        Me.lblQty.Name = "lblQty"
        Me.lblQty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblQty.Size = New System.Drawing.Size(33, 17)
        Me.lblQty.TabIndex = 65
        Me.lblQty.Text = "Qty"
        '
        'fFont
        '
        Me.fFont.BackColor = System.Drawing.SystemColors.Control
        Me.fFont.Controls.Add(Me.Label2)
        Me.fFont.Controls.Add(Me.cmbUnderLine)
        Me.fFont.Controls.Add(Me.cmbHMagnification)
        Me.fFont.Controls.Add(Me.cmbVMagnification)
        Me.fFont.Controls.Add(Me.chkHMagnification)
        Me.fFont.Controls.Add(Me.chkVMagnification)
        Me.fFont.Controls.Add(Me.chkUnderLine)
        Me.fFont.Controls.Add(Me.chkBold)
        Me.fFont.Controls.Add(Me.chkItalic)
        Me.fFont.Controls.Add(Me.opt2xVertical)
        Me.fFont.Controls.Add(Me.opt2xHorizontal)
        Me.fFont.Controls.Add(Me.opt2xBoth)
        Me.fFont.Controls.Add(Me.optChrSizeStandard)
        Me.fFont.Controls.Add(Me.optChrSize)
        Me.fFont.Controls.Add(Me.txtColumn)
        Me.fFont.Controls.Add(Me.Label1)
        Me.fFont.Controls.Add(Me.lblColumn)
        Me.fFont.Controls.Add(Me.lblAttribute)
        Me.fFont.Controls.Add(Me.lblScale)
        Me.fFont.Controls.Add(Me.Line4)
        Me.fFont.Controls.Add(Me.Line3)
        Me.fFont.Controls.Add(Me.Line1)
        Me.fFont.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fFont.Location = New System.Drawing.Point(344, 151)
        Me.fFont.Name = "fFont"
        Me.fFont.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fFont.Size = New System.Drawing.Size(351, 122)
        Me.fFont.TabIndex = 63
        Me.fFont.TabStop = False
        Me.fFont.Text = "Font"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.Label2.Location = New System.Drawing.Point(187, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(1, 114)
        Me.Label2.TabIndex = 76
        '
        'cmbUnderLine
        '
        Me.cmbUnderLine.BackColor = System.Drawing.SystemColors.Window
        Me.cmbUnderLine.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbUnderLine.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUnderLine.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbUnderLine.Location = New System.Drawing.Point(237, 92)
        Me.cmbUnderLine.Name = "cmbUnderLine"
        Me.cmbUnderLine.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbUnderLine.Size = New System.Drawing.Size(41, 23)
        Me.cmbUnderLine.TabIndex = 46
        '
        'cmbHMagnification
        '
        Me.cmbHMagnification.BackColor = System.Drawing.SystemColors.Window
        Me.cmbHMagnification.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbHMagnification.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHMagnification.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbHMagnification.Location = New System.Drawing.Point(139, 96)
        Me.cmbHMagnification.Name = "cmbHMagnification"
        Me.cmbHMagnification.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbHMagnification.Size = New System.Drawing.Size(41, 23)
        Me.cmbHMagnification.TabIndex = 42
        '
        'cmbVMagnification
        '
        Me.cmbVMagnification.BackColor = System.Drawing.SystemColors.Window
        Me.cmbVMagnification.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbVMagnification.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbVMagnification.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbVMagnification.Location = New System.Drawing.Point(139, 72)
        Me.cmbVMagnification.Name = "cmbVMagnification"
        Me.cmbVMagnification.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbVMagnification.Size = New System.Drawing.Size(41, 23)
        Me.cmbVMagnification.TabIndex = 41
        '
        'chkHMagnification
        '
        Me.chkHMagnification.BackColor = System.Drawing.SystemColors.Control
        Me.chkHMagnification.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkHMagnification.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkHMagnification.Location = New System.Drawing.Point(105, 100)
        Me.chkHMagnification.Name = "chkHMagnification"
        Me.chkHMagnification.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkHMagnification.Size = New System.Drawing.Size(33, 15)
        Me.chkHMagnification.TabIndex = 40
        Me.chkHMagnification.Text = "H"
        Me.chkHMagnification.UseVisualStyleBackColor = False
        '
        'chkVMagnification
        '
        Me.chkVMagnification.BackColor = System.Drawing.SystemColors.Control
        Me.chkVMagnification.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkVMagnification.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkVMagnification.Location = New System.Drawing.Point(105, 76)
        Me.chkVMagnification.Name = "chkVMagnification"
        Me.chkVMagnification.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkVMagnification.Size = New System.Drawing.Size(33, 15)
        Me.chkVMagnification.TabIndex = 39
        Me.chkVMagnification.Text = "V"
        Me.chkVMagnification.UseVisualStyleBackColor = False
        '
        'chkUnderLine
        '
        Me.chkUnderLine.BackColor = System.Drawing.SystemColors.Control
        Me.chkUnderLine.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkUnderLine.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUnderLine.Location = New System.Drawing.Point(193, 63)
        Me.chkUnderLine.Name = "chkUnderLine"
        Me.chkUnderLine.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkUnderLine.Size = New System.Drawing.Size(88, 23)
        Me.chkUnderLine.TabIndex = 45
        Me.chkUnderLine.Text = "Under Line"
        Me.chkUnderLine.UseVisualStyleBackColor = False
        '
        'chkBold
        '
        Me.chkBold.BackColor = System.Drawing.SystemColors.Control
        Me.chkBold.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkBold.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBold.Location = New System.Drawing.Point(193, 24)
        Me.chkBold.Name = "chkBold"
        Me.chkBold.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkBold.Size = New System.Drawing.Size(81, 23)
        Me.chkBold.TabIndex = 43
        Me.chkBold.Text = "Bold"
        Me.chkBold.UseVisualStyleBackColor = False
        '
        'chkItalic
        '
        Me.chkItalic.BackColor = System.Drawing.SystemColors.Control
        Me.chkItalic.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkItalic.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkItalic.Location = New System.Drawing.Point(193, 44)
        Me.chkItalic.Name = "chkItalic"
        Me.chkItalic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkItalic.Size = New System.Drawing.Size(81, 23)
        Me.chkItalic.TabIndex = 44
        Me.chkItalic.Text = "Italic"
        Me.chkItalic.UseVisualStyleBackColor = False
        '
        'opt2xVertical
        '
        Me.opt2xVertical.BackColor = System.Drawing.SystemColors.Control
        Me.opt2xVertical.Cursor = System.Windows.Forms.Cursors.Default
        Me.opt2xVertical.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opt2xVertical.Location = New System.Drawing.Point(107, 23)
        Me.opt2xVertical.Name = "opt2xVertical"
        Me.opt2xVertical.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opt2xVertical.Size = New System.Drawing.Size(81, 23)
        Me.opt2xVertical.TabIndex = 35
        Me.opt2xVertical.TabStop = True
        Me.opt2xVertical.Text = "2x Vertical"
        Me.opt2xVertical.UseVisualStyleBackColor = False
        '
        'opt2xHorizontal
        '
        Me.opt2xHorizontal.BackColor = System.Drawing.SystemColors.Control
        Me.opt2xHorizontal.Cursor = System.Windows.Forms.Cursors.Default
        Me.opt2xHorizontal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opt2xHorizontal.Location = New System.Drawing.Point(8, 44)
        Me.opt2xHorizontal.Name = "opt2xHorizontal"
        Me.opt2xHorizontal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opt2xHorizontal.Size = New System.Drawing.Size(97, 23)
        Me.opt2xHorizontal.TabIndex = 36
        Me.opt2xHorizontal.TabStop = True
        Me.opt2xHorizontal.Text = "2x Horizontal"
        Me.opt2xHorizontal.UseVisualStyleBackColor = False
        '
        'opt2xBoth
        '
        Me.opt2xBoth.BackColor = System.Drawing.SystemColors.Control
        Me.opt2xBoth.Cursor = System.Windows.Forms.Cursors.Default
        Me.opt2xBoth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opt2xBoth.Location = New System.Drawing.Point(107, 43)
        Me.opt2xBoth.Name = "opt2xBoth"
        Me.opt2xBoth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opt2xBoth.Size = New System.Drawing.Size(65, 23)
        Me.opt2xBoth.TabIndex = 37
        Me.opt2xBoth.TabStop = True
        Me.opt2xBoth.Text = "2x Both"
        Me.opt2xBoth.UseVisualStyleBackColor = False
        '
        'optChrSizeStandard
        '
        Me.optChrSizeStandard.BackColor = System.Drawing.SystemColors.Control
        Me.optChrSizeStandard.Checked = True
        Me.optChrSizeStandard.Cursor = System.Windows.Forms.Cursors.Default
        Me.optChrSizeStandard.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optChrSizeStandard.Location = New System.Drawing.Point(8, 23)
        Me.optChrSizeStandard.Name = "optChrSizeStandard"
        Me.optChrSizeStandard.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optChrSizeStandard.Size = New System.Drawing.Size(58, 23)
        Me.optChrSizeStandard.TabIndex = 34
        Me.optChrSizeStandard.TabStop = True
        Me.optChrSizeStandard.Text = "None"
        Me.optChrSizeStandard.UseVisualStyleBackColor = False
        '
        'optChrSize
        '
        Me.optChrSize.BackColor = System.Drawing.SystemColors.Control
        Me.optChrSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.optChrSize.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optChrSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optChrSize.Location = New System.Drawing.Point(8, 65)
        Me.optChrSize.Name = "optChrSize"
        Me.optChrSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optChrSize.Size = New System.Drawing.Size(101, 31)
        Me.optChrSize.TabIndex = 38
        Me.optChrSize.TabStop = True
        Me.optChrSize.Text = "Specifying the " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Character size"
        Me.optChrSize.UseVisualStyleBackColor = False
        '
        'txtColumn
        '
        Me.txtColumn.AcceptsReturn = True
        Me.txtColumn.BackColor = System.Drawing.SystemColors.Window
        Me.txtColumn.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtColumn.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtColumn.Location = New System.Drawing.Point(295, 48)
        Me.txtColumn.MaxLength = 3
        Me.txtColumn.Name = "txtColumn"
        Me.txtColumn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtColumn.Size = New System.Drawing.Size(33, 21)
        Me.txtColumn.TabIndex = 47
        Me.txtColumn.Text = "30"
        Me.txtColumn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(193, 96)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(45, 17)
        Me.Label1.TabIndex = 71
        Me.Label1.Text = "Thick"
        '
        'lblColumn
        '
        Me.lblColumn.BackColor = System.Drawing.Color.Transparent
        Me.lblColumn.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblColumn.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblColumn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblColumn.Location = New System.Drawing.Point(287, 8)
        Me.lblColumn.Name = "lblColumn"
        Me.lblColumn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblColumn.Size = New System.Drawing.Size(58, 25)
        Me.lblColumn.TabIndex = 70
        Me.lblColumn.Text = "Column"
        Me.lblColumn.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblAttribute
        '
        Me.lblAttribute.BackColor = System.Drawing.Color.Transparent
        Me.lblAttribute.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAttribute.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAttribute.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAttribute.Location = New System.Drawing.Point(201, 8)
        Me.lblAttribute.Name = "lblAttribute"
        Me.lblAttribute.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAttribute.Size = New System.Drawing.Size(57, 17)
        Me.lblAttribute.TabIndex = 69
        Me.lblAttribute.Text = "Attribute"
        Me.lblAttribute.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblScale
        '
        Me.lblScale.BackColor = System.Drawing.Color.Transparent
        Me.lblScale.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblScale.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblScale.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblScale.Location = New System.Drawing.Point(72, 8)
        Me.lblScale.Name = "lblScale"
        Me.lblScale.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblScale.Size = New System.Drawing.Size(57, 17)
        Me.lblScale.TabIndex = 68
        Me.lblScale.Text = "Scale"
        '
        'Line4
        '
        Me.Line4.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.Line4.Location = New System.Drawing.Point(282, 8)
        Me.Line4.Name = "Line4"
        Me.Line4.Size = New System.Drawing.Size(1, 114)
        Me.Line4.TabIndex = 72
        '
        'Line3
        '
        Me.Line3.BackColor = System.Drawing.SystemColors.Window
        Me.Line3.Location = New System.Drawing.Point(282, 8)
        Me.Line3.Name = "Line3"
        Me.Line3.Size = New System.Drawing.Size(1, 113)
        Me.Line3.TabIndex = 73
        '
        'Line1
        '
        Me.Line1.BackColor = System.Drawing.SystemColors.Window
        Me.Line1.Location = New System.Drawing.Point(187, 7)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(1, 114)
        Me.Line1.TabIndex = 74
        '
        'fDemo
        '
        Me.fDemo.BackColor = System.Drawing.SystemColors.Control
        Me.fDemo.Controls.Add(Me.cmdTestPrint)
        Me.fDemo.Controls.Add(Me.cmdPrintReceipt)
        Me.fDemo.Controls.Add(Me.cmdPrintTicket)
        Me.fDemo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fDemo.Location = New System.Drawing.Point(3, 149)
        Me.fDemo.Name = "fDemo"
        Me.fDemo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fDemo.Size = New System.Drawing.Size(337, 52)
        Me.fDemo.TabIndex = 62
        Me.fDemo.TabStop = False
        Me.fDemo.Text = "Demo"
        '
        'cmdTestPrint
        '
        Me.cmdTestPrint.BackColor = System.Drawing.SystemColors.Control
        Me.cmdTestPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdTestPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdTestPrint.Location = New System.Drawing.Point(8, 16)
        Me.cmdTestPrint.Name = "cmdTestPrint"
        Me.cmdTestPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdTestPrint.Size = New System.Drawing.Size(100, 22)
        Me.cmdTestPrint.TabIndex = 11
        Me.cmdTestPrint.Text = "File print"
        Me.cmdTestPrint.UseVisualStyleBackColor = False
        '
        'cmdPrintReceipt
        '
        Me.cmdPrintReceipt.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPrintReceipt.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrintReceipt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPrintReceipt.Location = New System.Drawing.Point(116, 16)
        Me.cmdPrintReceipt.Name = "cmdPrintReceipt"
        Me.cmdPrintReceipt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrintReceipt.Size = New System.Drawing.Size(100, 22)
        Me.cmdPrintReceipt.TabIndex = 12
        Me.cmdPrintReceipt.Text = "Receipt image"
        Me.cmdPrintReceipt.UseVisualStyleBackColor = False
        '
        'cmdPrintTicket
        '
        Me.cmdPrintTicket.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPrintTicket.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrintTicket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPrintTicket.Location = New System.Drawing.Point(224, 16)
        Me.cmdPrintTicket.Name = "cmdPrintTicket"
        Me.cmdPrintTicket.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrintTicket.Size = New System.Drawing.Size(100, 22)
        Me.cmdPrintTicket.TabIndex = 13
        Me.cmdPrintTicket.Text = "Ticket image"
        Me.cmdPrintTicket.UseVisualStyleBackColor = False
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.SystemColors.Control
        Me.Frame2.Controls.Add(Me._cmdOpen_3)
        Me.Frame2.Controls.Add(Me._cmdOpen_4)
        Me.Frame2.Controls.Add(Me._cmdOpen_5)
        Me.Frame2.Controls.Add(Me._cmbDeviceName_0)
        Me.Frame2.Controls.Add(Me._cmdOpen_0)
        Me.Frame2.Controls.Add(Me._cmdOpen_1)
        Me.Frame2.Controls.Add(Me._cmdOpen_2)
        Me.Frame2.Controls.Add(Me.lblPrinterName)
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(3, 0)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(337, 97)
        Me.Frame2.TabIndex = 60
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "PosPrinter"
        '
        '_cmdOpen_3
        '
        Me._cmdOpen_3.BackColor = System.Drawing.SystemColors.Control
        Me._cmdOpen_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdOpen_3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdOpen_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOpen.SetIndex(Me._cmdOpen_3, CType(3, Short))
        Me._cmdOpen_3.Location = New System.Drawing.Point(6, 64)
        Me._cmdOpen_3.Name = "_cmdOpen_3"
        Me._cmdOpen_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdOpen_3.Size = New System.Drawing.Size(104, 22)
        Me._cmdOpen_3.TabIndex = 4
        Me._cmdOpen_3.Text = "DevEnabledFalse"
        Me._cmdOpen_3.UseVisualStyleBackColor = False
        '
        '_cmdOpen_4
        '
        Me._cmdOpen_4.BackColor = System.Drawing.SystemColors.Control
        Me._cmdOpen_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdOpen_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOpen.SetIndex(Me._cmdOpen_4, CType(4, Short))
        Me._cmdOpen_4.Location = New System.Drawing.Point(116, 64)
        Me._cmdOpen_4.Name = "_cmdOpen_4"
        Me._cmdOpen_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdOpen_4.Size = New System.Drawing.Size(104, 22)
        Me._cmdOpen_4.TabIndex = 5
        Me._cmdOpen_4.Text = "Release"
        Me._cmdOpen_4.UseVisualStyleBackColor = False
        '
        '_cmdOpen_5
        '
        Me._cmdOpen_5.BackColor = System.Drawing.SystemColors.Control
        Me._cmdOpen_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdOpen_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOpen.SetIndex(Me._cmdOpen_5, CType(5, Short))
        Me._cmdOpen_5.Location = New System.Drawing.Point(226, 64)
        Me._cmdOpen_5.Name = "_cmdOpen_5"
        Me._cmdOpen_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdOpen_5.Size = New System.Drawing.Size(104, 22)
        Me._cmdOpen_5.TabIndex = 6
        Me._cmdOpen_5.Text = "Close"
        Me._cmdOpen_5.UseVisualStyleBackColor = False
        '
        '_cmbDeviceName_0
        '
        Me._cmbDeviceName_0.BackColor = System.Drawing.SystemColors.Window
        Me._cmbDeviceName_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmbDeviceName_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cmbDeviceName_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbDeviceName.SetIndex(Me._cmbDeviceName_0, CType(0, Short))
        Me._cmbDeviceName_0.Location = New System.Drawing.Point(87, 16)
        Me._cmbDeviceName_0.Name = "_cmbDeviceName_0"
        Me._cmbDeviceName_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmbDeviceName_0.Size = New System.Drawing.Size(244, 23)
        Me._cmbDeviceName_0.TabIndex = 0
        '
        '_cmdOpen_0
        '
        Me._cmdOpen_0.BackColor = System.Drawing.SystemColors.Control
        Me._cmdOpen_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdOpen_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOpen.SetIndex(Me._cmdOpen_0, CType(0, Short))
        Me._cmdOpen_0.Location = New System.Drawing.Point(6, 40)
        Me._cmdOpen_0.Name = "_cmdOpen_0"
        Me._cmdOpen_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdOpen_0.Size = New System.Drawing.Size(104, 22)
        Me._cmdOpen_0.TabIndex = 1
        Me._cmdOpen_0.Text = "Open"
        Me._cmdOpen_0.UseVisualStyleBackColor = False
        '
        '_cmdOpen_1
        '
        Me._cmdOpen_1.BackColor = System.Drawing.SystemColors.Control
        Me._cmdOpen_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdOpen_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOpen.SetIndex(Me._cmdOpen_1, CType(1, Short))
        Me._cmdOpen_1.Location = New System.Drawing.Point(116, 40)
        Me._cmdOpen_1.Name = "_cmdOpen_1"
        Me._cmdOpen_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdOpen_1.Size = New System.Drawing.Size(104, 22)
        Me._cmdOpen_1.TabIndex = 2
        Me._cmdOpen_1.Text = "Claim"
        Me._cmdOpen_1.UseVisualStyleBackColor = False
        '
        '_cmdOpen_2
        '
        Me._cmdOpen_2.BackColor = System.Drawing.SystemColors.Control
        Me._cmdOpen_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdOpen_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdOpen_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOpen.SetIndex(Me._cmdOpen_2, CType(2, Short))
        Me._cmdOpen_2.Location = New System.Drawing.Point(226, 40)
        Me._cmdOpen_2.Name = "_cmdOpen_2"
        Me._cmdOpen_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdOpen_2.Size = New System.Drawing.Size(104, 22)
        Me._cmdOpen_2.TabIndex = 3
        Me._cmdOpen_2.Text = "DevEnabledTrue"
        Me._cmdOpen_2.UseVisualStyleBackColor = False
        '
        'lblPrinterName
        '
        Me.lblPrinterName.BackColor = System.Drawing.SystemColors.Control
        Me.lblPrinterName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPrinterName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPrinterName.Location = New System.Drawing.Point(4, 17)
        Me.lblPrinterName.Name = "lblPrinterName"
        Me.lblPrinterName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPrinterName.Size = New System.Drawing.Size(85, 14)
        Me.lblPrinterName.TabIndex = 61
        Me.lblPrinterName.Text = "Printer Name"
        '
        'txtPrint
        '
        Me.txtPrint.AcceptsReturn = True
        Me.txtPrint.BackColor = System.Drawing.SystemColors.Window
        Me.txtPrint.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPrint.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtPrint.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPrint.Location = New System.Drawing.Point(344, 5)
        Me.txtPrint.MaxLength = 0
        Me.txtPrint.Multiline = True
        Me.txtPrint.Name = "txtPrint"
        Me.txtPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPrint.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtPrint.Size = New System.Drawing.Size(350, 65)
        Me.txtPrint.TabIndex = 26
        Me.txtPrint.WordWrap = False
        '
        'fStation
        '
        Me.fStation.BackColor = System.Drawing.SystemColors.Control
        Me.fStation.Controls.Add(Me.stationR)
        Me.fStation.Controls.Add(Me.stationJ)
        Me.fStation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fStation.Location = New System.Drawing.Point(176, 102)
        Me.fStation.Name = "fStation"
        Me.fStation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fStation.Size = New System.Drawing.Size(164, 45)
        Me.fStation.TabIndex = 59
        Me.fStation.TabStop = False
        Me.fStation.Text = "Station"
        '
        'stationR
        '
        Me.stationR.BackColor = System.Drawing.SystemColors.Control
        Me.stationR.Checked = True
        Me.stationR.Cursor = System.Windows.Forms.Cursors.Default
        Me.stationR.ForeColor = System.Drawing.SystemColors.ControlText
        Me.stationR.Location = New System.Drawing.Point(10, 16)
        Me.stationR.Name = "stationR"
        Me.stationR.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.stationR.Size = New System.Drawing.Size(68, 21)
        Me.stationR.TabIndex = 9
        Me.stationR.TabStop = True
        Me.stationR.Text = "Receipt"
        Me.stationR.UseVisualStyleBackColor = False
        '
        'stationJ
        '
        Me.stationJ.BackColor = System.Drawing.SystemColors.Control
        Me.stationJ.Cursor = System.Windows.Forms.Cursors.Default
        Me.stationJ.ForeColor = System.Drawing.SystemColors.ControlText
        Me.stationJ.Location = New System.Drawing.Point(90, 16)
        Me.stationJ.Name = "stationJ"
        Me.stationJ.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.stationJ.Size = New System.Drawing.Size(68, 21)
        Me.stationJ.TabIndex = 10
        Me.stationJ.TabStop = True
        Me.stationJ.Text = "Journal"
        Me.stationJ.UseVisualStyleBackColor = False
        '
        'fAlignment
        '
        Me.fAlignment.BackColor = System.Drawing.SystemColors.Control
        Me.fAlignment.Controls.Add(Me.optLeftEndAlignment)
        Me.fAlignment.Controls.Add(Me.optRightEndAlignment)
        Me.fAlignment.Controls.Add(Me.optCentering)
        Me.fAlignment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fAlignment.Location = New System.Drawing.Point(344, 69)
        Me.fAlignment.Name = "fAlignment"
        Me.fAlignment.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fAlignment.Size = New System.Drawing.Size(351, 39)
        Me.fAlignment.TabIndex = 58
        Me.fAlignment.TabStop = False
        Me.fAlignment.Text = "Alignment"
        '
        'optLeftEndAlignment
        '
        Me.optLeftEndAlignment.BackColor = System.Drawing.SystemColors.Control
        Me.optLeftEndAlignment.Checked = True
        Me.optLeftEndAlignment.Cursor = System.Windows.Forms.Cursors.Default
        Me.optLeftEndAlignment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optLeftEndAlignment.Location = New System.Drawing.Point(16, 15)
        Me.optLeftEndAlignment.Name = "optLeftEndAlignment"
        Me.optLeftEndAlignment.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optLeftEndAlignment.Size = New System.Drawing.Size(68, 21)
        Me.optLeftEndAlignment.TabIndex = 27
        Me.optLeftEndAlignment.TabStop = True
        Me.optLeftEndAlignment.Text = "Normal"
        Me.optLeftEndAlignment.UseVisualStyleBackColor = False
        '
        'optRightEndAlignment
        '
        Me.optRightEndAlignment.BackColor = System.Drawing.SystemColors.Control
        Me.optRightEndAlignment.Cursor = System.Windows.Forms.Cursors.Default
        Me.optRightEndAlignment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optRightEndAlignment.Location = New System.Drawing.Point(184, 15)
        Me.optRightEndAlignment.Name = "optRightEndAlignment"
        Me.optRightEndAlignment.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optRightEndAlignment.Size = New System.Drawing.Size(58, 21)
        Me.optRightEndAlignment.TabIndex = 29
        Me.optRightEndAlignment.TabStop = True
        Me.optRightEndAlignment.Text = "Right"
        Me.optRightEndAlignment.UseVisualStyleBackColor = False
        '
        'optCentering
        '
        Me.optCentering.BackColor = System.Drawing.SystemColors.Control
        Me.optCentering.Cursor = System.Windows.Forms.Cursors.Default
        Me.optCentering.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optCentering.Location = New System.Drawing.Point(96, 15)
        Me.optCentering.Name = "optCentering"
        Me.optCentering.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optCentering.Size = New System.Drawing.Size(66, 21)
        Me.optCentering.TabIndex = 28
        Me.optCentering.TabStop = True
        Me.optCentering.Text = "Center"
        Me.optCentering.UseVisualStyleBackColor = False
        '
        'fAsyncMode
        '
        Me.fAsyncMode.BackColor = System.Drawing.SystemColors.Control
        Me.fAsyncMode.Controls.Add(Me._Async_1)
        Me.fAsyncMode.Controls.Add(Me._Async_0)
        Me.fAsyncMode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fAsyncMode.Location = New System.Drawing.Point(3, 102)
        Me.fAsyncMode.Name = "fAsyncMode"
        Me.fAsyncMode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fAsyncMode.Size = New System.Drawing.Size(167, 45)
        Me.fAsyncMode.TabIndex = 57
        Me.fAsyncMode.TabStop = False
        Me.fAsyncMode.Text = "AsyncMode"
        '
        '_Async_1
        '
        Me._Async_1.BackColor = System.Drawing.SystemColors.Control
        Me._Async_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Async_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Async.SetIndex(Me._Async_1, CType(1, Short))
        Me._Async_1.Location = New System.Drawing.Point(98, 16)
        Me._Async_1.Name = "_Async_1"
        Me._Async_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Async_1.Size = New System.Drawing.Size(52, 21)
        Me._Async_1.TabIndex = 8
        Me._Async_1.TabStop = True
        Me._Async_1.Text = "True"
        Me._Async_1.UseVisualStyleBackColor = False
        '
        '_Async_0
        '
        Me._Async_0.BackColor = System.Drawing.SystemColors.Control
        Me._Async_0.Checked = True
        Me._Async_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Async_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Async.SetIndex(Me._Async_0, CType(0, Short))
        Me._Async_0.Location = New System.Drawing.Point(16, 17)
        Me._Async_0.Name = "_Async_0"
        Me._Async_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Async_0.Size = New System.Drawing.Size(65, 21)
        Me._Async_0.TabIndex = 7
        Me._Async_0.TabStop = True
        Me._Async_0.Text = "False"
        Me._Async_0.UseVisualStyleBackColor = False
        '
        'fPrinter
        '
        Me.fPrinter.BackColor = System.Drawing.SystemColors.Control
        Me.fPrinter.Controls.Add(Me.cmdEscB)
        Me.fPrinter.Controls.Add(Me.cmbCheckHealth)
        Me.fPrinter.Controls.Add(Me.cmdCheckHealth)
        Me.fPrinter.Controls.Add(Me.cmdClearOutput)
        Me.fPrinter.Controls.Add(Me.cmdEscCut)
        Me.fPrinter.Controls.Add(Me.cmbCutRatio)
        Me.fPrinter.Controls.Add(Me.cmbLFAmount)
        Me.fPrinter.Controls.Add(Me.cmdEscLF)
        Me.fPrinter.Controls.Add(Me.cmdBinaryConversion)
        Me.fPrinter.Controls.Add(Me.cmdPrintBitmap)
        Me.fPrinter.Controls.Add(Me.cmbSetBitmapNumber)
        Me.fPrinter.Controls.Add(Me.cmdSetBitmap)
        Me.fPrinter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fPrinter.Location = New System.Drawing.Point(3, 206)
        Me.fPrinter.Name = "fPrinter"
        Me.fPrinter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fPrinter.Size = New System.Drawing.Size(337, 139)
        Me.fPrinter.TabIndex = 56
        Me.fPrinter.TabStop = False
        Me.fPrinter.Text = "Printer Method"
        '
        'cmdEscB
        '
        Me.cmdEscB.BackColor = System.Drawing.SystemColors.Control
        Me.cmdEscB.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEscB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEscB.Location = New System.Drawing.Point(173, 24)
        Me.cmdEscB.Name = "cmdEscB"
        Me.cmdEscB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdEscB.Size = New System.Drawing.Size(111, 22)
        Me.cmdEscB.TabIndex = 15
        Me.cmdEscB.Text = "ESC|#B"
        Me.cmdEscB.UseVisualStyleBackColor = False
        '
        'cmbCheckHealth
        '
        Me.cmbCheckHealth.BackColor = System.Drawing.SystemColors.Window
        Me.cmbCheckHealth.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbCheckHealth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCheckHealth.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbCheckHealth.Location = New System.Drawing.Point(290, 72)
        Me.cmbCheckHealth.Name = "cmbCheckHealth"
        Me.cmbCheckHealth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbCheckHealth.Size = New System.Drawing.Size(41, 23)
        Me.cmbCheckHealth.TabIndex = 25
        '
        'cmdCheckHealth
        '
        Me.cmdCheckHealth.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCheckHealth.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCheckHealth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCheckHealth.Location = New System.Drawing.Point(173, 72)
        Me.cmdCheckHealth.Name = "cmdCheckHealth"
        Me.cmdCheckHealth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCheckHealth.Size = New System.Drawing.Size(111, 22)
        Me.cmdCheckHealth.TabIndex = 24
        Me.cmdCheckHealth.Text = "ChkHealth"
        Me.cmdCheckHealth.UseVisualStyleBackColor = False
        '
        'cmdClearOutput
        '
        Me.cmdClearOutput.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClearOutput.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClearOutput.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClearOutput.Location = New System.Drawing.Point(6, 96)
        Me.cmdClearOutput.Name = "cmdClearOutput"
        Me.cmdClearOutput.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClearOutput.Size = New System.Drawing.Size(161, 22)
        Me.cmdClearOutput.TabIndex = 23
        Me.cmdClearOutput.Text = "ClearOutput"
        Me.cmdClearOutput.UseVisualStyleBackColor = False
        '
        'cmdEscCut
        '
        Me.cmdEscCut.BackColor = System.Drawing.SystemColors.Control
        Me.cmdEscCut.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEscCut.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEscCut.Location = New System.Drawing.Point(173, 48)
        Me.cmdEscCut.Name = "cmdEscCut"
        Me.cmdEscCut.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdEscCut.Size = New System.Drawing.Size(103, 22)
        Me.cmdEscCut.TabIndex = 19
        Me.cmdEscCut.Text = "ESC|#P"
        Me.cmdEscCut.UseVisualStyleBackColor = False
        '
        'cmbCutRatio
        '
        Me.cmbCutRatio.BackColor = System.Drawing.SystemColors.Window
        Me.cmbCutRatio.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbCutRatio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCutRatio.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbCutRatio.Location = New System.Drawing.Point(282, 48)
        Me.cmbCutRatio.Name = "cmbCutRatio"
        Me.cmbCutRatio.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbCutRatio.Size = New System.Drawing.Size(49, 23)
        Me.cmbCutRatio.TabIndex = 20
        '
        'cmbLFAmount
        '
        Me.cmbLFAmount.BackColor = System.Drawing.SystemColors.Window
        Me.cmbLFAmount.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbLFAmount.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLFAmount.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbLFAmount.Location = New System.Drawing.Point(126, 48)
        Me.cmbLFAmount.Name = "cmbLFAmount"
        Me.cmbLFAmount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbLFAmount.Size = New System.Drawing.Size(41, 23)
        Me.cmbLFAmount.TabIndex = 18
        '
        'cmdEscLF
        '
        Me.cmdEscLF.BackColor = System.Drawing.SystemColors.Control
        Me.cmdEscLF.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEscLF.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEscLF.Location = New System.Drawing.Point(6, 48)
        Me.cmdEscLF.Name = "cmdEscLF"
        Me.cmdEscLF.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdEscLF.Size = New System.Drawing.Size(116, 22)
        Me.cmdEscLF.TabIndex = 17
        Me.cmdEscLF.Text = "ESC|#lF"
        Me.cmdEscLF.UseVisualStyleBackColor = False
        '
        'cmdBinaryConversion
        '
        Me.cmdBinaryConversion.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBinaryConversion.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBinaryConversion.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBinaryConversion.Location = New System.Drawing.Point(173, 96)
        Me.cmdBinaryConversion.Name = "cmdBinaryConversion"
        Me.cmdBinaryConversion.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBinaryConversion.Size = New System.Drawing.Size(158, 22)
        Me.cmdBinaryConversion.TabIndex = 22
        Me.cmdBinaryConversion.Text = "BinaryConversion"
        Me.cmdBinaryConversion.UseVisualStyleBackColor = False
        Me.cmdBinaryConversion.Visible = False
        '
        'cmdPrintBitmap
        '
        Me.cmdPrintBitmap.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPrintBitmap.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrintBitmap.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPrintBitmap.Location = New System.Drawing.Point(6, 72)
        Me.cmdPrintBitmap.Name = "cmdPrintBitmap"
        Me.cmdPrintBitmap.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrintBitmap.Size = New System.Drawing.Size(161, 22)
        Me.cmdPrintBitmap.TabIndex = 21
        Me.cmdPrintBitmap.Text = "PrintBitmap"
        Me.cmdPrintBitmap.UseVisualStyleBackColor = False
        '
        'cmbSetBitmapNumber
        '
        Me.cmbSetBitmapNumber.BackColor = System.Drawing.SystemColors.Window
        Me.cmbSetBitmapNumber.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbSetBitmapNumber.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSetBitmapNumber.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbSetBitmapNumber.Location = New System.Drawing.Point(290, 24)
        Me.cmbSetBitmapNumber.Name = "cmbSetBitmapNumber"
        Me.cmbSetBitmapNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbSetBitmapNumber.Size = New System.Drawing.Size(41, 23)
        Me.cmbSetBitmapNumber.TabIndex = 16
        '
        'cmdSetBitmap
        '
        Me.cmdSetBitmap.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSetBitmap.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSetBitmap.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSetBitmap.Location = New System.Drawing.Point(6, 24)
        Me.cmdSetBitmap.Name = "cmdSetBitmap"
        Me.cmdSetBitmap.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSetBitmap.Size = New System.Drawing.Size(161, 22)
        Me.cmdSetBitmap.TabIndex = 14
        Me.cmdSetBitmap.Text = "SetBitmap"
        Me.cmdSetBitmap.UseVisualStyleBackColor = False
        '
        'fRotate
        '
        Me.fRotate.BackColor = System.Drawing.SystemColors.Control
        Me.fRotate.Controls.Add(Me.optRpNormal)
        Me.fRotate.Controls.Add(Me.optRpR90)
        Me.fRotate.Controls.Add(Me.optRpL90)
        Me.fRotate.Controls.Add(Me.optRp180)
        Me.fRotate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fRotate.Location = New System.Drawing.Point(344, 109)
        Me.fRotate.Name = "fRotate"
        Me.fRotate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fRotate.Size = New System.Drawing.Size(351, 41)
        Me.fRotate.TabIndex = 55
        Me.fRotate.TabStop = False
        Me.fRotate.Text = "Rotate"
        '
        'optRpNormal
        '
        Me.optRpNormal.BackColor = System.Drawing.SystemColors.Control
        Me.optRpNormal.Checked = True
        Me.optRpNormal.Cursor = System.Windows.Forms.Cursors.Default
        Me.optRpNormal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optRpNormal.Location = New System.Drawing.Point(16, 14)
        Me.optRpNormal.Name = "optRpNormal"
        Me.optRpNormal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optRpNormal.Size = New System.Drawing.Size(68, 21)
        Me.optRpNormal.TabIndex = 30
        Me.optRpNormal.TabStop = True
        Me.optRpNormal.Text = "None"
        Me.optRpNormal.UseVisualStyleBackColor = False
        '
        'optRpR90
        '
        Me.optRpR90.BackColor = System.Drawing.SystemColors.Control
        Me.optRpR90.Cursor = System.Windows.Forms.Cursors.Default
        Me.optRpR90.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optRpR90.Location = New System.Drawing.Point(96, 14)
        Me.optRpR90.Name = "optRpR90"
        Me.optRpR90.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optRpR90.Size = New System.Drawing.Size(77, 21)
        Me.optRpR90.TabIndex = 31
        Me.optRpR90.TabStop = True
        Me.optRpR90.Text = "Right90"
        Me.optRpR90.UseVisualStyleBackColor = False
        '
        'optRpL90
        '
        Me.optRpL90.BackColor = System.Drawing.SystemColors.Control
        Me.optRpL90.Cursor = System.Windows.Forms.Cursors.Default
        Me.optRpL90.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optRpL90.Location = New System.Drawing.Point(184, 14)
        Me.optRpL90.Name = "optRpL90"
        Me.optRpL90.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optRpL90.Size = New System.Drawing.Size(66, 21)
        Me.optRpL90.TabIndex = 32
        Me.optRpL90.TabStop = True
        Me.optRpL90.Text = "Left90"
        Me.optRpL90.UseVisualStyleBackColor = False
        '
        'optRp180
        '
        Me.optRp180.BackColor = System.Drawing.SystemColors.Control
        Me.optRp180.Cursor = System.Windows.Forms.Cursors.Default
        Me.optRp180.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optRp180.Location = New System.Drawing.Point(272, 14)
        Me.optRp180.Name = "optRp180"
        Me.optRp180.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optRp180.Size = New System.Drawing.Size(49, 21)
        Me.optRp180.TabIndex = 33
        Me.optRp180.TabStop = True
        Me.optRp180.Text = "180"
        Me.optRp180.UseVisualStyleBackColor = False
        '
        'fOposPrinter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(699, 362)
        Me.Controls.Add(Me.fPrint)
        Me.Controls.Add(Me.fFont)
        Me.Controls.Add(Me.fDemo)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.txtPrint)
        Me.Controls.Add(Me.fStation)
        Me.Controls.Add(Me.fAlignment)
        Me.Controls.Add(Me.fAsyncMode)
        Me.Controls.Add(Me.fPrinter)
        Me.Controls.Add(Me.fRotate)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = New System.Drawing.Point(147, 87)
        Me.MaximizeBox = False
        Me.Name = "fOposPrinter"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Printer Control Panel"
        Me.fPrint.ResumeLayout(False)
        Me.fPrint.PerformLayout()
        Me.fFont.ResumeLayout(False)
        Me.fFont.PerformLayout()
        Me.fDemo.ResumeLayout(False)
        Me.Frame2.ResumeLayout(False)
        Me.fStation.ResumeLayout(False)
        Me.fAlignment.ResumeLayout(False)
        Me.fAsyncMode.ResumeLayout(False)
        Me.fPrinter.ResumeLayout(False)
        Me.fRotate.ResumeLayout(False)
        CType(Me.Async, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbDeviceName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdOpen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
