' Declares the designer half of a Windows Forms dialog that holds buttons, text boxes, combo
' boxes, check boxes and radio buttons in three group boxes, together with state for reaching
' Point of Service printers. The constructor builds the controls before clearing the initializing
' flag. Dispose releases the component container before the base form. Printer state lives in two
' dictionaries: one maps strings to PosPrinter objects, the other maps integers to strings.
Option Strict Off
Option Explicit On
Imports Microsoft.PointOfService
Imports Microsoft.VisualBasic.Compatibility.VB6

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class fOposPrinter
	Inherits System.Windows.Forms.Form

#Region "Windows フォーム デザイナによって生成されたコード "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'この呼び出しは、Windows フォーム デザイナで必要です。
		InitializeComponent()
		' IsInitializing turns False only after InitializeComponent returns, so it marks the span
		' in which the designer is still setting up controls.
		IsInitializing = False
	End Sub
	'Form はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' Only an explicit dispose releases the components container; a finalizer-driven call
		' skips it and goes straight to the base class.
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		' The base call runs whether or not components exist, so the form's own resources are
		' released in every case.
		MyBase.Dispose(Disposing)
	End Sub
	'Windows フォーム デザイナで必要です。
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents txtQty As System.Windows.Forms.TextBox
	Public WithEvents txtWaitTime As System.Windows.Forms.TextBox
	Public WithEvents cmdPrint As System.Windows.Forms.Button
	Public WithEvents cmbBarcodeTextPosition As System.Windows.Forms.ComboBox
	Public WithEvents cmbBarcodeName As System.Windows.Forms.ComboBox
	Public WithEvents cmdPrintBarcode As System.Windows.Forms.Button
	Public WithEvents lblWaitTimeMs As System.Windows.Forms.Label
	Public WithEvents lblWaitTime As System.Windows.Forms.Label
	Public WithEvents lblQty As System.Windows.Forms.Label
	Public WithEvents fPrint As System.Windows.Forms.GroupBox
	Public WithEvents cmbUnderLine As System.Windows.Forms.ComboBox
	Public WithEvents cmbHMagnification As System.Windows.Forms.ComboBox
	Public WithEvents cmbVMagnification As System.Windows.Forms.ComboBox
	Public WithEvents chkHMagnification As System.Windows.Forms.CheckBox
	Public WithEvents chkVMagnification As System.Windows.Forms.CheckBox
	Public WithEvents chkUnderLine As System.Windows.Forms.CheckBox
	Public WithEvents chkBold As System.Windows.Forms.CheckBox
	Public WithEvents chkItalic As System.Windows.Forms.CheckBox
	Public WithEvents opt2xVertical As System.Windows.Forms.RadioButton
	Public WithEvents opt2xHorizontal As System.Windows.Forms.RadioButton
	Public WithEvents opt2xBoth As System.Windows.Forms.RadioButton
	Public WithEvents optChrSizeStandard As System.Windows.Forms.RadioButton
	Public WithEvents optChrSize As System.Windows.Forms.RadioButton
	Public WithEvents txtColumn As System.Windows.Forms.TextBox
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents lblColumn As System.Windows.Forms.Label
	Public WithEvents lblAttribute As System.Windows.Forms.Label
	Public WithEvents lblScale As System.Windows.Forms.Label
	Public WithEvents Line4 As System.Windows.Forms.Label
	Public WithEvents Line3 As System.Windows.Forms.Label
	Public WithEvents Line1 As System.Windows.Forms.Label
	Public WithEvents fFont As System.Windows.Forms.GroupBox
	Public WithEvents cmdTestPrint As System.Windows.Forms.Button
	Public WithEvents cmdPrintReceipt As System.Windows.Forms.Button
	Public WithEvents cmdPrintTicket As System.Windows.Forms.Button
	Public WithEvents fDemo As System.Windows.Forms.GroupBox
#End Region

	Public posExplorer As PosExplorer
	''' <summary>
	''' Typed as the device collection that PosExplorer returns when listing devices.
	''' </summary>
	Public printerDevice As DeviceCollection
	''' <summary>
	''' Created at construction, so it is empty rather than Nothing before any printer is stored;
	''' Add with an existing key throws.
	''' </summary>
	Public dicPrinter As New Dictionary(Of String, PosPrinter)
	''' <summary>
	''' Maps each integer key to one string; as with dicPrinter, a key may appear only once.
	''' </summary>
	Public dicPrinterlist As New Dictionary(Of Integer, String)
	''' <summary>
	''' True from declaration, so it stays True throughout InitializeComponent.
	''' </summary>
	Private IsInitializing As Boolean = True

End Class
