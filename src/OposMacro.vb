' Reads a macro text file into the MacroData array and carries out printer macro commands against
' the POS for .NET PosPrinter chosen on the printer form. Mac_FileRead must run first: it splits
' each command line into an object name, a process name and up to 21 string arguments, and returns
' the last valid MacroData index. Each Mac_ printer sub then takes those argument strings and
' turns named constants into numbers; Option Strict Off lets the remaining strings convert
' implicitly into integer and enum parameters. Every printer sub resets dicErrCode(0), makes one
' device call, stores any PosControlException codes there, and passes the result to LogDisp.
' LogBuff accumulates read-error text across calls.
Option Strict Off
Option Explicit On
Imports Microsoft.PointOfService

Partial Module OposMacro
#Region "Macro Data Strucutures"
    ''' <summary>
    ''' One parsed macro line: ObjectType is the text before the first dot, ProcessName the property
    ''' or method name, and aData the value or the argument list.
    ''' </summary>
    Public Structure MacroDataType
        Dim ObjectType As String
        Dim ProcessName As String
        ''' <summary>
        ''' Holds a property value in slot 0, or method arguments in order; the fixed bound of 20
        ''' gives slots 0 to 20.
        ''' </summary>
        <VBFixedArray(20)> Dim aData() As String

        ''' <summary>
        ''' Must be called before any aData slot is written, because a structure's array field
        ''' starts as Nothing and the VBFixedArray attribute allocates nothing. The ReDim creates 21
        ''' slots whose strings start as Nothing, which VB compares equal to "" and Trim turns into
        ''' "".
        ''' </summary>
        Sub Initialize()
            Me.ObjectType = ""
            Me.ProcessName = ""
            ReDim Me.aData(20)
        End Sub
    End Structure
#End Region

#Region "Macro SubFunctions"
    ''' <summary>
    ''' Parses the whole file into MacroData and returns the highest index holding a command, or -1
    ''' when the file has no command lines. Blank lines and lines starting with "#" are skipped.
    ''' </summary>
    Public Function Mac_FileRead(ByRef mac_FileName As String) As Short
        ' Error 5 (invalid argument) is reported and logged, and the commands parsed so far are
        ' kept. Any other error closes the file and is rethrown.
        On Error GoTo ErrHandler
LnReadCont:
        Dim nCntLine As Short
        ' Counts parsed command lines and is also the MacroData slot being filled; it advances
        ' only after a command line.
        nCntLine = 0

        ' Uses the fixed file number 1, so no other file may hold that number while this runs.
        FileOpen(1, mac_FileName, OpenMode.Input)
        Do While Not EOF(1)
            ' The slot is allocated and cleared on every pass but kept only for command lines, so
            ' a blank or comment line reuses it. If the file ends on such lines, MacroData keeps
            ' one empty trailing slot past the returned index.
            ReDim Preserve MacroData(nCntLine)
            MacroData(nCntLine).Initialize()

            Dim strLineData As String
            Dim pos1 As Short
            Dim nStart As Short
            Dim JCnt As Short
            strLineData = LineInput(1)
            strLineData = Trim(strLineData)
            ' Splits on the first dot only, so dots later in the value or arguments are kept. A
            ' command line with no dot makes pos1 0, and Mid then gets a length of -1, which
            ' raises error 5.
            pos1 = InStr(1, strLineData, ".")

            ' Check Line Comment "#"
            If strLineData = "" Then
                ' Empty line: nothing to process
            ElseIf Mid(strLineData, 1, 1) = "#" Then
                ' Comment line: nothing to process
            Else
                ' Realy Cmd-sentence 
                MacroData(nCntLine).ObjectType = Trim(Mid(strLineData, 1, pos1 - 1))
                nStart = pos1 + 1

                ' Property form "Object.Name = value": for "Printer.CharacterSet = 998" this gives
                ' ProcessName "CharacterSet" and aData(0) "998". An "=" anywhere after the dot
                ' takes this branch, even inside method arguments.
                pos1 = InStr(nStart, strLineData, "=", CompareMethod.Text)
                If (pos1) Then
                    MacroData(nCntLine).ProcessName = Trim(Mid(strLineData, nStart, pos1 - nStart))
                    nStart = pos1 + 1
                    MacroData(nCntLine).aData(0) = Trim(Mid(strLineData, nStart))
                Else
                    ' Method form "Object.Name(args)". When there is neither "=" nor "(", pos1 is
                    ' 0 and Mid gets a negative length, which raises error 5.
                    pos1 = InStr(nStart, strLineData, "(", CompareMethod.Text)
                    MacroData(nCntLine).ProcessName = Trim(Mid(strLineData, nStart, pos1 - nStart))
                    nStart = pos1 + 1
                    JCnt = (0)
                    ' Each comma-terminated piece goes into the next aData slot. When no comma
                    ' remains, the rest is taken as the last argument and pos1 is left at 0, which
                    ' ends the loop. More than 21 arguments overflow aData and raise an error
                    ' other than 5.
                    Do While (pos1)

                        pos1 = InStr(nStart, strLineData, ",", CompareMethod.Text)


                        If (pos1 <> 0) Then
                            MacroData(nCntLine).aData(JCnt) = Trim(Mid(strLineData, nStart, pos1 - nStart))
                            nStart = pos1 + 1
                        Else
                            ' The final piece drops the last character of the line, meant to be
                            ' the ")". For "Printer.CutPaper(90)", of length 20, nStart is 18, so
                            ' Mid(18, 2) gives "90". For "Printer.EndInsertion()", nStart equals
                            ' the length of 22, so nothing is stored and aData(0) stays empty.
                            If Len(strLineData) <> nStart Then
                                MacroData(nCntLine).aData(JCnt) = Trim(Mid(strLineData, nStart, Len(strLineData) - nStart))
                                ' pos1 is 0 here, so this only resets nStart to 1; the loop ends
                                ' on the pos1 test.
                                nStart = pos1 + 1
                            End If
                        End If
                        JCnt = (JCnt + 1)
                    Loop
                End If
                nCntLine = (nCntLine + 1)
            End If

        Loop
