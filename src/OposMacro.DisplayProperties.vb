' Macro handlers that each set one LineDisplay property from a text argument, plus MapCharacterSet
' on either a PosPrinter or a LineDisplay. Every handler takes the same path: it turns the macro
' text into a value, reads the device chosen in the form's combo box, and fetches that device's
' control object from the form's dictionary, building it and the error-code table first if it is
' absent. It then clears the shared result slot, assigns the property, stores any
' PosControlException in that slot, and logs the result code. Slot 2 of dicErrCode serves the line
' display and slot 0 the printer, so each handler resets its slot before assigning.
Imports PosPro = Microsoft.PointOfService

Partial Module OposMacro


#Region "* LDisplay Macro"

    ''' <summary>
    ''' Sets BlinkRate from numeric text; the argument is passed ByRef but only read. Val reads the
    ''' leading number and the Double is converted to Integer, so "10" and "10x" both give 10.
    ''' Non-numeric or empty text gives 0, which by the table below turns blinking off.
    ''' </summary>
    Sub Mac_BlinkRate(ByRef mac_bData As String)
        '----------------------------------------------------
        ' value
        ' 0                = Disables blinking.
        ' 1 through 255    = Blinks the current cursor at 1Hz (1 off, 1 on, 1 off...)
        '----------------------------------------------------
        Dim iValue As Integer = Val(mac_bData)

        Dim linDisplay As PosPro.LineDisplay
        Dim strLinDisplayLog As Integer
        Dim DisplayNo As Short

        ' The selected index of the combo box at position 2 picks the display; that index is
        ' looked up in diclDisplaylist to get the name that keys diclDisplay.
        DisplayNo = CShort(fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex)
        'Set the LineDisplay object
        Dim strDisplay As String = fMainForm.frmOposLDisplay.diclDisplaylist(DisplayNo)
        ' The control object is created on demand: when the dictionary is empty or has no entry
        ' for this name, LinedisplayDic and errCodeDic run first, and the lookup below expects the
        ' entry to exist afterwards.
        If fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or Not (fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(strDisplay)) Then
            fMainForm.LinedisplayDic(strDisplay)
            fMainForm.errCodeDic()
        End If
        linDisplay = fMainForm.frmOposLDisplay.diclDisplay(strDisplay)

        Try
            ' Clearing the shared slot first means that a successful assignment leaves Success in
            ' it; without this, a failure left by an earlier macro would be logged again for this
            ' call.
            fMainForm.dicErrCode(2).ResultCode = PosPro.ErrorCode.Success
            fMainForm.dicErrCode(2).ResultCodeExtended = 0
            ' Only PosControlException is caught here; any other exception raised by the
            ' assignment leaves the method before the log line is written.
            linDisplay.BlinkRate = iValue
        Catch ex As PosPro.PosControlException
            ' The device's error code and extended code replace the Success values set above, so
            ' the log line below reports this failure.
            fMainForm.dicErrCode(2).ResultCode = ex.ErrorCode
            fMainForm.dicErrCode(2).ResultCodeExtended = ex.ErrorCodeExtended
        End Try

        strLinDisplayLog = CInt(fMainForm.dicErrCode(2).ResultCode)
        ' Str puts a leading space before a non-negative number, so a result code of 0 is logged
        ' as " 0" with an empty second and fourth field.
        LogDisp("_BlinkRateProperty", "", Str(strLinDisplayLog), "")
    End Sub


    ''' <summary>
    ''' Sets CurrentWindow from numeric text parsed the same way as BlinkRate. If the control
    ''' rejects a window number by throwing PosControlException, the code lands in slot 2 and is
    ''' logged, and the macro run carries on.
    ''' </summary>
    Sub Mac_CurrentWindow(ByRef mac_bData As String)
        '--------------------------------------------------------------
        ' (Required) VFD Window to use for display (1-4).
        '--------------------------------------------------------------
        Dim iValue As Integer = Val(mac_bData)

        Dim linDisplay As PosPro.LineDisplay
        Dim strLinDisplayLog As Integer
        Dim DisplayNo As Short

        ' Same device selection as the other display handlers: combo index 2, diclDisplaylist,
        ' then diclDisplay.
        DisplayNo = CShort(fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex)
        'Set the LineDisplay object
        Dim strDisplay As String = fMainForm.frmOposLDisplay.diclDisplaylist(DisplayNo)
        If fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or Not (fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(strDisplay)) Then
            fMainForm.LinedisplayDic(strDisplay)
            fMainForm.errCodeDic()
        End If
        linDisplay = fMainForm.frmOposLDisplay.diclDisplay(strDisplay)

        Try
            fMainForm.dicErrCode(2).ResultCode = PosPro.ErrorCode.Success
            fMainForm.dicErrCode(2).ResultCodeExtended = 0
            ' The window chosen here stays current on the control object for later macros, because
            ' the same object is reused from the dictionary on every call.
            linDisplay.CurrentWindow = iValue
        Catch ex As PosPro.PosControlException
            fMainForm.dicErrCode(2).ResultCode = ex.ErrorCode
            fMainForm.dicErrCode(2).ResultCodeExtended = ex.ErrorCodeExtended
        End Try

        strLinDisplayLog = CInt(fMainForm.dicErrCode(2).ResultCode)
        LogDisp("_CurrentWindowProperty", "", Str(strLinDisplayLog), "")
    End Sub


    ''' <summary>
    ''' Sets CursorColumn from numeric text. The Double from Val is rounded when stored in the
    ''' Integer: "3.7" gives 4, and "2.5" gives 2 because halves round to the even number.
    ''' </summary>
    Sub Mac_CursorColumn(ByRef mac_bData As String)
        '---------------------------------------------------------
        ' the cursor column 
        '---------------------------------------------------------
        Dim iValue As Integer = Val(mac_bData)

        Dim linDisplay As PosPro.LineDisplay
        Dim strLinDisplayLog As Integer
        Dim DisplayNo As Short

        DisplayNo = CShort(fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex)
        'Set the LineDisplay object
        Dim strDisplay As String = fMainForm.frmOposLDisplay.diclDisplaylist(DisplayNo)
        If fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or Not (fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(strDisplay)) Then
            fMainForm.LinedisplayDic(strDisplay)
            fMainForm.errCodeDic()
        End If
        linDisplay = fMainForm.frmOposLDisplay.diclDisplay(strDisplay)

        Try
            fMainForm.dicErrCode(2).ResultCode = PosPro.ErrorCode.Success
            fMainForm.dicErrCode(2).ResultCodeExtended = 0
            ' A column the device cannot reach is reported only through the caught exception; no
            ' range check is made before the assignment.
            linDisplay.CursorColumn = iValue
        Catch ex As PosPro.PosControlException
            fMainForm.dicErrCode(2).ResultCode = ex.ErrorCode
            fMainForm.dicErrCode(2).ResultCodeExtended = ex.ErrorCodeExtended
        End Try

        strLinDisplayLog = CInt(fMainForm.dicErrCode(2).ResultCode)
        LogDisp("_CursorColumnProperty", "", Str(strLinDisplayLog), "")
    End Sub


    ''' <summary>
    ''' Sets CursorRow in the same way as CursorColumn. Row and column are set by separate macros,
    ''' so moving the cursor to a new cell takes two calls, each with its own log line.
    ''' </summary>
    Sub Mac_CursorRow(ByRef mac_bData As String)
        '---------------------------------------------------------
        'the cursor row 
        '---------------------------------------------------------
        Dim iValue As Integer = Val(mac_bData)

        Dim linDisplay As PosPro.LineDisplay
        Dim strLinDisplayLog As Integer
        Dim DisplayNo As Short

        DisplayNo = CShort(fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex)
        'Set the LineDisplay object
        Dim strDisplay As String = fMainForm.frmOposLDisplay.diclDisplaylist(DisplayNo)
        If fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or Not (fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(strDisplay)) Then
            fMainForm.LinedisplayDic(strDisplay)
            fMainForm.errCodeDic()
        End If
        linDisplay = fMainForm.frmOposLDisplay.diclDisplay(strDisplay)

        Try
            fMainForm.dicErrCode(2).ResultCode = PosPro.ErrorCode.Success
            fMainForm.dicErrCode(2).ResultCodeExtended = 0
            ' The row is applied to whichever window is current on this control object, as left by
            ' an earlier CurrentWindow macro.
            linDisplay.CursorRow = iValue
        Catch ex As PosPro.PosControlException
            fMainForm.dicErrCode(2).ResultCode = ex.ErrorCode
            fMainForm.dicErrCode(2).ResultCodeExtended = ex.ErrorCodeExtended
        End Try

        strLinDisplayLog = CInt(fMainForm.dicErrCode(2).ResultCode)
        LogDisp("_CursorRowProperty", "", Str(strLinDisplayLog), "")
    End Sub


    ''' <summary>
    ''' Sets CursorType from either one of the constant names listed below or a plain number, so
    ''' "DISP_CT_BLOCK" and "2" select the same cursor.
    ''' </summary>
    Sub Mac_CursorType(ByRef mac_bData As String)
        '----------------------------------------------------------------------------
        ' DISP_CT_NONE      0   Disables cursor display.
        ' DISP_CT_UNDERLINE 8   Enables underline cursor display.
        ' DISP_CT_BLOCK     2   Enables full block cursor display.
        ' DISP_CT_HALFBLOCK 4   Enables half block cursor display.
        ' DISP_CT_OTHER     32  Enables a device-specific cursor other than above.
        ' DISP_CT_REVERSE   16  Enables reverse video block cursor display.
        '----------------------------------------------------------------------------

        Dim iValue As PosPro.DisplayCursors

        ' The names are compared as written, without trimming, so a name with surrounding spaces
        ' falls through to the numeric branch.
        If mac_bData = "DISP_CT_NONE" Then
            iValue = PosPro.DisplayCursors.None
        ElseIf mac_bData = "DISP_CT_BLOCK" Then
            iValue = PosPro.DisplayCursors.Block
        ElseIf mac_bData = "DISP_CT_HALFBLOCK" Then
            iValue = PosPro.DisplayCursors.HalfBlock
        ElseIf mac_bData = "DISP_CT_UNDERLINE" Then
            iValue = PosPro.DisplayCursors.Underline
        ElseIf mac_bData = "DISP_CT_REVERSE" Then
            iValue = PosPro.DisplayCursors.Reverse
        ElseIf mac_bData = "DISP_CT_OTHER" Then
            iValue = PosPro.DisplayCursors.Other
        Else
            ' Text that matches no name is read as a number and stored in the enum unchanged, so
            ' "8" gives the underline value from the table and an unlisted number reaches the
            ' control as is.
            iValue = Val(Trim(mac_bData))
        End If

        Dim linDisplay As PosPro.LineDisplay
        Dim strLinDisplayLog As Integer
        Dim DisplayNo As Short

        DisplayNo = CShort(fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex)
        'Set the LineDisplay object
        Dim strDisplay As String = fMainForm.frmOposLDisplay.diclDisplaylist(DisplayNo)
        If fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or Not (fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(strDisplay)) Then
            fMainForm.LinedisplayDic(strDisplay)
            fMainForm.errCodeDic()
        End If
        linDisplay = fMainForm.frmOposLDisplay.diclDisplay(strDisplay)

        Try
            fMainForm.dicErrCode(2).ResultCode = PosPro.ErrorCode.Success
            fMainForm.dicErrCode(2).ResultCodeExtended = 0
            ' Any rejection of the value by the control is captured in slot 2, as in the other
            ' handlers.
            linDisplay.CursorType = iValue
        Catch ex As PosPro.PosControlException
            fMainForm.dicErrCode(2).ResultCode = ex.ErrorCode
            fMainForm.dicErrCode(2).ResultCodeExtended = ex.ErrorCodeExtended
        End Try

        strLinDisplayLog = CInt(fMainForm.dicErrCode(2).ResultCode)
        LogDisp("_CursorTypeProperty", "", Str(strLinDisplayLog), "")

    End Sub


    ''' <summary>
    ''' Sets CursorUpdate from a Boolean taken from the text.
    ''' </summary>
    Sub Mac_CursorUpdate(ByRef mac_bData As String)
        '----------------------------------------------------
        ' (Required) Indicates whether cursor should be updated.
        ' When this property is set to True (after being set to False) the current cursor is re-displayed.
        '----------------------------------------------------

        Dim bValue As Boolean
        ' Only the exact text "True" enables updating; "true", "1" or an empty argument all set
        ' False.
        If mac_bData = "True" Then bValue = True Else bValue = False

        Dim linDisplay As PosPro.LineDisplay
        Dim strLinDisplayLog As Integer
        Dim DisplayNo As Short

        DisplayNo = CShort(fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex)
        'Set the LineDisplay object
        Dim strDisplay As String = fMainForm.frmOposLDisplay.diclDisplaylist(DisplayNo)
        If fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or Not (fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(strDisplay)) Then
            fMainForm.LinedisplayDic(strDisplay)
            fMainForm.errCodeDic()
        End If
        linDisplay = fMainForm.frmOposLDisplay.diclDisplay(strDisplay)

        Try
            fMainForm.dicErrCode(2).ResultCode = PosPro.ErrorCode.Success
            fMainForm.dicErrCode(2).ResultCodeExtended = 0
            ' Per the header above, a change from False back to True makes the control redraw the
            ' cursor, so a macro can set False, change several cursor properties, then set True.
            linDisplay.CursorUpdate = bValue
        Catch ex As PosPro.PosControlException
            fMainForm.dicErrCode(2).ResultCode = ex.ErrorCode
            fMainForm.dicErrCode(2).ResultCodeExtended = ex.ErrorCodeExtended
        End Try

        strLinDisplayLog = CInt(fMainForm.dicErrCode(2).ResultCode)
        LogDisp("_CursorUpdateProperty", "", Str(strLinDisplayLog), "")

    End Sub


    ''' <summary>
    ''' Sets DeviceBrightness from numeric text, for example "75" gives 75. An empty argument gives
    ''' 0, below the 1-100 range in the header, and it is left to the control to accept or reject.
    ''' </summary>
    Sub Mac_DeviceBrightness(ByRef mac_bData As String)
        '----------------------------------------------------------------------------------------
        'Contains a device-specific value for the brightness of the display. (1-100)
        '----------------------------------------------------------------------------------------
        Dim iValue As Integer = Val(mac_bData)

        Dim linDisplay As PosPro.LineDisplay
        Dim strLinDisplayLog As Integer
        Dim DisplayNo As Short

        DisplayNo = CShort(fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex)
        'Set the LineDisplay object
        Dim strDisplay As String = fMainForm.frmOposLDisplay.diclDisplaylist(DisplayNo)
        If fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or Not (fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(strDisplay)) Then
            fMainForm.LinedisplayDic(strDisplay)
            fMainForm.errCodeDic()
        End If
        linDisplay = fMainForm.frmOposLDisplay.diclDisplay(strDisplay)

        Try
            fMainForm.dicErrCode(2).ResultCode = PosPro.ErrorCode.Success
            fMainForm.dicErrCode(2).ResultCodeExtended = 0
            ' No clamping is done before the assignment; any out-of-range rejection shows up only
            ' in the logged result code.
            linDisplay.DeviceBrightness = iValue
        Catch ex As PosPro.PosControlException
            fMainForm.dicErrCode(2).ResultCode = ex.ErrorCode
            fMainForm.dicErrCode(2).ResultCodeExtended = ex.ErrorCodeExtended
        End Try

        strLinDisplayLog = CInt(fMainForm.dicErrCode(2).ResultCode)
        LogDisp("_DeviceBrightnessProperty", "", Str(strLinDisplayLog), "")
    End Sub


    ''' <summary>
    ''' Sets InterCharacterWait in milliseconds from numeric text, for example "50" gives a 50 ms
    ''' pause between characters when the walk marquee format is in use.
    ''' </summary>
    Sub Mac_InterCharacterWait(ByRef mac_bData As String)
        '-------------------------------------------------------------------------------------
        'Specifies in milliseconds the amount of time to wait between each character on
        ' an MarqueeFormat of DISP_MF_WALK
        ' Default Value: 0
        '-------------------------------------------------------------------------------------
        Dim iValue As Integer = Val(mac_bData)

        Dim linDisplay As PosPro.LineDisplay
        Dim strLinDisplayLog As Integer
        Dim DisplayNo As Short

        DisplayNo = CShort(fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex)
        'Set the LineDisplay object
        Dim strDisplay As String = fMainForm.frmOposLDisplay.diclDisplaylist(DisplayNo)
        If fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or Not (fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(strDisplay)) Then
            fMainForm.LinedisplayDic(strDisplay)
            fMainForm.errCodeDic()
        End If
        linDisplay = fMainForm.frmOposLDisplay.diclDisplay(strDisplay)

        Try
            fMainForm.dicErrCode(2).ResultCode = PosPro.ErrorCode.Success
            fMainForm.dicErrCode(2).ResultCodeExtended = 0
            ' The value stays on the shared control object, so it affects later marquee output
            ' until another macro changes it.
            linDisplay.InterCharacterWait = iValue
        Catch ex As PosPro.PosControlException
            fMainForm.dicErrCode(2).ResultCode = ex.ErrorCode
            fMainForm.dicErrCode(2).ResultCodeExtended = ex.ErrorCodeExtended
        End Try

        strLinDisplayLog = CInt(fMainForm.dicErrCode(2).ResultCode)
        LogDisp("_InterCharacterWaitProperty", "", Str(strLinDisplayLog), "")
    End Sub


    ''' <summary>
    ''' Sets MapCharacterSet on either the printer or the line display, chosen by the first
    ''' argument. Both arguments are ByRef but only read.
    ''' </summary>
    Sub Mac_MapCharacterSet(ByRef mac_ObjectType As String, ByRef mac_bData As String)
        '--------------------------------------------------------------------------------------------
        ' Specifies whether the CharacterSet property will be used.
        ' Recommand use False but set to True
        '--------------------------------------------------------------------------------------------
        Dim bValue As Boolean
        ' Only the exact text "True" gives True; any other text, including "true", gives False.
        If mac_bData = "True" Then bValue = True Else bValue = False

        Dim strLinDisplayLog As Integer

        ' The object type is trimmed before comparison, so " Printer " selects the printer branch.
        ' Any other value runs neither branch, sets nothing, and leaves the log value at the
        ' Integer default of zero.
        If Trim(mac_ObjectType) = "Printer" Then
            Dim PosPrinter As PosPro.PosPrinter
            Dim PrinterNo As Short

            ' The printer branch mirrors the display branch with its own tables: combo index 0,
            ' dicPrinterlist and dicPrinter, posPrinterDic for on-demand creation, and error slot
            ' 0.
            PrinterNo = CShort(fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex)
            'Set the PosPrinter object
            Dim strPrinter As String = fMainForm.frmOposPrinter.dicPrinterlist(PrinterNo)
            If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or Not (fMainForm.frmOposPrinter.dicPrinter.ContainsKey(strPrinter)) Then
                fMainForm.posPrinterDic(strPrinter)
                fMainForm.errCodeDic()
            End If
            PosPrinter = fMainForm.frmOposPrinter.dicPrinter(strPrinter)

            Try
                ' Slot 0 is cleared rather than slot 2, so a printer call leaves the display's
                ' last result untouched.
                fMainForm.dicErrCode(0).ResultCode = PosPro.ErrorCode.Success
                fMainForm.dicErrCode(0).ResultCodeExtended = 0
                PosPrinter.MapCharacterSet = bValue
            Catch ex As PosPro.PosControlException
                fMainForm.dicErrCode(0).ResultCode = ex.ErrorCode
                fMainForm.dicErrCode(0).ResultCodeExtended = ex.ErrorCodeExtended
            End Try

            ' Whichever branch ran, its result code is held in the same variable for the single
            ' log call at the end.
            strLinDisplayLog = CInt(fMainForm.dicErrCode(0).ResultCode)

        ElseIf Trim(mac_ObjectType) = "LDisplay" Then
            Dim linDisplay As PosPro.LineDisplay
            Dim DisplayNo As Short

            ' The display branch repeats the lookup and lazy creation used by the other display
            ' handlers.
            DisplayNo = CShort(fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex)
            'Set the LineDisplay object
            Dim strDisplay As String = fMainForm.frmOposLDisplay.diclDisplaylist(DisplayNo)
            If fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or Not (fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(strDisplay)) Then
                fMainForm.LinedisplayDic(strDisplay)
                fMainForm.errCodeDic()
            End If
            linDisplay = fMainForm.frmOposLDisplay.diclDisplay(strDisplay)

            Try
                fMainForm.dicErrCode(2).ResultCode = PosPro.ErrorCode.Success
                fMainForm.dicErrCode(2).ResultCodeExtended = 0
                linDisplay.MapCharacterSet = bValue
            Catch ex As PosPro.PosControlException
                fMainForm.dicErrCode(2).ResultCode = ex.ErrorCode
                fMainForm.dicErrCode(2).ResultCodeExtended = ex.ErrorCodeExtended
            End Try

            strLinDisplayLog = CInt(fMainForm.dicErrCode(2).ResultCode)
        End If

        ' The untrimmed object type is prefixed to the log name, for example
        ' "LDisplay_MapCharacterSetProperty", whereas the other handlers log names that start with
        ' an underscore.
        LogDisp(mac_ObjectType & "_MapCharacterSetProperty", "", Str(strLinDisplayLog), "")
    End Sub

    ''' <summary>
    ''' Sets MarqueeFormat from the name DISP_MF_WALK or DISP_MF_PLACE, which map to 0 and 1, or
    ''' from any other text read as a number.
    ''' </summary>
    Sub Mac_MarqueeFormat(ByRef mac_bData As String)
        '--------------------------------------------------------------------------------------------------
        'the Format to use when displaying text that is longer that the window for large display unit.
        ' DISP_MF_WALK      0  Scroll the text platon by platon until the whole text is shown.
        ' DISP_MF_PLACE     1  Replace the old text in platon by platon.
        '--------------------------------------------------------------------------------------------------

        Dim iValue As Integer

        If mac_bData = "DISP_MF_WALK" Then
            iValue = 0
        ElseIf mac_bData = "DISP_MF_PLACE" Then
            iValue = 1
        Else
            ' Unmatched text goes through Val, so "1" behaves like DISP_MF_PLACE and text that is
            ' not a number gives 0, the walk format.
            iValue = Val(Trim(mac_bData))
        End If

        Dim linDisplay As PosPro.LineDisplay
        Dim strLinDisplayLog As Integer
        Dim DisplayNo As Short

        DisplayNo = CShort(fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex)
        'Set the LineDisplay object
        Dim strDisplay As String = fMainForm.frmOposLDisplay.diclDisplaylist(DisplayNo)
        If fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or Not (fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(strDisplay)) Then
            fMainForm.LinedisplayDic(strDisplay)
            fMainForm.errCodeDic()
        End If
        linDisplay = fMainForm.frmOposLDisplay.diclDisplay(strDisplay)

        Try
            fMainForm.dicErrCode(2).ResultCode = PosPro.ErrorCode.Success
            fMainForm.dicErrCode(2).ResultCodeExtended = 0
            ' The format only matters when a marquee is active, so it is normally set before
            ' MarqueeType in a macro sequence.
            linDisplay.MarqueeFormat = iValue
        Catch ex As PosPro.PosControlException
            fMainForm.dicErrCode(2).ResultCode = ex.ErrorCode
            fMainForm.dicErrCode(2).ResultCodeExtended = ex.ErrorCodeExtended
        End Try

        strLinDisplayLog = CInt(fMainForm.dicErrCode(2).ResultCode)
        LogDisp("_MarqueeFormatProperty", "", Str(strLinDisplayLog), "")

    End Sub


    ''' <summary>
    ''' Sets MarqueeRepeatWait in milliseconds from numeric text, for example "1000" waits one
    ''' second after the whole string is shown.
    ''' </summary>
    Sub Mac_MarqueeRepeatWait(ByRef mac_bData As String)
        '-------------------------------------------------------------------------------------
        ' Specifies in milliseconds the amount of time to wait after displaying the whole string before setting
        ' MarqueeType to DISP_MT_INIT
        '
        ' Default Value: 0
        '-------------------------------------------------------------------------------------
        Dim iValue As Integer = Val(mac_bData)

        Dim linDisplay As PosPro.LineDisplay
        Dim strLinDisplayLog As Integer
        Dim DisplayNo As Short

        DisplayNo = CShort(fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex)
        'Set the LineDisplay object
        Dim strDisplay As String = fMainForm.frmOposLDisplay.diclDisplaylist(DisplayNo)
        If fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or Not (fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(strDisplay)) Then
            fMainForm.LinedisplayDic(strDisplay)
            fMainForm.errCodeDic()
        End If
        linDisplay = fMainForm.frmOposLDisplay.diclDisplay(strDisplay)

        Try
            fMainForm.dicErrCode(2).ResultCode = PosPro.ErrorCode.Success
            fMainForm.dicErrCode(2).ResultCodeExtended = 0
            ' As with the other numeric handlers, values that are negative or too large are passed
            ' through, and the control decides whether to accept them.
            linDisplay.MarqueeRepeatWait = iValue
        Catch ex As PosPro.PosControlException
            fMainForm.dicErrCode(2).ResultCode = ex.ErrorCode
            fMainForm.dicErrCode(2).ResultCodeExtended = ex.ErrorCodeExtended
        End Try

        strLinDisplayLog = CInt(fMainForm.dicErrCode(2).ResultCode)
        LogDisp("_MarqueeRepeatWaitProperty", "", Str(strLinDisplayLog), "")

    End Sub


    ''' <summary>
    ''' Sets MarqueeType from one of the DISP_MT names or a number, so "DISP_MT_LEFT" and "3" select
    ''' the same direction per the table below.
    ''' </summary>
    Sub Mac_MarqueeType(ByRef mac_bData As String)
        '-------------------------------------------------------------------------------------------------
        ' DISP_MT_NONE   0  There is no marquee.
        ' DISP_MT_UP     1  Up
        ' DISP_MT_DOWN   2  Down
        ' DISP_MT_LEFT   3  To the left
        ' DISP_MT_RIGHT  4  To the right
        ' DISP_MT_INIT   5  Scrolls through the screen buffer
        '-------------------------------------------------------------------------------------------------

        Dim iValue As PosPro.DisplayMarqueeType

        ' The names are tested in a fixed order, but each is an exact match, so the order does not
        ' change the result.
        If mac_bData = "DISP_MT_NONE" Then
            iValue = PosPro.DisplayMarqueeType.None
        ElseIf mac_bData = "DISP_MT_INIT" Then
            iValue = PosPro.DisplayMarqueeType.Init
        ElseIf mac_bData = "DISP_MT_UP" Then
            iValue = PosPro.DisplayMarqueeType.Up
        ElseIf mac_bData = "DISP_MT_DOWN" Then
            iValue = PosPro.DisplayMarqueeType.Down
        ElseIf mac_bData = "DISP_MT_LEFT" Then
            iValue = PosPro.DisplayMarqueeType.Left
        ElseIf mac_bData = "DISP_MT_RIGHT" Then
            iValue = PosPro.DisplayMarqueeType.Right
        Else
            ' Unmatched text is parsed with Val and stored in the enum unchanged, so an unlisted
            ' number reaches the control as is.
            iValue = Val(Trim(mac_bData))
        End If

        Dim linDisplay As PosPro.LineDisplay
        Dim strLinDisplayLog As Integer
        Dim DisplayNo As Short

        DisplayNo = CShort(fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex)
        'Set the LineDisplay object
        Dim strDisplay As String = fMainForm.frmOposLDisplay.diclDisplaylist(DisplayNo)
        If fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or Not (fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(strDisplay)) Then
            fMainForm.LinedisplayDic(strDisplay)
            fMainForm.errCodeDic()
        End If
        linDisplay = fMainForm.frmOposLDisplay.diclDisplay(strDisplay)

        Try
            fMainForm.dicErrCode(2).ResultCode = PosPro.ErrorCode.Success
            fMainForm.dicErrCode(2).ResultCodeExtended = 0
            ' Setting a moving type here is what starts marquee output, using the format and wait
            ' values set earlier on the same control object.
            linDisplay.MarqueeType = iValue
        Catch ex As PosPro.PosControlException
            fMainForm.dicErrCode(2).ResultCode = ex.ErrorCode
            fMainForm.dicErrCode(2).ResultCodeExtended = ex.ErrorCodeExtended
        End Try

        strLinDisplayLog = CInt(fMainForm.dicErrCode(2).ResultCode)
        LogDisp("_MarqueeTypeProperty", "", Str(strLinDisplayLog), "")

    End Sub


    ''' <summary>
    ''' Sets MarqueeUnitWait from numeric text, for example "200" pauses 200 ms after each unit is
    ''' shown.
    ''' </summary>
    Sub Mac_MarqueeUnitWait(ByRef mac_bData As String)
        '--------------------------------------------------------------------------------------------
        '  the amount of time to wait after displaying each unit.
        ' Default Value: 0
        '----------------------------------------------------------------------------------------------
        Dim iValue As Integer = Val(mac_bData)

        Dim linDisplay As PosPro.LineDisplay
        Dim strLinDisplayLog As Integer
        Dim DisplayNo As Short

        DisplayNo = CShort(fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex)
        'Set the LineDisplay object
        Dim strDisplay As String = fMainForm.frmOposLDisplay.diclDisplaylist(DisplayNo)
        If fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or Not (fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(strDisplay)) Then
            fMainForm.LinedisplayDic(strDisplay)
            fMainForm.errCodeDic()
        End If
        linDisplay = fMainForm.frmOposLDisplay.diclDisplay(strDisplay)

        Try
            fMainForm.dicErrCode(2).ResultCode = PosPro.ErrorCode.Success
            fMainForm.dicErrCode(2).ResultCodeExtended = 0
            ' Taken together, the unit wait, the inter-character wait and the repeat wait set the
            ' marquee's timing, and each is applied by its own macro.
            linDisplay.MarqueeUnitWait = iValue
        Catch ex As PosPro.PosControlException
            fMainForm.dicErrCode(2).ResultCode = ex.ErrorCode
            fMainForm.dicErrCode(2).ResultCodeExtended = ex.ErrorCodeExtended
        End Try

        strLinDisplayLog = CInt(fMainForm.dicErrCode(2).ResultCode)
        ' The log line uses the same layout as the other handlers, with only the property name
        ' changing.
        LogDisp("_MarqueeUnitWaitProperty", "", Str(strLinDisplayLog), "")

    End Sub

#End Region

End Module
