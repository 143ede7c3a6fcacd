Option Strict Off
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class fOposProp
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        IsInitializing = True
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        IsInitializing = False
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdPropertyCopy As System.Windows.Forms.Button
    Public WithEvents lstProperties As System.Windows.Forms.ListBox
    Public WithEvents cmdGetProperties As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(fOposProp))
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.cmdPropertyCopy = New System.Windows.Forms.Button()
        Me.lstProperties = New System.Windows.Forms.ListBox()
        Me.cmdGetProperties = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.ToolTip1.Active = True
        Me.Text = "ﾌﾟﾛﾊﾟﾃｨ"
        Me.ClientSize = New System.Drawing.Size(333, 346)
        Me.Location = New System.Drawing.Point(155, 200)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
        Me.Tag = "1082"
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
        Me.Name = "fOposProp"
        Me.cmdPropertyCopy.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdPropertyCopy.Text = "Copy"
        Me.cmdPropertyCopy.Size = New System.Drawing.Size(76, 25)
        Me.cmdPropertyCopy.Location = New System.Drawing.Point(176, 312)
        Me.cmdPropertyCopy.TabIndex = 2
        Me.cmdPropertyCopy.Tag = "1042"
        Me.cmdPropertyCopy.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPropertyCopy.CausesValidation = True
        Me.cmdPropertyCopy.Enabled = True
        Me.cmdPropertyCopy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPropertyCopy.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPropertyCopy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPropertyCopy.TabStop = True
        Me.cmdPropertyCopy.Name = "cmdPropertyCopy"
        Me.lstProperties.Size = New System.Drawing.Size(329, 307)
        Me.lstProperties.Location = New System.Drawing.Point(0, 0)
        Me.lstProperties.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstProperties.TabIndex = 0
        Me.lstProperties.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lstProperties.BackColor = System.Drawing.SystemColors.Window
        Me.lstProperties.CausesValidation = True
        Me.lstProperties.Enabled = True
        Me.lstProperties.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstProperties.IntegralHeight = True
        Me.lstProperties.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstProperties.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstProperties.Sorted = False
        Me.lstProperties.TabStop = True
        Me.lstProperties.Visible = True
        Me.lstProperties.MultiColumn = False
        Me.lstProperties.Name = "lstProperties"
        Me.cmdGetProperties.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdGetProperties.Text = "Renew"
        Me.cmdGetProperties.Size = New System.Drawing.Size(76, 25)
        Me.cmdGetProperties.Location = New System.Drawing.Point(256, 312)
        Me.cmdGetProperties.TabIndex = 1
        Me.cmdGetProperties.Tag = "1092"
        Me.cmdGetProperties.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGetProperties.CausesValidation = True
        Me.cmdGetProperties.Enabled = True
        Me.cmdGetProperties.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdGetProperties.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdGetProperties.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdGetProperties.TabStop = True
        Me.cmdGetProperties.Name = "cmdGetProperties"
        Me.Controls.Add(cmdPropertyCopy)
        Me.Controls.Add(lstProperties)
        Me.Controls.Add(cmdGetProperties)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
#End Region 
End Class
