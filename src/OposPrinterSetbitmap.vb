' Loads bitmap files into the selected PosPrinter with SetBitmap and can then print them with the
' bitmap escape sequence. Alignment comes from the form's radio buttons. The StrUseNVRAM setting
' chooses between two paths: one bitmap stored under the number typed in the combo, or a loop that
' stores up to 20 bitmaps numbered from 1 until the file dialog is cancelled. Each printer call
' first resets slot 0 of the shared dicErrCode to success, records any PosControlException there
' and reports it through OposResult. Later decisions therefore read the outcome of the most recent
' call.
Option Strict Off
Option Explicit On

Imports Microsoft.PointOfService

Module OposPrinterSetbitmap
	
	Sub OPOS_PRINTER_SETBITMAP()
		Dim objPrinter As PosPrinter
		Dim lID, Answer As Integer
		Dim lID2 As Short
		Dim ID, MaxBitmapNo As Short
		Dim Filter As String
		Dim InitialDir As String
		Dim FileTitle As String
		Dim Index As Short
		Index = OposModule.fMainForm.frmOposPrinter.cmbDeviceName.Item(0).SelectedIndex
		
		Dim DeviceName As String
		DeviceName = OposModule.fMainForm.frmOposPrinter.dicPrinterlist(Index)
		
		If OposModule.fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or Not OposModule.fMainForm.frmOposPrinter.dicPrinter.ContainsKey(DeviceName) Then
			OposModule.fMainForm.posPrinterDic(DeviceName)
			OposModule.fMainForm.errCodeDic()
		End If
		objPrinter = OposModule.fMainForm.frmOposPrinter.dicPrinter(DeviceName)
		' Printer Setbitmap Processing
		Dim strAlignment As String
		' The string starts empty, so if no alignment option is checked, an empty string is
		' passed. The checks run right, centre, then left, so if several are checked the last
		' match wins.
		strAlignment = ""
		If OposModule.fMainForm.frmOposPrinter.optRightEndAlignment.Checked Then
			strAlignment = CStr(-3)
		End If
		If OposModule.fMainForm.frmOposPrinter.optCentering.Checked Then
			strAlignment = CStr(-2)
		End If
		If OposModule.fMainForm.frmOposPrinter.optLeftEndAlignment.Checked Then
			strAlignment = CStr(-1)
		End If
		' The case using NVRAM
		If StrUseNVRAM = "000" Or StrUseNVRAM <> "001" Then
			' Set up a dialog for selecting BMP file.
			Filter = "Bitmap Files (*.bmp)" & vbNullChar & "*.bmp" & vbNullChar & "All Files (*.*)" & vbNullChar & "*.*" & vbNullChar
			InitialDir = My.Application.Info.DirectoryPath & "\Bitmap\"
			FileTitle = My.Resources.str2001
			' Any StrUseNVRAM value other than "001" takes this branch. A zero return from the
			' dialog ends the sub before anything is sent to the printer.
			lID = OpenFileDialog(Filter, InitialDir, FileTitle)
			If lID = 0 Then Exit Sub
			
			' Under Option Strict Off, the combo text is converted implicitly to the Short bitmap
			' number. That number is passed to SetBitmap and reused in the print escape sequence.
			ID = OposModule.fMainForm.frmOposPrinter.cmbSetBitmapNumber.Text
			Try 
				OposModule.fMainForm.dicErrCode.Item(0).ResultCode = ErrorCode.Success
				OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = ResCodeExtended.Success
				
				objPrinter.SetBitmap(ID, PrintStation, strDataPath, -11, strAlignment)
			Catch ErrPrn As PosControlException
				OposModule.fMainForm.dicErrCode.Item(0).ResultCode = ErrPrn.ErrorCode
				OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = ErrPrn.ErrorCodeExtended
			End Try
			OposReturnValueResulCode.OposResult("PRN", "SetBitmap", OposModule.fMainForm.dicErrCode.Item(0).ResultCode, 0)
			
			Answer = 0
			' Printing is offered only when the SetBitmap call just reported success. The ESC|nB
			' sequence sent asks the service to print the bitmap stored under number n.
			If OposModule.fMainForm.dicErrCode.Item(0).ResultCode = ErrorCode.Success Then
				Answer = MsgBox(My.Resources.str2002, MsgBoxStyle.YesNo, My.Application.Info.Title)
				If Answer = MsgBoxResult.Yes Then
					Try 
						OposModule.fMainForm.dicErrCode.Item(0).ResultCode = ErrorCode.Success
						OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = ResCodeExtended.Success
						
						' Setting the bitmap to the position specified in the method argument.
						objPrinter.PrintNormal(OposModule.PrintStation, Chr(27) & "|" & CStr(ID) & "B" & vbCrLf)
					Catch ErrPrn2 As PosControlException
						OposModule.fMainForm.dicErrCode.Item(0).ResultCode = ErrPrn2.ErrorCode
						OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = ErrPrn2.ErrorCodeExtended
					End Try
					OposReturnValueResulCode.OposResult("PRN", "PrintNormal", OposModule.fMainForm.dicErrCode.Item(0).ResultCode, 0)
				End If
			End If
			' The case using RAM
		ElseIf StrUseNVRAM = "001" Then 
			' Selection starts at the first entry, and the loop moves it along as each bitmap is
			' stored.
			OposModule.fMainForm.frmOposPrinter.cmbSetBitmapNumber.SelectedIndex = 0
			'Note:  ActiveX spec of Printer Control for VB appears in some cases to allow integers 1 to 255; this is due to the length
			' specified for BitmapNumber property (the actual printer model available to this class supports only 1 to 20 integers however)
			For lID2 = 1 To 20
				System.Windows.Forms.Application.DoEvents()
				If lID2 = 1 Then
					' Set up a dialog for selecting BMP file.
					Filter = "Bitmap Files (*.bmp)" & vbNullChar & "*.bmp" & vbNullChar & "All Files (*.*)" & vbNullChar & "*.*" & vbNullChar
					InitialDir = My.Application.Info.DirectoryPath & "\Bitmap\"
					FileTitle = My.Resources.str2001 & "No." & Str(lID2)
					lID = OpenFileDialog(Filter, InitialDir, FileTitle)
					' Cancelling the first dialog ends the sub with nothing stored.
					If lID = 0 Then Exit Sub
				Else
					' Set up a dialog for selecting BMP file.
					Filter = "Bitmap Files (*.bmp)" & vbNullChar & "*.bmp" & vbNullChar & "All Files (*.*)" & vbNullChar & "*.*" & vbNullChar
					InitialDir = My.Application.Info.DirectoryPath & "\Bitmap\"
					FileTitle = My.Resources.str2001 & "No." & Str(lID2)
					lID = OpenFileDialog(Filter, InitialDir, FileTitle)
					If lID = 0 Then
						' A later cancel steps the counter back so it equals the number of bitmaps
						' loaded. For example, cancelling the fourth dialog leaves 3.
						lID2 = lID2 - 1
						Exit For
					End If
				End If
				
				' The combo index is zero-based and one less than the bitmap number, so bitmap 3
				' selects index 2.
				OposModule.fMainForm.frmOposPrinter.cmbSetBitmapNumber.SelectedIndex = Str(lID2 - 1)
				ID = Str(lID2)
				Try 
					OposModule.fMainForm.dicErrCode.Item(0).ResultCode = ErrorCode.Success
					OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = ResCodeExtended.Success
					
					' Set the bitmap file to RAM
					objPrinter.SetBitmap(ID, PrintStation, strDataPath, -11, strAlignment)
				Catch ErrPrn3 As PosControlException
					OposModule.fMainForm.dicErrCode.Item(0).ResultCode = ErrPrn3.ErrorCode
					OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = ErrPrn3.ErrorCodeExtended
				End Try
				OposReturnValueResulCode.OposResult("PRN", "SetBitmap", OposModule.fMainForm.dicErrCode.Item(0).ResultCode, 0)
			Next lID2
			' If all 20 dialogs were accepted, the For loop leaves the counter at 21. Clamping
			' keeps the print count at 20.
			If lID2 > 20 Then lID2 = 20
			Answer = 0
			' Only the last SetBitmap result is tested, because each call overwrote slot 0.
			If OposModule.fMainForm.dicErrCode.Item(0).ResultCode = ErrorCode.Success Then
				MaxBitmapNo = Str(lID2)
				Answer = MsgBox(My.Resources.str2002, MsgBoxStyle.YesNo, My.Application.Info.Title)
				If Answer = MsgBoxResult.Yes Then
					' Prints bitmaps 1 through MaxBitmapNo in order, one PrintNormal each, letting
					' the UI process events between them.
					For ID = 1 To MaxBitmapNo
						System.Windows.Forms.Application.DoEvents()
						Try 
							OposModule.fMainForm.dicErrCode.Item(0).ResultCode = ErrorCode.Success
							OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = ResCodeExtended.Success
							
							' Setting the bitmap to the position specified in the method argument.
							objPrinter.PrintNormal(OposModule.PrintStation, Chr(27) & "|" & CStr(ID) & "B" & vbCrLf)
						Catch ErrPrn4 As PosControlException
							OposModule.fMainForm.dicErrCode.Item(0).ResultCode = ErrPrn4.ErrorCode
							OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = ErrPrn4.ErrorCodeExtended
						End Try
						OposReturnValueResulCode.OposResult("PRN", "PrintNormal", OposModule.fMainForm.dicErrCode.Item(0).ResultCode, 0)
					Next ID
				End If
			End If
		End If
	End Sub
End Module
