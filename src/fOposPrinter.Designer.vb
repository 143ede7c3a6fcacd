Partial Class fOposPrinter
	Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナで生成されたコード "
	Public WithEvents _cmdOpen_3 As System.Windows.Forms.Button
	Public WithEvents _cmdOpen_4 As System.Windows.Forms.Button
	Public WithEvents _cmdOpen_5 As System.Windows.Forms.Button
	Public WithEvents _cmbDeviceName_0 As System.Windows.Forms.ComboBox
	Public WithEvents _cmdOpen_0 As System.Windows.Forms.Button
	Public WithEvents _cmdOpen_1 As System.Windows.Forms.Button
	Public WithEvents _cmdOpen_2 As System.Windows.Forms.Button
	Public WithEvents lblPrinterName As System.Windows.Forms.Label
	Public WithEvents Frame2 As System.Windows.Forms.GroupBox
	Public WithEvents txtPrint As System.Windows.Forms.TextBox
	Public WithEvents stationR As System.Windows.Forms.RadioButton
	Public WithEvents stationJ As System.Windows.Forms.RadioButton
	Public WithEvents fStation As System.Windows.Forms.GroupBox
	Public WithEvents optLeftEndAlignment As System.Windows.Forms.RadioButton
	Public WithEvents optRightEndAlignment As System.Windows.Forms.RadioButton
	Public WithEvents optCentering As System.Windows.Forms.RadioButton
	Public WithEvents fAlignment As System.Windows.Forms.GroupBox
	Public WithEvents _Async_1 As System.Windows.Forms.RadioButton
	Public WithEvents _Async_0 As System.Windows.Forms.RadioButton
	Public WithEvents fAsyncMode As System.Windows.Forms.GroupBox
	Public WithEvents cmdEscB As System.Windows.Forms.Button
	Public WithEvents cmbCheckHealth As System.Windows.Forms.ComboBox
	Public WithEvents cmdCheckHealth As System.Windows.Forms.Button
	Public WithEvents cmdClearOutput As System.Windows.Forms.Button
	Public WithEvents cmdEscCut As System.Windows.Forms.Button
	Public WithEvents cmbCutRatio As System.Windows.Forms.ComboBox
	Public WithEvents cmbLFAmount As System.Windows.Forms.ComboBox
	Public WithEvents cmdEscLF As System.Windows.Forms.Button
	Public WithEvents cmdBinaryConversion As System.Windows.Forms.Button
	Public WithEvents cmdPrintBitmap As System.Windows.Forms.Button
	Public WithEvents cmbSetBitmapNumber As System.Windows.Forms.ComboBox
	Public WithEvents cmdSetBitmap As System.Windows.Forms.Button
	Public WithEvents fPrinter As System.Windows.Forms.GroupBox
	Public WithEvents optRpNormal As System.Windows.Forms.RadioButton
	Public WithEvents optRpR90 As System.Windows.Forms.RadioButton
	Public WithEvents optRpL90 As System.Windows.Forms.RadioButton
	Public WithEvents optRp180 As System.Windows.Forms.RadioButton
	Public WithEvents fRotate As System.Windows.Forms.GroupBox
	Public WithEvents Async As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
	Public WithEvents cmbDeviceName As Microsoft.VisualBasic.Compatibility.VB6.ComboBoxArray
	Public WithEvents cmdOpen As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
#End Region 
End Class
