' Runs line-display commands from a macro by passing parsed arguments to a
' Microsoft.PointOfService LineDisplay and logging the result. Every routine takes the same path.
' It reads the device selected in the third device-name combo box and maps that index to a device
' name. It creates the control and error-code entries on demand when the name is not yet cached,
' then calls one LineDisplay member inside a Try. Result codes are shared through slot 2 of
' fMainForm.dicErrCode, which is zeroed before each call and overwritten only when a
' PosControlException is caught. Text arguments become numbers through Val or DISP_* keyword
' matching, with Option Strict Off allowing implicit conversion to Integer and enum types.
Option Strict Off
Option Explicit On

Imports Microsoft.PointOfService


Partial Module OposMacro

    ''' <summary>
    ''' Sets the ScreenMode property from a single macro argument instead of calling a device
    ''' method, but otherwise uses the same lookup, reset and catch sequence as the routines below.
    ''' </summary>
    Public Sub Mac_ScreenMode(ByRef mac_bData As String)
        Dim pScreenMode As Integer
        Dim iPaceChar As Integer
        Dim nDeviceNumber As Short
        Dim cntrl As LineDisplay
        Dim strLineDisp As String

        ' Val reads only the leading number of mac_bData, so "2" gives 2, "3x" gives 3, and text
        ' with no leading digits gives 0. The Double result is narrowed to Integer implicitly.
        pScreenMode = Val(mac_bData)
        ' The combo box SelectedIndex is the key into diclDisplaylist, so the macro acts on
        ' whichever device the display form has selected, not on a device named in the macro.
        nDeviceNumber = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
        strLineDisp = fMainForm.frmOposLDisplay.diclDisplaylist(nDeviceNumber)
        ' When the cache is empty or lacks this name, LinedisplayDic and errCodeDic are called.
        ' The Item lookups that follow depend on those calls having added a control under this
        ' name and an entry at error slot 2. Both operands of Or are evaluated.
        If (fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(strLineDisp) = False) Then
            Call fMainForm.LinedisplayDic(strLineDisp)
            Call fMainForm.errCodeDic()
        End If

        ' The cached control is reused on later macro steps, so state set by earlier commands on
        ' the same device carries over.
        cntrl = fMainForm.frmOposLDisplay.diclDisplay.Item(strLineDisp)
        Try
            ' Zeroing both codes before the call makes a successful call log 0; without it, a code
            ' left by the previous macro step would be reported again.
            fMainForm.dicErrCode.Item(2).ResultCode = 0
            fMainForm.dicErrCode.Item(2).ResultCodeExtended = 0

            ' Assigning the property can raise a PosControlException just as a method call can,
            ' which is why the assignment sits inside the Try.
            cntrl.ScreenMode = pScreenMode
        Catch ex As PosControlException
            ' Only PosControlException is caught and copied into slot 2. Any other exception
            ' leaves the routine immediately, and no log line is written.
            fMainForm.dicErrCode.Item(2).ResultCode = ex.ErrorCode
            fMainForm.dicErrCode.Item(2).ResultCodeExtended = ex.ErrorCodeExtended
        End Try

        ' Only ResultCode is read back here. The extended code stays in slot 2, and the fourth
        ' LogDisp argument is left empty.
        iPaceChar = fMainForm.dicErrCode.Item(2).ResultCode
        Call LogDisp("_ScreenModeProperty", "", Str(iPaceChar), "")

    End Sub

    ''' <summary>
    ''' Clears descriptors on the selected display with no macro arguments. It logs the method name,
    ''' an empty second field, the result code and the extended code.
    ''' </summary>
    Public Sub Mac_ClearDescriptors()
        Dim nMac_DeviceNumber As Short
        Dim nMac_DeviceName As String
        Dim nMac_ControlObjType As LineDisplay

        Dim pRetCode As Integer

        pRetCode = 0

        nMac_DeviceNumber = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
        nMac_DeviceName = fMainForm.frmOposLDisplay.diclDisplaylist(nMac_DeviceNumber)

        ' Uses the same on-demand creation as Mac_ScreenMode; the name from diclDisplaylist must
        ' exist as a key in diclDisplay before the Item lookup below.
        If (fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(nMac_DeviceName) = False) Then
            Call fMainForm.LinedisplayDic(nMac_DeviceName)
            Call fMainForm.errCodeDic()
        End If

        nMac_ControlObjType = fMainForm.frmOposLDisplay.diclDisplay.Item(nMac_DeviceName)

        '****************************************
        '***   ＯＰＯＳコントロール実行　：　開始　　***
        '****************************************
        Try
            ' Reset so that a successful ClearDescriptors is logged as 0 and not as a code from an
            ' earlier command.
            fMainForm.dicErrCode.Item(2).ResultCode = 0
            fMainForm.dicErrCode.Item(2).ResultCodeExtended = 0

            nMac_ControlObjType.ClearDescriptors()
        Catch opEx As PosControlException
            fMainForm.dicErrCode.Item(2).ResultCode = opEx.ErrorCode
            fMainForm.dicErrCode.Item(2).ResultCodeExtended = opEx.ErrorCodeExtended
        End Try
        ' pRetCode is 0 unless the catch ran. Str reserves a sign position, so 0 is logged as " 0"
        ' and a negative code keeps its minus sign.
        pRetCode = fMainForm.dicErrCode.Item(2).ResultCode

        '****************************************
        '***   ＯＰＯＳコントロール実行　：　終了　　***
        '****************************************

        Call LogDisp("_ClearDescriptors Method", "", Str(pRetCode), Str(fMainForm.dicErrCode.Item(2).ResultCodeExtended))
    End Sub

    ''' <summary>
    ''' Clears the text of the selected display. It has the same flow and log layout as
    ''' Mac_ClearDescriptors.
    ''' </summary>
    Public Sub Mac_ClearText()
        Dim nMac_DeviceNumber As Short
        Dim nMac_DeviceName As String
        Dim nMac_ControlObjType As LineDisplay

        Dim pRetCode As Integer

        pRetCode = 0

        nMac_DeviceNumber = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
        nMac_DeviceName = fMainForm.frmOposLDisplay.diclDisplaylist(nMac_DeviceNumber)

        If (fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(nMac_DeviceName) = False) Then
            Call fMainForm.LinedisplayDic(nMac_DeviceName)
            Call fMainForm.errCodeDic()
        End If

        ' Any failure in the lookup itself happens outside the Try, so it is not recorded in slot
        ' 2.
        nMac_ControlObjType = fMainForm.frmOposLDisplay.diclDisplay.Item(nMac_DeviceName)

        '****************************************
        '***   ＯＰＯＳコントロール実行　：　開始　　***
        '****************************************
        Try
            fMainForm.dicErrCode.Item(2).ResultCode = 0
            fMainForm.dicErrCode.Item(2).ResultCodeExtended = 0

            nMac_ControlObjType.ClearText()
        Catch opEx As PosControlException
            fMainForm.dicErrCode.Item(2).ResultCode = opEx.ErrorCode
            fMainForm.dicErrCode.Item(2).ResultCodeExtended = opEx.ErrorCodeExtended
        End Try
        pRetCode = fMainForm.dicErrCode.Item(2).ResultCode

        '****************************************
        '***   ＯＰＯＳコントロール実行　：　終了　　***
        '****************************************

        Call LogDisp("_ClearText Method", "", Str(pRetCode), Str(fMainForm.dicErrCode.Item(2).ResultCodeExtended))
    End Sub

    ''' <summary>
    ''' Creates a window from six positional macro arguments. They are passed to CreateWindow in the
    ''' same order they appear in the macro: viewport X, viewport Y, viewport height, viewport
    ''' width, window height, window width.
    ''' </summary>
    Public Sub Mac_CreateWindow(ByRef mac_PrintData() As String)
        Dim nMac_DeviceNumber As Short
        Dim nMac_DeviceName As String
        Dim nMac_ControlObjType As LineDisplay

        Dim pRetCode As Integer

        Dim viewportX As Integer
        Dim viewportY As Integer
        Dim viewportHeight As Integer
        Dim viewportWidth As Integer
        Dim windowHeight As Integer
        Dim windowWidth As Integer

        ' mac_PrintData must hold at least six elements, or the read of element 5 fails before the
        ' device is touched. For {"0","0","2","20","4","40"}, the call receives 0, 0, 2, 20, 4,
        ' 40, and a blank entry becomes 0.
        viewportX = Val(mac_PrintData(0))
        viewportY = Val(mac_PrintData(1))
        viewportHeight = Val(mac_PrintData(2))
        viewportWidth = Val(mac_PrintData(3))
        windowHeight = Val(mac_PrintData(4))
        windowWidth = Val(mac_PrintData(5))
        pRetCode = 0

        nMac_DeviceNumber = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
        nMac_DeviceName = fMainForm.frmOposLDisplay.diclDisplaylist(nMac_DeviceNumber)
        If (fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(nMac_DeviceName) = False) Then
            Call fMainForm.LinedisplayDic(nMac_DeviceName)
            Call fMainForm.errCodeDic()
        End If
        nMac_ControlObjType = fMainForm.frmOposLDisplay.diclDisplay.Item(nMac_DeviceName)

        '****************************************
        '***   ＯＰＯＳコントロール実行　：　開始　　***
        '****************************************
        Try
            fMainForm.dicErrCode.Item(2).ResultCode = 0
            fMainForm.dicErrCode.Item(2).ResultCodeExtended = 0

            nMac_ControlObjType.CreateWindow(viewportX, viewportY, viewportHeight, viewportWidth, windowHeight, windowWidth)
        Catch opEx As PosControlException
            fMainForm.dicErrCode.Item(2).ResultCode = opEx.ErrorCode
            fMainForm.dicErrCode.Item(2).ResultCodeExtended = opEx.ErrorCodeExtended
        End Try
        pRetCode = fMainForm.dicErrCode.Item(2).ResultCode

        '****************************************
        '***   ＯＰＯＳコントロール実行　：　終了　　***
        '****************************************

        Call LogDisp("_CreateWindow Method", "", Str(pRetCode), Str(fMainForm.dicErrCode.Item(2).ResultCodeExtended))
    End Sub

    ''' <summary>
    ''' Defines a glyph from two macro arguments: a glyph code and a glyph-data string.
    ''' </summary>
    Public Sub Mac_DefineGlyph(ByRef mac_PrintData() As String)

        Dim nMac_DeviceNumber As Short
        Dim nMac_DeviceName As String
        Dim nMac_ControlObjType As LineDisplay

        Dim pRetCode As Integer
        Dim pResultCode As Integer

        Dim MacGlyph() As Byte
        Dim d1 As Integer

        pRetCode = 0

        ' Element 0 is read with Val, so "1" gives glyph code 1 and a non-numeric entry gives 0.
        d1 = Val(mac_PrintData(0))
        ' ReDim uses the string length as the upper bound, so it allocates Length + 1 bytes. Only
        ' byte 0 is filled, because CByte converts the whole string as one number. For "65", the
        ' array becomes {65, 0, 0}. A string that is not a number from 0 to 255 makes CByte throw
        ' here, outside the Try, so nothing is logged.
        ReDim MacGlyph(mac_PrintData(1).Length)
        MacGlyph(0) = CByte(mac_PrintData(1))

        nMac_DeviceNumber = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
        nMac_DeviceName = fMainForm.frmOposLDisplay.diclDisplaylist(nMac_DeviceNumber)
        If (fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(nMac_DeviceName) = False) Then
            Call fMainForm.LinedisplayDic(nMac_DeviceName)
            Call fMainForm.errCodeDic()
        End If
        nMac_ControlObjType = fMainForm.frmOposLDisplay.diclDisplay.Item(nMac_DeviceName)

        '****************************************
        '***   ＯＰＯＳコントロール実行　：　開始　　***
        '****************************************
        Try
            fMainForm.dicErrCode.Item(2).ResultCode = 0
            fMainForm.dicErrCode.Item(2).ResultCodeExtended = 0

            nMac_ControlObjType.DefineGlyph(d1, MacGlyph)
        Catch opEx As PosControlException
            fMainForm.dicErrCode.Item(2).ResultCode = opEx.ErrorCode
            fMainForm.dicErrCode.Item(2).ResultCodeExtended = opEx.ErrorCodeExtended
        End Try
        ' pRetCode stays 0 and is logged as the second field, while the device result in
        ' pResultCode goes in the third. This layout differs from Mac_ClearDescriptors, which logs
        ' an empty second field.
        pResultCode = fMainForm.dicErrCode.Item(2).ResultCode

        '****************************************
        '***   ＯＰＯＳコントロール実行　：　終了　　***
        '****************************************

        Call LogDisp("_DefineGlyph Method", Str(pRetCode), Str(pResultCode), Str(fMainForm.dicErrCode.Item(2).ResultCodeExtended))

    End Sub

    ''' <summary>
    ''' Destroys the current window on the selected display. It takes no arguments and uses the same
    ''' log layout as Mac_DefineGlyph.
    ''' </summary>
    Public Sub Mac_DestroyWindow()
        Dim nMac_DeviceNumber As Short
        Dim nMac_DeviceName As String
        Dim nMac_ControlObjType As LineDisplay

        Dim pRetCode As Integer
        Dim pResultCode As Integer

        pRetCode = 0

        nMac_DeviceNumber = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
        nMac_DeviceName = fMainForm.frmOposLDisplay.diclDisplaylist(nMac_DeviceNumber)
        If (fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(nMac_DeviceName) = False) Then
            Call fMainForm.LinedisplayDic(nMac_DeviceName)
            Call fMainForm.errCodeDic()
        End If
        nMac_ControlObjType = fMainForm.frmOposLDisplay.diclDisplay.Item(nMac_DeviceName)

        '****************************************
        '***   ＯＰＯＳコントロール実行　：　開始　　***
        '****************************************
        Try
            fMainForm.dicErrCode.Item(2).ResultCode = 0
            fMainForm.dicErrCode.Item(2).ResultCodeExtended = 0

            nMac_ControlObjType.DestroyWindow()
        Catch opEx As PosControlException
            fMainForm.dicErrCode.Item(2).ResultCode = opEx.ErrorCode
            fMainForm.dicErrCode.Item(2).ResultCodeExtended = opEx.ErrorCodeExtended
        End Try
        pResultCode = fMainForm.dicErrCode.Item(2).ResultCode

        '****************************************
        '***   ＯＰＯＳコントロール実行　：　終了　　***
        '****************************************

        Call LogDisp("_DestroyWindow Method", Str(pRetCode), Str(pResultCode), Str(fMainForm.dicErrCode.Item(2).ResultCodeExtended))

    End Sub

    ''' <summary>
    ''' Displays a bitmap from four macro arguments: file name, width, horizontal alignment and
    ''' vertical alignment. Each of the last three accepts either a DISP_BM_* keyword or a number.
    ''' </summary>
    Public Sub Mac_DisplayBitmap(ByRef mac_PrintData() As String)
        Dim nMac_DeviceNumber As Short
        Dim nMac_DeviceName As String
        Dim nMac_ControlObjType As LineDisplay

        Dim pRetCode As Integer
        Dim pResultCode As Integer
        Dim filename1 As String
        Dim width As Integer
        Dim alignmentX As Integer
        Dim alignmentY As Integer

        pRetCode = 0

        ' The file name is passed on exactly as given in the macro, with no trimming or path
        ' handling.
        filename1 = mac_PrintData(0)
        ' Keyword matching is exact and case-sensitive, with no trimming, so "disp_bm_asis" falls
        ' through to Val and becomes 0. DISP_BM_ASIS maps to -11, and any other text is read as a
        ' number, so "120" gives width 120.
        If (mac_PrintData(1) = "DISP_BM_ASIS") Then
            width = -11
        Else
            width = Val(mac_PrintData(1))
        End If
        ' The horizontal keywords LEFT, CENTER and RIGHT map to -1, -2 and -3. A plain number such
        ' as "10" is passed as 10.
        If (mac_PrintData(2) = "DISP_BM_LEFT") Then
            alignmentX = -1
        ElseIf (mac_PrintData(2) = "DISP_BM_CENTER") Then
            alignmentX = -2
        ElseIf (mac_PrintData(2) = "DISP_BM_RIGHT") Then
            alignmentX = -3
        Else
            alignmentX = Val(mac_PrintData(2))
        End If
        ' The vertical keywords TOP, CENTER and BOTTOM map to -1, -2 and -3, so DISP_BM_CENTER
        ' yields -2 on either axis.
        If (mac_PrintData(3) = "DISP_BM_TOP") Then
            alignmentY = -1
        ElseIf (mac_PrintData(3) = "DISP_BM_CENTER") Then
            alignmentY = -2
        ElseIf (mac_PrintData(3) = "DISP_BM_BOTTOM") Then
            alignmentY = -3
        Else
            alignmentY = Val(mac_PrintData(3))
        End If

        nMac_DeviceNumber = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
        nMac_DeviceName = fMainForm.frmOposLDisplay.diclDisplaylist(nMac_DeviceNumber)
        If (fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(nMac_DeviceName) = False) Then
            Call fMainForm.LinedisplayDic(nMac_DeviceName)
            Call fMainForm.errCodeDic()
        End If
        nMac_ControlObjType = fMainForm.frmOposLDisplay.diclDisplay.Item(nMac_DeviceName)

        '****************************************
        '***   ＯＰＯＳコントロール実行　：　開始　　***
        '****************************************
        Try
            fMainForm.dicErrCode.Item(2).ResultCode = 0
            fMainForm.dicErrCode.Item(2).ResultCodeExtended = 0

            ' The four converted values go to the device unchecked, so range errors surface only
            ' as a PosControlException result code.
            nMac_ControlObjType.DisplayBitmap(filename1, width, alignmentX, alignmentY)
        Catch opEx As PosControlException
            fMainForm.dicErrCode.Item(2).ResultCode = opEx.ErrorCode
            fMainForm.dicErrCode.Item(2).ResultCodeExtended = opEx.ErrorCodeExtended
        End Try
        pResultCode = fMainForm.dicErrCode.Item(2).ResultCode

        '****************************************
        '***   ＯＰＯＳコントロール実行　：　終了　　***
        '****************************************

        Call LogDisp("_DisplayBitmap Method", Str(pRetCode), Str(pResultCode), Str(fMainForm.dicErrCode.Item(2).ResultCodeExtended))

    End Sub


    ''' <summary>
    ''' Writes text at the current cursor position using two macro arguments: the text and a display
    ''' attribute.
    ''' </summary>
    Public Sub Mac_DisplayText(ByRef mac_PrintData() As String)
        Dim nMac_DeviceNumber As Short
        Dim nMac_DeviceName As String
        Dim nMac_ControlObjType As LineDisplay

        Dim pRetCode As Integer
        Dim pResultCode As Integer
        Dim pData As String
        Dim pAttributes As DisplayTextMode

        pRetCode = 0

        ' The raw macro text passes through Mac_GetPrintData before it reaches the device, so the
        ' string shown can differ from the one written in the macro.
        pData = Mac_GetPrintData(mac_PrintData(0))
        ' Attribute keywords are matched exactly against the four DISP_DT_* names; for example,
        ' "DISP_DT_BLINK" selects DisplayTextMode.Blink.
        If (mac_PrintData(1) = "DISP_DT_NORMAL") Then
            pAttributes = DisplayTextMode.Normal
        ElseIf (mac_PrintData(1) = "DISP_DT_BLINK") Then
            pAttributes = DisplayTextMode.Blink
        ElseIf (mac_PrintData(1) = "DISP_DT_REVERSE") Then
            pAttributes = DisplayTextMode.Reverse
        ElseIf (mac_PrintData(1) = "DISP_DT_BLINK_REVERSE") Then
            pAttributes = DisplayTextMode.BlinkReverse
        Else
            ' Any other attribute is trimmed, parsed with Val, and converted implicitly to
            ' DisplayTextMode. A number with no named member is still passed through unchanged,
            ' and a word with no leading digits gives 0.
            pAttributes = Val(Trim(mac_PrintData(1)))
        End If

        nMac_DeviceNumber = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
        nMac_DeviceName = fMainForm.frmOposLDisplay.diclDisplaylist(nMac_DeviceNumber)
        If (fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(nMac_DeviceName) = False) Then
            Call fMainForm.LinedisplayDic(nMac_DeviceName)
            Call fMainForm.errCodeDic()
        End If
        nMac_ControlObjType = fMainForm.frmOposLDisplay.diclDisplay.Item(nMac_DeviceName)

        '****************************************
        '***   ＯＰＯＳコントロール実行　：　開始　　***
        '****************************************
        Try
            fMainForm.dicErrCode.Item(2).ResultCode = 0
            fMainForm.dicErrCode.Item(2).ResultCodeExtended = 0

            nMac_ControlObjType.DisplayText(pData, pAttributes)
        Catch opEx As PosControlException
            fMainForm.dicErrCode.Item(2).ResultCode = opEx.ErrorCode
            fMainForm.dicErrCode.Item(2).ResultCodeExtended = opEx.ErrorCodeExtended
        End Try
        pResultCode = fMainForm.dicErrCode.Item(2).ResultCode

        '****************************************
        '***   ＯＰＯＳコントロール実行　：　終了　　***
        '****************************************

        Call LogDisp("_DisplayText Method", Str(pRetCode), Str(pResultCode), Str(fMainForm.dicErrCode.Item(2).ResultCodeExtended))

    End Sub

    ''' <summary>
    ''' Writes text at a given row and column. Row and column come first, so the text and attribute
    ''' move to elements 2 and 3, and four elements are required.
    ''' </summary>
    Public Sub Mac_DisplayTextAt(ByRef mac_PrintData() As String)
        Dim nMac_DeviceNumber As Short
        Dim nMac_DeviceName As String
        Dim nMac_ControlObjType As LineDisplay

        Dim pRetCode As Integer
        Dim pResultCode As Integer
        Dim pRow As Integer
        Dim pColumn As Integer
        Dim pData As String
        Dim pAttributes As DisplayTextMode

        pRetCode = 0

        ' Row and column are read with Val, so "3" and "10" place the text at row 3, column 10.
        ' Blank or non-numeric entries become 0.
        pRow = Val(mac_PrintData(0))
        pColumn = Val(mac_PrintData(1))
        pData = Mac_GetPrintData(mac_PrintData(2))
        If (mac_PrintData(3) = "DISP_DT_NORMAL") Then
            pAttributes = DisplayTextMode.Normal
        ElseIf (mac_PrintData(3) = "DISP_DT_BLINK") Then
            pAttributes = DisplayTextMode.Blink
        ElseIf (mac_PrintData(3) = "DISP_DT_REVERSE") Then
            pAttributes = DisplayTextMode.Reverse
        ElseIf (mac_PrintData(3) = "DISP_DT_BLINK_REVERSE") Then
            pAttributes = DisplayTextMode.BlinkReverse
        Else
            ' Unrecognised attributes are handled as in Mac_DisplayText: trimmed, parsed, and
            ' converted to DisplayTextMode without checking.
            pAttributes = Val(Trim(mac_PrintData(3)))
        End If

        nMac_DeviceNumber = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
        nMac_DeviceName = fMainForm.frmOposLDisplay.diclDisplaylist(nMac_DeviceNumber)
        If (fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(nMac_DeviceName) = False) Then
            Call fMainForm.LinedisplayDic(nMac_DeviceName)
            Call fMainForm.errCodeDic()
        End If
        nMac_ControlObjType = fMainForm.frmOposLDisplay.diclDisplay.Item(nMac_DeviceName)

        '****************************************
        '***   ＯＰＯＳコントロール実行　：　開始　　***
        '****************************************
        Try
            fMainForm.dicErrCode.Item(2).ResultCode = 0
            fMainForm.dicErrCode.Item(2).ResultCodeExtended = 0

            nMac_ControlObjType.DisplayTextAt(pRow, pColumn, pData, pAttributes)
        Catch opEx As PosControlException
            fMainForm.dicErrCode.Item(2).ResultCode = opEx.ErrorCode
            fMainForm.dicErrCode.Item(2).ResultCodeExtended = opEx.ErrorCodeExtended
        End Try
        pResultCode = fMainForm.dicErrCode.Item(2).ResultCode

        '****************************************
        '***   ＯＰＯＳコントロール実行　：　終了　　***
        '****************************************

        Call LogDisp("_DisplayTextAt Method", Str(pRetCode), Str(pResultCode), Str(fMainForm.dicErrCode.Item(2).ResultCodeExtended))

    End Sub
    ''' <summary>
    ''' Reads the character under the cursor and reports it only through the log message, since the
    ''' routine has no output parameter.
    ''' </summary>
    Public Sub Mac_ReadCharacterAtCursor()
        Dim nMac_DeviceNumber As Short
        Dim nMac_DeviceName As String
        Dim nMac_ControlObjType As LineDisplay

        Dim pRetCode As Integer
        Dim pResultCode As Integer
        ' Integer locals start at 0, so if the read throws, the log shows pChar as 0.
        Dim pChar As Integer

        pRetCode = 0

        nMac_DeviceNumber = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
        nMac_DeviceName = fMainForm.frmOposLDisplay.diclDisplaylist(nMac_DeviceNumber)
        If (fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(nMac_DeviceName) = False) Then
            Call fMainForm.LinedisplayDic(nMac_DeviceName)
            Call fMainForm.errCodeDic()
        End If
        nMac_ControlObjType = fMainForm.frmOposLDisplay.diclDisplay.Item(nMac_DeviceName)

        '****************************************
        '***   ＯＰＯＳコントロール実行　：　開始　　***
        '****************************************
        Try
            fMainForm.dicErrCode.Item(2).ResultCode = 0
            fMainForm.dicErrCode.Item(2).ResultCodeExtended = 0

            pChar = nMac_ControlObjType.ReadCharacterAtCursor()
        Catch opEx As PosControlException
            fMainForm.dicErrCode.Item(2).ResultCode = opEx.ErrorCode
            fMainForm.dicErrCode.Item(2).ResultCodeExtended = opEx.ErrorCodeExtended
        End Try
        ' The character code is appended to the message text, not logged as a separate field. Str
        ' turns 65 into " 65", so the message reads "pChar= 65".
        pResultCode = fMainForm.dicErrCode.Item(2).ResultCode

        '****************************************
        '***   ＯＰＯＳコントロール実行　：　終了　　***
        '****************************************

        Call LogDisp("_ReadCharacterAtCursor Method pChar=" + Str(pChar), Str(pRetCode), Str(pResultCode), Str(fMainForm.dicErrCode.Item(2).ResultCodeExtended))

    End Sub

    ''' <summary>
    ''' Refreshes one window, using a single macro argument as the viewport number.
    ''' </summary>
    Public Sub Mac_RefreshWindow(ByRef mac_PrintData() As String)
        Dim nMac_DeviceNumber As Short
        Dim nMac_DeviceName As String
        Dim nMac_ControlObjType As LineDisplay

        Dim pRetCode As Integer
        Dim pResultCode As Integer
        Dim viewport As Integer

        pRetCode = 0

        ' Val turns "1" into viewport 1, and a blank or non-numeric argument into 0.
        viewport = Val(mac_PrintData(0))

        nMac_DeviceNumber = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
        nMac_DeviceName = fMainForm.frmOposLDisplay.diclDisplaylist(nMac_DeviceNumber)
        If (fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(nMac_DeviceName) = False) Then
            Call fMainForm.LinedisplayDic(nMac_DeviceName)
            Call fMainForm.errCodeDic()
        End If
        nMac_ControlObjType = fMainForm.frmOposLDisplay.diclDisplay.Item(nMac_DeviceName)

        '****************************************
        '***   ＯＰＯＳコントロール実行　：　開始　　***
        '****************************************
        Try
            fMainForm.dicErrCode.Item(2).ResultCode = 0
            fMainForm.dicErrCode.Item(2).ResultCodeExtended = 0

            nMac_ControlObjType.RefreshWindow(viewport)
        Catch opEx As PosControlException
            fMainForm.dicErrCode.Item(2).ResultCode = opEx.ErrorCode
            fMainForm.dicErrCode.Item(2).ResultCodeExtended = opEx.ErrorCodeExtended
        End Try
        pResultCode = fMainForm.dicErrCode.Item(2).ResultCode

        '****************************************
        '***   ＯＰＯＳコントロール実行　：　終了　　***
        '****************************************

        Call LogDisp("_RefreshWindow Method", Str(pRetCode), Str(pResultCode), Str(fMainForm.dicErrCode.Item(2).ResultCodeExtended))

    End Sub


    ''' <summary>
    ''' Scrolls text using two macro arguments: a direction and a unit count.
    ''' </summary>
    Public Sub Mac_ScrollText(ByRef mac_PrintData() As String)
        Dim nMac_DeviceNumber As Short
        Dim nMac_DeviceName As String
        Dim nMac_ControlObjType As LineDisplay

        Dim pRetCode As Integer
        Dim pResultCode As Integer
        Dim direction As DisplayScrollText
        Dim units As Integer

        pRetCode = 0

        ' The DISP_ST_UP, DOWN, LEFT and RIGHT keywords select the matching DisplayScrollText
        ' member by exact, case-sensitive match.
        If (mac_PrintData(0) = "DISP_ST_UP") Then
            direction = DisplayScrollText.Up
        ElseIf (mac_PrintData(0) = "DISP_ST_DOWN") Then
            direction = DisplayScrollText.Down
        ElseIf (mac_PrintData(0) = "DISP_ST_LEFT") Then
            direction = DisplayScrollText.Left
        ElseIf (mac_PrintData(0) = "DISP_ST_RIGHT") Then
            direction = DisplayScrollText.Right
        Else
            ' Anything else is trimmed, parsed with Val, and converted implicitly to
            ' DisplayScrollText, so a numeric direction passes through unchecked.
            direction = Val(Trim(mac_PrintData(0)))
        End If
        ' Val allows fractions, and the implicit conversion to Integer rounds half to even. "5"
        ' scrolls 5 units, while "2.5" becomes 2.
        units = Val(mac_PrintData(1))

        nMac_DeviceNumber = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
        nMac_DeviceName = fMainForm.frmOposLDisplay.diclDisplaylist(nMac_DeviceNumber)
        If (fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(nMac_DeviceName) = False) Then
            Call fMainForm.LinedisplayDic(nMac_DeviceName)
            Call fMainForm.errCodeDic()
        End If
        nMac_ControlObjType = fMainForm.frmOposLDisplay.diclDisplay.Item(nMac_DeviceName)

        '****************************************
        '***   ＯＰＯＳコントロール実行　：　開始　　***
        '****************************************
        Try
            fMainForm.dicErrCode.Item(2).ResultCode = 0
            fMainForm.dicErrCode.Item(2).ResultCodeExtended = 0

            ' Direction and units reach the device unvalidated; a rejected combination is recorded
            ' in slot 2 by the catch below and then logged.
            nMac_ControlObjType.ScrollText(direction, units)
        Catch opEx As PosControlException
            fMainForm.dicErrCode.Item(2).ResultCode = opEx.ErrorCode
            fMainForm.dicErrCode.Item(2).ResultCodeExtended = opEx.ErrorCodeExtended
        End Try
        pResultCode = fMainForm.dicErrCode.Item(2).ResultCode

        '****************************************
        '***   ＯＰＯＳコントロール実行　：　終了　　***
        '****************************************

        Call LogDisp("_ScrollText Method", Str(pRetCode), Str(pResultCode), Str(fMainForm.dicErrCode.Item(2).ResultCodeExtended))

    End Sub

End Module
