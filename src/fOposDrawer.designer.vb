<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fOposDrawer
#Region "Windows フォーム デザイナによって生成されたコード "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		IsInitializing = True
		'このフォームはデザイナで必要とされます。
		InitializeComponent()
		IsInitializing = False
	End Sub
	'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents cmdDrawOpen As System.Windows.Forms.Button
	Public WithEvents cmdDrawerClose As System.Windows.Forms.Button
    Public WithEvents fCashDrawer As System.Windows.Forms.GroupBox
	Public WithEvents _cmdDrawerOpen_2 As System.Windows.Forms.Button
	Public WithEvents _cmdDrawerOpen_1 As System.Windows.Forms.Button
	Public WithEvents _cmdDrawerOpen_0 As System.Windows.Forms.Button
	Public WithEvents _cmbDeviceName_1 As System.Windows.Forms.ComboBox
	Public WithEvents _cmdDrawerOpen_5 As System.Windows.Forms.Button
	Public WithEvents _cmdDrawerOpen_4 As System.Windows.Forms.Button
	Public WithEvents _cmdDrawerOpen_3 As System.Windows.Forms.Button
    Public WithEvents lblDrawerName As System.Windows.Forms.Label
	Public WithEvents Frame3 As System.Windows.Forms.GroupBox
	Public WithEvents cmbDeviceName As Microsoft.VisualBasic.Compatibility.VB6.ComboBoxArray
	Public WithEvents cmdDrawerOpen As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
    '注意:  以下の手順はWindows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.fCashDrawer = New System.Windows.Forms.GroupBox
        Me.cmdDrawOpen = New System.Windows.Forms.Button
        Me.cmdDrawerClose = New System.Windows.Forms.Button
        Me.Frame3 = New System.Windows.Forms.GroupBox
        Me._cmdDrawerOpen_2 = New System.Windows.Forms.Button
        Me._cmdDrawerOpen_1 = New System.Windows.Forms.Button
        Me._cmdDrawerOpen_0 = New System.Windows.Forms.Button
        Me._cmbDeviceName_1 = New System.Windows.Forms.ComboBox
        Me._cmdDrawerOpen_5 = New System.Windows.Forms.Button
        Me._cmdDrawerOpen_4 = New System.Windows.Forms.Button
        Me._cmdDrawerOpen_3 = New System.Windows.Forms.Button
        Me.lblDrawerName = New System.Windows.Forms.Label
        Me.cmbDeviceName = New Microsoft.VisualBasic.Compatibility.VB6.ComboBoxArray(Me.components)
        Me.cmdDrawerOpen = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me.fCashDrawer.SuspendLayout()
        Me.Frame3.SuspendLayout()
        CType(Me.cmbDeviceName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdDrawerOpen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'fCashDrawer
        '
        Me.fCashDrawer.BackColor = System.Drawing.SystemColors.Control
        Me.fCashDrawer.Controls.Add(Me.cmdDrawOpen)
        Me.fCashDrawer.Controls.Add(Me.cmdDrawerClose)
        Me.fCashDrawer.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fCashDrawer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fCashDrawer.Location = New System.Drawing.Point(5, 99)
        Me.fCashDrawer.Name = "fCashDrawer"
        Me.fCashDrawer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fCashDrawer.Size = New System.Drawing.Size(339, 50)
        Me.fCashDrawer.TabIndex = 11
        Me.fCashDrawer.TabStop = False
        Me.fCashDrawer.Text = "CashDrawer Method"
        '
        'cmdDrawOpen
        '
        Me.cmdDrawOpen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDrawOpen.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDrawOpen.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDrawOpen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDrawOpen.Location = New System.Drawing.Point(4, 16)
        Me.cmdDrawOpen.Name = "cmdDrawOpen"
        Me.cmdDrawOpen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDrawOpen.Size = New System.Drawing.Size(161, 22)
        Me.cmdDrawOpen.TabIndex = 7
        Me.cmdDrawOpen.Text = "OpenDrawer"
        Me.cmdDrawOpen.UseVisualStyleBackColor = False
        '
        'cmdDrawerClose
        '
        Me.cmdDrawerClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDrawerClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDrawerClose.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDrawerClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDrawerClose.Location = New System.Drawing.Point(172, 16)
        Me.cmdDrawerClose.Name = "cmdDrawerClose"
        Me.cmdDrawerClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDrawerClose.Size = New System.Drawing.Size(161, 22)
        Me.cmdDrawerClose.TabIndex = 8
        Me.cmdDrawerClose.Text = "WaitClose"
        Me.cmdDrawerClose.UseVisualStyleBackColor = False
        '
        'Frame3
        '
        Me.Frame3.BackColor = System.Drawing.SystemColors.Control
        Me.Frame3.Controls.Add(Me._cmdDrawerOpen_2)
        Me.Frame3.Controls.Add(Me._cmdDrawerOpen_1)
        Me.Frame3.Controls.Add(Me._cmdDrawerOpen_0)
        Me.Frame3.Controls.Add(Me._cmbDeviceName_1)
        Me.Frame3.Controls.Add(Me._cmdDrawerOpen_5)
        Me.Frame3.Controls.Add(Me._cmdDrawerOpen_4)
        Me.Frame3.Controls.Add(Me._cmdDrawerOpen_3)
        Me.Frame3.Controls.Add(Me.lblDrawerName)
        Me.Frame3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame3.Location = New System.Drawing.Point(5, 0)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame3.Size = New System.Drawing.Size(339, 97)
        Me.Frame3.TabIndex = 9
        Me.Frame3.TabStop = False
        Me.Frame3.Text = "CashDrawer"
        '
        '_cmdDrawerOpen_2
        '
        Me._cmdDrawerOpen_2.BackColor = System.Drawing.SystemColors.Control
        Me._cmdDrawerOpen_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdDrawerOpen_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdDrawerOpen_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDrawerOpen.SetIndex(Me._cmdDrawerOpen_2, CType(2, Short))
        Me._cmdDrawerOpen_2.Location = New System.Drawing.Point(228, 40)
        Me._cmdDrawerOpen_2.Name = "_cmdDrawerOpen_2"
        Me._cmdDrawerOpen_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdDrawerOpen_2.Size = New System.Drawing.Size(105, 22)
        Me._cmdDrawerOpen_2.TabIndex = 3
        Me._cmdDrawerOpen_2.Text = "DevEnabledTrue"
        Me._cmdDrawerOpen_2.UseVisualStyleBackColor = False
        '
        '_cmdDrawerOpen_1
        '
        Me._cmdDrawerOpen_1.BackColor = System.Drawing.SystemColors.Control
        Me._cmdDrawerOpen_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdDrawerOpen_1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdDrawerOpen_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDrawerOpen.SetIndex(Me._cmdDrawerOpen_1, CType(1, Short))
        Me._cmdDrawerOpen_1.Location = New System.Drawing.Point(116, 40)
        Me._cmdDrawerOpen_1.Name = "_cmdDrawerOpen_1"
        Me._cmdDrawerOpen_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdDrawerOpen_1.Size = New System.Drawing.Size(105, 22)
        Me._cmdDrawerOpen_1.TabIndex = 2
        Me._cmdDrawerOpen_1.Text = "Claim"
        Me._cmdDrawerOpen_1.UseVisualStyleBackColor = False
        '
        '_cmdDrawerOpen_0
        '
        Me._cmdDrawerOpen_0.BackColor = System.Drawing.SystemColors.Control
        Me._cmdDrawerOpen_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdDrawerOpen_0.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdDrawerOpen_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDrawerOpen.SetIndex(Me._cmdDrawerOpen_0, CType(0, Short))
        Me._cmdDrawerOpen_0.Location = New System.Drawing.Point(4, 40)
        Me._cmdDrawerOpen_0.Name = "_cmdDrawerOpen_0"
        Me._cmdDrawerOpen_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdDrawerOpen_0.Size = New System.Drawing.Size(105, 22)
        Me._cmdDrawerOpen_0.TabIndex = 1
        Me._cmdDrawerOpen_0.Text = "Open"
        Me._cmdDrawerOpen_0.UseVisualStyleBackColor = False
        '
        '_cmbDeviceName_1
        '
        Me._cmbDeviceName_1.BackColor = System.Drawing.SystemColors.Window
        Me._cmbDeviceName_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmbDeviceName_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cmbDeviceName_1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmbDeviceName_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbDeviceName.SetIndex(Me._cmbDeviceName_1, CType(1, Short))
        Me._cmbDeviceName_1.Location = New System.Drawing.Point(88, 16)
        Me._cmbDeviceName_1.Name = "_cmbDeviceName_1"
        Me._cmbDeviceName_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmbDeviceName_1.Size = New System.Drawing.Size(247, 23)
        Me._cmbDeviceName_1.TabIndex = 0
        '
        '_cmdDrawerOpen_5
        '
        Me._cmdDrawerOpen_5.BackColor = System.Drawing.SystemColors.Control
        Me._cmdDrawerOpen_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdDrawerOpen_5.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdDrawerOpen_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDrawerOpen.SetIndex(Me._cmdDrawerOpen_5, CType(5, Short))
        Me._cmdDrawerOpen_5.Location = New System.Drawing.Point(228, 64)
        Me._cmdDrawerOpen_5.Name = "_cmdDrawerOpen_5"
        Me._cmdDrawerOpen_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdDrawerOpen_5.Size = New System.Drawing.Size(105, 22)
        Me._cmdDrawerOpen_5.TabIndex = 6
        Me._cmdDrawerOpen_5.Text = "Close"
        Me._cmdDrawerOpen_5.UseVisualStyleBackColor = False
        '
        '_cmdDrawerOpen_4
        '
        Me._cmdDrawerOpen_4.BackColor = System.Drawing.SystemColors.Control
        Me._cmdDrawerOpen_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdDrawerOpen_4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdDrawerOpen_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDrawerOpen.SetIndex(Me._cmdDrawerOpen_4, CType(4, Short))
        Me._cmdDrawerOpen_4.Location = New System.Drawing.Point(116, 64)
        Me._cmdDrawerOpen_4.Name = "_cmdDrawerOpen_4"
        Me._cmdDrawerOpen_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdDrawerOpen_4.Size = New System.Drawing.Size(105, 22)
        Me._cmdDrawerOpen_4.TabIndex = 5
        Me._cmdDrawerOpen_4.Text = "Release"
        Me._cmdDrawerOpen_4.UseVisualStyleBackColor = False
        '
        '_cmdDrawerOpen_3
        '
        Me._cmdDrawerOpen_3.BackColor = System.Drawing.SystemColors.Control
        Me._cmdDrawerOpen_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdDrawerOpen_3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdDrawerOpen_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDrawerOpen.SetIndex(Me._cmdDrawerOpen_3, CType(3, Short))
        Me._cmdDrawerOpen_3.Location = New System.Drawing.Point(4, 64)
        Me._cmdDrawerOpen_3.Name = "_cmdDrawerOpen_3"
        Me._cmdDrawerOpen_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdDrawerOpen_3.Size = New System.Drawing.Size(105, 22)
        Me._cmdDrawerOpen_3.TabIndex = 4
        Me._cmdDrawerOpen_3.Text = "DevEnabledFalse"
        Me._cmdDrawerOpen_3.UseVisualStyleBackColor = False
        '
        'lblDrawerName
        '
        Me.lblDrawerName.BackColor = System.Drawing.SystemColors.Control
        Me.lblDrawerName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDrawerName.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDrawerName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDrawerName.Location = New System.Drawing.Point(8, 16)
        Me.lblDrawerName.Name = "lblDrawerName"
        Me.lblDrawerName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDrawerName.Size = New System.Drawing.Size(81, 17)
        Me.lblDrawerName.TabIndex = 10
        Me.lblDrawerName.Text = "Drawer Name"
        '
        'fOposDrawer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(348, 154)
        Me.Controls.Add(Me.fCashDrawer)
        Me.Controls.Add(Me.Frame3)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.Name = "fOposDrawer"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
        Me.Text = "CashDrawer Control Panel"
        Me.fCashDrawer.ResumeLayout(False)
        Me.Frame3.ResumeLayout(False)
        CType(Me.cmbDeviceName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdDrawerOpen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class 
