' Prints a sample receipt on the selected PosPrinter as one UnifiedPOS transaction.
' TransactionPrint with Transaction opens the transaction. The body is then sent as a series of
' PrintNormal calls with escape sequences, OPOS_PRINTER_PRINTBARCODE is called, and blank lines
' are sent up to the cutter position. Finally, TransactionPrint with Normal closes the
' transaction. Each call resets slot 0 of the shared dicErrCode to success, records any
' PosControlException there and passes the result to OposResult. The sequence carries on after a
' failure, so every step gets its own logged result.
Option Strict Off
Option Explicit On

Imports Microsoft.PointOfService

Module OposPrinterTransactionPrint
	
	
	Sub OPOS_PRINTER_TRANSACTIONPRINT()
		
		Dim objPrinter As PosPrinter
		
		' Holds the line count read from the printer for the cut padding. It is set to 0 before
		' the read, so a failed read leaves it at 0.
		Dim tmpRecLinesToPaperCut As Integer
		Dim id As Short
		Dim lID2 As Integer
		Dim ItemCount As Short
		' Used only to build the blank-line padding sent before the transaction closes.
		Dim strPrintData As String
		
		Dim Index As Short
		Index = OposModule.fMainForm.frmOposPrinter.cmbDeviceName.Item(0).SelectedIndex
		
		Dim DeviceName As String
		DeviceName = OposModule.fMainForm.frmOposPrinter.dicPrinterlist(Index)
		
		' Both operands of Or are evaluated. When the dictionary is empty or lacks the selected
		' name, posPrinterDic and errCodeDic are called before the lookup below.
		If OposModule.fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or Not OposModule.fMainForm.frmOposPrinter.dicPrinter.ContainsKey(DeviceName) Then
			OposModule.fMainForm.posPrinterDic(DeviceName)
			OposModule.fMainForm.errCodeDic()
		End If
		' This one printer object serves every call below, including the closing TransactionPrint.
		objPrinter = OposModule.fMainForm.frmOposPrinter.dicPrinter(DeviceName)
		
		' Set Print data.
		strPrintData = "" 'should be initialized by null (empty) because Prefix and Postfix are used.
		
		' TransactionPrint() method
		
		Try 
			' Slot 0 is cleared before every call, so a stale code from an earlier step cannot be
			' reported as this step's result.
			OposModule.fMainForm.dicErrCode.Item(0).ResultCode = ErrorCode.Success
			OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = ResCodeExtended.Success
			
			' Opens the transaction, so the output that follows on PrintStation is held until the
			' Normal call at the end.
			objPrinter.TransactionPrint(OposModule.PrintStation, PrinterTransactionControl.Transaction)
		Catch ErrPrn As PosControlException
			OposModule.fMainForm.dicErrCode.Item(0).ResultCode = ErrPrn.ErrorCode
			OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = ErrPrn.ErrorCodeExtended
		End Try
		OposReturnValueResulCode.OposResult("PRN", "TransactionPrint", OposModule.fMainForm.dicErrCode.Item(0).ResultCode, 0)
		
		' Bitmap Printing
		id = OposModule.fMainForm.frmOposPrinter.cmbSetBitmapNumber.Text
		Try 
			OposModule.fMainForm.dicErrCode.Item(0).ResultCode = ErrorCode.Success
			OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = ResCodeExtended.Success
			
			' Prints whatever bitmap is stored under the number currently in the SetBitmap combo;
			' ESC|nB selects bitmap n.
			objPrinter.PrintNormal(OposModule.PrintStation, Chr(27) & "|" & CStr(id) & "B" & vbCrLf)
		Catch ErrPrn2 As PosControlException
			OposModule.fMainForm.dicErrCode.Item(0).ResultCode = ErrPrn2.ErrorCode
			OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = ErrPrn2.ErrorCodeExtended
		End Try
		OposReturnValueResulCode.OposResult("PRN", "PrintNormal", OposModule.fMainForm.dicErrCode.Item(0).ResultCode, 0)
		
		' Printing Item names and amount.
		ItemCount = 19
		Try 
			OposModule.fMainForm.dicErrCode.Item(0).ResultCode = ErrorCode.Success
			OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = ResCodeExtended.Success
			
			' Sent as a plain text line ending in CRLF, so the next call starts on a new line.
			objPrinter.PrintNormal(OposModule.PrintStation, "Thank you for shopping." & vbCrLf)
		Catch ErrPrn3 As PosControlException
			OposModule.fMainForm.dicErrCode.Item(0).ResultCode = ErrPrn3.ErrorCode
			OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = ErrPrn3.ErrorCodeExtended
		End Try
		OposReturnValueResulCode.OposResult("PRN", "PrintNormal", OposModule.fMainForm.dicErrCode.Item(0).ResultCode, 0)
		
		Try 
			OposModule.fMainForm.dicErrCode.Item(0).ResultCode = ErrorCode.Success
			OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = ResCodeExtended.Success
			
			objPrinter.PrintNormal(OposModule.PrintStation, "Looking for seeing you again." & vbCrLf)
		Catch ErrPrn4 As PosControlException
			OposModule.fMainForm.dicErrCode.Item(0).ResultCode = ErrPrn4.ErrorCode
			OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = ErrPrn4.ErrorCodeExtended
		End Try
		OposReturnValueResulCode.OposResult("PRN", "PrintNormal", OposModule.fMainForm.dicErrCode.Item(0).ResultCode, 0)
		
		' Both bounds are inclusive, so an ItemCount of 19 prints 20 identical item lines.
		For lID2 = 0 To ItemCount
			Try 
				OposModule.fMainForm.dicErrCode.Item(0).ResultCode = ErrorCode.Success
				OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = ResCodeExtended.Success
				
				objPrinter.PrintNormal(OposModule.PrintStation, "0010 ******************      $5000" & vbCrLf)
			Catch ErrPrn5 As PosControlException
				OposModule.fMainForm.dicErrCode.Item(0).ResultCode = ErrPrn5.ErrorCode
				OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = ErrPrn5.ErrorCodeExtended
			End Try
			OposReturnValueResulCode.OposResult("PRN", "PrintNormal", OposModule.fMainForm.dicErrCode.Item(0).ResultCode, 0)
		Next 
		
		
		Try 
			OposModule.fMainForm.dicErrCode.Item(0).ResultCode = ErrorCode.Success
			OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = ResCodeExtended.Success
			
			' ESC|rA right-aligns the text of this call only.
			objPrinter.PrintNormal(OposModule.PrintStation, Chr(27) & "|rA" & "Number of item 6 pcs." & vbCrLf)
		Catch ErrPrn6 As PosControlException
			OposModule.fMainForm.dicErrCode.Item(0).ResultCode = ErrPrn6.ErrorCode
			OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = ErrPrn6.ErrorCodeExtended
		End Try
		OposReturnValueResulCode.OposResult("PRN", "PrintNormal", OposModule.fMainForm.dicErrCode.Item(0).ResultCode, 0)
		
		Try 
			OposModule.fMainForm.dicErrCode.Item(0).ResultCode = ErrorCode.Success
			OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = ResCodeExtended.Success
			
			' Carries its own ESC|rA prefix rather than relying on the previous call's alignment.
			objPrinter.PrintNormal(OposModule.PrintStation, Chr(27) & "|rA" & "Sales Tax $5.00" & vbCrLf)
		Catch ErrPrn7 As PosControlException
			OposModule.fMainForm.dicErrCode.Item(0).ResultCode = ErrPrn7.ErrorCode
			OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = ErrPrn7.ErrorCodeExtended
		End Try
		OposReturnValueResulCode.OposResult("PRN", "PrintNormal", OposModule.fMainForm.dicErrCode.Item(0).ResultCode, 0)
		
		Try 
			OposModule.fMainForm.dicErrCode.Item(0).ResultCode = ErrorCode.Success
			OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = ResCodeExtended.Success
			
			' ESC|2C selects double-wide characters for this line.
			objPrinter.PrintNormal(OposModule.PrintStation, Chr(27) & "|2C" & "Total       $10500" & vbCrLf)
		Catch ErrPrn8 As PosControlException
			OposModule.fMainForm.dicErrCode.Item(0).ResultCode = ErrPrn8.ErrorCode
			OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = ErrPrn8.ErrorCodeExtended
		End Try
		OposReturnValueResulCode.OposResult("PRN", "PrintNormal", OposModule.fMainForm.dicErrCode.Item(0).ResultCode, 0)
		
		Try 
			OposModule.fMainForm.dicErrCode.Item(0).ResultCode = ErrorCode.Success
			OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = ResCodeExtended.Success
			
			objPrinter.PrintNormal(OposModule.PrintStation, Chr(27) & "|2C" & "Paid        $11000" & vbCrLf)
		Catch ErrPrn9 As PosControlException
			OposModule.fMainForm.dicErrCode.Item(0).ResultCode = ErrPrn9.ErrorCode
			OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = ErrPrn9.ErrorCodeExtended
		End Try
		OposReturnValueResulCode.OposResult("PRN", "PrintNormal", OposModule.fMainForm.dicErrCode.Item(0).ResultCode, 0)
		
		Try 
			OposModule.fMainForm.dicErrCode.Item(0).ResultCode = ErrorCode.Success
			OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = ResCodeExtended.Success
			
			' Adds ESC|2uC underlining to the double-wide setting; both sequences sit before the
			' text so both apply.
			objPrinter.PrintNormal(OposModule.PrintStation, Chr(27) & "|2C" & Chr(27) & "|2uC" & "Change        $500" & vbCrLf)
		Catch ErrPrn10 As PosControlException
			OposModule.fMainForm.dicErrCode.Item(0).ResultCode = ErrPrn10.ErrorCode
			OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = ErrPrn10.ErrorCodeExtended
		End Try
		OposReturnValueResulCode.OposResult("PRN", "PrintNormal", OposModule.fMainForm.dicErrCode.Item(0).ResultCode, 0)
		
		Try 
			OposModule.fMainForm.dicErrCode.Item(0).ResultCode = ErrorCode.Success
			OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = ResCodeExtended.Success
			
			' TimeOfDay is turned into text by the concatenation, so the printed time follows the
			' system's time format.
			objPrinter.PrintNormal(OposModule.PrintStation, "Operator:XXXX     Time:" & TimeOfDay & vbCrLf)
		Catch ErrPrn10 As PosControlException
			OposModule.fMainForm.dicErrCode.Item(0).ResultCode = ErrPrn10.ErrorCode
			OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = ErrPrn10.ErrorCodeExtended
		End Try
		OposReturnValueResulCode.OposResult("PRN", "PrintNormal", OposModule.fMainForm.dicErrCode.Item(0).ResultCode, 0)
		
		Try 
			OposModule.fMainForm.dicErrCode.Item(0).ResultCode = ErrorCode.Success
			OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = ResCodeExtended.Success
			
			' ESC|1lF feeds one line before the barcode section.
			objPrinter.PrintNormal(OposModule.PrintStation, Chr(27) & "|1lF" & vbCrLf)
		Catch ErrPrn10 As PosControlException
			OposModule.fMainForm.dicErrCode.Item(0).ResultCode = ErrPrn10.ErrorCode
			OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = ErrPrn10.ErrorCodeExtended
		End Try
		OposReturnValueResulCode.OposResult("PRN", "PrintNormal", OposModule.fMainForm.dicErrCode.Item(0).ResultCode, 0)
		
		' Called while the transaction is still open, after the feed line and before the cut
		' padding is sent.
		Call OPOS_PRINTER_PRINTBARCODE()
		
		'-----PAPER CUT----------------------
		tmpRecLinesToPaperCut = 0
		Try 
			OposModule.fMainForm.dicErrCode.Item(0).ResultCode = ErrorCode.Success
			OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = ResCodeExtended.Success
			
			' Stays 0 if the read throws, which leaves the padding loop below with no iterations.
			tmpRecLinesToPaperCut = objPrinter.RecLinesToPaperCut
		Catch ErrPrn10 As PosControlException
			OposModule.fMainForm.dicErrCode.Item(0).ResultCode = ErrPrn10.ErrorCode
			OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = ErrPrn10.ErrorCodeExtended
		End Try
		OposReturnValueResulCode.OposResult("PRN", "RecLinesToPaperCut", OposModule.fMainForm.dicErrCode.Item(0).ResultCode, 0)
		' Val(CStr()) returns the same integer, and the loop appends one CRLF per line to the
		' cutter. For example, 5 gives five CRLFs, and 0 runs no iterations, so strPrintData stays
		' empty.
		For lID2 = 0 To Val(CStr(tmpRecLinesToPaperCut)) - 1
			strPrintData = strPrintData & vbCrLf
		Next 
		
		Try 
			OposModule.fMainForm.dicErrCode.Item(0).ResultCode = ErrorCode.Success
			OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = ResCodeExtended.Success
			
			' Sends the padding so the end of the receipt reaches the cut position.
			objPrinter.PrintNormal(OposModule.PrintStation, strPrintData)
		Catch ErrPrn10 As PosControlException
			OposModule.fMainForm.dicErrCode.Item(0).ResultCode = ErrPrn10.ErrorCode
			OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = ErrPrn10.ErrorCodeExtended
		End Try
		OposReturnValueResulCode.OposResult("PRN", "PrintNormal", OposModule.fMainForm.dicErrCode.Item(0).ResultCode, 0)
		
		Try 
			OposModule.fMainForm.dicErrCode.Item(0).ResultCode = ErrorCode.Success
			OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = ResCodeExtended.Success
			
			' Closes the transaction; with Normal the held output is printed. Its result is logged
			' separately from the opening call.
			objPrinter.TransactionPrint(OposModule.PrintStation, PrinterTransactionControl.Normal)
		Catch ErrPrn10 As PosControlException
			OposModule.fMainForm.dicErrCode.Item(0).ResultCode = ErrPrn10.ErrorCode
			OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = ErrPrn10.ErrorCodeExtended
		End Try
		OposReturnValueResulCode.OposResult("PRN", "TransactionPrint", OposModule.fMainForm.dicErrCode.Item(0).ResultCode, 0)
	End Sub
End Module
