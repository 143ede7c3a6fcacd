<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fMacro
#Region "Windows フォーム デザイナで生成されたコード "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		IsInitializing = True
		'この呼び出しは Windows フォーム Designerで必要です。
		InitializeComponent()
		IsInitializing = False
	End Sub
	'Form は dispose をオーバーライドしてコンポーネントリストをクリーンします。
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Windows フォーム Designer で必要です。
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents cmdMacroLog As System.Windows.Forms.Button
	Public WithEvents lstMacro As System.Windows.Forms.ListBox
	Public WithEvents _cmdMacro_1 As System.Windows.Forms.Button
	Public WithEvents _cmdMacro_0 As System.Windows.Forms.Button
	Public WithEvents cmdMacro As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
	'メモ: 以下のプロシージャは Windows フォーム Designer で必要です。
	'Windows フォーム Designer を使用して変更できます。
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdMacroLog = New System.Windows.Forms.Button
		Me.lstMacro = New System.Windows.Forms.ListBox
		Me._cmdMacro_1 = New System.Windows.Forms.Button
		Me._cmdMacro_0 = New System.Windows.Forms.Button
		Me.cmdMacro = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
		CType(Me.cmdMacro, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		Me.cmdMacroLog.BackColor = System.Drawing.SystemColors.Control
		Me.cmdMacroLog.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdMacroLog.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdMacroLog.Location = New System.Drawing.Point(56, 248)
		Me.cmdMacroLog.Name = "cmdMacroLog"
		Me.cmdMacroLog.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdMacroLog.Size = New System.Drawing.Size(76, 25)
		Me.cmdMacroLog.TabIndex = 3
		Me.cmdMacroLog.Tag = "1089"
		Me.cmdMacroLog.Text = "ﾛｸﾞ表示"
		Me.cmdMacroLog.UseVisualStyleBackColor = False
		Me.lstMacro.BackColor = System.Drawing.SystemColors.Window
		Me.lstMacro.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstMacro.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstMacro.ItemHeight = 12
		Me.lstMacro.Location = New System.Drawing.Point(0, 0)
		Me.lstMacro.Name = "lstMacro"
		Me.lstMacro.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstMacro.Size = New System.Drawing.Size(289, 244)
		Me.lstMacro.TabIndex = 0
		Me._cmdMacro_1.BackColor = System.Drawing.SystemColors.Control
		Me._cmdMacro_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdMacro_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdMacro.SetIndex(Me._cmdMacro_1, CType(1, Short))
		Me._cmdMacro_1.Location = New System.Drawing.Point(136, 248)
		Me._cmdMacro_1.Name = "_cmdMacro_1"
		Me._cmdMacro_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdMacro_1.Size = New System.Drawing.Size(76, 25)
		Me._cmdMacro_1.TabIndex = 2
		Me._cmdMacro_1.Tag = "1093"
		Me._cmdMacro_1.Text = "再読込"
		Me._cmdMacro_1.UseVisualStyleBackColor = False
		Me._cmdMacro_0.BackColor = System.Drawing.SystemColors.Control
		Me._cmdMacro_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdMacro_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdMacro.SetIndex(Me._cmdMacro_0, CType(0, Short))
		Me._cmdMacro_0.Location = New System.Drawing.Point(216, 248)
		Me._cmdMacro_0.Name = "_cmdMacro_0"
		Me._cmdMacro_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdMacro_0.Size = New System.Drawing.Size(76, 25)
		Me._cmdMacro_0.TabIndex = 1
		Me._cmdMacro_0.Tag = "1087"
		Me._cmdMacro_0.Text = "実行"
		Me._cmdMacro_0.UseVisualStyleBackColor = False
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(293, 276)
		Me.Controls.Add(Me.cmdMacroLog)
		Me.Controls.Add(Me.lstMacro)
		Me.Controls.Add(Me._cmdMacro_1)
		Me.Controls.Add(Me._cmdMacro_0)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Location = New System.Drawing.Point(4, 22)
		Me.Name = "fMacro"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Tag = "1085"
		Me.Text = "ﾏｸﾛ"
		CType(Me.cmdMacro, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