LnEndSub:
        FileClose(1)
        ' nCntLine is one past the last command's slot, so this is that slot's index. An empty
        ' file skips the loop and returns -1 without touching MacroData.
        Return (nCntLine - 1)

ErrHandler:
        ' Error 5 covers, among others, the Mid failures on lines with no dot or with neither "="
        ' nor "(". The entry being parsed when the error occurred may be partly filled, but it
        ' lies beyond the returned index.
        If Err.Number = 5 Then
            Dim strHead As String
            strHead = My.Resources.str2007
            Dim errNumber As Short
            Dim errSource As String
            Dim errDescription As String
            errNumber = Err.Number
            errSource = Err.Source
            errDescription = Err.Description
            ' Shows a blocking message box whose header comes from the str2007 resource string.
            ' Execution waits here until the user closes it.
            MsgBox(strHead & vbCr & vbCr & "ErrorDescription: " & errDescription & vbCr & "ErrorCdoe: " & Str(errNumber) & vbCr & "ErrorSorce: " & errSource & vbCr, vbCritical, My.Application.Info.Title)
            '***** Log-String Create *****
            '  1. Log-String
            Dim strLog As String
            Dim strLogForm As String
            strLog = ""
            ' The log text repeats the message details and adds the current time and the macro
            ' file name, one item per CRLF-ended line.
            strLog = strLog & "--" & strHead & "--" & vbCrLf
            strLog = strLog & "---- " & System.DateTime.Now.ToLongTimeString().ToString() & " _MacroFile: " & mac_FileName & vbCrLf
            strLog = strLog & "ErrorDescription: " & errDescription & vbCrLf
            strLog = strLog & "ErrorCdoe: " & Str(errNumber) & vbCrLf
            strLog = strLog & "ErrorSorce: " & errSource & vbCrLf
            '  2. Log-Buffer
            LogBuff = LogBuff & strLog
            ' 3. Show the log buffer in the macro log window
            OposModule.fMainForm.frmMacroLog.txtMacrolog.Text = LogBuff
            ' # Commnication Method LogFile (Mc_Header, Mc_Log, Mc_LogOut)
            strLogForm = strLog
            ' Writes the same text to the log file through comOposLog with mode argument 2, after
            ' it has been appended to LogBuff and shown in the macro log window.
            comOposLog.comOutLogFile((2), strLogForm)
            ' Jumps back to close file 1 and return the index of the last command parsed before
            ' the bad line, so earlier commands stay usable.
            GoTo LnEndSub
        Else
            ' The exception is taken from Err before the file is closed. Closing frees file number
            ' 1 for a later read, and the rethrow passes the original error to the caller.
            Dim exRead As Exception = Err.GetException()
            FileClose(1)
            Throw exRead
        End If
    End Function

    '-----------------------------------------------------------------
    '-< Printer OPOS Macro Processing
    '-----------------------------------------------------------------
    ' Printer.Processing / INPUT
    Public Sub Mac_BeginInsertion(ByRef mac_TimeOut As String)
        Dim strLogForm As String
        Dim nVal As Integer
        Dim nExCode As Integer
        Dim strLogIt As String

        strLogForm = ""
        '2019 Chg-Str
        Dim nIndex As Short
        Dim preVal As String
        ' The selected entry of the first device-name combo box indexes dicPrinterlist to give the
        ' printer key. If dicPrinter is empty or lacks that key, posPrinterDic and errCodeDic are
        ' called before the lookup. This same block is repeated in every printer sub below, so
        ' changes to device selection must be made in each one.
        nIndex = OposModule.fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
        preVal = OposModule.fMainForm.frmOposPrinter.dicPrinterlist(nIndex)
        If (OposModule.fMainForm.frmOposPrinter.dicPrinter.Count <= 0) Or Not (OposModule.fMainForm.frmOposPrinter.dicPrinter.ContainsKey(preVal)) Then
            OposModule.fMainForm.posPrinterDic(preVal)
            OposModule.fMainForm.errCodeDic()
        End If
        Dim PosPrint As Microsoft.PointOfService.PosPrinter
        PosPrint = OposModule.fMainForm.frmOposPrinter.dicPrinter(preVal)
        Dim posEx As Microsoft.PointOfService.PosControlException
        '2019 Chg_END

        ' stSetProcessSTBeginInsertion
        Try
            ' Clearing both codes first means a successful call leaves 0/0 behind rather than the
            ' result of the previous command. Only PosControlException is caught, so any other
            ' exception leaves the sub without logging.
            OposModule.fMainForm.dicErrCode(0).ResultCode = 0
            OposModule.fMainForm.dicErrCode(0).ResultCodeExtended = 0
            PosPrint.BeginInsertion(Trim(mac_TimeOut))
        Catch posEx
            OposModule.fMainForm.dicErrCode(0).ResultCode = posEx.ErrorCode
            OposModule.fMainForm.dicErrCode(0).ResultCodeExtended = posEx.ErrorCodeExtended
        End Try
        ' The result is read back from the shared dicErrCode(0) rather than from locals, so other
        ' code that reads that entry sees the same values.
        nVal = OposModule.fMainForm.dicErrCode(0).ResultCode
        nExCode = OposModule.fMainForm.dicErrCode(0).ResultCodeExtended

        ' # Macro CallBack Event System Process
        strLogIt = "_BeginInsertion Method"
        ' strLogForm is always empty here. Str gives non-negative numbers a leading space, so a
        ' result of 0 is passed as " 0", while the extended code passes as "0".
        Call LogDisp(strLogIt, strLogForm, Str(nVal), (nExCode).ToString)
    End Sub

    ''' <summary>
    ''' Uses the same device lookup, reset, catch and log sequence as Mac_BeginInsertion, but calls
    ''' BeginRemoval.
    ''' </summary>
    Public Sub Mac_BeginRemoval(ByRef mac_TimeOut As String)
        Dim strLogForm As String
        Dim nVal As Integer
        Dim nExCode As Integer
        Dim strLogIt As String

        strLogForm = ""
        '2019 Chg-Str
        Dim nIndex As Short
        Dim preVal As String
        nIndex = OposModule.fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
        preVal = OposModule.fMainForm.frmOposPrinter.dicPrinterlist(nIndex)
        If (OposModule.fMainForm.frmOposPrinter.dicPrinter.Count <= 0) Or Not (OposModule.fMainForm.frmOposPrinter.dicPrinter.ContainsKey(preVal)) Then
            OposModule.fMainForm.posPrinterDic(preVal)
            OposModule.fMainForm.errCodeDic()
        End If
        Dim PosPrint As Microsoft.PointOfService.PosPrinter
        PosPrint = OposModule.fMainForm.frmOposPrinter.dicPrinter(preVal)
        Dim posEx As Microsoft.PointOfService.PosControlException
        '2019 Chg_END

        ' stSetProcessSTBeginRemoval
        Try
            OposModule.fMainForm.dicErrCode(0).ResultCode = 0
            OposModule.fMainForm.dicErrCode(0).ResultCodeExtended = 0
            ' The trimmed text becomes the integer timeout through implicit conversion. Text that
            ' does not convert raises a cast error, which this Try does not catch.
            PosPrint.BeginRemoval(Trim(mac_TimeOut))
        Catch posEx
            OposModule.fMainForm.dicErrCode(0).ResultCode = posEx.ErrorCode
            OposModule.fMainForm.dicErrCode(0).ResultCodeExtended = posEx.ErrorCodeExtended
        End Try
        nVal = OposModule.fMainForm.dicErrCode(0).ResultCode
        nExCode = OposModule.fMainForm.dicErrCode(0).ResultCodeExtended

        strLogIt = "_BeginRemoval Method"
        Call LogDisp(strLogIt, strLogForm, Str(nVal), (nExCode).ToString)
    End Sub

    ''' <summary>
    ''' Accepts a side constant name or a number and calls ChangePrintSide on the selected printer.
    ''' </summary>
    Public Sub Mac_ChangePrintSide(ByRef mac_Side As String)
        Dim strLogForm As String
        Dim nVal As Integer
        Dim nExCode As Integer
        Dim strLogIt As String

        strLogForm = ""
        '2019 Chg-Str
        Dim nIndex As Short
        Dim preVal As String
        nIndex = OposModule.fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
        preVal = OposModule.fMainForm.frmOposPrinter.dicPrinterlist(nIndex)
        If (OposModule.fMainForm.frmOposPrinter.dicPrinter.Count <= 0) Or Not (OposModule.fMainForm.frmOposPrinter.dicPrinter.ContainsKey(preVal)) Then
            OposModule.fMainForm.posPrinterDic(preVal)
            OposModule.fMainForm.errCodeDic()
        End If
        Dim PosPrint As Microsoft.PointOfService.PosPrinter
        PosPrint = OposModule.fMainForm.frmOposPrinter.dicPrinter(preVal)
        Dim posEx As Microsoft.PointOfService.PosControlException
        '2019 Chg_END


        ' ## Argument variable set ##
        Dim SPrintSide As Microsoft.PointOfService.PrinterSide
        ' stSetProcessSTChangePrintSide
        If (mac_Side = "PTR_PS_SIDE1") Then
            SPrintSide = PrinterSide.Side1
        ElseIf (mac_Side = "PTR_PS_SIDE2") Then
            SPrintSide = PrinterSide.Side2
        ElseIf (mac_Side = "PTR_PS_OPPOSITE") Then
            SPrintSide = PrinterSide.Opposite
        Else
            ' Any other text goes through Val, so "2" gives 2 and text with no leading number,
            ' such as "SIDEX", gives 0. The name comparisons above use the untrimmed argument,
            ' which Mac_FileRead has already trimmed.
            SPrintSide = Val(Trim(mac_Side))
        End If

        ' The result codes come from the PosControlException thrown by the device, in the same way
        ' as in the other printer subs.
        Try
            OposModule.fMainForm.dicErrCode(0).ResultCode = 0
            OposModule.fMainForm.dicErrCode(0).ResultCodeExtended = 0
            PosPrint.ChangePrintSide(SPrintSide)
        Catch posEx
            OposModule.fMainForm.dicErrCode(0).ResultCode = posEx.ErrorCode
            OposModule.fMainForm.dicErrCode(0).ResultCodeExtended = posEx.ErrorCodeExtended
        End Try
        nVal = OposModule.fMainForm.dicErrCode(0).ResultCode
        nExCode = OposModule.fMainForm.dicErrCode(0).ResultCodeExtended

        strLogIt = "_ChangePrintSide Method"
        Call LogDisp(strLogIt, strLogForm, Str(nVal), (nExCode).ToString)
    End Sub

    ''' <summary>
    ''' Passes the trimmed percentage text to CutPaper, which converts it implicitly; non-numeric
    ''' text raises a cast error that is not caught here.
    ''' </summary>
    Public Sub Mac_CutPaper(ByRef mac_Percentage As String)
        Dim strLogForm As String
        Dim nVal As Integer
        Dim nExCode As Integer
        Dim strLogIt As String
        strLogForm = ""
        '2019 Chg-Str
        Dim nIndex As Short
        Dim preVal As String
        nIndex = OposModule.fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
        preVal = OposModule.fMainForm.frmOposPrinter.dicPrinterlist(nIndex)
        If (OposModule.fMainForm.frmOposPrinter.dicPrinter.Count <= 0) Or Not (OposModule.fMainForm.frmOposPrinter.dicPrinter.ContainsKey(preVal)) Then
            OposModule.fMainForm.posPrinterDic(preVal)
            OposModule.fMainForm.errCodeDic()
        End If
        Dim PosPrint As Microsoft.PointOfService.PosPrinter
        PosPrint = OposModule.fMainForm.frmOposPrinter.dicPrinter(preVal)
        Dim posEx As Microsoft.PointOfService.PosControlException
        '2019 Chg_END

        ' stSetProcessSTCutPaper
        Try
            OposModule.fMainForm.dicErrCode(0).ResultCode = 0
            OposModule.fMainForm.dicErrCode(0).ResultCodeExtended = 0
            ' For a macro line such as "Printer.CutPaper(90)", this call receives "90".
            PosPrint.CutPaper(Trim(mac_Percentage))
        Catch posEx
            OposModule.fMainForm.dicErrCode(0).ResultCode = posEx.ErrorCode
            OposModule.fMainForm.dicErrCode(0).ResultCodeExtended = posEx.ErrorCodeExtended
        End Try
        nVal = OposModule.fMainForm.dicErrCode(0).ResultCode
        nExCode = OposModule.fMainForm.dicErrCode(0).ResultCodeExtended


        ' # Macro CallBack Event System Process
        strLogIt = "_CutPaper Method"
        Call LogDisp(strLogIt, strLogForm, Str(nVal), (nExCode).ToString)
    End Sub

    ''' <summary>
    ''' Takes no arguments, so any values parsed into aData are not used. Otherwise it follows the
    ''' same lookup, reset and log steps.
    ''' </summary>
    Public Sub Mac_EndInsertion()
        Dim strLogForm As String
        Dim nVal As Integer
        Dim nExCode As Integer
        Dim strLogIt As String

        strLogForm = ""
        '2019 Chg-Str
        Dim nIndex As Short
        Dim preVal As String
        nIndex = OposModule.fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
        preVal = OposModule.fMainForm.frmOposPrinter.dicPrinterlist(nIndex)
        If (OposModule.fMainForm.frmOposPrinter.dicPrinter.Count <= 0) Or Not (OposModule.fMainForm.frmOposPrinter.dicPrinter.ContainsKey(preVal)) Then
            OposModule.fMainForm.posPrinterDic(preVal)
            OposModule.fMainForm.errCodeDic()
        End If
        Dim PosPrint As Microsoft.PointOfService.PosPrinter
        PosPrint = OposModule.fMainForm.frmOposPrinter.dicPrinter(preVal)
        Dim posEx As Microsoft.PointOfService.PosControlException
        '2019 Chg_END

        ' stSetProcessSTEndInsertion
        Try
            OposModule.fMainForm.dicErrCode(0).ResultCode = 0
            OposModule.fMainForm.dicErrCode(0).ResultCodeExtended = 0
            PosPrint.EndInsertion()
        Catch posEx
            OposModule.fMainForm.dicErrCode(0).ResultCode = posEx.ErrorCode
            OposModule.fMainForm.dicErrCode(0).ResultCodeExtended = posEx.ErrorCodeExtended
        End Try
        nVal = OposModule.fMainForm.dicErrCode(0).ResultCode
        nExCode = OposModule.fMainForm.dicErrCode(0).ResultCodeExtended

        ' # Macro CallBack Event System Process
        strLogIt = "_EndInsertion Method"
        Call LogDisp(strLogIt, strLogForm, Str(nVal), (nExCode).ToString)
    End Sub

    ''' <summary>
    ''' Follows the same pattern as Mac_EndInsertion, but calls EndRemoval.
    ''' </summary>
    Public Sub Mac_EndRemoval()
        Dim strLogForm As String
        Dim nVal As Integer
        Dim nExCode As Integer
        Dim strLogIt As String

        strLogForm = ""
        '2019 Chg-Str
        Dim nIndex As Short
        Dim preVal As String
        nIndex = OposModule.fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
        preVal = OposModule.fMainForm.frmOposPrinter.dicPrinterlist(nIndex)
        If (OposModule.fMainForm.frmOposPrinter.dicPrinter.Count <= 0) Or Not (OposModule.fMainForm.frmOposPrinter.dicPrinter.ContainsKey(preVal)) Then
            OposModule.fMainForm.posPrinterDic(preVal)
            OposModule.fMainForm.errCodeDic()
        End If
        Dim PosPrint As Microsoft.PointOfService.PosPrinter
        PosPrint = OposModule.fMainForm.frmOposPrinter.dicPrinter(preVal)
        Dim posEx As Microsoft.PointOfService.PosControlException
        '2019 Chg_END

        ' stSetProcessSTEndRemoval
        Try
            OposModule.fMainForm.dicErrCode(0).ResultCode = 0
            OposModule.fMainForm.dicErrCode(0).ResultCodeExtended = 0
            PosPrint.EndRemoval()
        Catch posEx
            OposModule.fMainForm.dicErrCode(0).ResultCode = posEx.ErrorCode
            OposModule.fMainForm.dicErrCode(0).ResultCodeExtended = posEx.ErrorCodeExtended
        End Try
        nVal = OposModule.fMainForm.dicErrCode(0).ResultCode
        nExCode = OposModule.fMainForm.dicErrCode(0).ResultCodeExtended


        ' # Macro CallBack Event System Process
        strLogIt = "_EndRemoval Method"
        Call LogDisp(strLogIt, strLogForm, Str(nVal), (nExCode).ToString)
    End Sub

    ''' <summary>
    ''' Expects at least seven slots in this order: station, data, symbology, height, width,
    ''' alignment and text position. The 21-slot aData array of a parsed macro line meets this.
    ''' </summary>
    Public Sub Mac_PrintBarCode(ByRef mac_PrintData() As String)
        Dim strLogForm As String
        Dim strLogIt As String
        strLogForm = ""
        Dim nVal As Integer
        Dim nExCode As Integer
        '2019 Chg-Str
        Dim nIndex As Short
        Dim preVal As String
        nIndex = OposModule.fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
        preVal = OposModule.fMainForm.frmOposPrinter.dicPrinterlist(nIndex)
        If (OposModule.fMainForm.frmOposPrinter.dicPrinter.Count <= 0) Or Not (OposModule.fMainForm.frmOposPrinter.dicPrinter.ContainsKey(preVal)) Then
            OposModule.fMainForm.posPrinterDic(preVal)
            OposModule.fMainForm.errCodeDic()
        End If
        Dim PosPrint As Microsoft.PointOfService.PosPrinter
        PosPrint = OposModule.fMainForm.frmOposPrinter.dicPrinter(preVal)
        Dim posEx As Microsoft.PointOfService.PosControlException
        '2019 Chg_END

        ' stSetProcessSTPrintBarCode
        ' Argument variable set
        Dim vprBarCodeSts As Integer        ' station
        Dim vstrBarCodeData As String       ' data
        Dim vprBarCodeSymbol As Microsoft.PointOfService.BarCodeSymbology   ' symbol
        Dim vprBarCodeHeight As Integer     ' height
        Dim vprBarCodeWidth As Integer      ' width
        Dim vprBarCodeAlign As Integer      ' alignment
        Dim vprBarCodeText As Integer       ' text
        ' Station names map to 1, 2 and 4. Any other text is read with Val and rounded by CInt, so
        ' "2.5" gives 2 under banker's rounding and "12.7" gives 13.
        If (mac_PrintData(0) = "PTR_S_JOURNAL") Then
            vprBarCodeSts = 1
        ElseIf (mac_PrintData(0) = "PTR_S_RECEIPT") Then
            vprBarCodeSts = 2
        ElseIf (mac_PrintData(0) = "PTR_S_SLIP") Then
            vprBarCodeSts = 4
        Else
            vprBarCodeSts = CInt(Val(Trim(mac_PrintData(0))))
        End If
        vstrBarCodeData = Trim(mac_PrintData(1))
        ' Symbology names map to the numeric codes listed here. Names that are not listed fall
        ' through to Val.
        If (mac_PrintData(2) = "PTR_BCS_UPCA") Then
            vprBarCodeSymbol = 101
        ElseIf (mac_PrintData(2) = "PTR_BCS_UPCE") Then
            vprBarCodeSymbol = 102
        ElseIf (mac_PrintData(2) = "PTR_BCS_JAN8") Then
            vprBarCodeSymbol = 103
        ElseIf (mac_PrintData(2) = "PTR_BCS_EAN8") Then
            ' JAN8 and EAN8 share code 103, and JAN13 and EAN13 share 104, so either spelling
            ' gives the same barcode.
            vprBarCodeSymbol = 103
        ElseIf (mac_PrintData(2) = "PTR_BCS_JAN13") Then
            vprBarCodeSymbol = 104
        ElseIf (mac_PrintData(2) = "PTR_BCS_EAN13") Then
            vprBarCodeSymbol = 104
        ElseIf (mac_PrintData(2) = "PTR_BCS_TF") Then
            vprBarCodeSymbol = 105
        ElseIf (mac_PrintData(2) = "PTR_BCS_ITF") Then
            vprBarCodeSymbol = 106
        ElseIf (mac_PrintData(2) = "PTR_BCS_Codabar") Then
            vprBarCodeSymbol = 107
        ElseIf (mac_PrintData(2) = "PTR_BCS_Code39") Then
            vprBarCodeSymbol = 108
        ElseIf (mac_PrintData(2) = "PTR_BCS_Code93") Then
            vprBarCodeSymbol = 109
        ElseIf (mac_PrintData(2) = "PTR_BCS_Code128") Then
            vprBarCodeSymbol = 110
            ' 2007 Chg-Str (Add OP15.0)
        ElseIf (mac_PrintData(2) = "PTR_BCS_Code128_Parsed") Then
            vprBarCodeSymbol = 123
            ' 2007 Chg-END
        ElseIf (mac_PrintData(2) = "PTR_BCS_UPCA_S") Then
            vprBarCodeSymbol = 111
        ElseIf (mac_PrintData(2) = "PTR_BCS_UPCE_S") Then
            vprBarCodeSymbol = 112
        ElseIf (mac_PrintData(2) = "PTR_BCS_UPCD1") Then
            vprBarCodeSymbol = 113
        ElseIf (mac_PrintData(2) = "PTR_BCS_UPCD2") Then
            vprBarCodeSymbol = 114
        ElseIf (mac_PrintData(2) = "PTR_BCS_UPCD3") Then
            vprBarCodeSymbol = 115
        ElseIf (mac_PrintData(2) = "PTR_BCS_UPCD4") Then
            vprBarCodeSymbol = 116
        ElseIf (mac_PrintData(2) = "PTR_BCS_UPCD5") Then
            vprBarCodeSymbol = 117
        ElseIf (mac_PrintData(2) = "PTR_BCS_EAN8_S") Then
            vprBarCodeSymbol = 118
        ElseIf (mac_PrintData(2) = "PTR_BCS_EAN13_S") Then
            vprBarCodeSymbol = 119
        ElseIf (mac_PrintData(2) = "PTR_BCS_EAN128") Then
            vprBarCodeSymbol = 120
        ElseIf (mac_PrintData(2) = "PTR_BCS_OCRA") Then
            vprBarCodeSymbol = 121
        ElseIf (mac_PrintData(2) = "PTR_BCS_OCRB") Then
            vprBarCodeSymbol = 122
            ' 2007 Chg-Str (Add OP17.0)
        ElseIf (mac_PrintData(2) = "PTR_BCS_PDF417") Then
            vprBarCodeSymbol = 201
        ElseIf (mac_PrintData(2) = "PTR_BCS_MAXICODE") Then
            vprBarCodeSymbol = 202
            ' 2007 Chg-End
        ElseIf (mac_PrintData(2) = "PTR_BCS_OTHER") Then
            vprBarCodeSymbol = 501
        Else
            ' A numeric symbology such as "110" is used as given; text with no leading number
            ' gives 0.
            vprBarCodeSymbol = Val(Trim(mac_PrintData(2)))
        End If
        ' Height and width are always numeric: Val reads the leading number and CInt rounds it.
        vprBarCodeHeight = CInt(Val(Trim(mac_PrintData(3))))
        vprBarCodeWidth = CInt(Val(Trim(mac_PrintData(4))))

        ' The named alignments map to -1, -2 and -3. A plain number passes through, so "40" gives
        ' 40.
        If (mac_PrintData(5) = "PTR_BC_LEFT") Then
            vprBarCodeAlign = -1
        ElseIf (mac_PrintData(5) = "PTR_BC_CENTER") Then
            vprBarCodeAlign = -2
        ElseIf (mac_PrintData(5) = "PTR_BC_RIGHT") Then
            vprBarCodeAlign = -3
        Else
            vprBarCodeAlign = CInt(Val(Trim(mac_PrintData(5))))
        End If

        ' The named text positions map to -11, -12 and -13. Other values come from Val, with 0
        ' when there is no leading number.
        If (mac_PrintData(6) = "PTR_BC_TEXT_NONE") Then
            vprBarCodeText = -11
        ElseIf (mac_PrintData(6) = "PTR_BC_TEXT_ABOVE") Then
            vprBarCodeText = -12
        ElseIf (mac_PrintData(6) = "PTR_BC_TEXT_BELOW") Then
            vprBarCodeText = -13
        Else
            vprBarCodeText = CInt(Val(Trim(mac_PrintData(6))))
        End If


        Try
            OposModule.fMainForm.dicErrCode(0).ResultCode = 0
            OposModule.fMainForm.dicErrCode(0).ResultCodeExtended = 0
            ' The station and symbology are passed as integers and converted implicitly to the
            ' enum parameters under Option Strict Off.
            PosPrint.PrintBarCode(vprBarCodeSts, vstrBarCodeData, vprBarCodeSymbol, vprBarCodeHeight, vprBarCodeWidth, vprBarCodeAlign, vprBarCodeText)
        Catch posEx
            OposModule.fMainForm.dicErrCode(0).ResultCode = posEx.ErrorCode
            OposModule.fMainForm.dicErrCode(0).ResultCodeExtended = posEx.ErrorCodeExtended
        End Try
        nVal = OposModule.fMainForm.dicErrCode(0).ResultCode
        nExCode = OposModule.fMainForm.dicErrCode(0).ResultCodeExtended

        ' # Macro CallBack Event System Process
        strLogIt = "_PrintBarCode Method"
        Call LogDisp(strLogIt, strLogForm, Str(nVal), (nExCode).ToString)
    End Sub
