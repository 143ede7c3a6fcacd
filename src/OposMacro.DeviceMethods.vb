' Macro-driven wrappers that run single POS for .NET device methods on the printer, cash drawer or
' line display currently selected in the main form's combo boxes. Each routine resolves the
' selected device name, builds the device object on first use, and turns macro text arguments into
' library enum values. It then clears and fills a shared per-device result slot in
' fMainForm.dicErrCode and reports the outcome through LogDisp. Slot 0 belongs to the printer, 1
' to the drawer and 2 to the line display, matching the combo box index used for each. Only
' PosControlException is caught, so any other failure leaves the routine before it logs.
Option Strict Off
Option Explicit On
Imports Microsoft.PointOfService

Partial Module OposMacro
	
	''' <summary>
	''' Expects mac_PrintData to hold at least two elements: the station in element 0 and the
	''' transaction control in element 1, each either a symbolic name or a number.
	''' </summary>
	Public Sub Mac_TransactionPrint(ByRef mac_PrintData() As String)
		Dim stRet As String
		Dim p_value As PosPrinter
		Dim deviceName As String
		Dim pName As PrinterStation = PrinterStation.Journal
		Dim control As PrinterTransactionControl = PrinterTransactionControl.Transaction
		Dim nResultCode As Integer
		Dim nSta As Short
		
		Dim method_name As String = ""
		
		' The printer combo box is Item(0), and its selected index picks the logical device name
		' out of dicPrinterlist, so the macro acts on whatever device the user has selected rather
		' than on a name given in the macro.
		nSta = fMainForm.frmOposPrinter.cmbDeviceName.Item(0).SelectedIndex
		deviceName = fMainForm.frmOposPrinter.dicPrinterlist(nSta)
		
		' The device object is created lazily: when the name has no entry yet, posPrinterDic is
		' asked to build it and errCodeDic is rerun. The dictionary read on the next line relies
		' on that entry having been added.
		If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or fMainForm.frmOposPrinter.dicPrinter.ContainsKey(deviceName) = False Then
			fMainForm.posPrinterDic(deviceName)
			fMainForm.errCodeDic()
		End If
		p_value = fMainForm.frmOposPrinter.dicPrinter(deviceName)
		
		'    'パラメータ取得
		If mac_PrintData(0) = "PTR_S_JOURNAL" Then
			pName = PrinterStation.Journal
		ElseIf mac_PrintData(0) = "PTR_S_RECEIPT" Then 
			pName = PrinterStation.Receipt
		ElseIf mac_PrintData(0) = "PTR_S_SLIP" Then 
			pName = PrinterStation.Slip
		Else
			' Any other text is read as a number, e.g. "2" gives station value 2 and non-numeric
			' text gives 0. Option Strict Off lets that Integer be assigned straight to the
			' PrinterStation enum without a cast.
			pName = CInt(Val(Trim(mac_PrintData(0))))
		End If
		
		If mac_PrintData(1) = "PTR_TP_TRANSACTION" Then 
			control = PrinterTransactionControl.Transaction
		ElseIf mac_PrintData(1) = "PTR_TP_NORMAL" Then 
			control = PrinterTransactionControl.Normal
		Else
			' Same numeric fallback as the station, e.g. "11" becomes control value 11 even if it
			' matches no named member.
			control = CInt(Val(Trim(mac_PrintData(1))))
		End If
		
		Try
			' The slot is reset before the call so that a successful call logs 0 and 0 rather than
			' the codes left by an earlier failure.
			fMainForm.dicErrCode(0).ResultCode = 0
			fMainForm.dicErrCode(0).ResultCodeExtended = 0
			p_value.TransactionPrint(pName, control)
		Catch se As PosControlException
			' Only the library's PosControlException is turned into a result code: ErrorCode is
			' the standard result and ErrorCodeExtended the device-specific detail.
			fMainForm.dicErrCode(0).ResultCode = se.ErrorCode
			fMainForm.dicErrCode(0).ResultCodeExtended = se.ErrorCodeExtended
		End Try
		
		nResultCode = fMainForm.dicErrCode(0).ResultCode
		' Str puts a leading space before non-negative numbers, so success is logged as " 0".
		stRet = Str(nResultCode)
		
		' method_name stays empty here. The printer routines format the extended code with
		' ToString, without the leading space that Str adds in the drawer routines.
		LogDisp("_TransactionPrint Method", method_name, stRet, fMainForm.dicErrCode(0).ResultCodeExtended.ToString)
		
	End Sub
	
	''' <summary>
	''' Element 0 selects the station as in Mac_TransactionPrint, and element 1 is turned by
	''' Mac_GetPrintData into the data to validate.
	''' </summary>
	Public Sub Mac_ValidateData(ByRef mac_PrintData() As String)
		Dim stRet As String
		Dim stData As String
		Dim p_value As PosPrinter
		Dim deviceName As String
		Dim pName As PrinterStation = PrinterStation.Journal
		Dim nResultCode As Integer
		Dim nSta As Short
		
		Dim method_name As String = ""
		
		nSta = fMainForm.frmOposPrinter.cmbDeviceName.Item(0).SelectedIndex
		deviceName = fMainForm.frmOposPrinter.dicPrinterlist(nSta)
		
		If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or fMainForm.frmOposPrinter.dicPrinter.ContainsKey(deviceName) = False Then
			fMainForm.posPrinterDic(deviceName)
			fMainForm.errCodeDic()
		End If
		p_value = fMainForm.frmOposPrinter.dicPrinter(deviceName)
		
		'    'パラメータ取得
		
		If mac_PrintData(0) = "PTR_S_JOURNAL" Then
			pName = PrinterStation.Journal
		ElseIf mac_PrintData(0) = "PTR_S_RECEIPT" Then 
			pName = PrinterStation.Receipt
		ElseIf mac_PrintData(0) = "PTR_S_SLIP" Then 
			pName = PrinterStation.Slip
		Else
			pName = CInt(Val(Trim(mac_PrintData(0))))
		End If
		
		'印字データ作成
		stData = Mac_GetPrintData(mac_PrintData(1))
		
		Try
			fMainForm.dicErrCode(0).ResultCode = 0
			fMainForm.dicErrCode(0).ResultCodeExtended = 0
			' The outcome of the validation is seen only through the result slot, since the call
			' returns nothing and reports rejection by exception.
			p_value.ValidateData(pName, stData)
		Catch se As PosControlException
			fMainForm.dicErrCode(0).ResultCode = se.ErrorCode
			fMainForm.dicErrCode(0).ResultCodeExtended = se.ErrorCodeExtended
		End Try
		
		nResultCode = fMainForm.dicErrCode(0).ResultCode
		stRet = Str(nResultCode)
		
		LogDisp("_ValidateData Method", method_name, stRet, fMainForm.dicErrCode(0).ResultCodeExtended.ToString)
		
	End Sub
	
	''' <summary>
	''' Element 0 names the mark-feed target. Unlike the other printer routines, only one element is
	''' read.
	''' </summary>
	Public Sub Mac_MarkFeed(ByRef mac_PrintData() As String)
		Dim stRet As String
		Dim stData As String
		Dim p_value As PosPrinter
		Dim deviceName As String
		Dim mkType As PrinterMarkFeeds = PrinterMarkFeeds.Takeup
		Dim nResultCode As Integer
		Dim nSta As Short
		
		Dim method_name As String = ""
		
		stData = ""
		
		nSta = fMainForm.frmOposPrinter.cmbDeviceName.Item(0).SelectedIndex
		deviceName = fMainForm.frmOposPrinter.dicPrinterlist(nSta)
		
		If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or fMainForm.frmOposPrinter.dicPrinter.ContainsKey(deviceName) = False Then
			fMainForm.posPrinterDic(deviceName)
			fMainForm.errCodeDic()
		End If
		p_value = fMainForm.frmOposPrinter.dicPrinter(deviceName)
		
		'    'パラメータ取得
		
		If mac_PrintData(0) = "PTR_MF_TO_TAKEUP" Then
			mkType = PrinterMarkFeeds.Takeup
		ElseIf mac_PrintData(0) = "PTR_MF_TO_CUTTER" Then 
			mkType = PrinterMarkFeeds.Cutter
		ElseIf mac_PrintData(0) = "PTR_MF_TO_CURRENT_TOF" Then 
			mkType = PrinterMarkFeeds.CurrentTopOfForm
		ElseIf mac_PrintData(0) = "PTR_MF_TO_NEXT_TOF" Then 
			mkType = PrinterMarkFeeds.NextTopOfForm
		Else
			' Numeric fallback, e.g. "4" passes mark-feed value 4 as it stands.
			mkType = CInt(Val(Trim(mac_PrintData(0))))
		End If
		
		Try
			fMainForm.dicErrCode(0).ResultCode = 0
			fMainForm.dicErrCode(0).ResultCodeExtended = 0
			p_value.MarkFeed(mkType)
		Catch se As PosControlException
			fMainForm.dicErrCode(0).ResultCode = se.ErrorCode
			fMainForm.dicErrCode(0).ResultCodeExtended = se.ErrorCodeExtended
		End Try
		
		nResultCode = fMainForm.dicErrCode(0).ResultCode
		stRet = Str(nResultCode)
		
		LogDisp("_MarkFeed Method", method_name, stRet, fMainForm.dicErrCode(0).ResultCodeExtended.ToString)
	End Sub
	
	''' <summary>
	''' Takes no macro arguments. The drawer combo box is Item(1), and results go to slot 1.
	''' </summary>
	Public Sub Mac_OpenDrawer()
		Dim stRet As String
		Dim p_value As CashDrawer
		Dim deviceName As String
		Dim nResultCode As Integer
		Dim nSta As Short
		
		Dim method_name As String = ""
		
		nSta = fMainForm.frmOposDrawer.cmbDeviceName.Item(1).SelectedIndex
		deviceName = fMainForm.frmOposDrawer.dicDrawerlist(nSta)
		
		If fMainForm.frmOposDrawer.dicDrawer.Count <= 0 Or fMainForm.frmOposDrawer.dicDrawer.ContainsKey(deviceName) = False Then
			fMainForm.cashDrawerDic(deviceName)
			fMainForm.errCodeDic()
		End If
		p_value = fMainForm.frmOposDrawer.dicDrawer(deviceName)
		
		Try
			fMainForm.dicErrCode(1).ResultCode = 0
			fMainForm.dicErrCode(1).ResultCodeExtended = 0
			p_value.OpenDrawer()
		Catch se As PosControlException
			fMainForm.dicErrCode(1).ResultCode = se.ErrorCode
			fMainForm.dicErrCode(1).ResultCodeExtended = se.ErrorCodeExtended
		End Try
		
		nResultCode = fMainForm.dicErrCode(1).ResultCode
		stRet = Str(nResultCode)
		
		LogDisp("_OpenDrawer Method", method_name, stRet, Str(fMainForm.dicErrCode(1).ResultCodeExtended))
		
	End Sub
	
	''' <summary>
	''' Expects four numeric elements, passed in order as the four Integer arguments of
	''' CashDrawer.WaitForDrawerClose. With fewer than four elements the indexing fails before any
	''' device call.
	''' </summary>
	Public Sub Mac_WaitForDrawerClose(ByRef mac_PrintData() As String)
		Dim stRet As String
		Dim p_value As CashDrawer
		Dim deviceName As String
		Dim nResultCode As Integer
		Dim nSta As Short
		
		Dim method_name As String = ""
		
		nSta = fMainForm.frmOposDrawer.cmbDeviceName.Item(1).SelectedIndex
		deviceName = fMainForm.frmOposDrawer.dicDrawerlist(nSta)
		
		If fMainForm.frmOposDrawer.dicDrawer.Count <= 0 Or fMainForm.frmOposDrawer.dicDrawer.ContainsKey(deviceName) = False Then
			fMainForm.cashDrawerDic(deviceName)
			fMainForm.errCodeDic()
		End If
		p_value = fMainForm.frmOposDrawer.dicDrawer(deviceName)
		
		'    'パラメータ取得
		
		Try
			fMainForm.dicErrCode(1).ResultCode = 0
			fMainForm.dicErrCode(1).ResultCodeExtended = 0
			' Val alone is used here without Trim, and blank or non-numeric text becomes 0. This
			' call waits for the drawer to be closed before the result is logged.
			p_value.WaitForDrawerClose(CInt(Val(mac_PrintData(0))), CInt(Val(mac_PrintData(1))), CInt(Val(mac_PrintData(2))), CInt(Val(mac_PrintData(3))))
		Catch se As PosControlException
			fMainForm.dicErrCode(1).ResultCode = se.ErrorCode
			fMainForm.dicErrCode(1).ResultCodeExtended = se.ErrorCodeExtended
		End Try
		
		nResultCode = fMainForm.dicErrCode(1).ResultCode
		stRet = Str(nResultCode)
		
		LogDisp("_WaitForDrawerClose Method", method_name, stRet, Str(fMainForm.dicErrCode(1).ResultCodeExtended))
	End Sub
	
	''' <summary>
	''' mac_ObjectType picks the device family and mac_PrintData the health-check level. The level
	''' is parsed once before the Select, so every branch uses the same value.
	''' </summary>
	Public Sub Mac_CheckHealth(ByRef mac_ObjectType As String, ByRef mac_PrintData As String)
		Dim nResultCode As Integer
		Dim stHealthCheckLevel As HealthCheckLevel
		
		If mac_PrintData = "OPOS_CH_INTERNAL" Then
			stHealthCheckLevel = HealthCheckLevel.Internal
		ElseIf mac_PrintData = "OPOS_CH_EXTERNAL" Then 
			stHealthCheckLevel = HealthCheckLevel.External
		ElseIf mac_PrintData = "OPOS_CH_INTERACTIVE" Then 
			stHealthCheckLevel = HealthCheckLevel.Interactive
		Else
			' Numeric fallback as in the printer routines, e.g. "3" passes level 3 unchanged.
			stHealthCheckLevel = CInt(Val(Trim(mac_PrintData)))
		End If
		
		Dim method_name As String = ""
		
		' Trim lets padded type names match, but the comparison is case-sensitive, so "printer"
		' falls through to Case Else.
		Select Case Trim(mac_ObjectType)
			Case "Printer"
				
				Dim deviceName As String
				Dim nSta As Short
				Dim p_value As PosPrinter
				
				nSta = fMainForm.frmOposPrinter.cmbDeviceName.Item(0).SelectedIndex
				deviceName = fMainForm.frmOposPrinter.dicPrinterlist(nSta)
				
				If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or fMainForm.frmOposPrinter.dicPrinter.ContainsKey(deviceName) = False Then
					fMainForm.posPrinterDic(deviceName)
					fMainForm.errCodeDic()
				End If
				p_value = fMainForm.frmOposPrinter.dicPrinter(deviceName)
				
				method_name = ""
				Try
					fMainForm.dicErrCode(0).ResultCode = 0
					fMainForm.dicErrCode(0).ResultCodeExtended = 0
					' CheckHealth returns the device's health text, which is stored in method_name
					' so that LogDisp shows it. After an exception method_name stays empty.
					method_name = p_value.CheckHealth(stHealthCheckLevel)
				Catch se As PosControlException
					fMainForm.dicErrCode(0).ResultCode = se.ErrorCode
					fMainForm.dicErrCode(0).ResultCodeExtended = se.ErrorCodeExtended
				End Try
				nResultCode = fMainForm.dicErrCode(0).ResultCode
				' ex_code is not declared in this routine. It carries the extended code out of the
				' Select to the log call below.
				ex_code = fMainForm.dicErrCode(0).ResultCodeExtended
			Case "Drawer"
				
				Dim deviceName As String
				Dim nSta As Short
				Dim p_value As CashDrawer
				
				nSta = fMainForm.frmOposDrawer.cmbDeviceName.Item(1).SelectedIndex
				deviceName = fMainForm.frmOposDrawer.dicDrawerlist(nSta)
				
				If fMainForm.frmOposDrawer.dicDrawer.Count <= 0 Or fMainForm.frmOposDrawer.dicDrawer.ContainsKey(deviceName) = False Then
					fMainForm.cashDrawerDic(deviceName)
					fMainForm.errCodeDic()
				End If
				p_value = fMainForm.frmOposDrawer.dicDrawer(deviceName)
				
				Try
					fMainForm.dicErrCode(1).ResultCode = 0
					fMainForm.dicErrCode(1).ResultCodeExtended = 0
					method_name = p_value.CheckHealth(stHealthCheckLevel)
				Catch se As PosControlException
					fMainForm.dicErrCode(1).ResultCode = se.ErrorCode
					fMainForm.dicErrCode(1).ResultCodeExtended = se.ErrorCodeExtended
				End Try
				nResultCode = fMainForm.dicErrCode(1).ResultCode
				ex_code = fMainForm.dicErrCode(1).ResultCodeExtended
			Case "LDisplay"
				
				Dim deviceName As String
				Dim nSta As Short
				Dim p_value As LineDisplay
				
				' The line display uses combo box Item(2), its own name list and dictionary, and
				' LinedisplayDic to build the object on first use.
				nSta = fMainForm.frmOposLDisplay.cmbDeviceName.Item(2).SelectedIndex
				deviceName = fMainForm.frmOposLDisplay.diclDisplaylist(nSta)
				
				If fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(deviceName) = False Then
					fMainForm.LinedisplayDic(deviceName)
					fMainForm.errCodeDic()
				End If
				p_value = fMainForm.frmOposLDisplay.diclDisplay(deviceName)
				
				Try
					fMainForm.dicErrCode(2).ResultCode = 0
					fMainForm.dicErrCode(2).ResultCodeExtended = 0
					method_name = p_value.CheckHealth(stHealthCheckLevel)
				Catch se As PosControlException
					fMainForm.dicErrCode(2).ResultCode = se.ErrorCode
					fMainForm.dicErrCode(2).ResultCodeExtended = se.ErrorCodeExtended
				End Try
				nResultCode = fMainForm.dicErrCode(2).ResultCode
				ex_code = fMainForm.dicErrCode(2).ResultCodeExtended
			' For an unknown type no device is touched: nResultCode stays 0 and ex_code keeps
			' whatever value it last held, so the log shows success.
			Case Else
		End Select
		
		LogDisp(mac_ObjectType & "_CheckHealth Method", method_name, Str(nResultCode), Str(ex_code))
	End Sub
	
	''' <summary>
	''' mac_ObjectType is not consulted here. The call always goes to the selected printer and
	''' result slot 0.
	''' </summary>
	Public Sub Mac_ClearOutput(ByRef mac_ObjectType As String)
		Dim deviceName As String
		Dim nResultCode As Integer
		Dim p_value As PosPrinter
		Dim nSta As Short
		
		
		Dim method_name As String = ""
		
		'    'パラメータ取得
		
		nSta = fMainForm.frmOposPrinter.cmbDeviceName.Item(0).SelectedIndex
		deviceName = fMainForm.frmOposPrinter.dicPrinterlist(nSta)
		
		If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or fMainForm.frmOposPrinter.dicPrinter.ContainsKey(deviceName) = False Then
			fMainForm.posPrinterDic(deviceName)
			fMainForm.errCodeDic()
		End If
		p_value = fMainForm.frmOposPrinter.dicPrinter(deviceName)
		
		Try
			fMainForm.dicErrCode(0).ResultCode = 0
			fMainForm.dicErrCode(0).ResultCodeExtended = 0
			' ClearOutput discards output the printer still holds, including queued asynchronous
			' output.
			p_value.ClearOutput()
		Catch se As PosControlException
			fMainForm.dicErrCode(0).ResultCode = se.ErrorCode
			fMainForm.dicErrCode(0).ResultCodeExtended = se.ErrorCodeExtended
		End Try
		nResultCode = fMainForm.dicErrCode(0).ResultCode
		LogDisp("_ClearOutput Method", method_name, Str(nResultCode), Str(fMainForm.dicErrCode(0).ResultCodeExtended))
	End Sub
	
	Public Sub Mac_Open(ByRef mac_ObjectType As String, ByRef mac_ObjectName As String)
		Dim nResultCode As Integer
		Dim stRetEx As Integer
		
		Dim method_name As String = ""
		
		' Same case-sensitive, trimmed type match as Mac_CheckHealth. Each branch repeats the
		' lookup, lazy creation and result-slot pattern for its own device family.
		Select Case Trim(mac_ObjectType)
			Case "Printer"
				
				Dim deviceName As String
				Dim nSta As Short
				Dim p_value As PosPrinter
				
				nSta = fMainForm.frmOposPrinter.cmbDeviceName.Item(0).SelectedIndex
				deviceName = fMainForm.frmOposPrinter.dicPrinterlist(nSta)
				
				If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or fMainForm.frmOposPrinter.dicPrinter.ContainsKey(deviceName) = False Then
					fMainForm.posPrinterDic(deviceName)
					fMainForm.errCodeDic()
				End If
				p_value = fMainForm.frmOposPrinter.dicPrinter(deviceName)
				
				Try
					fMainForm.dicErrCode(0).ResultCode = 0
					fMainForm.dicErrCode(0).ResultCodeExtended = 0
					p_value.Open()
				Catch se As PosControlException
					fMainForm.dicErrCode(0).ResultCode = se.ErrorCode
					fMainForm.dicErrCode(0).ResultCodeExtended = se.ErrorCodeExtended
				End Try
				nResultCode = fMainForm.dicErrCode(0).ResultCode
				' stRetEx is only a copy on its way to ex_code. The LDisplay branch writes ex_code
				' directly instead.
				stRetEx = fMainForm.dicErrCode(0).ResultCodeExtended
				ex_code = stRetEx
				
			Case "Drawer"
				
				Dim deviceName As String
				Dim nSta As Short
				Dim p_value As CashDrawer
				
				nSta = fMainForm.frmOposDrawer.cmbDeviceName.Item(1).SelectedIndex
				deviceName = fMainForm.frmOposDrawer.dicDrawerlist(nSta)
				
				If fMainForm.frmOposDrawer.dicDrawer.Count <= 0 Or fMainForm.frmOposDrawer.dicDrawer.ContainsKey(deviceName) = False Then
					fMainForm.cashDrawerDic(deviceName)
					fMainForm.errCodeDic()
				End If
				p_value = fMainForm.frmOposDrawer.dicDrawer(deviceName)
				
				Try
					fMainForm.dicErrCode(1).ResultCode = 0
					fMainForm.dicErrCode(1).ResultCodeExtended = 0
					p_value.Open()
				Catch se As PosControlException
					fMainForm.dicErrCode(1).ResultCode = se.ErrorCode
					fMainForm.dicErrCode(1).ResultCodeExtended = se.ErrorCodeExtended
				End Try
				
				nResultCode = fMainForm.dicErrCode(1).ResultCode
				stRetEx = fMainForm.dicErrCode(1).ResultCodeExtended
				ex_code = stRetEx
				
			Case "LDisplay"
				
				Dim deviceName As String
				Dim nSta As Short
				Dim p_value As LineDisplay
				
				nSta = fMainForm.frmOposLDisplay.cmbDeviceName.Item(2).SelectedIndex
				deviceName = fMainForm.frmOposLDisplay.diclDisplaylist(nSta)
				
				If fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(deviceName) = False Then
					fMainForm.LinedisplayDic(deviceName)
					fMainForm.errCodeDic()
				End If
				p_value = fMainForm.frmOposLDisplay.diclDisplay(deviceName)
				
				Try
					fMainForm.dicErrCode(2).ResultCode = 0
					fMainForm.dicErrCode(2).ResultCodeExtended = 0
					p_value.Open()
				Catch se As PosControlException
					fMainForm.dicErrCode(2).ResultCode = se.ErrorCode
					fMainForm.dicErrCode(2).ResultCodeExtended = se.ErrorCodeExtended
				End Try
				nResultCode = fMainForm.dicErrCode(2).ResultCode
				ex_code = fMainForm.dicErrCode(2).ResultCodeExtended
			' An unrecognised type logs result 0 with the previous ex_code, as in Mac_CheckHealth.
			Case Else
		End Select
		
		' method_name is never filled in this routine, so the log line carries only the
		' type-prefixed label and the two codes.
		LogDisp(mac_ObjectType & "_Open Method", method_name, Str(nResultCode), Str(ex_code))
		
	End Sub
	
End Module
