' Keeps a table of numbered log file paths and appends text to those files. It also builds
' multi-line text dumps of the properties of an open LineDisplay, CashDrawer or PosPrinter from
' the Microsoft.PointOfService library. A caller registers a path with comSetLogFile, then passes
' text such as a dump to comOutLogFile under the same number; those two subs share only the
' comLogFile array. Each dump sub reads its device's properties in a fixed order and writes each
' one as a tab-indented "Name : value" line ending in CRLF. It returns the whole text through its
' ByRef PropertyData argument, and takes error codes from fMainForm.dicErrCode rather than from
' the device.
Option Strict Off
Option Explicit On 
Imports Microsoft.PointOfService

Module comOposLog
    Public Outlog_1 As String '確認結果ログファイル名称
    Public Outlog_2 As String 'デバイスプロパティー確認ログ
    ''' <summary>
    ''' Slots are addressed by log number minus one, so log numbers 1 to 10 map to indexes 0 to 9.
    ''' Both subs below use the same mapping, so a path stored under a number is found again only
    ''' under that same number.
    ''' </summary>
    Public comLogFile(0 To 10) As String '確認ログファイル名称
    Public ex_code As Integer

    '確認ログファイル名称設定
    Public Sub comSetLogFile(ByRef FileName As String, ByRef LogNumber As Integer)
        '確認ログファイル名称設定


        If LogNumber > 10 Or LogNumber < 1 Then
            ' An out-of-range number only shows a message box and returns. No exception is raised
            ' and the table is left as it was, so the calling code carries on as though the call
            ' had succeeded. For example, a log number of 0 or 11 lands here.
            MsgBox("comSetLogFile LogNumber ERROR [" & LogNumber & "]")
            Exit Sub
        End If
        ' An empty name clears the slot. Because comOutLogFile skips any slot whose name is empty,
        ' this switches off output for that number until a new path is registered.
        If FileName = "" Then
            comLogFile(LogNumber - 1) = ""
            Exit Sub
        End If
        ' Example: comSetLogFile("a.log", 3) stores the path in comLogFile(2). A later call with
        ' the same number replaces the earlier path. The file is neither created nor checked here;
        ' that happens only when text is first written.
        comLogFile(LogNumber - 1) = FileName
    End Sub

    '確認ログの出力
    Public Sub comOutLogFile(ByRef LogNumber As Integer, ByRef OutData As String)
        '確認ログの出力
        Dim MyFileNo As Short '確認用ファイルオープン番号

        ' Same 1 to 10 range check as comSetLogFile. Both subs must agree on it because the slot
        ' index is LogNumber - 1; a number that passed one check but not the other would read or
        ' write past the ten used slots.
        If LogNumber > 10 Or LogNumber < 1 Then
            MsgBox("comOutLogFile LogNumber ERROR [" & LogNumber & "]")
            Exit Sub
        End If
        ' Nothing is written when no path is registered for this number or when the text is empty.
        ' In both cases the sub returns quietly with no message box, unlike the range error above.
        If comLogFile(LogNumber - 1) = "" Or OutData = "" Then Exit Sub

        MyFileNo = FreeFile()

        ' The log number itself is used as the VB file number, so each slot is opened under its
        ' own number. OpenMode.Append creates the file if it does not exist and otherwise writes
        ' after the existing content, so repeated calls accumulate in one file.
        FileOpen(LogNumber, comLogFile(LogNumber - 1), OpenMode.Append)

        ' Print writes the text as it is and adds no line terminator, so the caller's text must
        ' supply its own line breaks. The dump subs below already end every line with vbCrLf, so
        ' their output can be passed straight through.
        Print(LogNumber, OutData)

        ' The file is closed after each write, so no handle stays open between calls and each call
        ' reopens the file. No Try surrounds the open, print and close, so an I/O error such as a
        ' bad path propagates to the caller.
        FileClose(LogNumber)
    End Sub


    '確認ログファイルプロパティー値取得
    Public Sub comGetDisplayProperty(ByRef lnDisplay As Microsoft.PointOfService.LineDisplay, ByRef PropertyData As String)
        '確認ログファイルプロパティー値取得
        Dim i As Integer
        ' WORK collects the whole dump and is copied to PropertyData only at the very end. Any
        ' exception thrown by a property read therefore leaves the caller's PropertyData exactly
        ' as it was passed in.
        Dim WORK As String

        WORK = ""

        'オープン確認
        If lnDisplay.State = Microsoft.PointOfService.ControlState.Closed Then
            ' A closed control returns before any line is built, and PropertyData is not cleared.
            ' A caller that reuses one string variable across calls can therefore see an earlier
            ' dump when the display is closed.
            Exit Sub
        End If

        ' Unlike the drawer and printer dumps, this section has no blank line before its header
        ' and ends without a closing END marker line.
        WORK = WORK & vbTab & "[ LINEDISPLAY PROPERTIES START]" & vbCrLf

        ' A side effect beyond the dump: the full DeviceDescription and its first 15 characters
        ' are stored in the two oposDsp globals declared outside this module. Left returns the
        ' whole string when it is shorter than 15 characters, so a 10-character description is
        ' stored unchanged in both.
        oposDspDevDescriptionFullString = lnDisplay.DeviceDescription
        oposDspDevDescriptionMyString = Left(oposDspDevDescriptionFullString, 15)

        ' Str gives non-negative numbers a leading space. A BlinkRate of 5 therefore appears as
        ' "BlinkRate :  5", with two spaces after the colon. Any code that parses these lines must
        ' allow for that space.
        WORK = WORK & vbTab & "BlinkRate : " & Str(lnDisplay.BlinkRate) & vbCrLf
        WORK = WORK & vbTab & "CapBitmap : " & Str(lnDisplay.CapBitmap) & vbCrLf

        ' Enum-valued properties are converted to Integer and compared against the library's enum
        ' members. A matching member is written by name, and any value with no Case falls to Case
        ' Else, which writes the raw number. An unexpected value still produces a line instead of
        ' being dropped.
        i = CInt(lnDisplay.CapBlink)
        Select Case i
            Case Microsoft.PointOfService.DisplayBlink.None
                WORK = WORK & vbTab & "CapBlink : DisplayBlink.None" & vbCrLf
            Case Microsoft.PointOfService.DisplayBlink.All
                WORK = WORK & vbTab & "CapBlink : DisplayBlink.All" & vbCrLf
            Case Microsoft.PointOfService.DisplayBlink.Each
                WORK = WORK & vbTab & "CapBlink : DisplayBlink.Each" & vbCrLf

            Case Else
                WORK = WORK & vbTab & "CapBlink : " & CStr(i) & vbCrLf
        End Select
        WORK = WORK & vbTab & "CapBlinkRate : " & Str(lnDisplay.CapBlinkRate) & vbCrLf
        WORK = WORK & vbTab & "CapBrightness : " & Str(lnDisplay.CapBrightness) & vbCrLf
        ' The character-set capability follows the same name-or-number scheme. Only the five
        ' listed members get names; any other value is written as its integer.
        i = CInt(lnDisplay.CapCharacterSet)
        Select Case i
            Case Microsoft.PointOfService.CharacterSetCapability.Numeric
                WORK = WORK & vbTab & "CapCharacterSet : CharacterSetCapability.Numeric" & vbCrLf
            Case Microsoft.PointOfService.CharacterSetCapability.Alpha
                WORK = WORK & vbTab & "CapCharacterSet : CharacterSetCapability.Alpha" & vbCrLf
            Case Microsoft.PointOfService.CharacterSetCapability.Ascii
                WORK = WORK & vbTab & "CapCharacterSet : CharacterSetCapability.Ascii" & vbCrLf
            Case Microsoft.PointOfService.CharacterSetCapability.Kana
                WORK = WORK & vbTab & "CapCharacterSet : CharacterSetCapability.Kana" & vbCrLf
            Case Microsoft.PointOfService.CharacterSetCapability.Kanji
                WORK = WORK & vbTab & "CapCharacterSet : CharacterSetCapability.Kanji" & vbCrLf

            Case Else
                WORK = WORK & vbTab & "CapCharacterSet : " & CStr(i) & vbCrLf
        End Select
        ' Seven cursor-type members are named here. Any value that equals none of them is written
        ' as a bare number by Case Else.
        i = CInt(lnDisplay.CapCursorType)
        Select Case i
            Case Microsoft.PointOfService.DisplayCursors.None
                WORK = WORK & vbTab & "CapCursorType : DisplayCursors.None" & vbCrLf
            Case Microsoft.PointOfService.DisplayCursors.Fixed
                WORK = WORK & vbTab & "CapCursorType : DisplayCursors.Fixed" & vbCrLf
            Case Microsoft.PointOfService.DisplayCursors.Block
                WORK = WORK & vbTab & "CapCursorType : DisplayCursors.Block" & vbCrLf
            Case Microsoft.PointOfService.DisplayCursors.HalfBlock
                WORK = WORK & vbTab & "CapCursorType : DisplayCursors.HalfBlock" & vbCrLf
            Case Microsoft.PointOfService.DisplayCursors.Underline
                WORK = WORK & vbTab & "CapCursorType : DisplayCursors.Underline" & vbCrLf
            Case Microsoft.PointOfService.DisplayCursors.Reverse
                WORK = WORK & vbTab & "CapCursorType : DisplayCursors.Reverse" & vbCrLf
            Case Microsoft.PointOfService.DisplayCursors.Other
                WORK = WORK & vbTab & "CapCursorType : DisplayCursors.Other" & vbCrLf

            Case Else
                WORK = WORK & vbTab & "CapCursorType : " & CStr(i) & vbCrLf
        End Select

        ' This run of scalar capabilities needs no per-value formatting, so each value goes
        ' straight through Str after its label.
        WORK = WORK & vbTab & "CapCustomGlyph : " & Str(lnDisplay.CapCustomGlyph) & vbCrLf
        WORK = WORK & vbTab & "CapDescriptors : " & Str(lnDisplay.CapDescriptors) & vbCrLf
        WORK = WORK & vbTab & "CapHMarquee : " & Str(lnDisplay.CapHMarquee) & vbCrLf
        WORK = WORK & vbTab & "CapICharWait : " & Str(lnDisplay.CapICharWait) & vbCrLf
        WORK = WORK & vbTab & "CapMapCharacterSet : " & Str(lnDisplay.CapMapCharacterSet) & vbCrLf
        ' Power-reporting capability uses the same three-member mapping in all three dump subs, so
        ' these lines read the same across device types.
        i = CInt(lnDisplay.CapPowerReporting)
        Select Case i
            Case Microsoft.PointOfService.PowerReporting.None
                WORK = WORK & vbTab & "CapPowerReporting : PowerReporting.None" & vbCrLf
            Case Microsoft.PointOfService.PowerReporting.Standard
                WORK = WORK & vbTab & "CapPowerReporting : PowerReporting.Standard" & vbCrLf
            Case Microsoft.PointOfService.PowerReporting.Advanced
                WORK = WORK & vbTab & "CapPowerReporting : PowerReporting.Advanced" & vbCrLf

            Case Else
                WORK = WORK & vbTab & "CapPowerReporting : " & CStr(i) & vbCrLf
        End Select
        ' Read-back capability has two named cases; anything else prints as a number.
        i = CInt(lnDisplay.CapReadBack)
        Select Case i
            Case Microsoft.PointOfService.DisplayReadBack.None
                WORK = WORK & vbTab & "CapReadBack : DisplayReadBack.None" & vbCrLf
            Case Microsoft.PointOfService.DisplayReadBack.Single
                WORK = WORK & vbTab & "CapReadBack : DisplayReadBack.DispCrbSingle" & vbCrLf

            Case Else
                WORK = WORK & vbTab & "CapReadBack : " & CStr(i) & vbCrLf
        End Select
        ' Reverse-video capability is mapped the same way as blink capability above: None, All and
        ' Each by name, otherwise a number.
        i = CInt(lnDisplay.CapReverse)
        Select Case i
            Case Microsoft.PointOfService.DisplayReverse.None
                WORK = WORK & vbTab & "CapReverse : DisplayReverse.None" & vbCrLf
            Case Microsoft.PointOfService.DisplayReverse.All
                WORK = WORK & vbTab & "CapReverse : DisplayReverse.All" & vbCrLf
            Case Microsoft.PointOfService.DisplayReverse.Each
                WORK = WORK & vbTab & "CapReverse : DisplayReverse.Each" & vbCrLf

            Case Else
                WORK = WORK & vbTab & "CapReverse : " & CStr(i) & vbCrLf
        End Select
        ' CapScreenMode is the last capability before the version-guarded statistics lines that
        ' follow.
        WORK = WORK & vbTab & "CapScreenMode : " & Str(lnDisplay.CapScreenMode) & vbCrLf

        'V1.12対応
        If (lnDisplay.ServiceObjectVersion.CompareTo(New Version(1, 12)) >= 0) Then
            '領域外参照解消
            WORK = WORK & vbTab & "CapStatisticsReporting : " & Str(lnDisplay.CapStatisticsReporting) & vbCrLf
        End If

        ' The same version check also guards CapUpdateStatistics. CompareTo gives a non-negative
        ' result for 1.12 and any later version, so a 1.11 service object omits both statistics
        ' lines entirely instead of writing them empty. Its dump is therefore two lines shorter
        ' than that of a 1.12 or later object.
        If (lnDisplay.ServiceObjectVersion.CompareTo(New Version(1, 12)) >= 0) Then
            WORK = WORK & vbTab & "CapUpdateStatistics : " & Str(lnDisplay.CapUpdateStatistics) & vbCrLf
        End If

        ' After the guarded lines, the output resumes unconditionally, so the lines below appear
        ' for every service object version.
        WORK = WORK & vbTab & "CapVMarquee : " & Str(lnDisplay.CapVMarquee) & vbCrLf
        ' CharacterSet is already an integer, so it is assigned without CInt and compared with the
        ' LineDisplay class's character-set constants. Any other value, such as 437, prints as
        ' "CharacterSet : 437".
        i = lnDisplay.CharacterSet
        Select Case i
            Case Microsoft.PointOfService.LineDisplay.CharacterSetUnicode
                WORK = WORK & vbTab & "CharacterSet : LineDisplay.CharacterSetUnicode" & vbCrLf
            Case Microsoft.PointOfService.LineDisplay.CharacterSetAscii
                WORK = WORK & vbTab & "CharacterSet : LineDisplay.CharacterSetAscii" & vbCrLf
            Case Microsoft.PointOfService.LineDisplay.CharacterSetAnsi
                WORK = WORK & vbTab & "CharacterSet : LineDisplay.CharacterSetAnsi" & vbCrLf

            Case Else
                WORK = WORK & vbTab & "CharacterSet : " & CStr(i) & vbCrLf
        End Select

        ' The list property is turned into text by ConvListProperty, and its returned string is
        ' placed after the label unchanged. The format of that part of the line therefore depends
        ' entirely on that helper.
        WORK = WORK & vbTab & "CharacterSetList : " & ConvListProperty(lnDisplay.CharacterSetList) & vbCrLf
        ' String properties such as CheckHealthText are concatenated directly without Str, so they
        ' get no leading space. An empty string leaves the label with nothing after it.
        WORK = WORK & vbTab & "CheckHealthText : " & lnDisplay.CheckHealthText & vbCrLf

        ' Claimed through CursorRow are plain scalars written through Str. Their order here fixes
        ' their position in the dump.
        WORK = WORK & vbTab & "Claimed : " & Str(lnDisplay.Claimed) & vbCrLf
        WORK = WORK & vbTab & "Columns : " & Str(lnDisplay.Columns) & vbCrLf
        WORK = WORK & vbTab & "CurrentWindow : " & Str(lnDisplay.CurrentWindow) & vbCrLf
        WORK = WORK & vbTab & "CursorColumn : " & Str(lnDisplay.CursorColumn) & vbCrLf
        WORK = WORK & vbTab & "CursorRow : " & Str(lnDisplay.CursorRow) & vbCrLf
        ' The cursor type currently set is mapped with its own case list, separate from the
        ' capability mapping above. Any value not listed there is written as a number.
        i = CInt(lnDisplay.CursorType)
        Select Case i
            Case Microsoft.PointOfService.DisplayCursors.None
                WORK = WORK & vbTab & "CursorType : DisplayCursors.None" & vbCrLf
            Case Microsoft.PointOfService.DisplayCursors.Block
                WORK = WORK & vbTab & "CursorType : DisplayCursors.Block" & vbCrLf
            Case Microsoft.PointOfService.DisplayCursors.HalfBlock
                WORK = WORK & vbTab & "CursorType : DisplayCursors.HalfBlock" & vbCrLf
            Case Microsoft.PointOfService.DisplayCursors.Underline
                WORK = WORK & vbTab & "CursorType : DisplayCursors.Underline" & vbCrLf
            Case Microsoft.PointOfService.DisplayCursors.Reverse
                WORK = WORK & vbTab & "CursorType : DisplayCursors.Reverse" & vbCrLf
            Case Microsoft.PointOfService.DisplayCursors.Other
                WORK = WORK & vbTab & "CursorType : DisplayCursors.Other" & vbCrLf

            Case Else
                WORK = WORK & vbTab & "CursorType : " & CStr(i) & vbCrLf
        End Select
        WORK = WORK & vbTab & "CursorUpdate : " & Str(lnDisplay.CursorUpdate) & vbCrLf
        ' CustomGlyphList is formatted by OposProperty.ConvGlyphList and, further down,
        ' ScreenModeList by OposProperty.ConvScreenModeList. Only their returned text appears
        ' after each label.
        WORK = WORK & vbTab & "CustomGlyphList : " & OposProperty.ConvGlyphList(lnDisplay.CustomGlyphList) & vbCrLf
        WORK = WORK & vbTab & "DeviceBrightness : " & Str(lnDisplay.DeviceBrightness) & vbCrLf
        WORK = WORK & vbTab & "DeviceColumns : " & Str(lnDisplay.DeviceColumns) & vbCrLf
        ' DeviceDescription is written again here in full, separate from the copies stored in
        ' globals at the top of this sub.
        WORK = WORK & vbTab & "DeviceDescription : " & lnDisplay.DeviceDescription & vbCrLf
        WORK = WORK & vbTab & "DeviceDescriptors : " & Str(lnDisplay.DeviceDescriptors) & vbCrLf
        WORK = WORK & vbTab & "DeviceEnabled : " & Str(lnDisplay.DeviceEnabled) & vbCrLf
        WORK = WORK & vbTab & "DeviceName : " & lnDisplay.DeviceName & vbCrLf
        WORK = WORK & vbTab & "DeviceRows : " & Str(lnDisplay.DeviceRows) & vbCrLf
        WORK = WORK & vbTab & "DeviceWindows : " & Str(lnDisplay.DeviceWindows) & vbCrLf
        ' ErrorCode and ErrorCodeExtended are not read from the display object but from entry 2 of
        ' fMainForm.dicErrCode. The drawer dump uses entry 1 and the printer dump entry 0, so
        ' these indexes must stay in step with whatever fills that collection for each device.
        WORK = WORK & vbTab & "ErrorCode : " & fMainForm.dicErrCode(2).ResultCode.ToString & vbCrLf
        WORK = WORK & vbTab & "ErrorCodeExtended : " & fMainForm.dicErrCode(2).ResultCodeExtended.ToString & vbCrLf
        ' FreezeEvents through MapCharacterSet are again plain Str values.
        WORK = WORK & vbTab & "FreezeEvents : " & Str(lnDisplay.FreezeEvents) & vbCrLf
        WORK = WORK & vbTab & "GlyphHeight : " & Str(lnDisplay.GlyphHeight) & vbCrLf
        WORK = WORK & vbTab & "GlyphWidth : " & Str(lnDisplay.GlyphWidth) & vbCrLf
        WORK = WORK & vbTab & "InterCharacterWait : " & Str(lnDisplay.InterCharacterWait) & vbCrLf
        WORK = WORK & vbTab & "MapCharacterSet : " & Str(lnDisplay.MapCharacterSet) & vbCrLf
        ' Marquee format has two named members; any other value is written numerically by Case
        ' Else.
        i = CInt(lnDisplay.MarqueeFormat)
        Select Case i
            Case Microsoft.PointOfService.DisplayMarqueeFormat.Walk
                WORK = WORK & vbTab & "MarqueeFormat : DisplayMarqueeFormat.DispMfWalk" & vbCrLf
            Case Microsoft.PointOfService.DisplayMarqueeFormat.Place
                WORK = WORK & vbTab & "MarqueeFormat : DisplayMarqueeFormat.Place" & vbCrLf

            Case Else
                WORK = WORK & vbTab & "MarqueeFormat : " & CStr(i) & vbCrLf
        End Select
        WORK = WORK & vbTab & "MarqueeRepeatWait : " & Str(lnDisplay.MarqueeRepeatWait) & vbCrLf
        ' Marquee type names six members: None, Init and the four directions. An unknown value
        ' prints as its integer.
        i = CInt(lnDisplay.MarqueeType)
        Select Case i
            Case Microsoft.PointOfService.DisplayMarqueeType.None
                WORK = WORK & vbTab & "MarqueeType : DisplayMarqueeType.None" & vbCrLf
            Case Microsoft.PointOfService.DisplayMarqueeType.Init
                WORK = WORK & vbTab & "MarqueeType : DisplayMarqueeType.Init" & vbCrLf
            Case Microsoft.PointOfService.DisplayMarqueeType.Up
                WORK = WORK & vbTab & "MarqueeType : DisplayMarqueeType.Up" & vbCrLf
            Case Microsoft.PointOfService.DisplayMarqueeType.Down
                WORK = WORK & vbTab & "MarqueeType : DisplayMarqueeType.Down" & vbCrLf
            Case Microsoft.PointOfService.DisplayMarqueeType.Left
                WORK = WORK & vbTab & "MarqueeType : DisplayMarqueeType.Left" & vbCrLf
            Case Microsoft.PointOfService.DisplayMarqueeType.Right
                WORK = WORK & vbTab & "MarqueeType : DisplayMarqueeType.Right" & vbCrLf

            Case Else
                WORK = WORK & vbTab & "MarqueeType : " & CStr(i) & vbCrLf
        End Select
        ' The marquee waits and the MaximumX and MaximumY limits are numeric and written through
        ' Str.
        WORK = WORK & vbTab & "MarqueeUnitWait : " & Str(lnDisplay.MarqueeUnitWait) & vbCrLf
        WORK = WORK & vbTab & "MaximumX : " & Str(lnDisplay.MaximumX) & vbCrLf
        WORK = WORK & vbTab & "MaximumY : " & Str(lnDisplay.MaximumY) & vbCrLf
        ' PowerNotify has two named states, Disabled and Enabled; the same mapping is repeated in
        ' the drawer and printer dumps.
        i = CInt(lnDisplay.PowerNotify)
        Select Case i
            Case Microsoft.PointOfService.PowerNotification.Disabled
                WORK = WORK & vbTab & "PowerNotify : PowerNotification.Disabled" & vbCrLf
            Case Microsoft.PointOfService.PowerNotification.Enabled
                WORK = WORK & vbTab & "PowerNotify : PowerNotification.Enabled" & vbCrLf

            Case Else
                WORK = WORK & vbTab & "PowerNotify : " & CStr(i) & vbCrLf
        End Select
        ' PowerState names five members; any other reported value is written as a number so that
        ' it can still be compared.
        i = CInt(lnDisplay.PowerState)
        Select Case i
            Case Microsoft.PointOfService.PowerState.Unknown
                WORK = WORK & vbTab & "PowerState : PowerState.Unknown" & vbCrLf
            Case Microsoft.PointOfService.PowerState.Online
                WORK = WORK & vbTab & "PowerState : PowerState.Online" & vbCrLf
            Case Microsoft.PointOfService.PowerState.Off
                WORK = WORK & vbTab & "PowerState : PowerState.Off" & vbCrLf
            Case Microsoft.PointOfService.PowerState.Offline
                WORK = WORK & vbTab & "PowerState : PowerState.Offline" & vbCrLf
            Case Microsoft.PointOfService.PowerState.OffOffline
                WORK = WORK & vbTab & "PowerState : PowerState.OffOffline" & vbCrLf

            Case Else
                WORK = WORK & vbTab & "PowerState : " & CStr(i) & vbCrLf
        End Select
        WORK = WORK & vbTab & "Rows : " & Str(lnDisplay.Rows) & vbCrLf
        WORK = WORK & vbTab & "ScreenMode : " & Str(lnDisplay.ScreenMode) & vbCrLf
        ' The screen-mode list goes through OposProperty.ConvScreenModeList in the same way as the
        ' glyph list above.
        WORK = WORK & vbTab & "ScreenModeList : " & OposProperty.ConvScreenModeList(lnDisplay.ScreenModeList) & vbCrLf
        WORK = WORK & vbTab & "ServiceObjectDescription : " & lnDisplay.ServiceObjectDescription & vbCrLf
        ' ServiceObjectVersion is a Version object rendered with ToString. It is the same value
        ' that drives the 1.12 checks earlier in this sub.
        WORK = WORK & vbTab & "ServiceObjectVersion : " & lnDisplay.ServiceObjectVersion.ToString & vbCrLf
        ' Because the sub has already returned for a closed control, the Closed branch here is
        ' taken only if the state changes between the first check and this read.
        i = CInt(lnDisplay.State)
        Select Case i
            Case Microsoft.PointOfService.ControlState.Closed
                WORK = WORK & vbTab & "State : ControlState.Closed" & vbCrLf
            Case Microsoft.PointOfService.ControlState.Idle
                WORK = WORK & vbTab & "State : ControlState.Idle" & vbCrLf
            Case Microsoft.PointOfService.ControlState.Busy
                WORK = WORK & vbTab & "State : ControlState.Busy" & vbCrLf
            Case Microsoft.PointOfService.ControlState.Error
                WORK = WORK & vbTab & "State : ControlState.Error" & vbCrLf
            Case Else
                WORK = WORK & vbTab & "State : " & CStr(i) & vbCrLf
        End Select

        ' The finished text replaces PropertyData in a single assignment. Nothing is written to a
        ' file here; the caller decides whether to pass it to comOutLogFile.
        PropertyData = WORK

    End Sub

    '確認ログファイルプロパティー値取得
 
    Public Sub comGetDrawerProperty(ByRef csdrawer As Microsoft.PointOfService.CashDrawer, ByRef PropertyData As String)
        '確認ログファイルプロパティー値取得
        Dim i As Integer
        ' Same build-then-assign pattern as the display dump, applied to a CashDrawer.
        ' PropertyData changes only if every read below succeeds.
        Dim WORK As String

        WORK = ""

        'オープン確認
        If csdrawer.State = Microsoft.PointOfService.ControlState.Closed Then
            ' A closed drawer returns at once and leaves PropertyData untouched, as in the other
            ' two dump subs.
            Exit Sub
        End If

        ' The dump opens with an empty line, so when several dumps are joined into one text this
        ' section is separated from the previous one by a blank line.
        WORK = WORK & vbCrLf
        '"[ CHASHDRAWER PROPERTIES START]"
        WORK = WORK & vbTab & "[ CHASHDRAWER PROPERTIES START]" & vbCrLf
        ' Power-reporting capability is mapped by name for the three known members; any other
        ' value prints as a number.
        i = CInt(csdrawer.CapPowerReporting)
        Select Case i
            Case Microsoft.PointOfService.PowerReporting.None
                '"CapPowerReporting : PowerReporting.None"
                WORK = WORK & vbTab & "CapPowerReporting : PowerReporting.None" & vbCrLf
            Case Microsoft.PointOfService.PowerReporting.Standard
                '"CapPowerReporting : PowerReporting.Standard"
                WORK = WORK & vbTab & "CapPowerReporting : PowerReporting.Standard" & vbCrLf
            Case Microsoft.PointOfService.PowerReporting.Advanced
                '"CapPowerReporting : PowerReporting.Advanced"
                WORK = WORK & vbTab & "CapPowerReporting : PowerReporting.Advanced" & vbCrLf
            Case Else
                '"CapPowerReporting : "
                WORK = WORK & vbTab & "CapPowerReporting : " & CStr(i) & vbCrLf
        End Select

        '領域外参照解消
        'V1.12対応
        If csdrawer.ServiceObjectVersion.CompareTo(New Version(1, 12)) >= 0 Then
            '"CapStatisticsReporting : "
            WORK = WORK & vbTab & "CapStatisticsReporting : " & Str(csdrawer.CapStatisticsReporting) & vbCrLf
        End If

        '"CapStatus : "
        WORK = WORK & vbTab & "CapStatus : " & Str(csdrawer.CapStatus) & vbCrLf

        '"CapStatusMultiDrawerDetect : "
        WORK = WORK & vbTab & "CapStatusMultiDrawerDetect : " & Str(csdrawer.CapStatusMultiDrawerDetect) & vbCrLf

        '領域外参照解消
        'V1.12対応
        If csdrawer.ServiceObjectVersion.CompareTo(New Version(1, 12)) >= 0 Then
            '"CapUpdateStatistics : "
            WORK = WORK & vbTab & "CapUpdateStatistics : " & Str(csdrawer.CapUpdateStatistics) & vbCrLf
        End If

        '"CheckHealthText : "
        WORK = WORK & vbTab & "CheckHealthText : " & csdrawer.CheckHealthText & vbCrLf

        '"Claimed : "
        WORK = WORK & vbTab & "Claimed : " & Str(csdrawer.Claimed) & vbCrLf

        '"DeviceDescription : "
        WORK = WORK & vbTab & "DeviceDescription : " & csdrawer.DeviceDescription & vbCrLf

        '"DeviceEnabled : "
        WORK = WORK & vbTab & "DeviceEnabled : " & Str(csdrawer.DeviceEnabled) & vbCrLf

        '"DeviceName : "
        WORK = WORK & vbTab & "DeviceName : " & csdrawer.DeviceName & vbCrLf

        '"DrawerOpened : "
        WORK = WORK & vbTab & "DrawerOpened : " & Str(csdrawer.DrawerOpened) & vbCrLf

        '"ErrorCode : "
        WORK = WORK & vbTab & "ErrorCode : " & fMainForm.dicErrCode(1).ResultCode.ToString & vbCrLf

        '"ErrorCodeExtended : "
        WORK = WORK & vbTab & "ErrorCodeExtended : " & fMainForm.dicErrCode(1).ResultCodeExtended.ToString & vbCrLf

        '"FreezeEvents : "
        WORK = WORK & vbTab & "FreezeEvents : " & Str(csdrawer.FreezeEvents) & vbCrLf

        ' PowerNotify is mapped the same way as in the display dump, so the two devices produce
        ' identical wording for the same state.
        i = CInt(csdrawer.PowerNotify)
        Select Case i
            Case Microsoft.PointOfService.PowerNotification.Disabled
                '"PowerNotify : PowerNotification.Disabled"
                WORK = WORK & vbTab & "PowerNotify : PowerNotification.Disabled" & vbCrLf
            Case Microsoft.PointOfService.PowerNotification.Enabled
                '"PowerNotify : PowerNotification.Enabled"
                WORK = WORK & vbTab & "PowerNotify : PowerNotification.Enabled" & vbCrLf
            Case Else
                '"PowerNotify : "
                WORK = WORK & vbTab & "PowerNotify : " & CStr(i) & vbCrLf
        End Select
        ' PowerState uses the same five named members; an unlisted value is written as its
        ' integer.
        i = CInt(csdrawer.PowerState)
        Select Case i
            Case Microsoft.PointOfService.PowerState.Unknown
                '"PowerState : PowerState.Unknown"
                WORK = WORK & vbTab & "PowerState : PowerState.Unknown" & vbCrLf
            Case Microsoft.PointOfService.PowerState.Online
                '"PowerState : PowerState.Online"
                WORK = WORK & vbTab & "PowerState : PowerState.Online" & vbCrLf
            Case Microsoft.PointOfService.PowerState.Off
                '"PowerState : PowerState.Off"
                WORK = WORK & vbTab & "PowerState : PowerState.Off" & vbCrLf
            Case Microsoft.PointOfService.PowerState.Offline
                '"PowerState : PowerState.Offline"
                WORK = WORK & vbTab & "PowerState : PowerState.Offline" & vbCrLf
            Case Microsoft.PointOfService.PowerState.OffOffline
                '"PowerState : PowerState.OffOffline"
                WORK = WORK & vbTab & "PowerState : PowerState.OffOffline" & vbCrLf
            Case Else
                '"PowerState : "
                WORK = WORK & vbTab & "PowerState : " & CStr(i) & vbCrLf
        End Select


        '"ServiceObjectDescription : "
        WORK = WORK & vbTab & "ServiceObjectDescription : " & csdrawer.ServiceObjectDescription & vbCrLf

        '"ServiceObjectVersion : "
        WORK = WORK & vbTab & "ServiceObjectVersion : " & csdrawer.ServiceObjectVersion.ToString() & vbCrLf
        ' State is read again at the end. The closed check at the top makes Closed rare here, but
        ' every value still produces a line.
        i = CInt(csdrawer.State)
        Select Case i
            Case Microsoft.PointOfService.ControlState.Closed
                '"State : ControlState.Closed"
                WORK = WORK & vbTab & "State : ControlState.Closed" & vbCrLf
            Case Microsoft.PointOfService.ControlState.Idle
                '"State : ControlState.Idle"
                WORK = WORK & vbTab & "State : ControlState.Idle" & vbCrLf
            Case Microsoft.PointOfService.ControlState.Busy
                '"State : ControlState.Busy"
                WORK = WORK & vbTab & "State : ControlState.Busy" & vbCrLf
            Case Microsoft.PointOfService.ControlState.Error
                '"State : ControlState.Error"
                WORK = WORK & vbTab & "State : ControlState.Error" & vbCrLf
            Case Else
                ' An unknown control state falls through to its numeric value, like every other
                ' Case Else in this module.
                WORK = WORK & vbTab & "State : " & CStr(i) & vbCrLf
        End Select

        '"[ CHASHDRAWER PROPERTIES END]"
        WORK = WORK & vbTab & "[ CHASHDRAWER PROPERTIES END]" & vbCrLf
        ' The drawer section ends with an END marker line, so both ends of the block are marked.
        ' Only then does the text replace PropertyData.
        PropertyData = WORK
    End Sub

    '確認ログファイルプロパティー値取得
    Public Sub comGetPrinterProperty(ByRef psprinter As Microsoft.PointOfService.PosPrinter, ByRef PropertyData As String)
        '確認ログファイルプロパティー値取得
        Dim i As Integer
        ' The printer dump follows the same pattern but wraps many station properties in Try
        ' blocks. A read that throws still produces its label with an empty value, so the number
        ' and order of lines stay the same whatever condition the printer is in.
        Dim WORK As String

        WORK = ""

        'オープン確認
        If psprinter.State = Microsoft.PointOfService.ControlState.Closed Then
            ' A closed printer returns before anything is built and leaves PropertyData as the
            ' caller passed it.
            Exit Sub
        End If
        ' Leading blank line, as in the drawer dump, to separate this section when dumps are
        ' joined.
        WORK = WORK & vbCrLf
        '"[ POSPRINTER PROPERTIES START]"
        WORK = WORK & vbTab & "[ POSPRINTER PROPERTIES START]" & vbCrLf

        '"AsyncMode : "
        WORK = WORK & vbTab & "AsyncMode : " & Str(psprinter.AsyncMode) & vbCrLf


        ' The printer's version of this mapping has its own set of named members and adds a
        ' parenthesised number to each label. Its lines therefore differ in text from the display
        ' dump's character-set lines.
        i = CInt(psprinter.CapCharacterSet)
        Select Case i
            Case Microsoft.PointOfService.CharacterSetCapability.Alpha
                '"CapCharacterSet : CharacterSetCapability.Alpha (1)"
                WORK = WORK & vbTab & "CapCharacterSet : CharacterSetCapability.Alpha (1)" & vbCrLf
            Case Microsoft.PointOfService.CharacterSetCapability.Ascii
                '"CapCharacterSet : CharacterSetCapability.Ascii (998)"
                WORK = WORK & vbTab & "CapCharacterSet : CharacterSetCapability.Ascii (998)" & vbCrLf
            Case Microsoft.PointOfService.CharacterSetCapability.Kana
                '"CapCharacterSet : CharacterSetCapability.Kana (10)"
                WORK = WORK & vbTab & "CapCharacterSet : CharacterSetCapability.Kana (10)" & vbCrLf
            Case Microsoft.PointOfService.CharacterSetCapability.Kanji
                '"CapCharacterSet : CharacterSetCapability.Kanji (11)"
                WORK = WORK & vbTab & "CapCharacterSet : CharacterSetCapability.Kanji (11)" & vbCrLf
            Case Microsoft.PointOfService.CharacterSetCapability.Unicode
                '"CapCharacterSet : CharacterSetCapability.Unicode (997)"
                WORK = WORK & vbTab & "CapCharacterSet : CharacterSetCapability.Unicode (997)" & vbCrLf

            Case Else
                WORK = WORK & vbTab & "CapCharacterSet : " & CStr(i) & vbCrLf
        End Select
        ' These capability flags are written through Str in property-name order: concurrency,
        ' cover sensor, then journal-station capabilities.
        WORK = WORK & vbTab & "CapConcurrentJrnRec : " & Str(psprinter.CapConcurrentJrnRec) & vbCrLf
        WORK = WORK & vbTab & "CapConcurrentJrnSlp : " & Str(psprinter.CapConcurrentJrnSlp) & vbCrLf
        WORK = WORK & vbTab & "CapConcurrentRecSlp : " & Str(psprinter.CapConcurrentRecSlp) & vbCrLf
        WORK = WORK & vbTab & "CapCoverSensor : " & Str(psprinter.CapCoverSensor) & vbCrLf
        WORK = WORK & vbTab & "CapJrn2Color : " & Str(psprinter.CapJrn2Color) & vbCrLf
        WORK = WORK & vbTab & "CapJrnBold : " & Str(psprinter.CapJrnBold) & vbCrLf

        ' The journal cartridge sensor capability names five members. An unlisted value is written
        ' as its integer.
        i = CInt(psprinter.CapJrnCartridgeSensor)
        Select Case i
            Case Microsoft.PointOfService.PrinterCartridgeSensors.None
                WORK = WORK & vbTab & "CapJrnCartridgeSensor : PrinterCartridgeSensors.None" & vbCrLf
            Case Microsoft.PointOfService.PrinterCartridgeSensors.Removed
                WORK = WORK & vbTab & "CapJrnCartridgeSensor : PrinterCartridgeSensors.Removed" & vbCrLf
            Case Microsoft.PointOfService.PrinterCartridgeSensors.Empty
                WORK = WORK & vbTab & "CapJrnCartridgeSensor : PrinterCartridgeSensors.Empty" & vbCrLf
            Case Microsoft.PointOfService.PrinterCartridgeSensors.NearEnd
                WORK = WORK & vbTab & "CapJrnCartridgeSensor : PrinterCartridgeSensors.NearEnd" & vbCrLf
            Case Microsoft.PointOfService.PrinterCartridgeSensors.Cleaning
                WORK = WORK & vbTab & "CapJrnCartridgeSensor : PrinterCartridgeSensors.Cleaning" & vbCrLf

            Case Else
                WORK = WORK & vbTab & "CapJrnCartridgeSensor : " & CStr(i) & vbCrLf
        End Select

        ' Journal colour capability names twelve members, from None through Full. An unlisted
        ' value prints as a number, so unexpected results remain visible.
        i = CInt(psprinter.CapJrnColor)
        Select Case i
            Case Microsoft.PointOfService.PrinterColors.None
                WORK = WORK & vbTab & "CapJrnColor : PrinterColors.None" & vbCrLf
            Case Microsoft.PointOfService.PrinterColors.Primary
                WORK = WORK & vbTab & "CapJrnColor : PrinterColors.Primary" & vbCrLf
            Case Microsoft.PointOfService.PrinterColors.Custom1
                WORK = WORK & vbTab & "CapJrnColor : PrinterColors.Custom1" & vbCrLf
            Case Microsoft.PointOfService.PrinterColors.Custom2
                WORK = WORK & vbTab & "CapJrnColor : PrinterColors.Custom2" & vbCrLf
            Case Microsoft.PointOfService.PrinterColors.Custom3
                WORK = WORK & vbTab & "CapJrnColor : PrinterColors.Custom3" & vbCrLf
            Case Microsoft.PointOfService.PrinterColors.Custom4
                WORK = WORK & vbTab & "CapJrnColor : PrinterColors.Custom4" & vbCrLf
            Case Microsoft.PointOfService.PrinterColors.Custom5
                WORK = WORK & vbTab & "CapJrnColor : PrinterColors.Custom5" & vbCrLf
            Case Microsoft.PointOfService.PrinterColors.Custom6
                WORK = WORK & vbTab & "CapJrnColor : PrinterColors.Custom6" & vbCrLf
            Case Microsoft.PointOfService.PrinterColors.Cyan
                WORK = WORK & vbTab & "CapJrnColor : PrinterColors.Cyan" & vbCrLf
            Case Microsoft.PointOfService.PrinterColors.Magenta
                WORK = WORK & vbTab & "CapJrnColor : PrinterColors.Magenta" & vbCrLf
            Case Microsoft.PointOfService.PrinterColors.Yellow
                WORK = WORK & vbTab & "CapJrnColor : PrinterColors.Yellow" & vbCrLf
            Case Microsoft.PointOfService.PrinterColors.Full
                WORK = WORK & vbTab & "CapJrnColor : PrinterColors.Full" & vbCrLf
            Case Else
                WORK = WORK & vbTab & "CapJrnColor : " & CStr(i) & vbCrLf
        End Select

        ' These labels are spelled Dhigh and Dwide while the properties are DHigh and DWide. The
        ' written text is fixed by these literal strings, not by the property names.
        WORK = WORK & vbTab & "CapJrnDhigh : " & Str(psprinter.CapJrnDHigh) & vbCrLf
        WORK = WORK & vbTab & "CapJrnDwide : " & Str(psprinter.CapJrnDWide) & vbCrLf
        WORK = WORK & vbTab & "CapJrnDwideDhigh : " & Str(psprinter.CapJrnDWideDHigh) & vbCrLf
        WORK = WORK & vbTab & "CapJrnEmptySensor : " & Str(psprinter.CapJrnEmptySensor) & vbCrLf
        WORK = WORK & vbTab & "CapJrnItalic : " & Str(psprinter.CapJrnItalic) & vbCrLf
        WORK = WORK & vbTab & "CapJrnNearEndSensor : " & Str(psprinter.CapJrnNearEndSensor) & vbCrLf
        WORK = WORK & vbTab & "CapJrnPresent : " & Str(psprinter.CapJrnPresent) & vbCrLf
        WORK = WORK & vbTab & "CapJrnUnderline : " & Str(psprinter.CapJrnUnderline) & vbCrLf

        '領域外参照解消
        'V1.12対応
        If (psprinter.ServiceObjectVersion.CompareTo(New Version(1, 12)) >= 0) Then
            '"CapMapCharacterSet : "
            WORK = WORK & vbTab & "CapMapCharacterSet : " & Str(psprinter.CapMapCharacterSet) & vbCrLf
        End If

        ' Power-reporting capability for the printer uses the same mapping as the display and
        ' drawer.
        i = CInt(psprinter.CapPowerReporting)
        Select Case i
            Case Microsoft.PointOfService.PowerReporting.None
                '"CapPowerReporting : PowerReporting.None"
                WORK = WORK & vbTab & "CapPowerReporting : PowerReporting.None" & vbCrLf
            Case Microsoft.PointOfService.PowerReporting.Standard
                '"CapPowerReporting : PowerReporting.Standard"
                WORK = WORK & vbTab & "CapPowerReporting : PowerReporting.Standard" & vbCrLf
            Case Microsoft.PointOfService.PowerReporting.Advanced
                '"CapPowerReporting : PowerReporting.Advanced"
                WORK = WORK & vbTab & "CapPowerReporting : PowerReporting.Advanced" & vbCrLf

            Case Else
                WORK = WORK & vbTab & "CapPowerReporting : " & CStr(i) & vbCrLf
        End Select
        ' Receipt-station capabilities follow, in the same order as the journal group above.
        WORK = WORK & vbTab & "CapRec2Color : " & Str(psprinter.CapRec2Color) & vbCrLf
        WORK = WORK & vbTab & "CapRecBarCode : " & Str(psprinter.CapRecBarCode) & vbCrLf
        WORK = WORK & vbTab & "CapRecBitmap : " & Str(psprinter.CapRecBitmap) & vbCrLf
        WORK = WORK & vbTab & "CapRecBold : " & Str(psprinter.CapRecBold) & vbCrLf
        ' Receipt cartridge sensor uses the same case list as the journal sensor, but with its own
        ' label.
        i = CInt(psprinter.CapRecCartridgeSensor)
        Select Case i
            Case Microsoft.PointOfService.PrinterCartridgeSensors.None
                WORK = WORK & vbTab & "CapRecCartridgeSensor : PrinterCartridgeSensors.None" & vbCrLf
            Case Microsoft.PointOfService.PrinterCartridgeSensors.Removed
                WORK = WORK & vbTab & "CapRecCartridgeSensor : PrinterCartridgeSensors.Removed" & vbCrLf
            Case Microsoft.PointOfService.PrinterCartridgeSensors.Empty
                WORK = WORK & vbTab & "CapRecCartridgeSensor : PrinterCartridgeSensors.Empty" & vbCrLf
            Case Microsoft.PointOfService.PrinterCartridgeSensors.NearEnd
                WORK = WORK & vbTab & "CapRecCartridgeSensor : PrinterCartridgeSensors.NearEnd" & vbCrLf
            Case Microsoft.PointOfService.PrinterCartridgeSensors.Cleaning
                WORK = WORK & vbTab & "CapRecCartridgeSensor : PrinterCartridgeSensors.Cleaning" & vbCrLf

            Case Else
                WORK = WORK & vbTab & "CapRecCartridgeSensor : " & CStr(i) & vbCrLf
        End Select
        ' Receipt colour capability repeats the twelve-member colour mapping used for the journal.
        i = CInt(psprinter.CapRecColor)
        Select Case i
            Case Microsoft.PointOfService.PrinterColors.None
                WORK = WORK & vbTab & "CapRecColor : PrinterColors.None" & vbCrLf
            Case Microsoft.PointOfService.PrinterColors.Primary
                WORK = WORK & vbTab & "CapRecColor : PrinterColors.Primary" & vbCrLf
            Case Microsoft.PointOfService.PrinterColors.Custom1
                WORK = WORK & vbTab & "CapRecColor : PrinterColors.Custom1" & vbCrLf
            Case Microsoft.PointOfService.PrinterColors.Custom2
                WORK = WORK & vbTab & "CapRecColor : PrinterColors.Custom2" & vbCrLf
            Case Microsoft.PointOfService.PrinterColors.Custom3
                WORK = WORK & vbTab & "CapRecColor : PrinterColors.Custom3" & vbCrLf
            Case Microsoft.PointOfService.PrinterColors.Custom4
                WORK = WORK & vbTab & "CapRecColor : PrinterColors.Custom4" & vbCrLf
            Case Microsoft.PointOfService.PrinterColors.Custom5
                WORK = WORK & vbTab & "CapRecColor : PrinterColors.Custom5" & vbCrLf
            Case Microsoft.PointOfService.PrinterColors.Custom6
                WORK = WORK & vbTab & "CapRecColor : PrinterColors.Custom6" & vbCrLf
            Case Microsoft.PointOfService.PrinterColors.Cyan
                WORK = WORK & vbTab & "CapRecColor : PrinterColors.Cyan" & vbCrLf
            Case Microsoft.PointOfService.PrinterColors.Magenta
                WORK = WORK & vbTab & "CapRecColor : PrinterColors.Magenta" & vbCrLf
            Case Microsoft.PointOfService.PrinterColors.Yellow
                WORK = WORK & vbTab & "CapRecColor : PrinterColors.Yellow" & vbCrLf
            Case Microsoft.PointOfService.PrinterColors.Full
                WORK = WORK & vbTab & "CapRecColor : PrinterColors.Full" & vbCrLf

            Case Else
                WORK = WORK & vbTab & "CapRecColor : " & CStr(i) & vbCrLf
        End Select

        ' Receipt double-height and double-width flags, again with labels spelled Dhigh and Dwide.
        WORK = WORK & vbTab & "CapRecDhigh : " & Str(psprinter.CapRecDHigh) & vbCrLf
        WORK = WORK & vbTab & "CapRecDwide : " & Str(psprinter.CapRecDWide) & vbCrLf
        WORK = WORK & vbTab & "CapRecDwideDhigh : " & Str(psprinter.CapRecDWideDHigh) & vbCrLf
        WORK = WORK & vbTab & "CapRecEmptySensor : " & Str(psprinter.CapRecEmptySensor) & vbCrLf
        WORK = WORK & vbTab & "CapRecItalic : " & Str(psprinter.CapRecItalic) & vbCrLf
        WORK = WORK & vbTab & "CapRecLeft90 : " & Str(psprinter.CapRecLeft90) & vbCrLf
        ' Mark-feed capability names five members, from None through NextTopOfForm. Other values
        ' print as their number.
        i = CInt(psprinter.CapRecMarkFeed)
        Select Case i
            Case Microsoft.PointOfService.PrinterMarkFeeds.None
                WORK = WORK & vbTab & "CapRecMarkFeed : PrinterMarkFeeds.None" & vbCrLf
            Case Microsoft.PointOfService.PrinterMarkFeeds.Takeup
                WORK = WORK & vbTab & "CapRecMarkFeed : PrinterMarkFeeds.Takeup" & vbCrLf
            Case Microsoft.PointOfService.PrinterMarkFeeds.Cutter
                WORK = WORK & vbTab & "CapRecMarkFeed : PrinterMarkFeeds.Cutter" & vbCrLf
            Case Microsoft.PointOfService.PrinterMarkFeeds.CurrentTopOfForm
                WORK = WORK & vbTab & "CapRecMarkFeed : PrinterMarkFeeds.CurrentTopOfForm" & vbCrLf
            Case Microsoft.PointOfService.PrinterMarkFeeds.NextTopOfForm
                WORK = WORK & vbTab & "CapRecMarkFeed : PrinterMarkFeeds.NextTopOfForm" & vbCrLf

            Case Else
                WORK = WORK & vbTab & "CapRecMarkFeed : " & CStr(i) & vbCrLf
        End Select
        ' The remaining receipt capabilities are plain flags written through Str.
        WORK = WORK & vbTab & "CapRecNearEndSensor : " & Str(psprinter.CapRecNearEndSensor) & vbCrLf
        WORK = WORK & vbTab & "CapRecPapercut : " & Str(psprinter.CapRecPaperCut) & vbCrLf
        WORK = WORK & vbTab & "CapRecPresent : " & Str(psprinter.CapRecPresent) & vbCrLf
        WORK = WORK & vbTab & "CapRecRight90 : " & Str(psprinter.CapRecRight90) & vbCrLf
        WORK = WORK & vbTab & "CapRecRotate180 : " & Str(psprinter.CapRecRotate180) & vbCrLf
        WORK = WORK & vbTab & "CapRecStamp : " & Str(psprinter.CapRecStamp) & vbCrLf
        WORK = WORK & vbTab & "CapRecUnderline : " & Str(psprinter.CapRecUnderline) & vbCrLf
        ' Slip-station capabilities begin here and follow the same pattern as the journal and
        ' receipt groups.
        WORK = WORK & vbTab & "CapSlp2Color : " & Str(psprinter.CapSlp2Color) & vbCrLf
        WORK = WORK & vbTab & "CapSlpBarCode : " & Str(psprinter.CapSlpBarCode) & vbCrLf
        WORK = WORK & vbTab & "CapSlpBitmap : " & Str(psprinter.CapSlpBitmap) & vbCrLf
        WORK = WORK & vbTab & "CapSlpBold : " & Str(psprinter.CapSlpBold) & vbCrLf
        WORK = WORK & vbTab & "CapSlpBothSidesPrint : " & Str(psprinter.CapSlpBothSidesPrint) & vbCrLf
        ' Slip cartridge sensor uses the same mapping as the journal and receipt sensors.
        i = CInt(psprinter.CapSlpCartridgeSensor)
        Select Case i
            Case Microsoft.PointOfService.PrinterCartridgeSensors.None
                WORK = WORK & vbTab & "CapSlpCartridgeSensor : PrinterCartridgeSensors.None" & vbCrLf
            Case Microsoft.PointOfService.PrinterCartridgeSensors.Removed
                WORK = WORK & vbTab & "CapSlpCartridgeSensor : PrinterCartridgeSensors.Removed" & vbCrLf
            Case Microsoft.PointOfService.PrinterCartridgeSensors.Empty
                WORK = WORK & vbTab & "CapSlpCartridgeSensor : PrinterCartridgeSensors.Empty" & vbCrLf
            Case Microsoft.PointOfService.PrinterCartridgeSensors.NearEnd
                WORK = WORK & vbTab & "CapSlpCartridgeSensor : PrinterCartridgeSensors.NearEnd" & vbCrLf
            Case Microsoft.PointOfService.PrinterCartridgeSensors.Cleaning
                WORK = WORK & vbTab & "CapSlpCartridgeSensor : PrinterCartridgeSensors.Cleaning" & vbCrLf

            Case Else
                WORK = WORK & vbTab & "CapSlpCartridgeSensor : " & CStr(i) & vbCrLf
        End Select
        ' Slip colour capability is the third copy of the colour mapping; a change to one copy
        ' does not affect the others.
        i = CInt(psprinter.CapSlpColor)
        Select Case i
            Case Microsoft.PointOfService.PrinterColors.None
                WORK = WORK & vbTab & "CapSlpColor : PrinterColors.None" & vbCrLf
            Case Microsoft.PointOfService.PrinterColors.Primary
                WORK = WORK & vbTab & "CapSlpColor : PrinterColors.Primary" & vbCrLf
            Case Microsoft.PointOfService.PrinterColors.Custom1
                WORK = WORK & vbTab & "CapSlpColor : PrinterColors.Custom1" & vbCrLf
            Case Microsoft.PointOfService.PrinterColors.Custom2
                WORK = WORK & vbTab & "CapSlpColor : PrinterColors.Custom2" & vbCrLf
            Case Microsoft.PointOfService.PrinterColors.Custom3
                WORK = WORK & vbTab & "CapSlpColor : PrinterColors.Custom3" & vbCrLf
            Case Microsoft.PointOfService.PrinterColors.Custom4
                WORK = WORK & vbTab & "CapSlpColor : PrinterColors.Custom4" & vbCrLf
            Case Microsoft.PointOfService.PrinterColors.Custom5
                WORK = WORK & vbTab & "CapSlpColor : PrinterColors.Custom5" & vbCrLf
            Case Microsoft.PointOfService.PrinterColors.Custom6
                WORK = WORK & vbTab & "CapSlpColor : PrinterColors.Custom6" & vbCrLf
            Case Microsoft.PointOfService.PrinterColors.Cyan
                WORK = WORK & vbTab & "CapSlpColor : PrinterColors.Cyan" & vbCrLf
            Case Microsoft.PointOfService.PrinterColors.Magenta
                WORK = WORK & vbTab & "CapSlpColor : PrinterColors.Magenta" & vbCrLf
            Case Microsoft.PointOfService.PrinterColors.Yellow
                WORK = WORK & vbTab & "CapSlpColor : PrinterColors.Yellow" & vbCrLf
            Case Microsoft.PointOfService.PrinterColors.Full
                WORK = WORK & vbTab & "CapSlpColor : PrinterColors.Full" & vbCrLf

            Case Else
                WORK = WORK & vbTab & "CapSlpColor : " & CStr(i) & vbCrLf
        End Select

        ' Further slip flags, all written through Str with no per-value handling.
        WORK = WORK & vbTab & "CapSlpDhigh : " & Str(psprinter.CapSlpDHigh) & vbCrLf
        WORK = WORK & vbTab & "CapSlpDwide : " & Str(psprinter.CapSlpDWide) & vbCrLf
        WORK = WORK & vbTab & "CapSlpDwideDhigh : " & Str(psprinter.CapSlpDWideDHigh) & vbCrLf
        WORK = WORK & vbTab & "CapSlpEmptySensor : " & Str(psprinter.CapSlpEmptySensor) & vbCrLf
        WORK = WORK & vbTab & "CapSlpFullslip : " & Str(psprinter.CapSlpFullSlip) & vbCrLf
        WORK = WORK & vbTab & "CapSlpItalic : " & Str(psprinter.CapSlpItalic) & vbCrLf
        WORK = WORK & vbTab & "CapSlpLeft90 : " & Str(psprinter.CapSlpLeft90) & vbCrLf
        WORK = WORK & vbTab & "CapSlpNearEndSensor : " & Str(psprinter.CapSlpNearEndSensor) & vbCrLf
        WORK = WORK & vbTab & "CapSlpPresent : " & Str(psprinter.CapSlpPresent) & vbCrLf
        WORK = WORK & vbTab & "CapSlpRight90 : " & Str(psprinter.CapSlpRight90) & vbCrLf
        WORK = WORK & vbTab & "CapSlpRotate180 : " & Str(psprinter.CapSlpRotate180) & vbCrLf
        WORK = WORK & vbTab & "CapSlpUnderline : " & Str(psprinter.CapSlpUnderline) & vbCrLf

        '領域外参照解消
        'V1.12対応
        If (psprinter.ServiceObjectVersion.CompareTo(New Version(1, 12)) >= 0) Then
            '"CapStatisticsReporting : "
            WORK = WORK & vbTab & "CapStatisticsReporting : " & Str(psprinter.CapStatisticsReporting) & vbCrLf
        End If

        '"CapTransaction : "
        WORK = WORK & vbTab & "CapTransaction : " & Str(psprinter.CapTransaction) & vbCrLf

        '領域外参照解消
        'V1.12対応
        If (psprinter.ServiceObjectVersion.CompareTo(New Version(1, 12)) >= 0) Then
            '"CapUpdateStatistics : "
            WORK = WORK & vbTab & "CapUpdateStatistics : " & Str(psprinter.CapUpdateStatistics) & vbCrLf
        End If

        ' CartridgeNotify is read outside any Try, so an exception here ends the sub and
        ' PropertyData keeps its old value.
        i = CInt(psprinter.CartridgeNotify)
        Select Case i
            Case Microsoft.PointOfService.PrinterCartridgeNotify.Disabled
                '"CartridgeNotify : PrinterCartridgeNotify.Disabled"
                WORK = WORK & vbTab & "CartridgeNotify : PrinterCartridgeNotify.Disabled" & vbCrLf
            Case Microsoft.PointOfService.PrinterCartridgeNotify.Enabled
                '"CartridgeNotify : PrinterCartridgeNotify.Enabled"
                WORK = WORK & vbTab & "CartridgeNotify : PrinterCartridgeNotify.Enabled" & vbCrLf

            Case Else
                '"CartridgeNotify : "
                WORK = WORK & vbTab & "CartridgeNotify : " & CStr(i) & vbCrLf
        End Select

        ' CharacterSet is read inside a Try. Any exception type is caught, not only device errors,
        ' and the Catch writes the label with an empty value so the line keeps its place.
        Try
            i = psprinter.CharacterSet
            ' This mapping compares against the PosPrinter class constants. Any other value is
            ' written as its integer.
            Select Case i
                Case Microsoft.PointOfService.PosPrinter.CharacterSetUnicode
                    '"CharacterSet : PosPrinter.CharacterSetUnicode (997)"
                    WORK = WORK & vbTab & "CharacterSet : PosPrinter.CharacterSetUnicode (997)" & vbCrLf
                Case Microsoft.PointOfService.PosPrinter.CharacterSetAscii
                    '"CharacterSet : PosPrinter.CharacterSetAscii (998)"
                    WORK = WORK & vbTab & "CharacterSet : PosPrinter.CharacterSetAscii (998)" & vbCrLf
                Case Microsoft.PointOfService.PosPrinter.CharacterSetAnsi
                    '"CharacterSet : PosPrinter.CharacterSetAnsi (999)"
                    WORK = WORK & vbTab & "CharacterSet : PosPrinter.CharacterSetAnsi (999)" & vbCrLf

                Case Else
                    '"CharacterSet : "
                    WORK = WORK & vbTab & "CharacterSet : " & CStr(i) & vbCrLf
            End Select
        Catch ex As Exception
            '例外（CharacterSet値が設定されていない時）はWORKに値をセットしない
            '注）psprinter.CharacterSet がNG時にWORKに値をセットすると確認ログの比較でNG
            WORK = WORK & vbTab & "CharacterSet : " & vbCrLf
            Exit Try
        End Try
        '"CharacterSetList : "


        WORK = WORK & vbTab & "CharacterSetList : " & ConvListProperty(psprinter.CharacterSetList) & vbCrLf

        '"CheckHealthText : "

        WORK = WORK & vbTab & "CheckHealthText : " & psprinter.CheckHealthText & vbCrLf

        '"Claimed : "

        WORK = WORK & vbTab & "Claimed : " & Str(psprinter.Claimed) & vbCrLf

        ' CoverOpen is guarded the same way: on failure the line becomes "CoverOpen : " with
        ' nothing after it, rather than being left out.
        Try
            '"CoverOpen : "
            WORK = WORK & vbTab & "CoverOpen : " & Str(psprinter.CoverOpen) & vbCrLf
        Catch ex As Exception
            '例外（EndRemovalプロパティ実行中の時）はWORKに値をセットしない
            '注）psprinter.EndRemoval がNG時にWORKに値をセットすると確認ログの比較でNG
            WORK = WORK & vbTab & "CoverOpen : " & vbCrLf
            Exit Try
        End Try

        '"DeviceDescription : "

        WORK = WORK & vbTab & "DeviceDescription : " & psprinter.DeviceDescription & vbCrLf

        '"DeviceEnabled : "

        WORK = WORK & vbTab & "DeviceEnabled : " & Str(psprinter.DeviceEnabled) & vbCrLf

        '"DeviceName : "

        WORK = WORK & vbTab & "DeviceName : " & psprinter.DeviceName & vbCrLf

        '"ErrorCode : "

        WORK = WORK & vbTab & "ErrorCode : " & fMainForm.dicErrCode(0).ResultCode.ToString & vbCrLf

        '"ErrorCodeExtended : "

        WORK = WORK & vbTab & "ErrorCodeExtended : " & fMainForm.dicErrCode(0).ResultCodeExtended.ToString & vbCrLf

        ' ErrorLevel names None, Recoverable and Fatal; other values print as numbers.
        i = CInt(psprinter.ErrorLevel)
        Select Case i
            Case Microsoft.PointOfService.PrinterErrorLevel.None
                '"ErrorLevel : PrinterErrorLevel.None"
                WORK = WORK & vbTab & "ErrorLevel : PrinterErrorLevel.None" & vbCrLf
            Case Microsoft.PointOfService.PrinterErrorLevel.Recoverable
                '"ErrorLevel : PrinterErrorLevel.Recoverable"
                WORK = WORK & vbTab & "ErrorLevel : PrinterErrorLevel.Recoverable" & vbCrLf
            Case Microsoft.PointOfService.PrinterErrorLevel.Fatal
                '"ErrorLevel : PrinterErrorLevel.Fatal"
                WORK = WORK & vbTab & "ErrorLevel : PrinterErrorLevel.Fatal" & vbCrLf

            Case Else
                '"ErrorLevel : "
                WORK = WORK & vbTab & "ErrorLevel : " & CStr(i) & vbCrLf
        End Select
        ' PrinterStation values are combined as bit flags, so the combined stations are matched by
        ' Or-ing two members inside a Case. A station value equal to Journal Or Receipt takes that
        ' case, while any combination with no Case of its own prints as its integer.
        i = CInt(psprinter.ErrorStation)
        Select Case i
            Case Microsoft.PointOfService.PrinterStation.Journal
                '"ErrorStation : PrinterStation.Journal"
                WORK = WORK & vbTab & "ErrorStation : PrinterStation.Journal" & vbCrLf
            Case Microsoft.PointOfService.PrinterStation.Receipt
                '"ErrorStation : PrinterStation.Receipt"
                WORK = WORK & vbTab & "ErrorStation : PrinterStation.Receipt" & vbCrLf
            Case Microsoft.PointOfService.PrinterStation.Slip
                '"ErrorStation : PrinterStation.Slip"
                WORK = WORK & vbTab & "ErrorStation : PrinterStation.Slip" & vbCrLf
            ' The Case expression is evaluated as one combined value, so a single Case handles the
            ' pair of stations.
            Case Microsoft.PointOfService.PrinterStation.Journal Or Microsoft.PointOfService.PrinterStation.Receipt
                '"ErrorStation : PrinterStation.Journal Or PrinterStation.Receipt"
                WORK = WORK & vbTab & "ErrorStation : PrinterStation.Journal Or PrinterStation.Receipt" & vbCrLf
            Case Microsoft.PointOfService.PrinterStation.Journal Or Microsoft.PointOfService.PrinterStation.Slip
                '"ErrorStation : PrinterStation.Journal Or PrinterStation.Slip"
                WORK = WORK & vbTab & "ErrorStation : PrinterStation.Journal Or PrinterStation.Slip" & vbCrLf
            Case Microsoft.PointOfService.PrinterStation.Receipt Or Microsoft.PointOfService.PrinterStation.Slip
                '"ErrorStation : PrinterStation.Receipt Or PrinterStation.Slip"
                WORK = WORK & vbTab & "ErrorStation : PrinterStation.Receipt Or PrinterStation.Slip" & vbCrLf
            Case Microsoft.PointOfService.PrinterStation.TwoReceiptJournal
                '"ErrorStation : PrinterStation.TwoReceiptJournal"
                WORK = WORK & vbTab & "ErrorStation : PrinterStation.TwoReceiptJournal" & vbCrLf
            Case Microsoft.PointOfService.PrinterStation.TwoSlipJournal
                '"ErrorStation : PrinterStation.TwoSlipJournal"
                WORK = WORK & vbTab & "ErrorStation : PrinterStation.TwoSlipJournal" & vbCrLf
            Case Microsoft.PointOfService.PrinterStation.TwoSlipReceipt
                '"ErrorStation : PrinterStation.TwoSlipReceipt"
                WORK = WORK & vbTab & "ErrorStation : PrinterStation.TwoSlipReceipt" & vbCrLf

            Case Else
                '"ErrorStation : "
                WORK = WORK & vbTab & "ErrorStation : " & CStr(i) & vbCrLf
        End Select
        '"ErrorString : "

        WORK = WORK & vbTab & "ErrorString : " & psprinter.ErrorString & vbCrLf
        '"FlagWhenIdle : "

        WORK = WORK & vbTab & "FlagWhenIdle : " & Str(psprinter.FlagWhenIdle) & vbCrLf
        '"FontTypefaceList : "

        WORK = WORK & vbTab & "FontTypefaceList : " & String.Join(",", psprinter.FontTypefaceList) & vbCrLf
        '"FreezeEvents : "
        WORK = WORK & vbTab & "FreezeEvents : " & Str(psprinter.FreezeEvents) & vbCrLf

        ' Journal cartridge state is read inside a Try. If the read throws, only the label is
        ' written, and the sub goes on to the next property.
        Try
            i = CInt(psprinter.JrnCartridgeState)
            Select Case i
                Case Microsoft.PointOfService.PrinterCartridgeStates.Unknown
                    '"JrnCartridgeState : PrinterCartridgeStates.Unknown"
                    WORK = WORK & vbTab & "JrnCartridgeState : PrinterCartridgeStates.Unknown" & vbCrLf
                Case Microsoft.PointOfService.PrinterCartridgeStates.Ok
                    '"JrnCartridgeState : PrinterCartridgeStates.OK"
                    WORK = WORK & vbTab & "JrnCartridgeState : PrinterCartridgeStates.OK" & vbCrLf
                Case Microsoft.PointOfService.PrinterCartridgeStates.Removed
                    '"JrnCartridgeState : PrinterCartridgeStates.Removed"
                    WORK = WORK & vbTab & "JrnCartridgeState : PrinterCartridgeStates.Removed" & vbCrLf
                Case Microsoft.PointOfService.PrinterCartridgeStates.Empty
                    '"JrnCartridgeState : PrinterCartridgeStates.Empty"
                    WORK = WORK & vbTab & "JrnCartridgeState : PrinterCartridgeStates.Empty" & vbCrLf
                Case Microsoft.PointOfService.PrinterCartridgeStates.NearEnd
                    '"JrnCartridgeState : PrinterCartridgeStates.NearEnd"
                    WORK = WORK & vbTab & "JrnCartridgeState : PrinterCartridgeStates.NearEnd" & vbCrLf
                Case Microsoft.PointOfService.PrinterCartridgeStates.Cleaning
                    '"JrnCartridgeState : PrinterCartridgeStates.Cleaning"
                    WORK = WORK & vbTab & "JrnCartridgeState : PrinterCartridgeStates.Cleaning" & vbCrLf

                Case Else
                    '"JrnCartridgeState : "
                    WORK = WORK & vbTab & "JrnCartridgeState : " & CStr(i) & vbCrLf
            End Select
        Catch ex As Exception
            '例外（EndRemovalプロパティ実行中の時）はWORKに値をセットしない
            '注）psprinter.EndRemoval がNG時にWORKに値をセットすると確認ログの比較でNG
            WORK = WORK & vbTab & "JrnCartridgeState : " & vbCrLf
            Exit Try
        End Try
        ' From here each journal property gets its own Try, so one failing read blanks only its
        ' own line and the rest of the journal group is still written.
        Try
            '"JrnCurrentCartridge : "
            WORK = WORK & vbTab & "JrnCurrentCartridge : " & Str(psprinter.JrnCurrentCartridge) & vbCrLf
        Catch ex As Exception
            '例外（EndRemovalプロパティ実行中の時）はWORKに値をセットしない
            '注）psprinter.EndRemoval がNG時にWORKに値をセットすると確認ログの比較でNG
            WORK = WORK & vbTab & "JrnCurrentCartridge : " & vbCrLf
            Exit Try
        End Try

        ' JrnEmpty follows the same guarded pattern: either the value through Str or an empty
        ' value after the label.
        Try
            '"JrnEmpty : "
            WORK = WORK & vbTab & "JrnEmpty : " & Str(psprinter.JrnEmpty) & vbCrLf
        Catch ex As Exception
            '例外（EndRemovalプロパティ実行中の時）はWORKに値をセットしない
            '注）psprinter.EndRemoval がNG時にWORKに値をセットすると確認ログの比較でNG
            WORK = WORK & vbTab & "JrnEmpty : " & vbCrLf
            Exit Try
        End Try
        Try
            '"JrnLetterQuality : "
            WORK = WORK & vbTab & "JrnLetterQuality : " & Str(psprinter.JrnLetterQuality) & vbCrLf
        Catch ex As Exception
            '例外（EndRemovalプロパティ実行中の時）はWORKに値をセットしない
            '注）psprinter.EndRemoval がNG時にWORKに値をセットすると確認ログの比較でNG
            WORK = WORK & vbTab & "JrnLetterQuality : " & vbCrLf
            Exit Try
        End Try
        ' JrnLineChars is guarded. JrnLineCharsList, just below, is read outside any Try, so a
        ' failure there ends the whole sub instead of blanking one line.
        Try
            '"JrnLineChars : "
            WORK = WORK & vbTab & "JrnLineChars : " & Str(psprinter.JrnLineChars) & vbCrLf
        Catch ex As Exception
            '例外（EndRemovalプロパティ実行中の時）はWORKに値をセットしない
            '注）psprinter.EndRemoval がNG時にWORKに値をセットすると確認ログの比較でNG
            WORK = WORK & vbTab & "JrnLineChars : " & vbCrLf
            Exit Try
        End Try

        '"JrnLineCharsList : "
        WORK = WORK & vbTab & "JrnLineCharsList : " & ConvListProperty(psprinter.JrnLineCharsList) & vbCrLf
        ' The line-height, spacing, width and near-end reads each get their own Try. The
        ' blank-value form on failure keeps the journal block the same length as when every read
        ' succeeds.
        Try
            '"JrnLineHeight : "
            WORK = WORK & vbTab & "JrnLineHeight : " & Str(psprinter.JrnLineHeight) & vbCrLf
        Catch ex As Exception
            '例外（EndRemovalプロパティ実行中の時）はWORKに値をセットしない
            '注）psprinter.EndRemoval がNG時にWORKに値をセットすると確認ログの比較でNG
            WORK = WORK & vbTab & "JrnLineHeight : " & vbCrLf
            Exit Try
        End Try
        Try
            '"JrnLineSpacing : "
            WORK = WORK & vbTab & "JrnLineSpacing : " & Str(psprinter.JrnLineSpacing) & vbCrLf
        Catch ex As Exception
            '例外（EndRemovalプロパティ実行中の時）はWORKに値をセットしない
            '注）psprinter.EndRemoval がNG時にWORKに値をセットすると確認ログの比較でNG
            WORK = WORK & vbTab & "JrnLineSpacing : " & vbCrLf
            Exit Try
        End Try
        Try
            '"JrnLineWidth : "
            WORK = WORK & vbTab & "JrnLineWidth : " & Str(psprinter.JrnLineWidth) & vbCrLf
        Catch ex As Exception
            '例外（EndRemovalプロパティ実行中の時）はWORKに値をセットしない
            '注）psprinter.EndRemoval がNG時にWORKに値をセットすると確認ログの比較でNG
            WORK = WORK & vbTab & "JrnLineWidth : " & vbCrLf
            Exit Try
        End Try
        Try
            '"JrnNearEnd : "
            WORK = WORK & vbTab & "JrnNearEnd : " & Str(psprinter.JrnNearEnd) & vbCrLf
        Catch ex As Exception
            '例外（EndRemovalプロパティ実行中の時）はWORKに値をセットしない
            '注）psprinter.EndRemoval がNG時にWORKに値をセットすると確認ログの比較でNG
            WORK = WORK & vbTab & "JrnNearEnd : " & vbCrLf
            Exit Try
        End Try

        '領域外参照解消
        'V1.12対応
        If (psprinter.ServiceObjectVersion.CompareTo(New Version(1, 12)) >= 0) Then
            '"MapCharacterSet : "
            WORK = WORK & vbTab & "MapCharacterSet : " & Str(psprinter.MapCharacterSet) & vbCrLf
        End If

        ' MapMode names four members: Dots, Twips, English and Metric. An unexpected mode prints
        ' as a number.
        i = CInt(psprinter.MapMode)
        Select Case i
            Case Microsoft.PointOfService.MapMode.Dots
                '"MapMode : MapMode.Dots"
                WORK = WORK & vbTab & "MapMode : MapMode.Dots" & vbCrLf
            Case Microsoft.PointOfService.MapMode.Twips
                '"MapMode : MapMode.Twips"
                WORK = WORK & vbTab & "MapMode : MapMode.Twips" & vbCrLf
            Case Microsoft.PointOfService.MapMode.English
                '"MapMode : MapMode.English"
                WORK = WORK & vbTab & "MapMode : MapMode.English" & vbCrLf
            Case Microsoft.PointOfService.MapMode.Metric
                '"MapMode : MapMode.Metric"
                WORK = WORK & vbTab & "MapMode : MapMode.Metric" & vbCrLf

            Case Else
                '"MapMode : "
                WORK = WORK & vbTab & "MapMode : " & CStr(i) & vbCrLf
        End Select

        '"OutputID : "
        WORK = WORK & vbTab & "OutputID : " & Str(psprinter.OutputId) & vbCrLf


        ' PowerNotify and PowerState below repeat the mappings used in the other two dumps.
        i = CInt(psprinter.PowerNotify)
        Select Case i
            Case Microsoft.PointOfService.PowerNotification.Disabled
                '"PowerNotify : PowerNotification.Disabled"
                WORK = WORK & vbTab & "PowerNotify : PowerNotification.Disabled" & vbCrLf
            Case Microsoft.PointOfService.PowerNotification.Enabled
                '"PowerNotify : PowerNotification.Enabled"
                WORK = WORK & vbTab & "PowerNotify : PowerNotification.Enabled" & vbCrLf

            Case Else
                '"PowerNotify : "
                WORK = WORK & vbTab & "PowerNotify : " & CStr(i) & vbCrLf
        End Select
        ' PowerState is read without a Try; any exception here leaves PropertyData unchanged.
        i = CInt(psprinter.PowerState)
        Select Case i
            Case Microsoft.PointOfService.PowerState.Unknown
                '"PowerState : PowerState.Unknown"
                WORK = WORK & vbTab & "PowerState : PowerState.Unknown" & vbCrLf
            Case Microsoft.PointOfService.PowerState.Online
                '"PowerState : PowerState.Online"
                WORK = WORK & vbTab & "PowerState : PowerState.Online" & vbCrLf
            Case Microsoft.PointOfService.PowerState.Off
                '"PowerState : PowerState.Off"
                WORK = WORK & vbTab & "PowerState : PowerState.Off" & vbCrLf
            Case Microsoft.PointOfService.PowerState.Offline
                '"PowerState : PowerState.Offline"
                WORK = WORK & vbTab & "PowerState : PowerState.Offline" & vbCrLf
            Case Microsoft.PointOfService.PowerState.OffOffline
                '"PowerState : PowerState.OffOffline"
                WORK = WORK & vbTab & "PowerState : PowerState.OffOffline" & vbCrLf

            Case Else
                '"PowerState : "
                WORK = WORK & vbTab & "PowerState : " & CStr(i) & vbCrLf
        End Select
        '"RecBarCodeRotationList : "
        WORK = WORK & vbTab & "RecBarCodeRotationList : " & ConvListProperty(psprinter.RecBarCodeRotationList) & vbCrLf

        '領域外参照解消
        'V1.12対応
        If (psprinter.ServiceObjectVersion.CompareTo(New Version(1, 12)) >= 0) Then
            '"RecBitmapRotationList : "
  
            WORK = WORK & vbTab & "RecBitmapRotationList : " & ConvListProperty(psprinter.RecBitmapRotationList) & vbCrLf
        End If

        ' Receipt cartridge state uses the same guarded mapping as the journal cartridge state.
        Try
            i = CInt(psprinter.RecCartridgeState)
            Select Case i
                Case Microsoft.PointOfService.PrinterCartridgeStates.Unknown
                    '"RecCartridgeState : PrinterCartridgeStates.Unknown"
                    WORK = WORK & vbTab & "RecCartridgeState : PrinterCartridgeStates.Unknown" & vbCrLf
                Case Microsoft.PointOfService.PrinterCartridgeStates.Ok
                    '"RecCartridgeState : PrinterCartridgeStates.OK"
                    WORK = WORK & vbTab & "RecCartridgeState : PrinterCartridgeStates.OK" & vbCrLf
                Case Microsoft.PointOfService.PrinterCartridgeStates.Removed
                    '"RecCartridgeState : PrinterCartridgeStates.Removed"
                    WORK = WORK & vbTab & "RecCartridgeState : PrinterCartridgeStates.Removed" & vbCrLf
                Case Microsoft.PointOfService.PrinterCartridgeStates.Empty
                    '"RecCartridgeState : PrinterCartridgeStates.Empty"
                    WORK = WORK & vbTab & "RecCartridgeState : PrinterCartridgeStates.Empty" & vbCrLf
                Case Microsoft.PointOfService.PrinterCartridgeStates.NearEnd
                    '"RecCartridgeState : PrinterCartridgeStates.NearEnd"
                    WORK = WORK & vbTab & "RecCartridgeState : PrinterCartridgeStates.NearEnd" & vbCrLf
                Case Microsoft.PointOfService.PrinterCartridgeStates.Cleaning
                    '"RecCartridgeState : PrinterCartridgeStates.Cleaning"
                    WORK = WORK & vbTab & "RecCartridgeState : PrinterCartridgeStates.Cleaning" & vbCrLf

                Case Else
                    '"RecCartridgeState : "
                    WORK = WORK & vbTab & "RecCartridgeState : " & CStr(i) & vbCrLf
            End Select
        Catch ex As Exception
            '例外（EndRemovalプロパティ実行中の時）はWORKに値をセットしない
            '注）psprinter.EndRemoval がNG時にWORKに値をセットすると確認ログの比較でNG
            WORK = WORK & vbTab & "RecCartridgeState : " & vbCrLf
            Exit Try
        End Try
        ' Each receipt property from here on is guarded on its own. A failure writes the label
        ' with an empty value and the dump continues.
        Try
            '"RecCurrentCartridge : "
            WORK = WORK & vbTab & "RecCurrentCartridge : " & Str(psprinter.RecCurrentCartridge) & vbCrLf
        Catch ex As Exception
            '例外（EndRemovalプロパティ実行中の時）はWORKに値をセットしない
            '注）psprinter.EndRemoval がNG時にWORKに値をセットすると確認ログの比較でNG
            WORK = WORK & vbTab & "RecCurrentCartridge : " & vbCrLf
            Exit Try
        End Try
        Try
            '"RecEmpty : "
            WORK = WORK & vbTab & "RecEmpty : " & Str(psprinter.RecEmpty) & vbCrLf
        Catch ex As Exception
            '例外（EndRemovalプロパティ実行中の時）はWORKに値をセットしない
            '注）psprinter.EndRemoval がNG時にWORKに値をセットすると確認ログの比較でNG
            WORK = WORK & vbTab & "RecEmpty : " & vbCrLf
            Exit Try
        End Try
        Try
            '"RecLetterQuality : "
            WORK = WORK & vbTab & "RecLetterQuality : " & Str(psprinter.RecLetterQuality) & vbCrLf
        Catch ex As Exception
            '例外（EndRemovalプロパティ実行中の時）はWORKに値をセットしない
            '注）psprinter.EndRemoval がNG時にWORKに値をセットすると確認ログの比較でNG
            WORK = WORK & vbTab & "RecLetterQuality : " & vbCrLf
            Exit Try
        End Try
        ' RecLineChars is guarded, but RecLineCharsList right after it is not, matching the
        ' journal group.
        Try
            '"RecLineChars : "
            WORK = WORK & vbTab & "RecLineChars : " & Str(psprinter.RecLineChars) & vbCrLf
        Catch ex As Exception
            '例外（EndRemovalプロパティ実行中の時）はWORKに値をセットしない
            '注）psprinter.EndRemoval がNG時にWORKに値をセットすると確認ログの比較でNG
            WORK = WORK & vbTab & "RecLineChars : " & vbCrLf
            Exit Try
        End Try

        '"RecLineCharsList : "
        WORK = WORK & vbTab & "RecLineCharsList : " & ConvListProperty(psprinter.RecLineCharsList) & vbCrLf
        Try
            '"RecLineHeight : "
            WORK = WORK & vbTab & "RecLineHeight : " & Str(psprinter.RecLineHeight) & vbCrLf
        Catch ex As Exception
            '例外（EndRemovalプロパティ実行中の時）はWORKに値をセットしない
            '注）psprinter.EndRemoval がNG時にWORKに値をセットすると確認ログの比較でNG
            WORK = WORK & vbTab & "RecLineHeight : " & vbCrLf
            Exit Try
        End Try
        Try
            '"RecLineSpacing : "
            WORK = WORK & vbTab & "RecLineSpacing : " & Str(psprinter.RecLineSpacing) & vbCrLf
        Catch ex As Exception
            '例外（EndRemovalプロパティ実行中の時）はWORKに値をセットしない
            '注）psprinter.EndRemoval がNG時にWORKに値をセットすると確認ログの比較でNG
            WORK = WORK & vbTab & "RecLineSpacing : " & vbCrLf
            Exit Try
        End Try
        ' RecLinesToPaperCut is guarded like its neighbours, so a failed read leaves only a bare
        ' label.
        Try
            '"RecLinesToPaperCut : "
            WORK = WORK & vbTab & "RecLinesToPaperCut : " & Str(psprinter.RecLinesToPaperCut) & vbCrLf
        Catch ex As Exception
            '例外（EndRemovalプロパティ実行中の時）はWORKに値をセットしない
            '注）psprinter.EndRemoval がNG時にWORKに値をセットすると確認ログの比較でNG
            WORK = WORK & vbTab & "RecLinesToPaperCut : " & vbCrLf
            Exit Try
        End Try
        Try
            '"RecLineWidth : "
            WORK = WORK & vbTab & "RecLineWidth : " & Str(psprinter.RecLineWidth) & vbCrLf
        Catch ex As Exception
            '例外（EndRemovalプロパティ実行中の時）はWORKに値をセットしない
            '注）psprinter.EndRemoval がNG時にWORKに値をセットすると確認ログの比較でNG
            WORK = WORK & vbTab & "RecLineWidth : " & vbCrLf
            Exit Try
        End Try
        Try
            '"RecNearEnd : "
            WORK = WORK & vbTab & "RecNearEnd : " & Str(psprinter.RecNearEnd) & vbCrLf
        Catch ex As Exception
            '例外（EndRemovalプロパティ実行中の時）はWORKに値をセットしない
            '注）psprinter.EndRemoval がNG時にWORKに値をセットすると確認ログの比較でNG
            WORK = WORK & vbTab & "RecNearEnd : " & vbCrLf
            Exit Try
        End Try
        ' The sideways maximums are guarded in the same way; together they close the receipt
        ' group.
        Try
            '"RecSidewaysMaxChars : "
            WORK = WORK & vbTab & "RecSidewaysMaxChars : " & Str(psprinter.RecSidewaysMaxChars) & vbCrLf
        Catch ex As Exception
            '例外（EndRemovalプロパティ実行中の時）はWORKに値をセットしない
            '注）psprinter.EndRemoval がNG時にWORKに値をセットすると確認ログの比較でNG
            WORK = WORK & vbTab & "RecSidewaysMaxChars : " & vbCrLf
            Exit Try
        End Try
        Try
            '"RecSidewaysMaxLines : "
            WORK = WORK & vbTab & "RecSidewaysMaxLines : " & Str(psprinter.RecSidewaysMaxLines) & vbCrLf
        Catch ex As Exception
            '例外（EndRemovalプロパティ実行中の時）はWORKに値をセットしない
            '注）psprinter.EndRemoval がNG時にWORKに値をセットすると確認ログの比較でNG
            WORK = WORK & vbTab & "RecSidewaysMaxLines : " & vbCrLf
            Exit Try
        End Try

        '"RotateSpecial : "
        WORK = WORK & vbTab & "RotateSpecial : " & Str(psprinter.RotateSpecial) & vbCrLf
        '"ServiceObjectDescription : "

        WORK = WORK & vbTab & "ServiceObjectDescription : " & psprinter.ServiceObjectDescription & vbCrLf

        ' ServiceObjectVersion is written inside a Try here. The same property is also read
        ' without a Try by the 1.12 checks above and below.
        Try
            '"ServiceObjectVersion : "
            WORK = WORK & vbTab & "ServiceObjectVersion : " & psprinter.ServiceObjectVersion.ToString() & vbCrLf
        Catch ex As Exception
            '例外（EndRemovalプロパティ実行中の時）はWORKに値をセットしない
            '注）psprinter.EndRemoval がNG時にWORKに値をセットすると確認ログの比較でNG
            WORK = WORK & vbTab & "ServiceObjectVersion : " & vbCrLf
            Exit Try
        End Try
        '"SlpBarCodeRotationList : "
        WORK = WORK & vbTab & "SlpBarCodeRotationList : " & ConvListProperty(psprinter.SlpBarCodeRotationList) & vbCrLf

        '領域外参照解消
        'V1.12対応
        If (psprinter.ServiceObjectVersion.CompareTo(New Version(1, 12)) >= 0) Then
            '"SlpBitmapRotationList : "

            WORK = WORK & vbTab & "SlpBitmapRotationList : " & ConvListProperty(psprinter.SlpBitmapRotationList) & vbCrLf
        End If

        ' Slip cartridge state uses the third copy of the cartridge-state mapping, with the same
        ' empty-value fallback on exception.
        Try
            i = CInt(psprinter.SlpCartridgeState)
            Select Case i
                Case Microsoft.PointOfService.PrinterCartridgeStates.Unknown
                    '"SlpCartridgeState : PrinterCartridgeStates.Unknown"
                    WORK = WORK & vbTab & "SlpCartridgeState : PrinterCartridgeStates.Unknown" & vbCrLf
                Case Microsoft.PointOfService.PrinterCartridgeStates.Ok
                    '"SlpCartridgeState : PrinterCartridgeStates.OK"
                    WORK = WORK & vbTab & "SlpCartridgeState : PrinterCartridgeStates.OK" & vbCrLf
                Case Microsoft.PointOfService.PrinterCartridgeStates.Removed
                    '"SlpCartridgeState : PrinterCartridgeStates.Removed"
                    WORK = WORK & vbTab & "SlpCartridgeState : PrinterCartridgeStates.Removed" & vbCrLf
                Case Microsoft.PointOfService.PrinterCartridgeStates.Empty
                    '"SlpCartridgeState : PrinterCartridgeStates.Empty"
                    WORK = WORK & vbTab & "SlpCartridgeState : PrinterCartridgeStates.Empty" & vbCrLf
                Case Microsoft.PointOfService.PrinterCartridgeStates.NearEnd
                    '"SlpCartridgeState : PrinterCartridgeStates.NearEnd"
                    WORK = WORK & vbTab & "SlpCartridgeState : PrinterCartridgeStates.NearEnd" & vbCrLf
                Case Microsoft.PointOfService.PrinterCartridgeStates.Cleaning
                    '"SlpCartridgeState : PrinterCartridgeStates.Cleaning"
                    WORK = WORK & vbTab & "SlpCartridgeState : PrinterCartridgeStates.Cleaning" & vbCrLf

                Case Else
                    '"SlpCartridgeState : "
                    WORK = WORK & vbTab & "SlpCartridgeState : " & CStr(i) & vbCrLf
            End Select
        Catch ex As Exception
            '例外（EndRemovalプロパティ実行中の時）はWORKに値をセットしない
            '注）psprinter.EndRemoval がNG時にWORKに値をセットすると確認ログの比較でNG
            WORK = WORK & vbTab & "SlpCartridgeState : " & vbCrLf
            Exit Try
        End Try
        ' Every slip property from here to SlpSidewaysMaxLines has its own Try, so one failure
        ' does not hide the rest.
        Try
            '"SlpCurrentCartridge : "
            WORK = WORK & vbTab & "SlpCurrentCartridge : " & Str(psprinter.SlpCurrentCartridge) & vbCrLf
        Catch ex As Exception
            '例外（EndRemovalプロパティ実行中の時）はWORKに値をセットしない
            '注）psprinter.EndRemoval がNG時にWORKに値をセットすると確認ログの比較でNG
            WORK = WORK & vbTab & "SlpCurrentCartridge : " & vbCrLf
            Exit Try
        End Try
        Try
            '"SlpEmpty : "
            WORK = WORK & vbTab & "SlpEmpty : " & Str(psprinter.SlpEmpty) & vbCrLf
        Catch ex As Exception
            '例外（EndRemovalプロパティ実行中の時）はWORKに値をセットしない
            '注）psprinter.EndRemoval がNG時にWORKに値をセットすると確認ログの比較でNG
            WORK = WORK & vbTab & "SlpEmpty : " & vbCrLf
            Exit Try
        End Try
        Try
            '"SlpLetterQuality : "
            WORK = WORK & vbTab & "SlpLetterQuality : " & Str(psprinter.SlpLetterQuality) & vbCrLf
        Catch ex As Exception
            '例外（EndRemovalプロパティ実行中の時）はWORKに値をセットしない
            '注）psprinter.EndRemoval がNG時にWORKに値をセットすると確認ログの比較でNG
            WORK = WORK & vbTab & "SlpLetterQuality : " & vbCrLf
            Exit Try
        End Try
        ' SlpLineChars is guarded, while SlpLineCharsList below is read unguarded like the other
        ' two line-character lists.
        Try
            '"SlpLineChars : "
            WORK = WORK & vbTab & "SlpLineChars : " & Str(psprinter.SlpLineChars) & vbCrLf
        Catch ex As Exception
            '例外（EndRemovalプロパティ実行中の時）はWORKに値をセットしない
            '注）psprinter.EndRemoval がNG時にWORKに値をセットすると確認ログの比較でNG
            WORK = WORK & vbTab & "SlpLineChars : " & vbCrLf
            Exit Try
        End Try


        '"SlpLineCharsList : "
        WORK = WORK & vbTab & "SlpLineCharsList : " & ConvListProperty(psprinter.SlpLineCharsList) & vbCrLf
        Try
            '"SlpLineHeight : "
            WORK = WORK & vbTab & "SlpLineHeight : " & Str(psprinter.SlpLineHeight) & vbCrLf
        Catch ex As Exception
            '例外（EndRemovalプロパティ実行中の時）はWORKに値をセットしない
            '注）psprinter.EndRemoval がNG時にWORKに値をセットすると確認ログの比較でNG
            WORK = WORK & vbTab & "SlpLineHeight : " & vbCrLf
            Exit Try
        End Try
        ' SlpLinesNearEndToEnd is guarded individually, so a failing read still leaves its label
        ' line in place.
        Try
            '"SlpLinesNearEndToEnd : "
            WORK = WORK & vbTab & "SlpLinesNearEndToEnd : " & Str(psprinter.SlpLinesNearEndToEnd) & vbCrLf
        Catch ex As Exception
            '例外（EndRemovalプロパティ実行中の時）はWORKに値をセットしない
            '注）psprinter.EndRemoval がNG時にWORKに値をセットすると確認ログの比較でNG
            WORK = WORK & vbTab & "SlpLinesNearEndToEnd : " & vbCrLf
            Exit Try
        End Try

        Try
            '"SlpLineSpacing : "
            WORK = WORK & vbTab & "SlpLineSpacing : " & Str(psprinter.SlpLineSpacing) & vbCrLf
        Catch ex As Exception
            '例外（EndRemovalプロパティ実行中の時）はWORKに値をセットしない
            '注）psprinter.EndRemoval がNG時にWORKに値をセットすると確認ログの比較でNG
            WORK = WORK & vbTab & "SlpLineSpacing : " & vbCrLf
            Exit Try
        End Try
        Try
            '"SlpLineWidth : "
            WORK = WORK & vbTab & "SlpLineWidth : " & Str(psprinter.SlpLineWidth) & vbCrLf
        Catch ex As Exception
            '例外（EndRemovalプロパティ実行中の時）はWORKに値をセットしない
            '注）psprinter.EndRemoval がNG時にWORKに値をセットすると確認ログの比較でNG
            WORK = WORK & vbTab & "SlpLineWidth : " & vbCrLf
            Exit Try
        End Try
        Try
            '"SlpMaxLines : "
            WORK = WORK & vbTab & "SlpMaxLines : " & Str(psprinter.SlpMaxLines) & vbCrLf
        Catch ex As Exception
            '例外（EndRemovalプロパティ実行中の時）はWORKに値をセットしない
            '注）psprinter.EndRemoval がNG時にWORKに値をセットすると確認ログの比較でNG
            WORK = WORK & vbTab & "SlpMaxLines : " & vbCrLf
            Exit Try
        End Try
        Try
            '"SlpNearEnd : "
            WORK = WORK & vbTab & "SlpNearEnd : " & Str(psprinter.SlpNearEnd) & vbCrLf
        Catch ex As Exception
            '例外（EndRemovalプロパティ実行中の時）はWORKに値をセットしない
            '注）psprinter.EndRemoval がNG時にWORKに値をセットすると確認ログの比較でNG
            WORK = WORK & vbTab & "SlpNearEnd : " & vbCrLf
            Exit Try
        End Try
        ' SlpPrintSide is written through Str as a number, not mapped to names.
        Try
            '"SlpPrintSide : "
            WORK = WORK & vbTab & "SlpPrintSide : " & Str(psprinter.SlpPrintSide) & vbCrLf
        Catch ex As Exception
            '例外（EndRemovalプロパティ実行中の時）はWORKに値をセットしない
            '注）psprinter.EndRemoval がNG時にWORKに値をセットすると確認ログの比較でNG
            WORK = WORK & vbTab & "SlpPrintSide : " & vbCrLf
            Exit Try
        End Try
        Try
            '"SlpSidewaysMaxChars : "
            WORK = WORK & vbTab & "SlpSidewaysMaxChars : " & Str(psprinter.SlpSidewaysMaxChars) & vbCrLf
        Catch ex As Exception
            '例外（EndRemovalプロパティ実行中の時）はWORKに値をセットしない
            '注）psprinter.EndRemoval がNG時にWORKに値をセットすると確認ログの比較でNG
            WORK = WORK & vbTab & "SlpSidewaysMaxChars : " & vbCrLf
            Exit Try
        End Try
        Try
            '"SlpSidewaysMaxLines : "
            WORK = WORK & vbTab & "SlpSidewaysMaxLines : " & Str(psprinter.SlpSidewaysMaxLines) & vbCrLf
        Catch ex As Exception
            '例外（EndRemovalプロパティ実行中の時）はWORKに値をセットしない
            '注）psprinter.EndRemoval がNG時にWORKに値をセットすると確認ログの比較でNG
            WORK = WORK & vbTab & "SlpSidewaysMaxLines : " & vbCrLf
            Exit Try
        End Try
        ' State closes the printer dump with the same four named control states as the display and
        ' drawer dumps.
        i = CInt(psprinter.State)
        Select Case i
            Case Microsoft.PointOfService.ControlState.Closed
                '"State : ControlState.Closed"

                WORK = WORK & vbTab & "State : ControlState.Closed" & vbCrLf
            Case Microsoft.PointOfService.ControlState.Idle
                '"State : ControlState.Idle"

                WORK = WORK & vbTab & "State : ControlState.Idle" & vbCrLf
            Case Microsoft.PointOfService.ControlState.Busy
                '"State : ControlState.Busy"

                WORK = WORK & vbTab & "State : ControlState.Busy" & vbCrLf
            Case Microsoft.PointOfService.ControlState.Error
                '"State : ControlState.Error"

                WORK = WORK & vbTab & "State : ControlState.Error" & vbCrLf
            Case Else
                '"State : "

                WORK = WORK & vbTab & "State : " & CStr(i) & vbCrLf
        End Select

        '"[ POSPRINTER PROPERTIES END]"

        WORK = WORK & vbTab & "[ POSPRINTER PROPERTIES END]" & vbCrLf

        ' The full printer section, with its END marker, replaces PropertyData only after every
        ' unguarded read has succeeded.
        PropertyData = WORK
    End Sub

End Module
