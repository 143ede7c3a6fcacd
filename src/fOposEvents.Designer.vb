<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fOposEvents
#Region "Windows フォーム デザイナで生成されたコード "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		IsInitializing = True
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
	Public WithEvents cmdEventCopy As System.Windows.Forms.Button
	Public WithEvents cmdClearEvent As System.Windows.Forms.Button
	Public WithEvents EventList As System.Windows.Forms.ListBox
	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。  
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(fOposEvents))
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdEventCopy = New System.Windows.Forms.Button
		Me.cmdClearEvent = New System.Windows.Forms.Button
		Me.EventList = New System.Windows.Forms.ListBox
		Me.SuspendLayout()
		Me.ToolTip1.Active = True
		Me.Text = "ｲﾍﾞﾝﾄ"
		Me.ClientSize = New System.Drawing.Size(291, 275)
		Me.Location = New System.Drawing.Point(608, 227)
		Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
		Me.Tag = "1083"
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
		Me.ControlBox = True
		Me.Enabled = True
		Me.KeyPreview = False
		Me.MaximizeBox = True
		Me.MinimizeBox = True
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = True
		Me.HelpButton = False
		Me.WindowState = System.Windows.Forms.FormWindowState.Normal
		Me.Name = "fOposEvents"
		Me.cmdEventCopy.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdEventCopy.Text = "Copy"
		Me.cmdEventCopy.Size = New System.Drawing.Size(76, 25)
		Me.cmdEventCopy.Location = New System.Drawing.Point(136, 248)
		Me.cmdEventCopy.TabIndex = 2
		Me.cmdEventCopy.Tag = "1042"
		Me.cmdEventCopy.BackColor = System.Drawing.SystemColors.Control
		Me.cmdEventCopy.CausesValidation = True
		Me.cmdEventCopy.Enabled = True
		Me.cmdEventCopy.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdEventCopy.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdEventCopy.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdEventCopy.TabStop = True
		Me.cmdEventCopy.Name = "cmdEventCopy"
		Me.cmdClearEvent.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdClearEvent.Text = "Clear"
		Me.cmdClearEvent.Size = New System.Drawing.Size(76, 25)
		Me.cmdClearEvent.Location = New System.Drawing.Point(216, 248)
		Me.cmdClearEvent.TabIndex = 1
		Me.cmdClearEvent.Tag = "1091"
		Me.cmdClearEvent.BackColor = System.Drawing.SystemColors.Control
		Me.cmdClearEvent.CausesValidation = True
		Me.cmdClearEvent.Enabled = True
		Me.cmdClearEvent.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdClearEvent.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdClearEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdClearEvent.TabStop = True
		Me.cmdClearEvent.Name = "cmdClearEvent"
		Me.EventList.Size = New System.Drawing.Size(289, 247)
		Me.EventList.ImeMode = System.Windows.Forms.ImeMode.[On]
		Me.EventList.Location = New System.Drawing.Point(0, 0)
		Me.EventList.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
		Me.EventList.TabIndex = 0
		Me.EventList.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.EventList.BackColor = System.Drawing.SystemColors.Window
		Me.EventList.CausesValidation = True
		Me.EventList.Enabled = True
		Me.EventList.ForeColor = System.Drawing.SystemColors.WindowText
		Me.EventList.IntegralHeight = True
		Me.EventList.Cursor = System.Windows.Forms.Cursors.Default
		Me.EventList.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.EventList.Sorted = False
		Me.EventList.TabStop = True
		Me.EventList.Visible = True
		Me.EventList.MultiColumn = False
		Me.EventList.Name = "EventList"
		Me.Controls.Add(cmdEventCopy)
		Me.Controls.Add(cmdClearEvent)
		Me.Controls.Add(EventList)
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
#End Region 
End Class
