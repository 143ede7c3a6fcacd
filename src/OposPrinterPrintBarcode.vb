''' <summary>
''' Prints a barcode on the selected printer from choices made on the printer form.
''' OPOS_PRINTER_PRINTBARCODE first calls OPOS_PRINTER_PRINTBARCODE_CONFIG, which turns the form's
''' combo boxes and option buttons into the shared values strBarcodeData, lngSymbology,
''' lngTextPosition, lngBarcodeAlignment and lngRotation. It then applies lngRotation through the
''' rotate-special routine and passes the remaining values to PrintBarCode. The config step must run
''' first, because the rotation and print calls read those shared values. A control that matches no
''' case leaves its value from the previous print.
''' </summary>
Module OposPrinterPrintBarcode

    Public Sub OPOS_PRINTER_PRINTBARCODE()
        Dim strLogicalName As String
        Dim ArryIndex As Short
        Dim objPosPrinter As Microsoft.PointOfService.PosPrinter
        Dim PosControlEx As Microsoft.PointOfService.PosControlException
        Dim ErrResult As ErrorInfo

        ArryIndex = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
        strLogicalName = fMainForm.frmOposPrinter.dicPrinterlist(ArryIndex)
        If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or Not fMainForm.frmOposPrinter.dicPrinter.ContainsKey(strLogicalName) Then
            fMainForm.posPrinterDic(strLogicalName)
            fMainForm.errCodeDic()
        End If

        objPosPrinter = fMainForm.frmOposPrinter.dicPrinter.Item(strLogicalName)

        'Set up parameters according to user ’s choice
        OPOS_PRINTER_PRINTBARCODE_CONFIG()

        ' Bitmap rotation
        OposPrinterRotateSpecial.OPOS_PRINTER_ROTATESPECIAL_RW(lngRotation)

        'Barcode printing
        Try
            ' The slot is reset after the rotation step, so the reported code covers only the
            ' barcode print. PrintBarCode receives a fixed height and width of 100 along with the
            ' configured values.
            fMainForm.dicErrCode.Item(0).ResultCode = Microsoft.PointOfService.ErrorCode.Success
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = 0

            'Barcode printing
            objPosPrinter.PrintBarCode(PrintStation, strBarcodeData, lngSymbology, 100, 100, lngBarcodeAlignment, lngTextPosition)

        Catch ex As Microsoft.PointOfService.PosControlException
            PosControlEx = ex
            fMainForm.dicErrCode.Item(0).ResultCode = PosControlEx.ErrorCode
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = PosControlEx.ErrorCodeExtended
        End Try
        ErrResult = fMainForm.dicErrCode.Item(0)
        ' As in the other printer routines, only ResultCode is handed to OposResult.
        OposResult("PRN", "PrintBarcode", ErrResult.ResultCode, 0)

    End Sub

    ''' <summary>
    ''' The text box content goes out as the barcode data exactly as typed, with no checks against
    ''' the chosen symbology.
    ''' </summary>
    Public Sub OPOS_PRINTER_PRINTBARCODE_CONFIG()
        'Get the barcode data
        strBarcodeData = fMainForm.frmOposPrinter.txtPrint.Text

        'Select the symbology 
        ' Symbology Parameter prepare 
        'AMOUNT       Symbology 
        '--------------------------------------------
        '	101 	Bcs_UPCA      UPC-A 
        '	102 	Bcs_UPCE      UPC-E 
        '	103 	Bcs_JAN8      JLS-8/EAN-8 
        '	104 	Bcs_JAN13     JLS-13/EAN-13 
        '	105 	Bcs_TF        TF 
        ' 106 	Bcs_ITF       ITF 
        ' 107 	Bcs_Codabar   Codabar 
        ' 108 	Bcs_Code39    Code 39 
        ' 109 	Bcs_Code93    Code 93 
        ' 110 	Bcs_Code128   Code 128 
        ' 111 	Bcs_UPCA_S    UPC-A+2/5 
        ' 112 	Bcs_UPCE_S    UPC-E+2/5 
        ' 113 	Bcs_UPCD1     UPCD1 
        ' 114 	Bcs_UPCD2     UPCD2 
        ' 115 	Bcs_UPCD3     UPCD3 
        ' 116 	Bcs_UPCD4     UPCD4 
        ' 117 	Bcs_UPCD5     UPCD5 
        ' 118 	Bcs_EAN8_S    EAN8+2/5 
        ' 119 	Bcs_EAN13_S   EAN13+2/5 
        ' 120 	Bcs_EAN128 EAN128 
        ' 121 	Bcs_OCRA   OCR A 
        ' 122 	Bcs_OCRB   OCR B 
        ' 123	Bcs_Code128_Parsed Code 128 orientated (its contents cannot be to executed parsed.) 
        ' 201 	Bcs_PDF417    PDF417 
        ' 202 	Bcs_MAXICODE  MAXICODE
        ' 501	Bcs_OTHER     Other 

        Select Case fMainForm.frmOposPrinter.cmbBarcodeName.Text
            Case "PtrBcsUpca"
                lngSymbology = 101
            Case "PtrBcsUpce"
                lngSymbology = 102
            ' JAN and EAN names of the same symbology share a number: PtrBcsJan8 and PtrBcsEan8
            ' both give 103, and PtrBcsJan13 and PtrBcsEan13 both give 104.
            Case "PtrBcsJan8"
                lngSymbology = 103
            Case "PtrBcsEan8"
                lngSymbology = 103
            Case "PtrBcsJan13"
                lngSymbology = 104
            Case "PtrBcsEan13"
                lngSymbology = 104
            Case "PtrBcsTf"
                lngSymbology = 105
            Case "PtrBcsItf"
                lngSymbology = 106
            Case "PtrBcsCodabar"
                lngSymbology = 107
            Case "PtrBcsCode39"
                lngSymbology = 108
            Case "PtrBcsCode93"
                lngSymbology = 109
            Case "PtrBcsCode128"
                lngSymbology = 110
            Case "PtrBcsUpcaS"
                lngSymbology = 111
            Case "PtrBcsUpceS"
                lngSymbology = 112
            Case "PtrBcsUpcd1"
                lngSymbology = 113
            Case "PtrBcsUpcd2"
                lngSymbology = 114
            Case "PtrBcsUpcd3"
                lngSymbology = 115
            Case "PtrBcsUpcd4"
                lngSymbology = 116
            Case "PtrBcsUpcd5"
                lngSymbology = 117
            Case "PtrBcsEan8S"
                lngSymbology = 118
            Case "PtrBcsEan13S"
                lngSymbology = 119
            Case "PtrBcsEan128"
                lngSymbology = 120
            Case "PtrBcsOcra"
                lngSymbology = 121
            Case "PtrBcsOcrb"
                lngSymbology = 122
            Case "PtrBcsPdf417"
                lngSymbology = 201
            Case "PtrBcsMaxicode"
                lngSymbology = 202
            ' PtrBcsCode128Parsed comes after PtrBcsMaxicode here but still maps to 123, its value
            ' in the table above.
            Case "PtrBcsCode128Parsed"
                lngSymbology = 123
            Case "PtrBcsOther"
                lngSymbology = 501
        End Select

        'Select the text position
        '   AMOUNT      BarcodeTextPosition
        '------------------------------------------
        '   -11         Bcs_NONE
        '   -12         Bcs_ABOVE
        '   -13         Bcs_BELOW
        Select Case fMainForm.frmOposPrinter.cmbBarcodeTextPosition.Text
            ' Combo text matching none of the three names leaves lngTextPosition unchanged.
            Case "PtrBcTextNone"
                lngTextPosition = -11
            Case "PtrBcTextAbove"
                lngTextPosition = -12
            Case "PtrBcTextBelow"
                lngTextPosition = -13
        End Select

        'Select the barcode alignment
        '   AMOUNT     BarcodeAlignment
        '-------------------------------------------
        '   -1          Bcs_TextAlignLeft
        '   -2          Bcs_TextAlignCenter
        '   -3          Bcs_TextAlignRight

        If fMainForm.frmOposPrinter.optRightEndAlignment.Checked Then
            ' The option buttons are tested right, then center, then left; the first checked one
            ' wins, and with none checked lngBarcodeAlignment keeps its earlier value.
            lngBarcodeAlignment = -3
        ElseIf fMainForm.frmOposPrinter.optCentering.Checked Then
            lngBarcodeAlignment = -2
        ElseIf fMainForm.frmOposPrinter.optLeftEndAlignment.Checked Then
            lngBarcodeAlignment = -1
        End If

        'Bitmap rotation
        If fMainForm.frmOposPrinter.optRpNormal.Checked Then
            ' Rotation is chosen the same way, and the number picked here is passed as it is to
            ' the rotate-special routine before printing.
            lngRotation = 1
        ElseIf fMainForm.frmOposPrinter.optRpR90.Checked Then
            lngRotation = 257
        ElseIf fMainForm.frmOposPrinter.optRpL90.Checked Then
            lngRotation = 258
        ElseIf fMainForm.frmOposPrinter.optRp180.Checked Then
            lngRotation = 259
        End If
    End Sub
End Module
