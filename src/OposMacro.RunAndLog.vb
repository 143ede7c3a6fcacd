' Runs a macro file of device commands against the test forms' printer, cash drawer and line
' display, and keeps a running macro log. Mac_MacroStart has Mac_FileRead load the file into the
' shared MacroData records, then walks them in file order and hands each record to the handler
' named by its ProcessName. The handlers report through LogDisp and the logging commands here. Log
' output goes two ways: the shared LogBuff string, which is copied into the macro log window's
' text box, and the comOposLog file channel 2, whose target file Mac_LogFile selects. Text for
' that channel is staged in the shared comOposLog.Outlog_2 field, which each routine resets or
' overwrites before writing.
Partial Module OposMacro

    ''' <summary>
    ''' Pairs a macro file's bare name with its path, kept as two separate strings.
    ''' </summary>
    Structure MacroFileType
        Dim FileName As String
        Dim FilePath As String
    End Structure


    ''' <summary>
    ''' Describes one barcode symbology with a display name, a numeric code and a symbol string.
    ''' </summary>
    Structure BarcodeType
        Public TypeName_Renamed As String
        Public TypeCode As Short
        Public TypeSymbol As String
    End Structure

    ''' <summary>
    ''' Holds a property name and its value, each with a companion Cont string alongside.
    ''' </summary>
    Structure PropertyDataType
        Dim PropertyName As String
        Dim PropertyCont As String
        Dim PropertyValue As String
        Dim PropertyValueCont As String
    End Structure

    ''' <summary>
    ''' Holds one Integer per device status condition, covering power, cover, drawer and near-end or
    ''' empty paper on the journal, receipt and slip stations.
    ''' </summary>
    Structure StatusDataType
        Dim PowerState As Integer
        Dim CoverOpen As Integer
        Dim DrawerPowerState As Integer
        Dim DrawerOpened As Integer
        Dim JrnNearEnd As Integer
        Dim RecNearEnd As Integer
        Dim SlpNearEnd As Integer

        Dim JrnEmpty As Integer
        Dim RecEmpty As Integer
        Dim SlpEmpty As Integer
    End Structure

    ''' <summary>
    ''' Executes a macro file one record at a time, synchronously and in file order, so each command
    ''' runs only after the previous handler returns.
    ''' </summary>
    Public Sub Mac_MacroStart(ByRef MacroPath As String)
        ' Mac_FileRead returns the highest filled index of MacroData, not a count. If it returns
        ' -1, the loop below never runs and nothing is executed.
        Dim intMaxIndex As Short = Mac_FileRead(MacroPath)
        Dim intIndex As Short
        ' Each record is matched against the command names below. A record whose ProcessName
        ' matches none of them is skipped with no call and no log entry.
        For intIndex = 0 To intMaxIndex
            ' Commands that apply to any device pass the record's ObjectType so the handler can
            ' pick printer, drawer or display. Single-value commands receive only aData(0).
            If MacroData(intIndex).ProcessName = "Open" Then
                Mac_Open(MacroData(intIndex).ObjectType, MacroData(intIndex).aData(0))
            ElseIf MacroData(intIndex).ProcessName = "Claim" Then
                Mac_Claim(MacroData(intIndex).ObjectType, MacroData(intIndex).aData(0))
            ElseIf MacroData(intIndex).ProcessName = "Release" Then
                Mac_Release(MacroData(intIndex).ObjectType)
            ElseIf MacroData(intIndex).ProcessName = "Close" Then
                Mac_Close(MacroData(intIndex).ObjectType)
            ElseIf MacroData(intIndex).ProcessName = "CheckHealth" Then
                Mac_CheckHealth(MacroData(intIndex).ObjectType, MacroData(intIndex).aData(0))
            ElseIf MacroData(intIndex).ProcessName = "ClearOutput" Then
                Mac_ClearOutput(MacroData(intIndex).ObjectType)
            ElseIf MacroData(intIndex).ProcessName = "DeviceEnabled" Then
                Mac_DeviceEnabled(MacroData(intIndex).ObjectType, MacroData(intIndex).aData(0))
            ElseIf MacroData(intIndex).ProcessName = "BinaryConversion" Then
                Mac_BinaryConversion(MacroData(intIndex).ObjectType, MacroData(intIndex).aData(0))
            ElseIf MacroData(intIndex).ProcessName = "FreezeEvents" Then
                Mac_FreezeEvents(MacroData(intIndex).ObjectType, MacroData(intIndex).aData(0))
            ElseIf MacroData(intIndex).ProcessName = "PowerNotify" Then
                Mac_PowerNotify(MacroData(intIndex).ObjectType, MacroData(intIndex).aData(0))
            ElseIf MacroData(intIndex).ProcessName = "CharacterSet" Then
                Mac_CharacterSet(MacroData(intIndex).ObjectType, MacroData(intIndex).aData(0))
            ElseIf MacroData(intIndex).ProcessName = "BeginInsertion" Then
                ' From here on, printer-only commands omit ObjectType because the handler already
                ' knows its device.
                Mac_BeginInsertion(MacroData(intIndex).aData(0))
            ElseIf MacroData(intIndex).ProcessName = "BeginRemoval" Then
                Mac_BeginRemoval(MacroData(intIndex).aData(0))
            ElseIf MacroData(intIndex).ProcessName = "ChangePrintSide" Then
                Mac_ChangePrintSide(MacroData(intIndex).aData(0))
            ElseIf MacroData(intIndex).ProcessName = "CutPaper" Then
                Mac_CutPaper(MacroData(intIndex).aData(0))
            ElseIf MacroData(intIndex).ProcessName = "EndInsertion" Then
                Mac_EndInsertion()
            ElseIf MacroData(intIndex).ProcessName = "EndRemoval" Then
                Mac_EndRemoval()
            ElseIf MacroData(intIndex).ProcessName = "MarkFeed" Then
                ' Multi-argument commands get the whole aData array and take their own fields from
                ' it.
                Mac_MarkFeed(MacroData(intIndex).aData)
            ElseIf MacroData(intIndex).ProcessName = "PrintBarCode" Then
                Mac_PrintBarCode(MacroData(intIndex).aData)
            ElseIf MacroData(intIndex).ProcessName = "PrintBitmap" Then
                Mac_PrintBitmap(MacroData(intIndex).aData)
            ElseIf MacroData(intIndex).ProcessName = "PrintImmediate" Then
                Mac_PrintImmediate(MacroData(intIndex).aData)
            ElseIf MacroData(intIndex).ProcessName = "PrintNormal" Then
                Mac_PrintNormal(MacroData(intIndex).aData)
            ElseIf MacroData(intIndex).ProcessName = "PrintTwoNormal" Then
                Mac_PrintTwoNormal(MacroData(intIndex).aData)
            ElseIf MacroData(intIndex).ProcessName = "RotatePrint" Then
                Mac_RotatePrint(MacroData(intIndex).aData)
            ElseIf MacroData(intIndex).ProcessName = "SetBitmap" Then
                Mac_SetBitmap(MacroData(intIndex).ObjectType, MacroData(intIndex).aData)
            ElseIf MacroData(intIndex).ProcessName = "SetLogo" Then
                Mac_SetLogo(MacroData(intIndex).aData)
            ElseIf MacroData(intIndex).ProcessName = "TransactionPrint" Then
                Mac_TransactionPrint(MacroData(intIndex).aData)
            ElseIf MacroData(intIndex).ProcessName = "ValidateData" Then
                Mac_ValidateData(MacroData(intIndex).aData)
            ElseIf MacroData(intIndex).ProcessName = "AsyncMode" Then
                Mac_AsyncMode(MacroData(intIndex).ObjectType, MacroData(intIndex).aData(0))
            ElseIf MacroData(intIndex).ProcessName = "CartridgeNotify" Then
                Mac_CartridgeNotify(MacroData(intIndex).aData(0))
            ElseIf MacroData(intIndex).ProcessName = "FlagWhenIdle" Then
                Mac_FlagWhenIdle(MacroData(intIndex).aData(0))
            ElseIf MacroData(intIndex).ProcessName = "JrnCurrentCartridge" Then
                Mac_JrnCurrentCartridge(MacroData(intIndex).aData(0))
            ElseIf MacroData(intIndex).ProcessName = "JrnLetterQuality" Then
                Mac_JrnLetterQuality(MacroData(intIndex).aData(0))
            ElseIf MacroData(intIndex).ProcessName = "JrnLineChars" Then
                Mac_JrnLineChars(MacroData(intIndex).aData(0))
            ElseIf MacroData(intIndex).ProcessName = "JrnLineHeight" Then
                Mac_JrnLineHeight(MacroData(intIndex).aData(0))
            ElseIf MacroData(intIndex).ProcessName = "JrnLineSpacing" Then
                Mac_JrnLineSpacing(MacroData(intIndex).aData(0))
            ElseIf MacroData(intIndex).ProcessName = "MapMode" Then
                Mac_MapMode(MacroData(intIndex).aData(0))
            ElseIf MacroData(intIndex).ProcessName = "RecCurrentCartridge" Then
                Mac_RecCurrentCartridge(MacroData(intIndex).aData(0))
            ElseIf MacroData(intIndex).ProcessName = "RecLetterQuality" Then
                Mac_RecLetterQuality(MacroData(intIndex).aData(0))
            ElseIf MacroData(intIndex).ProcessName = "RecLineChars" Then
                Mac_RecLineChars(MacroData(intIndex).aData(0))
            ElseIf MacroData(intIndex).ProcessName = "RecLineHeight" Then
                Mac_RecLineHeight(MacroData(intIndex).aData(0))
            ElseIf MacroData(intIndex).ProcessName = "RecLineSpacing" Then
                Mac_RecLineSpacing(MacroData(intIndex).aData(0))
            ElseIf MacroData(intIndex).ProcessName = "RotateSpecial" Then
                Mac_RotateSpecial(MacroData(intIndex).aData(0))
            ElseIf MacroData(intIndex).ProcessName = "SlpCurrentCartridge" Then
                Mac_SlpCurrentCartridge(MacroData(intIndex).aData(0))
            ElseIf MacroData(intIndex).ProcessName = "SlpLetterQuality" Then
                Mac_SlpLetterQuality(MacroData(intIndex).aData(0))
            ElseIf MacroData(intIndex).ProcessName = "SlpLineChars" Then
                Mac_SlpLineChars(MacroData(intIndex).aData(0))
            ElseIf MacroData(intIndex).ProcessName = "SlpLineHeight" Then
                Mac_SlpLineHeight(MacroData(intIndex).aData(0))
            ElseIf MacroData(intIndex).ProcessName = "SlpLineSpacing" Then
                Mac_SlpLineSpacing(MacroData(intIndex).aData(0))
            ElseIf MacroData(intIndex).ProcessName = "OpenDrawer" Then
                Mac_OpenDrawer()
            ElseIf MacroData(intIndex).ProcessName = "WaitForDrawerClose" Then
                Mac_WaitForDrawerClose(MacroData(intIndex).aData)
            ElseIf MacroData(intIndex).ProcessName = "BlinkRate" Then
                Mac_BlinkRate(MacroData(intIndex).aData(0))
            ElseIf MacroData(intIndex).ProcessName = "CurrentWindow" Then
                Mac_CurrentWindow(MacroData(intIndex).aData(0))
            ElseIf MacroData(intIndex).ProcessName = "CursorColumn" Then
                Mac_CursorColumn(MacroData(intIndex).aData(0))
            ElseIf MacroData(intIndex).ProcessName = "CursorRow" Then
                Mac_CursorRow(MacroData(intIndex).aData(0))
            ElseIf MacroData(intIndex).ProcessName = "CursorType" Then
                Mac_CursorType(MacroData(intIndex).aData(0))
            ElseIf MacroData(intIndex).ProcessName = "CursorUpdate" Then
                Mac_CursorUpdate(MacroData(intIndex).aData(0))
            ElseIf MacroData(intIndex).ProcessName = "DeviceBrightness" Then
                Mac_DeviceBrightness(MacroData(intIndex).aData(0))
            ElseIf MacroData(intIndex).ProcessName = "InterCharacterWait" Then
                Mac_InterCharacterWait(MacroData(intIndex).aData(0))
            ElseIf MacroData(intIndex).ProcessName = "MapCharacterSet" Then
                Mac_MapCharacterSet(MacroData(intIndex).ObjectType, MacroData(intIndex).aData(0))
            ElseIf MacroData(intIndex).ProcessName = "MarqueeFormat" Then
                Mac_MarqueeFormat(MacroData(intIndex).aData(0))
            ElseIf MacroData(intIndex).ProcessName = "MarqueeRepeatWait" Then
                Mac_MarqueeRepeatWait(MacroData(intIndex).aData(0))
            ElseIf MacroData(intIndex).ProcessName = "MarqueeType" Then
                Mac_MarqueeType(MacroData(intIndex).aData(0))
            ElseIf MacroData(intIndex).ProcessName = "MarqueeUnitWait" Then
                Mac_MarqueeUnitWait(MacroData(intIndex).aData(0))
            ElseIf MacroData(intIndex).ProcessName = "ScreenMode" Then
                Mac_ScreenMode(MacroData(intIndex).aData(0))
            ElseIf MacroData(intIndex).ProcessName = "ClearText" Then
                Mac_ClearText()
            ElseIf MacroData(intIndex).ProcessName = "CreateWindow" Then
                Mac_CreateWindow(MacroData(intIndex).aData)
            ElseIf MacroData(intIndex).ProcessName = "DefineGlyph" Then
                Mac_DefineGlyph(MacroData(intIndex).aData)
            ElseIf MacroData(intIndex).ProcessName = "DestroyWindow" Then
                Mac_DestroyWindow()
            ElseIf MacroData(intIndex).ProcessName = "DisplayBitmap" Then
                Mac_DisplayBitmap(MacroData(intIndex).aData)
            ElseIf MacroData(intIndex).ProcessName = "DisplayText" Then
                Mac_DisplayText(MacroData(intIndex).aData)
            ElseIf MacroData(intIndex).ProcessName = "DisplayTextAt" Then
                Mac_DisplayTextAt(MacroData(intIndex).aData)
            ElseIf MacroData(intIndex).ProcessName = "ReadCharacterAtCursor" Then
                Mac_ReadCharacterAtCursor()
            ElseIf MacroData(intIndex).ProcessName = "RefreshWindow" Then
                Mac_RefreshWindow(MacroData(intIndex).aData)
            ElseIf MacroData(intIndex).ProcessName = "ScrollText" Then
                Mac_ScrollText(MacroData(intIndex).aData)
            ElseIf MacroData(intIndex).ProcessName = "SetDescriptor" Then
                Mac_SetDescriptor(MacroData(intIndex).aData)
            ElseIf MacroData(intIndex).ProcessName = "LookUpProperty" Then
                Mac_LookUpProperty(MacroData(intIndex).ObjectType, MacroData(intIndex).aData(0))
            ElseIf MacroData(intIndex).ProcessName = "PrintMessage" Then
                Mac_PrintMessage(MacroData(intIndex).aData(0))
            ElseIf MacroData(intIndex).ProcessName = "Pause" Then
                Mac_Pause(MacroData(intIndex).aData)
            ElseIf MacroData(intIndex).ProcessName = "LogFile" Then
                Mac_LogFile(MacroData(intIndex).aData(0))
            ElseIf MacroData(intIndex).ProcessName = "LOGProperty" Then
                Mac_LogProperty(MacroData(intIndex).ObjectType)
            ElseIf MacroData(intIndex).ProcessName = "OutLog" Then
                Mac_OutLog(MacroData(intIndex).aData(0))
            End If
        Next intIndex
    End Sub

    ''' <summary>
    ''' Records one operation result twice, in two formats. The window line carries a time stamp and
    ''' uses the label Result-&gt;, while the file line has no time stamp and uses Return Code-&gt;.
    ''' For example, name Open with ret 0 and the other arguments empty gives "&lt;time&gt; Open:
    ''' Result-&gt; 0" on screen and "Open: Return Code-&gt;0" in the file. An empty argument leaves
    ''' its whole segment out.
    ''' </summary>
    Public Sub LogDisp(ByRef logstr_name As String, ByRef logstr_ret As String, ByRef logstr_Res As String, ByRef ex_code As String)
        ' The time is formatted with the current culture's long time pattern.
        Dim strLog As String = DateTime.Now.ToLongTimeString().ToString() & " "
        strLog = strLog & logstr_name & ":"
        ' Outlog_2 is overwritten here rather than appended to, so any text left from an earlier
        ' call is discarded.
        comOposLog.Outlog_2 = logstr_name & ":"
        If logstr_ret <> "" Then
            strLog = strLog & " Result-> " & logstr_ret
            comOposLog.Outlog_2 = comOposLog.Outlog_2 & " Return Code->" & logstr_ret
        End If
        If logstr_Res <> "" Then
            ' Val reads only the leading number of the text, so "106" becomes 106. That number is
            ' looked up in OposErrorContents so the log shows the error text rather than the raw
            ' code. Val returns 0 for text with no leading digits.
            strLog = strLog & " ErrorCode-> " & OposReturnValueResulCode.OposErrorContents(CInt(Val(logstr_Res)))
            comOposLog.Outlog_2 = comOposLog.Outlog_2 & " ErrorCode-> " & OposReturnValueResulCode.OposErrorContents(CInt(Val(logstr_Res)))
        End If
        If ex_code <> "" Then
            strLog = strLog & " Ex->" & ex_code
            comOposLog.Outlog_2 = comOposLog.Outlog_2 & " Ex->" & ex_code
        End If
        strLog &= vbCrLf
        comOposLog.Outlog_2 &= vbCrLf
        ' LogBuff only grows. The whole buffer is copied into the text box on each call, so the
        ' window always shows the complete history.
        LogBuff &= strLog
        fMainForm.frmMacroLog.txtMacrolog.Text = LogBuff
        ' Channel 2 is the macro log channel that Mac_LogFile configures.
        Call comOposLog.comOutLogFile(2, comOposLog.Outlog_2)
    End Sub

    ''' <summary>
    ''' Selects the channel 2 log file for the macro run.
    ''' </summary>
    Public Sub Mac_LogFile(ByRef Fname As String)
        ' An empty name is passed through unchanged, leaving comSetLogFile to decide how to handle
        ' no file.
        If Fname = "" Then
            Call comOposLog.comSetLogFile(Fname, 2)
        Else
            ' The name is joined directly to the application directory with no separator inserted,
            ' so it needs a leading backslash. For example, \run.log gives <appdir>\run.log.
            Call comOposLog.comSetLogFile(My.Application.Info.DirectoryPath & Fname, 2)
        End If
    End Sub

    ''' <summary>
    ''' Writes the current property values of the device selected on the matching test form to the
    ''' channel 2 log. The device must be named Printer, Drawer or LDisplay, after trimming. Any
    ''' other name writes nothing.
    ''' </summary>
    Public Sub Mac_LogProperty(ByRef mac_ObjectType As String)
        Dim objwkdrawer As Microsoft.PointOfService.CashDrawer
        Dim intdrawerindex As Short
        Dim strDrawerName As String
        Dim intdisplayindex As Short
        Dim objwkdisplay As Microsoft.PointOfService.LineDisplay
        Dim strDisplayName As String
        Dim objPrinter As Microsoft.PointOfService.PosPrinter
        Dim intprinterindex As Short
        Dim strprinterName As String
        Try
            ' Outlog_2 is cleared so that only this property dump is written.
            comOposLog.Outlog_2 = ""
            If Trim(mac_ObjectType) = "Printer" Then
                ' The selected entry in the form's device combo box, whose element index is 0 for
                ' the printer, 1 for the drawer and 2 for the display, is turned into a physical
                ' device name through the form's list dictionary.
                intprinterindex = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
                strprinterName = fMainForm.frmOposPrinter.dicPrinterlist(intprinterindex)
                'Oposdeviceに設定されている物理プリンター名にてPrinter Objectの存在チェック
                If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or Not fMainForm.frmOposPrinter.dicPrinter.ContainsKey(strprinterName) Then
                    fMainForm.posPrinterDic(strprinterName)
                    fMainForm.errCodeDic()
                End If
                objPrinter = fMainForm.frmOposPrinter.dicPrinter.Item(strprinterName)
                ' Properties are read only when the device is not Closed. A closed device still
                ' causes a write below, but with empty text.
                If fMainForm.frmOposPrinter.dicPrinter.Count > 0 And _
                   fMainForm.frmOposPrinter.dicPrinter.ContainsKey(strprinterName) AndAlso _
                   CType(fMainForm.frmOposPrinter.dicPrinter.Item(strprinterName), Microsoft.PointOfService.PosCommon).State <> Microsoft.PointOfService.ControlState.Closed Then
                    comOposLog.comGetPrinterProperty(objPrinter, comOposLog.Outlog_2)
                End If
                Call comOposLog.comOutLogFile(2, comOposLog.Outlog_2)
            ElseIf Trim(mac_ObjectType) = "Drawer" Then
                intdrawerindex = fMainForm.frmOposDrawer.cmbDeviceName(1).SelectedIndex
                strDrawerName = fMainForm.frmOposDrawer.dicDrawerlist(intdrawerindex)

                'Oposdeviceに設定されている物理ドロア名にてDrawer Objectの存在チェック
                If fMainForm.frmOposDrawer.dicDrawer.Count <= 0 Or Not fMainForm.frmOposDrawer.dicDrawer.ContainsKey(strDrawerName) Then
                    fMainForm.cashDrawerDic(strDrawerName)
                    fMainForm.errCodeDic()
                End If
                objwkdrawer = fMainForm.frmOposDrawer.dicDrawer.Item(strDrawerName)

                If fMainForm.frmOposDrawer.dicDrawer.Count > 0 And _
                   fMainForm.frmOposDrawer.dicDrawer.ContainsKey(strDrawerName) AndAlso _
                   CType(objwkdrawer, Microsoft.PointOfService.PosCommon).State <> Microsoft.PointOfService.ControlState.Closed Then
                    comOposLog.comGetDrawerProperty(objwkdrawer, comOposLog.Outlog_2)
                End If
                Call comOposLog.comOutLogFile(2, comOposLog.Outlog_2)
            ElseIf Trim(mac_ObjectType) = "LDisplay" Then
                ' The display branch follows the same steps, using combo element 2 and the line
                ' display dictionaries.
                intdisplayindex = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
                strDisplayName = fMainForm.frmOposLDisplay.diclDisplaylist(intdisplayindex)

                'Oposdeviceに設定されている物理ディスプレイ名にてLine Display Object の存在チェック
                If fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or Not fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(strDisplayName) Then
                    Call fMainForm.LinedisplayDic(strDisplayName)
                    Call fMainForm.errCodeDic()
                End If
                objwkdisplay = fMainForm.frmOposLDisplay.diclDisplay.Item(strDisplayName)

                If fMainForm.frmOposLDisplay.diclDisplay.Count > 0 And _
                   fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(strDisplayName) AndAlso _
                   CType(objwkdisplay, Microsoft.PointOfService.PosCommon).State <> Microsoft.PointOfService.ControlState.Closed Then
                    comOposLog.comGetDisplayProperty(objwkdisplay, comOposLog.Outlog_2)
                End If
                Call comOposLog.comOutLogFile(2, comOposLog.Outlog_2)
            End If
        Catch ex As Microsoft.PointOfService.PosControlException
            If Trim(mac_ObjectType) = "Printer" Then
                fMainForm.dicErrCode.Item(0).ResultCode = ex.ErrorCode
                fMainForm.dicErrCode.Item(0).ResultCodeExtended = ex.ErrorCodeExtended
            ElseIf Trim(mac_ObjectType) = "Drawer" Then
                fMainForm.dicErrCode.Item(1).ResultCode = ex.ErrorCode
                fMainForm.dicErrCode.Item(1).ResultCodeExtended = ex.ErrorCodeExtended
            ElseIf Trim(mac_ObjectType) = "LDisplay" Then
                fMainForm.dicErrCode.Item(2).ResultCode = ex.ErrorCode
                fMainForm.dicErrCode.Item(2).ResultCodeExtended = ex.ErrorCodeExtended
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Writes a macro-supplied line of free text to both the log file and the log window.
    ''' </summary>
    Public Sub Mac_OutLog(ByRef OutData As String)
        comOposLog.Outlog_2 = ""
        ' Unlike LogDisp, no time stamp or label is added, and the same text goes to both outputs.
        ' Each call produces exactly one line ended by CRLF.
        comOposLog.Outlog_2 = comOposLog.Outlog_2 & OutData & vbCrLf
        Call comOposLog.comOutLogFile(2, comOposLog.Outlog_2)
        ' The text is appended to the shared buffer only after the file write, so the window and
        ' the file receive identical text.
        LogBuff &= comOposLog.Outlog_2
        fMainForm.frmMacroLog.txtMacrolog.Text = LogBuff
    End Sub


End Module