#End Region

#Region "Macro Global Variable"
    ''' <summary>
    ''' Grows with each error-5 report from Mac_FileRead and is copied whole into the macro log text
    ''' box. Nothing in these subs clears it.
    ''' </summary>
    Public LogBuff As String
    Public PriVersion As Integer
    Public DraVersion As Integer

    Public StatusData As StatusDataType
    ''' <summary>
    ''' Filled by Mac_FileRead. Only indices up to its return value hold commands; a trailing slot
    ''' may be empty.
    ''' </summary>
    Public MacroData() As MacroDataType
    Public MacroFile() As MacroFileType
#End Region
#Region "Barcode Properties DataArray"
    ''' <summary>
    ''' The bound of 30 gives 31 elements, indices 0 to 30.
    ''' </summary>
    Public BarcodeData(30) As BarcodeType
#End Region

#Region "Printer Properties DataArray"
    ''' <summary>
    ''' The bound of 130 gives 131 elements, indices 0 to 130.
    ''' </summary>
    Public PrinterPropertyData(130) As PropertyDataType
#End Region

#Region "Drawer Properties DataArray"
    ''' <summary>
    ''' The bound of 30 gives 31 elements, indices 0 to 30.
    ''' </summary>
    Public DrawerPropertyData(30) As PropertyDataType
#End Region

End Module
