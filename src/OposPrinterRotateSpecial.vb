' Sets the RotateSpecial property of the PosPrinter chosen in the device combo to the Rotation
' argument, then reads it back and logs it with the error code in the results list. The printer
' comes from the form's dictionary, which is set up first if it is empty or lacks that device
' name.
Option Strict Off
Option Explicit On

Imports Microsoft.PointOfService

Module OposPrinterRotateSpecial
	
	Sub OPOS_PRINTER_ROTATESPECIAL_RW(ByRef Rotation As Integer)
		Dim objPrinter As PosPrinter
		Dim ld As System.Exception
		Dim Index As Short
		Index = OposModule.fMainForm.frmOposPrinter.cmbDeviceName.Item(0).SelectedIndex
		
		Dim DeviceName As String
		DeviceName = OposModule.fMainForm.frmOposPrinter.dicPrinterlist(Index)
		
		If OposModule.fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or Not OposModule.fMainForm.frmOposPrinter.dicPrinter.ContainsKey(DeviceName) Then
			OposModule.fMainForm.posPrinterDic(DeviceName)
			OposModule.fMainForm.errCodeDic()
		End If
		objPrinter = OposModule.fMainForm.frmOposPrinter.dicPrinter(DeviceName)
		
		' RotateSpecial Property.
		Try 
			' Slot 0 is reset to success first, so it reports only the outcome of this assignment.
			OposModule.fMainForm.dicErrCode.Item(0).ResultCode = ErrorCode.Success
			OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = ResCodeExtended.Success
			
			objPrinter.RotateSpecial = Rotation
		Catch ErrPrn As PosControlException
			OposModule.fMainForm.dicErrCode.Item(0).ResultCode = ErrPrn.ErrorCode
			OposModule.fMainForm.dicErrCode.Item(0).ResultCodeExtended = ErrPrn.ErrorCodeExtended
		End Try
		
		' Display the properties on the list box.
		Try 
			' Hex shows the value read back with an &H prefix (for example 1 gives "&H1"), and
			' ToString gives the name of the result code.
			fMainForm.frmOposResults.Results.Items.Add(TimeOfDay & " RotateSpecial-> &H" & Hex(objPrinter.RotateSpecial) & "::EC=" & fMainForm.dicErrCode.Item(0).ResultCode.ToString)
		Catch ld
			' If reading the property back throws, the line is logged without the hex value.
			fMainForm.frmOposResults.Results.Items.Add(TimeOfDay & " RotateSpecial-> &H" & "::EC=" & fMainForm.dicErrCode.Item(0).ResultCode.ToString)
		End Try
	End Sub
End Module
