Imports Microsoft.PointOfService

''' <summary>
''' Turns POS device result codes into readable text and records an outcome in two places: a
''' time-stamped line added to the Results list on the main form's results window, and a line handed
''' to comOposLog.comOutLogFile. OposResult and CheckHealthResult build the same text for both
''' places. They store the log copy in the shared Outlog_1 before the log call reads it, and both
''' use OposErrorContents for the name part. Device classes arrive as the short codes PRN, DRW and
''' DSP, which choose the log prefix and, in OposResult, the dicErrCode entry whose codes are shown.
''' </summary>
Module OposReturnValueResulCode
    '/***************************************************************************
    '*    Outlog  Error  Coutents
    '***************************************************************************/
    Public Function OposErrorContents(ByRef Result As Integer) As String
        ' Result is compared with each listed ErrorCode member in turn, and the first match
        ' returns its fixed name; the argument is only read, even though it is passed ByRef.
        Select Case Result
            Case ErrorCode.Success
                OposErrorContents = "OposSuccess"
            Case ErrorCode.Closed
                OposErrorContents = "OposEClosed"
            Case ErrorCode.Claimed
                OposErrorContents = "OposEClaimed"
            Case ErrorCode.NotClaimed
                OposErrorContents = "OposENotclaimed"
            Case ErrorCode.NoService
                OposErrorContents = "OposENoservice"
            Case ErrorCode.Disabled
                OposErrorContents = "OposEDisabled"
            Case ErrorCode.Illegal
                OposErrorContents = "OposEIllegal"
            Case ErrorCode.NoHardware
                OposErrorContents = "OposENohardware"
            Case ErrorCode.Offline
                OposErrorContents = "OposEOffline"
            Case ErrorCode.NoExist
                OposErrorContents = "OposENoexist"
            Case ErrorCode.Exists
                OposErrorContents = "OposEExists"
            Case ErrorCode.Failure
                OposErrorContents = "OposEFailure"
            Case ErrorCode.Timeout
                OposErrorContents = "OposETimeout"
            Case ErrorCode.Busy
                OposErrorContents = "OposEBusy"
            Case ErrorCode.Extended
                OposErrorContents = "OposEExtended"
            Case Else
                ' A code outside the listed members comes back as its digits, so a value of 9999
                ' returns "9999" instead of a name.
                OposErrorContents = CStr(Result)
        End Select
    End Function

    '/***************************************************************************
    '*   Output Opos common Error  Common code
    '***************************************************************************/
    Public Sub OposResult(ByRef strDeviceClassName As String, ByRef strMethodName As String, ByRef lngResult As Integer, ByRef intNotifyMode As Short)

        ' Mode 0 reports only the returned code; mode 1 also appends the error code and extended
        ' code held for the device class.
        Select Case intNotifyMode
            Case 0
                ' Str$ turns the code into text that is converted back to Integer for
                ' OposErrorContents; Str$ keeps a leading space for non-negative values, so a code
                ' of 0 shows as "[ 0]".
                OposModule.fMainForm.frmOposResults.Results.Items.Add(TimeOfDay & " " & strMethodName & "-> " & OposReturnValueResulCode.OposErrorContents(Str$(lngResult)) & "[" & Str$(lngResult) & "]")
                'OutLogFile
                Outlog_1 = strMethodName & "-> " & OposReturnValueResulCode.OposErrorContents(Str$(lngResult)) & "[" & Str$(lngResult) & "]" & vbCrLf
            Case 1
                ' Each class code reads a fixed dicErrCode index: PRN reads entry 0, DRW reads
                ' entry 1 and DSP reads entry 2. The matching entry must therefore be present and
                ' filled before this call.
                Select Case strDeviceClassName
                    Case "PRN"          '2010.07.02        OposSample1.0Version Start
                        ' The list line and the log line differ only in the time-stamp prefix, the
                        ' class word in front of the log text and the CRLF at the end of the log
                        ' text.
                        OposModule.fMainForm.frmOposResults.Results.Items.Add(TimeOfDay & " " & strMethodName & "-> " & OposReturnValueResulCode.OposErrorContents(Str$(lngResult)) & "[" & Str$(lngResult) & "]" & "::EC=" & OposModule.fMainForm.dicErrCode(0).ResultCode & " EX=" & OposModule.fMainForm.dicErrCode(0).ResultCodeExtended.ToString)
                        'OutLogFile
                        Outlog_1 = "PRINTER " & strMethodName & "-> " & OposReturnValueResulCode.OposErrorContents(Str$(lngResult)) & "[" & Str$(lngResult) & "]" & "::EC=" & OposModule.fMainForm.dicErrCode(0).ResultCode & " EX=" & OposModule.fMainForm.dicErrCode(0).ResultCodeExtended.ToString & vbCrLf
                    Case "DRW"
                        OposModule.fMainForm.frmOposResults.Results.Items.Add(TimeOfDay & " " & strMethodName & "-> " & OposReturnValueResulCode.OposErrorContents(Str$(lngResult)) & "[" & Str$(lngResult) & "]" & "::EC=" & OposModule.fMainForm.dicErrCode(1).ResultCode & " EX=" & OposModule.fMainForm.dicErrCode(1).ResultCodeExtended.ToString)
                        'OutLogFile
                        Outlog_1 = "DRAWER " & strMethodName & "-> " & OposReturnValueResulCode.OposErrorContents(Str$(lngResult)) & "[" & Str$(lngResult) & "]" & "::EC=" & OposModule.fMainForm.dicErrCode(1).ResultCode & " EX=" & OposModule.fMainForm.dicErrCode(1).ResultCodeExtended.ToString & vbCrLf
                    Case "DSP"
                        OposModule.fMainForm.frmOposResults.Results.Items.Add(TimeOfDay & " " & strMethodName & "-> " & OposReturnValueResulCode.OposErrorContents(Str$(lngResult)) & "[" & Str$(lngResult) & "]" & "::EC=" & OposModule.fMainForm.dicErrCode(2).ResultCode & " EX=" & OposModule.fMainForm.dicErrCode(2).ResultCodeExtended.ToString)
                        'OutLogFile
                        Outlog_1 = "DISPLAY " & strMethodName & "-> " & OposReturnValueResulCode.OposErrorContents(Str$(lngResult)) & "[" & Str$(lngResult) & "]" & "::EC=" & OposModule.fMainForm.dicErrCode(2).ResultCode & " EX=" & OposModule.fMainForm.dicErrCode(2).ResultCodeExtended.ToString & vbCrLf
                    ' An unknown class code returns here, so nothing reaches the list or the log
                    ' file.
                    Case Else
                        Exit Sub
                        '2010.07.02       OposSample1.0Version END  
                End Select
        End Select

        ' For mode 0 or a known class, the branch above has just set Outlog_1. The log therefore
        ' receives the same result text that was added to the list.
        Call comOposLog.comOutLogFile(1, Outlog_1)
    End Sub

    '/***************************************************************************
    '*     Self Test Output log
    '***************************************************************************/
    Public Sub CheckHealthResult(ByRef strDeviceClassName As String, ByRef strMethodName As String, ByRef errCode As Integer, ByRef exCode As Integer, ByRef sResult As String)

        ' Only the printer and display classes produce a health-check line; DRW or any other class
        ' leaves through Case Else, so nothing is shown or logged.
        Select Case strDeviceClassName
            Case "PRN"
                ' Unlike OposResult, errCode reaches OposErrorContents directly as an Integer.
                ' sResult is appended as given after RC=, so an empty string leaves the line
                ' ending in "RC=".
                OposModule.fMainForm.frmOposResults.Results.Items.Add(TimeOfDay & " " & strMethodName & "-> " & OposReturnValueResulCode.OposErrorContents(errCode) & "[" & Str$(errCode) & "] EX=" & exCode.ToString & " RC=" & sResult)
                Outlog_1 = "PRINTER " & strMethodName & "-> " & OposReturnValueResulCode.OposErrorContents(errCode) & "[" & Str$(errCode) & "] EX=" & exCode.ToString & " RC=" & sResult & vbCrLf
            Case "DSP"
                OposModule.fMainForm.frmOposResults.Results.Items.Add(TimeOfDay & " " & strMethodName & "-> " & OposReturnValueResulCode.OposErrorContents(errCode) & "[" & Str$(errCode) & "] EX=" & exCode.ToString & " RC=" & sResult)
                Outlog_1 = "DISPLAY " & strMethodName & "-> " & OposReturnValueResulCode.OposErrorContents(errCode) & "[" & Str$(errCode) & "] EX=" & exCode.ToString & " RC=" & sResult & vbCrLf
            Case Else
                Exit Sub
        End Select

        ' This writes the line that one of the two class branches has just placed in Outlog_1.
        Call comOposLog.comOutLogFile(1, Outlog_1)

    End Sub
End Module
