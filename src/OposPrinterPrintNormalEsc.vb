' Sends UnifiedPOS escape sequences and text to the printer chosen in the first device combo box
' through PosPrinter.PrintNormal. The escape sequences cover a whole print file as embedded data,
' character attributes and alignment, stored bitmaps, line feeds and paper cuts. Each routine
' first resolves the printer object from the shared printer dictionary and clears slot 0 of the
' shared error-code dictionary. It then makes one PrintNormal call on the station in PrintStation
' and copies the codes of any PosControlException into that slot. Finally it reports the
' ResultCode through OposResult.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Module OposPrinterPrintNormalEsc

    ''' <summary>
    ''' Sends the whole content of a chosen file, unchanged, in one embedded-data PrintNormal call.
    ''' </summary>
    Public Sub OPOS_PRINTER_PRINTNORMAL()

        Dim PrinterClass As Microsoft.PointOfService.PosPrinter
        Dim PrinterName As String
        Dim PrinterNo As Short
        Dim FileLen As Integer
        Dim FileNo As Short
        Dim Data As String
        Dim strLength As String
        Dim ErrCode As Integer
        Dim Pex As Microsoft.PointOfService.PosControlException

        ' The selected index is mapped to a printer name; when the printer dictionary is empty or
        ' lacks that name, the printer and error-code dictionaries are rebuilt before the lookup.
        ' Every routine in this module starts this way.
        PrinterNo = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
        PrinterName = fMainForm.frmOposPrinter.dicPrinterlist.Item(PrinterNo)
        If (fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or _
            Not fMainForm.frmOposPrinter.dicPrinter.ContainsKey(PrinterName)) Then

            Call fMainForm.posPrinterDic(PrinterName)
            Call fMainForm.errCodeDic()
        End If
        PrinterClass = fMainForm.frmOposPrinter.dicPrinter.Item(PrinterName)

        ErrCode = OpenFileDialog("Prn Files (*.PRN)" & vbNullChar & _
                                 "*.PRN" & vbNullChar & "All Files (*.*)" & _
                                 vbNullChar & "*.*" & vbNullChar, _
                                 My.Application.Info.DirectoryPath & "\PrnData\", _
                                 My.Application.Info.Title)

        ' A zero return from the dialog ends the routine with nothing printed.
        If ErrCode = 0 Then Exit Sub

        ' The file is read in binary mode, so its byte length is the character count, and it is
        ' closed before the printer call.
        FileNo = FreeFile()
        FileOpen(FileNo, strDataPath, OpenMode.Binary)

        FileLen = LOF(FileNo)
        Data = InputString(FileNo, FileLen)
        FileClose(FileNo)

        ' The length goes into an ESC|#E sequence, which tells the printer to pass the next #
        ' characters through without parsing them as escape sequences; a 120-byte file is sent as
        ' ESC|120E followed by its 120 characters.
        strLength = VB6.Format(FileLen)
        Try
            ' Clearing slot 0 first makes a successful call report zero; a PosControlException
            ' replaces these zeros, and only ResultCode reaches OposResult.
            fMainForm.dicErrCode.Item(0).ResultCode = 0
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = 0
            PrinterClass.PrintNormal(PrintStation, ChrW(&H1B) & "|" & strLength & "E" & Data)
        Catch ex As Microsoft.PointOfService.PosControlException
            Pex = ex
            fMainForm.dicErrCode.Item(0).ResultCode = Pex.ErrorCode
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = Pex.ErrorCodeExtended
        End Try
        Dim ErrObjectName As String = "PRN"
        Dim ErrFunctionname As String = "PrintNormal"
        Call OposReturnValueResulCode.OposResult( _
             ErrObjectName, ErrFunctionname, _
             fMainForm.dicErrCode.Item(0).ResultCode, _
             0)
    End Sub

    ''' <summary>
    ''' Builds one PrintNormal string from the attribute, size and alignment controls, followed by
    ''' the text box contents.
    ''' </summary>
    Public Sub OPOS_PRINTER_PRINTNORMAL2()

        Dim PrinterClass As Microsoft.PointOfService.PosPrinter
        Dim PrinterName As String
        Dim PrinterNo As Short
        Dim FontNo As Integer
        Dim Data As String
        Dim Pex As Microsoft.PointOfService.PosControlException

        PrinterNo = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
        PrinterName = fMainForm.frmOposPrinter.dicPrinterlist.Item(PrinterNo)
        If (fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or _
            Not fMainForm.frmOposPrinter.dicPrinter.ContainsKey(PrinterName)) Then

            Call fMainForm.posPrinterDic(PrinterName)
            Call fMainForm.errCodeDic()
        End If
        PrinterClass = fMainForm.frmOposPrinter.dicPrinter.Item(PrinterName)

        'Font No
        FontNo = 0

        'Data String
        Data = ""

        'Character attributes
        'Underline
        If fMainForm.frmOposPrinter.chkUnderLine.CheckState = CheckState.Checked Then
            ' Each sequence is prepended, so the string ends up in reverse order of these checks:
            ' alignment, size, italic, bold, underline, then the text. Val turns the combo text
            ' into the underline thickness: "2" gives ESC|2uC, and empty or non-numeric text gives
            ' 0.
            Data = ChrW(&H1B) & "|" & Val(fMainForm.frmOposPrinter.cmbUnderLine.Text) & "uC" & Data
        End If
        'Bold
        If fMainForm.frmOposPrinter.chkBold.CheckState = CheckState.Checked Then
            Data = ChrW(&H1B) & "|bC" & Data
        End If
        'Italic
        If fMainForm.frmOposPrinter.chkItalic.CheckState = CheckState.Checked Then
            Data = ChrW(&H1B) & "|iC" & Data
        End If
        'Magnification
        'Character size 1 x 1
        If fMainForm.frmOposPrinter.optChrSizeStandard.Checked Then
            ' Only one size branch applies: 1C to 4C select normal, double-wide, double-high and
            ' double-high-and-wide characters.
            Data = ChrW(&H1B) & "|1C" & Data
            'Character size 2 x 1
        ElseIf fMainForm.frmOposPrinter.opt2xHorizontal.Checked Then
            Data = ChrW(&H1B) & "|2C" & Data
            'Character size 1 x 2
        ElseIf fMainForm.frmOposPrinter.opt2xVertical.Checked Then
            Data = ChrW(&H1B) & "|3C" & Data
            'Character size 2 x 2
        ElseIf fMainForm.frmOposPrinter.opt2xBoth.Checked Then
            Data = ChrW(&H1B) & "|4C" & Data
        ElseIf fMainForm.frmOposPrinter.optChrSize.Checked Then
            ' With the custom size option, horizontal and vertical scaling are independent; the
            ' vertical sequence is prepended after the horizontal one, so scale 2 on both gives
            ' ESC|2vC then ESC|2hC.
            If fMainForm.frmOposPrinter.chkHMagnification.CheckState = CheckState.Checked Then
                Data = ChrW(&H1B) & "|" & Val(fMainForm.frmOposPrinter.cmbHMagnification.Text) & "hC" & Data
            End If
            If fMainForm.frmOposPrinter.chkVMagnification.CheckState = CheckState.Checked Then
                Data = ChrW(&H1B) & "|" & Val(fMainForm.frmOposPrinter.cmbVMagnification.Text) & "vC" & Data
            End If
        End If
        'Alignment
        If fMainForm.frmOposPrinter.optRightEndAlignment.Checked Then
            Data = ChrW(&H1B) & "|rA" & Data
        ElseIf fMainForm.frmOposPrinter.optCentering.Checked Then
            Data = ChrW(&H1B) & "|cA" & Data
        ElseIf fMainForm.frmOposPrinter.optLeftEndAlignment.Checked Then
            ' Left alignment is sent as ESC|N, which restores normal settings; because alignment
            ' is prepended last it comes first, so it does not cancel the attributes after it.
            Data = ChrW(&H1B) & "|N" & Data
        End If

        'Print string 
        Data = Data + fMainForm.frmOposPrinter.txtPrint.Text

        Try
            fMainForm.dicErrCode.Item(0).ResultCode = 0
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = 0
            ' For bold, centred text ABC the string sent is ESC|cA, ESC|bC, ABC.
            PrinterClass.PrintNormal(PrintStation, Data)
        Catch ex As Microsoft.PointOfService.PosControlException
            Pex = ex
            fMainForm.dicErrCode.Item(0).ResultCode = Pex.ErrorCode
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = Pex.ErrorCodeExtended
        End Try

        Dim ErrObjectName As String = "PRN"
        Dim ErrFunctionname As String = "PrintNormal"
        Call OposReturnValueResulCode.OposResult( _
             ErrObjectName, ErrFunctionname, _
             fMainForm.dicErrCode.Item(0).ResultCode, _
             0)
    End Sub

    ''' <summary>
    ''' Prints a bitmap stored earlier under the number chosen in the combo box.
    ''' </summary>
    Public Sub OPOS_PRINTER_ESCB()

        Dim PrinterClass As Microsoft.PointOfService.PosPrinter
        Dim PrinterName As String
        Dim PrinterNo As Short
        Dim Data As String
        Dim BitmapNo As Short
        Dim Pex As Microsoft.PointOfService.PosControlException

        PrinterNo = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
        PrinterName = fMainForm.frmOposPrinter.dicPrinterlist.Item(PrinterNo)
        If (fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or _
            Not fMainForm.frmOposPrinter.dicPrinter.ContainsKey(PrinterName)) Then

            Call fMainForm.posPrinterDic(PrinterName)
            Call fMainForm.errCodeDic()
        End If
        PrinterClass = fMainForm.frmOposPrinter.dicPrinter.Item(PrinterName)

        'Data String
        Data = ""

        'Set Bitmap Number  
        BitmapNo = CShort(fMainForm.frmOposPrinter.cmbSetBitmapNumber.Text)

        Try
            fMainForm.dicErrCode.Item(0).ResultCode = 0
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = 0
            ' ESC|#B prints the bitmap stored under number # by an earlier SetBitmap call; bitmap
            ' 1 is sent as ESC|1B followed by CR LF.
            PrinterClass.PrintNormal(PrintStation, ChrW(&H1B) & "|" & CStr(BitmapNo) & "B" & vbCrLf)
        Catch ex As Microsoft.PointOfService.PosControlException
            Pex = ex
            fMainForm.dicErrCode.Item(0).ResultCode = Pex.ErrorCode
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = Pex.ErrorCodeExtended
        End Try

        Dim ErrObjectName As String = "PRN"
        Dim ErrFunctionname As String = "PrintNormal"
        Call OposReturnValueResulCode.OposResult( _
             ErrObjectName, ErrFunctionname, _
             fMainForm.dicErrCode.Item(0).ResultCode, _
             0)
    End Sub

    Public Sub OPOS_PRINTER_ESCLF()

        Dim PrinterClass As Microsoft.PointOfService.PosPrinter
        Dim PrinterName As String
        Dim PrinterNo As Short
        Dim Pex As Microsoft.PointOfService.PosControlException

        PrinterNo = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
        PrinterName = fMainForm.frmOposPrinter.dicPrinterlist.Item(PrinterNo)
        If (fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or _
            Not fMainForm.frmOposPrinter.dicPrinter.ContainsKey(PrinterName)) Then

            Call fMainForm.posPrinterDic(PrinterName)
            Call fMainForm.errCodeDic()
        End If
        PrinterClass = fMainForm.frmOposPrinter.dicPrinter.Item(PrinterName)

        Try
            fMainForm.dicErrCode.Item(0).ResultCode = 0
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = 0
            ' Int(CDbl(...)) drops any fraction, so a combo value of 3.7 sends ESC|3lF, which
            ' feeds three lines.
            PrinterClass.PrintNormal(PrintStation, ChrW(&H1B) & "|" & CStr(Int(CDbl(fMainForm.frmOposPrinter.cmbLFAmount.Text))) & "lF")
        Catch ex As Microsoft.PointOfService.PosControlException
            Pex = ex
            fMainForm.dicErrCode.Item(0).ResultCode = Pex.ErrorCode
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = Pex.ErrorCodeExtended
        End Try
        Dim ErrObjectName As String = "PRN"
        Dim ErrFunctionname As String = "PrintNormal"
        Call OposReturnValueResulCode.OposResult( _
             ErrObjectName, ErrFunctionname, _
             fMainForm.dicErrCode.Item(0).ResultCode, _
             0)
    End Sub

    Public Sub OPOS_PRINTER_ESCP()

        Dim PrinterClass As Microsoft.PointOfService.PosPrinter
        Dim PrinterName As String
        Dim PrinterNo As Short
        Dim Pex As Microsoft.PointOfService.PosControlException

        PrinterNo = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
        PrinterName = fMainForm.frmOposPrinter.dicPrinterlist.Item(PrinterNo)
        If (fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or _
            Not fMainForm.frmOposPrinter.dicPrinter.ContainsKey(PrinterName)) Then

            Call fMainForm.posPrinterDic(PrinterName)
            Call fMainForm.errCodeDic()
        End If
        PrinterClass = fMainForm.frmOposPrinter.dicPrinter.Item(PrinterName)

        Try
            fMainForm.dicErrCode.Item(0).ResultCode = 0
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = 0
            ' ESC|#P cuts the paper with # as the cut percentage; the fraction is dropped as for
            ' the feed amount, so 50 sends ESC|50P followed by CR.
            PrinterClass.PrintNormal(PrintStation, ChrW(&H1B) & "|" & CStr(Int(CDbl(fMainForm.frmOposPrinter.cmbCutRatio.Text))) & "P" & vbCr)
        Catch ex As Microsoft.PointOfService.PosControlException
            Pex = ex
            fMainForm.dicErrCode.Item(0).ResultCode = Pex.ErrorCode
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = Pex.ErrorCodeExtended
        End Try
        Dim ErrObjectName As String = "PRN"
        Dim ErrFunctionname As String = "PrintNormal"
        Call OposReturnValueResulCode.OposResult( _
             ErrObjectName, ErrFunctionname, _
             fMainForm.dicErrCode.Item(0).ResultCode, _
             0)
    End Sub

End Module
