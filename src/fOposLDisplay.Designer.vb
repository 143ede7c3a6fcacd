Option Strict Off
Option Explicit On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class fOposLDisplay
#Region "Windows フォーム デザイナによって生成されたコード "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'この呼び出しは Windows フォーム デザイナで必要です。
		InitializeComponent()
		IsInitializing = False
	End Sub
	'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Windows フォーム デザイナで必要です。
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents cmdDspCheckHealth As System.Windows.Forms.Button
	Public WithEvents cmbDspCheckHealth As System.Windows.Forms.ComboBox
	Public WithEvents cmdBlink As System.Windows.Forms.Button
	Public WithEvents cmdDesWindow As System.Windows.Forms.Button
	Public WithEvents cmbColumn As System.Windows.Forms.ComboBox
	Public WithEvents cmbRow As System.Windows.Forms.ComboBox
	Public WithEvents txtDisplayText As System.Windows.Forms.TextBox
	Public WithEvents cmdDisplayTextAt As System.Windows.Forms.Button
	Public WithEvents cmdClearText As System.Windows.Forms.Button
	Public WithEvents cmdInterCharacterWait As System.Windows.Forms.Button
	Public WithEvents _cmdScrollText_3 As System.Windows.Forms.Button
	Public WithEvents _cmdScrollText_2 As System.Windows.Forms.Button
	Public WithEvents _cmdScrollText_0 As System.Windows.Forms.Button
	Public WithEvents _cmdScrollText_1 As System.Windows.Forms.Button
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents cmdCreateWindow As System.Windows.Forms.Button
	Public WithEvents lblColumn As System.Windows.Forms.Label
	Public WithEvents lblRow As System.Windows.Forms.Label
	Public WithEvents Frame2 As System.Windows.Forms.GroupBox
	Public WithEvents _cmdLDisplayOpen_3 As System.Windows.Forms.Button
	Public WithEvents _cmdLDisplayOpen_4 As System.Windows.Forms.Button
	Public WithEvents _cmdLDisplayOpen_5 As System.Windows.Forms.Button
	Public WithEvents _cmbDeviceName_2 As System.Windows.Forms.ComboBox
	Public WithEvents _cmdLDisplayOpen_0 As System.Windows.Forms.Button
	Public WithEvents _cmdLDisplayOpen_1 As System.Windows.Forms.Button
	Public WithEvents _cmdLDisplayOpen_2 As System.Windows.Forms.Button
	Public WithEvents lblDrawerName As System.Windows.Forms.Label
	Public WithEvents Frame3 As System.Windows.Forms.GroupBox
	Public WithEvents cmbDeviceName As Microsoft.VisualBasic.Compatibility.VB6.ComboBoxArray
    Public WithEvents cmdLDisplayOpen As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
	Public WithEvents cmdScrollText As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(fOposLDisplay))
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.cmdDspCheckHealth = New System.Windows.Forms.Button
        Me.Frame2 = New System.Windows.Forms.GroupBox
        Me.cmbDspCheckHealth = New System.Windows.Forms.ComboBox
        Me.cmdBlink = New System.Windows.Forms.Button
        Me.cmdDesWindow = New System.Windows.Forms.Button
        Me.cmbColumn = New System.Windows.Forms.ComboBox
        Me.cmbRow = New System.Windows.Forms.ComboBox
        Me.txtDisplayText = New System.Windows.Forms.TextBox
        Me.cmdDisplayTextAt = New System.Windows.Forms.Button
        Me.cmdClearText = New System.Windows.Forms.Button
        Me.cmdInterCharacterWait = New System.Windows.Forms.Button
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me._cmdScrollText_3 = New System.Windows.Forms.Button
        Me._cmdScrollText_2 = New System.Windows.Forms.Button
        Me._cmdScrollText_0 = New System.Windows.Forms.Button
        Me._cmdScrollText_1 = New System.Windows.Forms.Button
        Me.cmdCreateWindow = New System.Windows.Forms.Button
        Me.lblColumn = New System.Windows.Forms.Label
        Me.lblRow = New System.Windows.Forms.Label
        Me.Frame3 = New System.Windows.Forms.GroupBox
        Me._cmdLDisplayOpen_3 = New System.Windows.Forms.Button
        Me._cmdLDisplayOpen_4 = New System.Windows.Forms.Button
        Me._cmdLDisplayOpen_5 = New System.Windows.Forms.Button
        Me._cmbDeviceName_2 = New System.Windows.Forms.ComboBox
        Me._cmdLDisplayOpen_0 = New System.Windows.Forms.Button
        Me._cmdLDisplayOpen_1 = New System.Windows.Forms.Button
        Me._cmdLDisplayOpen_2 = New System.Windows.Forms.Button
        Me.lblDrawerName = New System.Windows.Forms.Label
        Me.cmbDeviceName = New Microsoft.VisualBasic.Compatibility.VB6.ComboBoxArray(Me.components)
        Me.cmdLDisplayOpen = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me.cmdScrollText = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me.Frame2.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.Frame3.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        Me.ToolTip1.Active = True
        CType(Me.cmbDeviceName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdLDisplayOpen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdScrollText, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Text = "Line Display Control Panel"
        Me.ClientSize = New System.Drawing.Size(348, 331)
        Me.Location = New System.Drawing.Point(1, 22)
        Me.MaximizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ControlBox = True
        Me.Enabled = True
        Me.KeyPreview = False
        Me.MinimizeBox = True
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = True
        Me.HelpButton = False
        Me.WindowState = System.Windows.Forms.FormWindowState.Normal
        Me.Name = "fOposLDisplay"
        '
        'cmdDspCheckHealth
        '
        Me.cmdDspCheckHealth.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdDspCheckHealth.Text = "CheckHealth"
        Me.cmdDspCheckHealth.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDspCheckHealth.Size = New System.Drawing.Size(121, 22)
        Me.cmdDspCheckHealth.Location = New System.Drawing.Point(176, 288)
        Me.cmdDspCheckHealth.TabIndex = 19
        Me.cmdDspCheckHealth.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDspCheckHealth.CausesValidation = True
        Me.cmdDspCheckHealth.Enabled = True
        Me.cmdDspCheckHealth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDspCheckHealth.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDspCheckHealth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDspCheckHealth.TabStop = True
        Me.cmdDspCheckHealth.Name = "cmdDspCheckHealth"
        '
        'Frame2
        '
        Me.Frame2.Text = "Line Display Method"
        Me.Frame2.Size = New System.Drawing.Size(345, 217)
        Me.Frame2.Location = New System.Drawing.Point(0, 104)
        Me.Frame2.TabIndex = 24
        Me.Frame2.BackColor = System.Drawing.SystemColors.Control
        Me.Frame2.Enabled = True
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Visible = True
        Me.Frame2.Name = "Frame2"
        '
        'cmbDspCheckHealth
        '
        Me.cmbDspCheckHealth.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDspCheckHealth.Size = New System.Drawing.Size(41, 23)
        Me.cmbDspCheckHealth.Location = New System.Drawing.Point(296, 184)
        Me.cmbDspCheckHealth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDspCheckHealth.TabIndex = 20
        Me.cmbDspCheckHealth.BackColor = System.Drawing.SystemColors.Window
        Me.cmbDspCheckHealth.CausesValidation = True
        Me.cmbDspCheckHealth.Enabled = True
        Me.cmbDspCheckHealth.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbDspCheckHealth.IntegralHeight = True
        Me.cmbDspCheckHealth.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbDspCheckHealth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbDspCheckHealth.Sorted = False
        Me.cmbDspCheckHealth.TabStop = True
        Me.cmbDspCheckHealth.Visible = True
        Me.cmbDspCheckHealth.Name = "cmbDspCheckHealth"
        '
        'cmdBlink
        '
        Me.cmdBlink.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdBlink.Text = "DisplayText(Blink)"
        Me.cmdBlink.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBlink.Size = New System.Drawing.Size(161, 22)
        Me.cmdBlink.Location = New System.Drawing.Point(8, 72)
        Me.cmdBlink.TabIndex = 9
        Me.cmdBlink.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBlink.CausesValidation = True
        Me.cmdBlink.Enabled = True
        Me.cmdBlink.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBlink.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBlink.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBlink.TabStop = True
        Me.cmdBlink.Name = "cmdBlink"
        '
        'cmdDesWindow
        '
        Me.cmdDesWindow.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdDesWindow.Text = "DestroyWindow"
        Me.cmdDesWindow.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDesWindow.Size = New System.Drawing.Size(161, 22)
        Me.cmdDesWindow.Location = New System.Drawing.Point(8, 152)
        Me.cmdDesWindow.TabIndex = 13
        Me.cmdDesWindow.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDesWindow.CausesValidation = True
        Me.cmdDesWindow.Enabled = True
        Me.cmdDesWindow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDesWindow.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDesWindow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDesWindow.TabStop = True
        Me.cmdDesWindow.Name = "cmdDesWindow"
        '
        'cmbColumn
        '
        Me.cmbColumn.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbColumn.Size = New System.Drawing.Size(41, 23)
        Me.cmbColumn.Location = New System.Drawing.Point(128, 40)
        Me.cmbColumn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbColumn.TabIndex = 8
        Me.cmbColumn.BackColor = System.Drawing.SystemColors.Window
        Me.cmbColumn.CausesValidation = True
        Me.cmbColumn.Enabled = True
        Me.cmbColumn.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbColumn.IntegralHeight = True
        Me.cmbColumn.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbColumn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbColumn.Sorted = False
        Me.cmbColumn.TabStop = True
        Me.cmbColumn.Visible = True
        Me.cmbColumn.Name = "cmbColumn"
        '
        'cmbRow
        '
        Me.cmbRow.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbRow.Size = New System.Drawing.Size(41, 23)
        Me.cmbRow.Location = New System.Drawing.Point(40, 40)
        Me.cmbRow.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRow.TabIndex = 7
        Me.cmbRow.BackColor = System.Drawing.SystemColors.Window
        Me.cmbRow.CausesValidation = True
        Me.cmbRow.Enabled = True
        Me.cmbRow.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbRow.IntegralHeight = True
        Me.cmbRow.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbRow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbRow.Sorted = False
        Me.cmbRow.TabStop = True
        Me.cmbRow.Visible = True
        Me.cmbRow.Name = "cmbRow"
        '
        'txtDisplayText
        '
        Me.txtDisplayText.AutoSize = False
        Me.txtDisplayText.Font = New System.Drawing.Font("ＭＳ ゴシック", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtDisplayText.Size = New System.Drawing.Size(161, 62)
        Me.txtDisplayText.Location = New System.Drawing.Point(176, 16)
        Me.txtDisplayText.Multiline = True
        Me.txtDisplayText.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtDisplayText.WordWrap = False
        Me.txtDisplayText.TabIndex = 10
        Me.txtDisplayText.Text = "Text1"
        Me.txtDisplayText.AcceptsReturn = True
        Me.txtDisplayText.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtDisplayText.BackColor = System.Drawing.SystemColors.Window
        Me.txtDisplayText.CausesValidation = True
        Me.txtDisplayText.Enabled = True
        Me.txtDisplayText.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDisplayText.HideSelection = True
        Me.txtDisplayText.ReadOnly = False
        Me.txtDisplayText.MaxLength = 0
        Me.txtDisplayText.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDisplayText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDisplayText.TabStop = True
        Me.txtDisplayText.Visible = True
        Me.txtDisplayText.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtDisplayText.Name = "txtDisplayText"
        '
        'cmdDisplayTextAt
        '
        Me.cmdDisplayTextAt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdDisplayTextAt.Text = "DisplayTextAt"
        Me.cmdDisplayTextAt.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDisplayTextAt.Size = New System.Drawing.Size(161, 22)
        Me.cmdDisplayTextAt.Location = New System.Drawing.Point(8, 16)
        Me.cmdDisplayTextAt.TabIndex = 6
        Me.cmdDisplayTextAt.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDisplayTextAt.CausesValidation = True
        Me.cmdDisplayTextAt.Enabled = True
        Me.cmdDisplayTextAt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDisplayTextAt.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDisplayTextAt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDisplayTextAt.TabStop = True
        Me.cmdDisplayTextAt.Name = "cmdDisplayTextAt"
        '
        'cmdClearText
        '
        Me.cmdClearText.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdClearText.Text = "ClearText"
        Me.cmdClearText.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClearText.Size = New System.Drawing.Size(161, 22)
        Me.cmdClearText.Location = New System.Drawing.Point(8, 96)
        Me.cmdClearText.TabIndex = 11
        Me.cmdClearText.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClearText.CausesValidation = True
        Me.cmdClearText.Enabled = True
        Me.cmdClearText.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClearText.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClearText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClearText.TabStop = True
        Me.cmdClearText.Name = "cmdClearText"
        '
        'cmdInterCharacterWait
        '
        Me.cmdInterCharacterWait.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdInterCharacterWait.Text = "InterCharacterWait"
        Me.cmdInterCharacterWait.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdInterCharacterWait.Size = New System.Drawing.Size(161, 22)
        Me.cmdInterCharacterWait.Location = New System.Drawing.Point(8, 184)
        Me.cmdInterCharacterWait.TabIndex = 14
        Me.cmdInterCharacterWait.BackColor = System.Drawing.SystemColors.Control
        Me.cmdInterCharacterWait.CausesValidation = True
        Me.cmdInterCharacterWait.Enabled = True
        Me.cmdInterCharacterWait.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdInterCharacterWait.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdInterCharacterWait.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdInterCharacterWait.TabStop = True
        Me.cmdInterCharacterWait.Name = "cmdInterCharacterWait"
        '
        'Frame1
        '
        Me.Frame1.Text = "ScroolText"
        Me.Frame1.Size = New System.Drawing.Size(163, 97)
        Me.Frame1.Location = New System.Drawing.Point(176, 80)
        Me.Frame1.TabIndex = 25
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Enabled = True
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Visible = True
        Me.Frame1.Name = "Frame1"
        '
        '_cmdScrollText_3
        '
        Me._cmdScrollText_3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me._cmdScrollText_3.Text = "Down"
        Me._cmdScrollText_3.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdScrollText_3.Size = New System.Drawing.Size(69, 22)
        Me._cmdScrollText_3.Location = New System.Drawing.Point(46, 64)
        Me._cmdScrollText_3.TabIndex = 18
        Me._cmdScrollText_3.BackColor = System.Drawing.SystemColors.Control
        Me._cmdScrollText_3.CausesValidation = True
        Me._cmdScrollText_3.Enabled = True
        Me._cmdScrollText_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmdScrollText_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdScrollText_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdScrollText_3.TabStop = True
        Me._cmdScrollText_3.Name = "_cmdScrollText_3"
        '
        '_cmdScrollText_2
        '
        Me._cmdScrollText_2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me._cmdScrollText_2.Text = "UP"
        Me._cmdScrollText_2.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdScrollText_2.Size = New System.Drawing.Size(69, 22)
        Me._cmdScrollText_2.Location = New System.Drawing.Point(46, 16)
        Me._cmdScrollText_2.TabIndex = 17
        Me._cmdScrollText_2.BackColor = System.Drawing.SystemColors.Control
        Me._cmdScrollText_2.CausesValidation = True
        Me._cmdScrollText_2.Enabled = True
        Me._cmdScrollText_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmdScrollText_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdScrollText_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdScrollText_2.TabStop = True
        Me._cmdScrollText_2.Name = "_cmdScrollText_2"
        '
        '_cmdScrollText_0
        '
        Me._cmdScrollText_0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me._cmdScrollText_0.Text = "Left"
        Me._cmdScrollText_0.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdScrollText_0.Size = New System.Drawing.Size(69, 22)
        Me._cmdScrollText_0.Location = New System.Drawing.Point(12, 40)
        Me._cmdScrollText_0.TabIndex = 15
        Me._cmdScrollText_0.BackColor = System.Drawing.SystemColors.Control
        Me._cmdScrollText_0.CausesValidation = True
        Me._cmdScrollText_0.Enabled = True
        Me._cmdScrollText_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmdScrollText_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdScrollText_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdScrollText_0.TabStop = True
        Me._cmdScrollText_0.Name = "_cmdScrollText_0"
        '
        '_cmdScrollText_1
        '
        Me._cmdScrollText_1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me._cmdScrollText_1.Text = "Right"
        Me._cmdScrollText_1.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdScrollText_1.Size = New System.Drawing.Size(69, 22)
        Me._cmdScrollText_1.Location = New System.Drawing.Point(82, 40)
        Me._cmdScrollText_1.TabIndex = 16
        Me._cmdScrollText_1.BackColor = System.Drawing.SystemColors.Control
        Me._cmdScrollText_1.CausesValidation = True
        Me._cmdScrollText_1.Enabled = True
        Me._cmdScrollText_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmdScrollText_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdScrollText_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdScrollText_1.TabStop = True
        Me._cmdScrollText_1.Name = "_cmdScrollText_1"
        '
        'cmdCreateWindow
        '
        Me.cmdCreateWindow.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdCreateWindow.Text = "CreateWindow"
        Me.cmdCreateWindow.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCreateWindow.Size = New System.Drawing.Size(161, 22)
        Me.cmdCreateWindow.Location = New System.Drawing.Point(8, 128)
        Me.cmdCreateWindow.TabIndex = 12
        Me.cmdCreateWindow.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCreateWindow.CausesValidation = True
        Me.cmdCreateWindow.Enabled = True
        Me.cmdCreateWindow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCreateWindow.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCreateWindow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCreateWindow.TabStop = True
        Me.cmdCreateWindow.Name = "cmdCreateWindow"
        '
        'lblColumn
        '
        Me.lblColumn.Text = "Column"
        Me.lblColumn.Size = New System.Drawing.Size(41, 22)
        Me.lblColumn.Location = New System.Drawing.Point(88, 46)
        Me.lblColumn.TabIndex = 27
        Me.lblColumn.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.lblColumn.BackColor = System.Drawing.SystemColors.Control
        Me.lblColumn.Enabled = True
        Me.lblColumn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblColumn.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblColumn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblColumn.UseMnemonic = True
        Me.lblColumn.Visible = True
        Me.lblColumn.AutoSize = False
        Me.lblColumn.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblColumn.Name = "lblColumn"
        '
        'lblRow
        '
        Me.lblRow.Text = "Row"
        Me.lblRow.Size = New System.Drawing.Size(33, 22)
        Me.lblRow.Location = New System.Drawing.Point(16, 46)
        Me.lblRow.TabIndex = 26
        Me.lblRow.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.lblRow.BackColor = System.Drawing.SystemColors.Control
        Me.lblRow.Enabled = True
        Me.lblRow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRow.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRow.UseMnemonic = True
        Me.lblRow.Visible = True
        Me.lblRow.AutoSize = False
        Me.lblRow.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblRow.Name = "lblRow"
        '
        'Frame3
        '
        Me.Frame3.Text = "OPOS Line Display"
        Me.Frame3.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame3.Size = New System.Drawing.Size(345, 97)
        Me.Frame3.Location = New System.Drawing.Point(0, 0)
        Me.Frame3.TabIndex = 21
        Me.Frame3.BackColor = System.Drawing.SystemColors.Control
        Me.Frame3.Enabled = True
        Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame3.Visible = True
        Me.Frame3.Name = "Frame3"
        '
        '_cmdLDisplayOpen_3
        '
        Me._cmdLDisplayOpen_3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me._cmdLDisplayOpen_3.Text = "DevEnabledFalse"
        Me._cmdLDisplayOpen_3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdLDisplayOpen_3.Size = New System.Drawing.Size(105, 22)
        Me._cmdLDisplayOpen_3.Location = New System.Drawing.Point(8, 64)
        Me._cmdLDisplayOpen_3.TabIndex = 3
        Me._cmdLDisplayOpen_3.BackColor = System.Drawing.SystemColors.Control
        Me._cmdLDisplayOpen_3.CausesValidation = True
        Me._cmdLDisplayOpen_3.Enabled = True
        Me._cmdLDisplayOpen_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmdLDisplayOpen_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdLDisplayOpen_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdLDisplayOpen_3.TabStop = True
        Me._cmdLDisplayOpen_3.Name = "_cmdLDisplayOpen_3"
        '
        '_cmdLDisplayOpen_4
        '
        Me._cmdLDisplayOpen_4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me._cmdLDisplayOpen_4.Text = "ReleaseDevice"
        Me._cmdLDisplayOpen_4.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdLDisplayOpen_4.Size = New System.Drawing.Size(105, 22)
        Me._cmdLDisplayOpen_4.Location = New System.Drawing.Point(120, 64)
        Me._cmdLDisplayOpen_4.TabIndex = 4
        Me._cmdLDisplayOpen_4.BackColor = System.Drawing.SystemColors.Control
        Me._cmdLDisplayOpen_4.CausesValidation = True
        Me._cmdLDisplayOpen_4.Enabled = True
        Me._cmdLDisplayOpen_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmdLDisplayOpen_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdLDisplayOpen_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdLDisplayOpen_4.TabStop = True
        Me._cmdLDisplayOpen_4.Name = "_cmdLDisplayOpen_4"
        '
        '_cmdLDisplayOpen_5
        '
        Me._cmdLDisplayOpen_5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me._cmdLDisplayOpen_5.Text = "Close"
        Me._cmdLDisplayOpen_5.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdLDisplayOpen_5.Size = New System.Drawing.Size(105, 22)
        Me._cmdLDisplayOpen_5.Location = New System.Drawing.Point(232, 64)
        Me._cmdLDisplayOpen_5.TabIndex = 5
        Me._cmdLDisplayOpen_5.BackColor = System.Drawing.SystemColors.Control
        Me._cmdLDisplayOpen_5.CausesValidation = True
        Me._cmdLDisplayOpen_5.Enabled = True
        Me._cmdLDisplayOpen_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmdLDisplayOpen_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdLDisplayOpen_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdLDisplayOpen_5.TabStop = True
        Me._cmdLDisplayOpen_5.Name = "_cmdLDisplayOpen_5"
        '
        '_cmbDeviceName_2
        '
        Me._cmbDeviceName_2.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmbDeviceName_2.Size = New System.Drawing.Size(247, 23)
        Me._cmbDeviceName_2.Location = New System.Drawing.Point(88, 16)
        Me._cmbDeviceName_2.TabIndex = 22
        Me._cmbDeviceName_2.Text = "Combo"
        Me._cmbDeviceName_2.BackColor = System.Drawing.SystemColors.Window
        Me._cmbDeviceName_2.CausesValidation = True
        Me._cmbDeviceName_2.Enabled = True
        Me._cmbDeviceName_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cmbDeviceName_2.IntegralHeight = True
        Me._cmbDeviceName_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmbDeviceName_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmbDeviceName_2.Sorted = False
        Me._cmbDeviceName_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        Me._cmbDeviceName_2.TabStop = True
        Me._cmbDeviceName_2.Visible = True
        Me._cmbDeviceName_2.Name = "_cmbDeviceName_2"
        '
        '_cmdLDisplayOpen_0
        '
        Me._cmdLDisplayOpen_0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me._cmdLDisplayOpen_0.Text = "Open"
        Me._cmdLDisplayOpen_0.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdLDisplayOpen_0.Size = New System.Drawing.Size(105, 22)
        Me._cmdLDisplayOpen_0.Location = New System.Drawing.Point(8, 40)
        Me._cmdLDisplayOpen_0.TabIndex = 0
        Me._cmdLDisplayOpen_0.BackColor = System.Drawing.SystemColors.Control
        Me._cmdLDisplayOpen_0.CausesValidation = True
        Me._cmdLDisplayOpen_0.Enabled = True
        Me._cmdLDisplayOpen_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmdLDisplayOpen_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdLDisplayOpen_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdLDisplayOpen_0.TabStop = True
        Me._cmdLDisplayOpen_0.Name = "_cmdLDisplayOpen_0"
        '
        '_cmdLDisplayOpen_1
        '
        Me._cmdLDisplayOpen_1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me._cmdLDisplayOpen_1.Text = "ClaimDevice"
        Me._cmdLDisplayOpen_1.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdLDisplayOpen_1.Size = New System.Drawing.Size(105, 22)
        Me._cmdLDisplayOpen_1.Location = New System.Drawing.Point(120, 40)
        Me._cmdLDisplayOpen_1.TabIndex = 1
        Me._cmdLDisplayOpen_1.BackColor = System.Drawing.SystemColors.Control
        Me._cmdLDisplayOpen_1.CausesValidation = True
        Me._cmdLDisplayOpen_1.Enabled = True
        Me._cmdLDisplayOpen_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmdLDisplayOpen_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdLDisplayOpen_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdLDisplayOpen_1.TabStop = True
        Me._cmdLDisplayOpen_1.Name = "_cmdLDisplayOpen_1"
        '
        '_cmdLDisplayOpen_2
        '
        Me._cmdLDisplayOpen_2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me._cmdLDisplayOpen_2.Text = "DevEnabledTrue"
        Me._cmdLDisplayOpen_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdLDisplayOpen_2.Size = New System.Drawing.Size(105, 22)
        Me._cmdLDisplayOpen_2.Location = New System.Drawing.Point(232, 40)
        Me._cmdLDisplayOpen_2.TabIndex = 2
        Me._cmdLDisplayOpen_2.BackColor = System.Drawing.SystemColors.Control
        Me._cmdLDisplayOpen_2.CausesValidation = True
        Me._cmdLDisplayOpen_2.Enabled = True
        Me._cmdLDisplayOpen_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmdLDisplayOpen_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdLDisplayOpen_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdLDisplayOpen_2.TabStop = True
        Me._cmdLDisplayOpen_2.Name = "_cmdLDisplayOpen_2"
        '
        'lblDrawerName
        '
        Me.lblDrawerName.Text = "Display Name"
        Me.lblDrawerName.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDrawerName.Size = New System.Drawing.Size(81, 17)
        Me.lblDrawerName.Location = New System.Drawing.Point(8, 16)
        Me.lblDrawerName.TabIndex = 23
        Me.lblDrawerName.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.lblDrawerName.BackColor = System.Drawing.SystemColors.Control
        Me.lblDrawerName.Enabled = True
        Me.lblDrawerName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDrawerName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDrawerName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDrawerName.UseMnemonic = True
        Me.lblDrawerName.Visible = True
        Me.lblDrawerName.AutoSize = False
        Me.lblDrawerName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblDrawerName.Name = "lblDrawerName"
        '
        'cmbDeviceName
        '
        Me.cmbDeviceName.SetIndex(Me._cmbDeviceName_2, CType(2, Short))
        '
        'cmdLDisplayOpen
        '
        Me.cmdLDisplayOpen.SetIndex(Me._cmdLDisplayOpen_3, CType(3, Short))
        Me.cmdLDisplayOpen.SetIndex(Me._cmdLDisplayOpen_4, CType(4, Short))
        Me.cmdLDisplayOpen.SetIndex(Me._cmdLDisplayOpen_5, CType(5, Short))
        Me.cmdLDisplayOpen.SetIndex(Me._cmdLDisplayOpen_0, CType(0, Short))
        Me.cmdLDisplayOpen.SetIndex(Me._cmdLDisplayOpen_1, CType(1, Short))
        Me.cmdLDisplayOpen.SetIndex(Me._cmdLDisplayOpen_2, CType(2, Short))
        '
        'cmdScrollText
        '
        Me.cmdScrollText.SetIndex(Me._cmdScrollText_3, CType(3, Short))
        Me.cmdScrollText.SetIndex(Me._cmdScrollText_2, CType(2, Short))
        Me.cmdScrollText.SetIndex(Me._cmdScrollText_0, CType(0, Short))
        Me.cmdScrollText.SetIndex(Me._cmdScrollText_1, CType(1, Short))
        CType(Me.cmdScrollText, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdLDisplayOpen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbDeviceName, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Controls.Add(cmdDspCheckHealth)
        Me.Controls.Add(Frame2)
        Me.Controls.Add(Frame3)
        Me.Frame2.Controls.Add(cmbDspCheckHealth)
        Me.Frame2.Controls.Add(cmdBlink)
        Me.Frame2.Controls.Add(cmdDesWindow)
        Me.Frame2.Controls.Add(cmbColumn)
        Me.Frame2.Controls.Add(cmbRow)
        Me.Frame2.Controls.Add(txtDisplayText)
        Me.Frame2.Controls.Add(cmdDisplayTextAt)
        Me.Frame2.Controls.Add(cmdClearText)
        Me.Frame2.Controls.Add(cmdInterCharacterWait)
        Me.Frame2.Controls.Add(Frame1)
        Me.Frame2.Controls.Add(cmdCreateWindow)
        Me.Frame2.Controls.Add(lblColumn)
        Me.Frame2.Controls.Add(lblRow)
        Me.Frame1.Controls.Add(_cmdScrollText_3)
        Me.Frame1.Controls.Add(_cmdScrollText_2)
        Me.Frame1.Controls.Add(_cmdScrollText_0)
        Me.Frame1.Controls.Add(_cmdScrollText_1)
        Me.Frame3.Controls.Add(_cmdLDisplayOpen_3)
        Me.Frame3.Controls.Add(_cmdLDisplayOpen_4)
        Me.Frame3.Controls.Add(_cmdLDisplayOpen_5)
        Me.Frame3.Controls.Add(_cmbDeviceName_2)
        Me.Frame3.Controls.Add(_cmdLDisplayOpen_0)
        Me.Frame3.Controls.Add(_cmdLDisplayOpen_1)
        Me.Frame3.Controls.Add(_cmdLDisplayOpen_2)
        Me.Frame3.Controls.Add(lblDrawerName)
        Me.Frame2.ResumeLayout(False)
        Me.Frame1.ResumeLayout(False)
        Me.Frame3.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
#End Region 
End Class
