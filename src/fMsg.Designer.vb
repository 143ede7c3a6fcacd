<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fMsg
#Region "Windows フォーム デザイナで生成されたコード "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	Public ToolTip1 As System.Windows.Forms.ToolTip
	'Form は、コンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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
	Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
	Public WithEvents lblCaption2 As System.Windows.Forms.Label
	Public WithEvents lblCaption1 As System.Windows.Forms.Label
	
	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。  
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.ProgressBar = New System.Windows.Forms.ProgressBar
		Me.lblCaption2 = New System.Windows.Forms.Label
		Me.lblCaption1 = New System.Windows.Forms.Label
		Me.SuspendLayout()
		Me.ProgressBar.Location = New System.Drawing.Point(3, 52)
		Me.ProgressBar.Name = "ProgressBar"
		Me.ProgressBar.Size = New System.Drawing.Size(308, 21)
		Me.ProgressBar.TabIndex = 1
		Me.lblCaption2.BackColor = System.Drawing.SystemColors.Control
		Me.lblCaption2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCaption2.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCaption2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCaption2.Location = New System.Drawing.Point(17, 33)
		Me.lblCaption2.Name = "lblCaption2"
		Me.lblCaption2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCaption2.Size = New System.Drawing.Size(287, 15)
		Me.lblCaption2.TabIndex = 2
		Me.lblCaption2.Text = "Label2"
		Me.lblCaption2.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.lblCaption1.BackColor = System.Drawing.SystemColors.Control
		Me.lblCaption1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCaption1.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCaption1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCaption1.Location = New System.Drawing.Point(17, 9)
		Me.lblCaption1.Name = "lblCaption1"
		Me.lblCaption1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCaption1.Size = New System.Drawing.Size(287, 15)
		Me.lblCaption1.TabIndex = 0
		Me.lblCaption1.Text = "Label1"
		Me.lblCaption1.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(314, 76)
		Me.Controls.Add(Me.ProgressBar)
		Me.Controls.Add(Me.lblCaption2)
		Me.Controls.Add(Me.lblCaption1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Location = New System.Drawing.Point(300, 150)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "fMsg"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "ステータス"
		Me.ResumeLayout(False)
	End Sub
#End Region 
End Class
