Option Strict Off
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class fOposResults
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
    Public WithEvents cmdResultCopy As System.Windows.Forms.Button
    Public WithEvents cmdClearReturn As System.Windows.Forms.Button
    Public WithEvents Results As System.Windows.Forms.ListBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(fOposResults))
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.cmdResultCopy = New System.Windows.Forms.Button()
        Me.cmdClearReturn = New System.Windows.Forms.Button()
        Me.Results = New System.Windows.Forms.ListBox()
        Me.SuspendLayout()
        Me.ToolTip1.Active = True
        Me.Text = "戻り値"
        Me.ClientSize = New System.Drawing.Size(291, 274)
        Me.Location = New System.Drawing.Point(453, 220)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
        Me.Tag = "1084"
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
        Me.Name = "fOposResults"
        Me.cmdResultCopy.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdResultCopy.Text = "Copy"
        Me.cmdResultCopy.Size = New System.Drawing.Size(76, 25)
        Me.cmdResultCopy.Location = New System.Drawing.Point(136, 248)
        Me.cmdResultCopy.TabIndex = 2
        Me.cmdResultCopy.Tag = "1042"
        Me.cmdResultCopy.BackColor = System.Drawing.SystemColors.Control
        Me.cmdResultCopy.CausesValidation = True
        Me.cmdResultCopy.Enabled = True
        Me.cmdResultCopy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdResultCopy.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdResultCopy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdResultCopy.TabStop = True
        Me.cmdResultCopy.Name = "cmdResultCopy"
        Me.cmdClearReturn.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdClearReturn.Text = "Clear"
        Me.cmdClearReturn.Size = New System.Drawing.Size(76, 25)
        Me.cmdClearReturn.Location = New System.Drawing.Point(216, 248)
        Me.cmdClearReturn.TabIndex = 1
        Me.cmdClearReturn.Tag = "1091"
        Me.cmdClearReturn.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClearReturn.CausesValidation = True
        Me.cmdClearReturn.Enabled = True
        Me.cmdClearReturn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClearReturn.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClearReturn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClearReturn.TabStop = True
        Me.cmdClearReturn.Name = "cmdClearReturn"
        Me.Results.Size = New System.Drawing.Size(289, 247)
        Me.Results.Location = New System.Drawing.Point(0, 0)
        Me.Results.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.Results.TabIndex = 0
        Me.Results.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Results.BackColor = System.Drawing.SystemColors.Window
        Me.Results.CausesValidation = True
        Me.Results.Enabled = True
        Me.Results.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Results.IntegralHeight = True
        Me.Results.Cursor = System.Windows.Forms.Cursors.Default
        Me.Results.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Results.Sorted = False
        Me.Results.TabStop = True
        Me.Results.Visible = True
        Me.Results.MultiColumn = False
        Me.Results.Name = "Results"
        Me.Controls.Add(cmdResultCopy)
        Me.Controls.Add(cmdClearReturn)
        Me.Controls.Add(Results)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
#End Region 
End Class
