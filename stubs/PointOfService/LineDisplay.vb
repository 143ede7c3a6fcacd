' Stand-in for POS for .NET (Microsoft.PointOfService): a simulated line display, a screen of the
' configured Rows and Columns (2 x 20 unless configured). Windows, cursor, blink, marquee and
' InterCharacterWait settings are kept; after each change the screen is written to the text file that
' the device's configuration names (ScreenFile).

Public Class LineDisplay
    Inherits PosCommon

    Public Const CharacterSetUnicode As Integer = 997
    Public Const CharacterSetAscii As Integer = 998
    Public Const CharacterSetAnsi As Integer = 999

    ''' <summary>A window: its viewport on the screen and its own rows of text.</summary>
    Private Class DisplayWindow
        Public ViewportRow, ViewportColumn, ViewportHeight, ViewportWidth As Integer
        Public Text As Char(,)
        Public CursorRow, CursorColumn As Integer
        Public MarqueeType As DisplayMarqueeType = DisplayMarqueeType.None
        Public MarqueeText As String = ""

        Public Sub New(ByVal vpRow As Integer, ByVal vpColumn As Integer, ByVal vpHeight As Integer, ByVal vpWidth As Integer, ByVal rows As Integer, ByVal columns As Integer)
            ViewportRow = vpRow
            ViewportColumn = vpColumn
            ViewportHeight = vpHeight
            ViewportWidth = vpWidth
            Text = New Char(rows - 1, columns - 1) {}
            Clear()
        End Sub

        Public ReadOnly Property Rows As Integer
            Get
                Return Text.GetLength(0)
            End Get
        End Property

        Public ReadOnly Property Columns As Integer
            Get
                Return Text.GetLength(1)
            End Get
        End Property

        Public Sub Clear()
            For r As Integer = 0 To Rows - 1
                For c As Integer = 0 To Columns - 1
                    Text(r, c) = " "c
                Next
            Next
            CursorRow = 0
            CursorColumn = 0
        End Sub

        ''' <summary>Writes at the cursor, wrapping to the next row and scrolling up past the last.</summary>
        Public Sub Write(ByVal data As String)
            For Each ch As Char In data
                If CursorColumn >= Columns Then
                    CursorColumn = 0
                    CursorRow += 1
                End If
                If CursorRow >= Rows Then
                    Scroll(DisplayScrollText.Up, 1)
                    CursorRow = Rows - 1
                End If
                Text(CursorRow, CursorColumn) = ch
                CursorColumn += 1
            Next
        End Sub

        Public Sub Scroll(ByVal direction As DisplayScrollText, ByVal units As Integer)
            Dim old As Char(,) = CType(Text.Clone(), Char(,))
            For r As Integer = 0 To Rows - 1
                For c As Integer = 0 To Columns - 1
                    Dim fromRow As Integer = r, fromColumn As Integer = c
                    Select Case direction
                        Case DisplayScrollText.Up : fromRow = r + units
                        Case DisplayScrollText.Down : fromRow = r - units
                        Case DisplayScrollText.Left : fromColumn = c + units
                        Case DisplayScrollText.Right : fromColumn = c - units
                    End Select
                    Dim inside As Boolean = fromRow >= 0 AndAlso fromRow < Rows AndAlso fromColumn >= 0 AndAlso fromColumn < Columns
                    Text(r, c) = If(inside, old(fromRow, fromColumn), " "c)
                Next
            Next
        End Sub
    End Class

    Private ReadOnly windows As New List(Of DisplayWindow)
    Private mCurrentWindow As Integer
    Private mBlinkRate As Integer = 500
    Private mDeviceBrightness As Integer = 100
    Private mCharacterSet As Integer = CharacterSetAscii
    Private mMapCharacterSet As Boolean = True
    Private mCursorType As DisplayCursors = DisplayCursors.None
    Private mCursorUpdate As Boolean = True
    Private mInterCharacterWait As Integer
    Private mMarqueeFormat As DisplayMarqueeFormat = DisplayMarqueeFormat.Walk
    Private mMarqueeRepeatWait As Integer
    Private mMarqueeUnitWait As Integer
    Private mScreenMode As Integer

    Friend Sub New(ByVal info As DeviceInfo, ByVal synchronizingObject As ISynchronizeInvoke)
        MyBase.New(info, synchronizingObject)
        DeviceRows = CInt(info.Setting("Rows", "2"))
        DeviceColumns = CInt(info.Setting("Columns", "20"))
        windows.Add(New DisplayWindow(0, 0, DeviceRows, DeviceColumns, DeviceRows, DeviceColumns))
    End Sub

    Public ReadOnly Property DeviceRows As Integer
    Public ReadOnly Property DeviceColumns As Integer
    Public ReadOnly Property DeviceWindows As Integer = 4
    Public ReadOnly Property DeviceDescriptors As Integer = 0
    Public ReadOnly Property CapBitmap As Boolean = False
    Public ReadOnly Property CapBlink As DisplayBlink = DisplayBlink.All
    Public ReadOnly Property CapBlinkRate As Boolean = True
    Public ReadOnly Property CapBrightness As Boolean = True
    Public ReadOnly Property CapCharacterSet As CharacterSetCapability = CharacterSetCapability.Unicode
    Public ReadOnly Property CapCursorType As DisplayCursors = DisplayCursors.Block Or DisplayCursors.Underline
    Public ReadOnly Property CapCustomGlyph As Boolean = False
    Public ReadOnly Property CapDescriptors As Boolean = False
    Public ReadOnly Property CapHMarquee As Boolean = True
    Public ReadOnly Property CapICharWait As Boolean = True
    Public ReadOnly Property CapMapCharacterSet As Boolean = True
    Public ReadOnly Property CapReadBack As DisplayReadBack = DisplayReadBack.Single
    Public ReadOnly Property CapReverse As DisplayReverse = DisplayReverse.None
    Public ReadOnly Property CapScreenMode As Boolean = False
    Public ReadOnly Property CapVMarquee As Boolean = True
    Public ReadOnly Property CharacterSetList As Integer() = {CharacterSetUnicode, CharacterSetAscii, CharacterSetAnsi}
    Public ReadOnly Property CustomGlyphList As RangeOfCharacters() = {}
    Public ReadOnly Property ScreenModeList As DisplayScreenMode() = {}
    Public ReadOnly Property GlyphHeight As Integer = 0
    Public ReadOnly Property GlyphWidth As Integer = 0
    Public ReadOnly Property MaximumX As Integer = 0
    Public ReadOnly Property MaximumY As Integer = 0

    Private ReadOnly Property Window As DisplayWindow
        Get
            Return windows(mCurrentWindow)
        End Get
    End Property

    Public ReadOnly Property Rows As Integer
        Get
            Return Window.Rows
        End Get
    End Property

    Public ReadOnly Property Columns As Integer
        Get
            Return Window.Columns
        End Get
    End Property

    Public Property CurrentWindow As Integer
        Get
            Return mCurrentWindow
        End Get
        Set(ByVal value As Integer)
            Store(mCurrentWindow, value, value >= 0 AndAlso value < windows.Count)
        End Set
    End Property

    Public Property CursorRow As Integer
        Get
            Return Window.CursorRow
        End Get
        Set(ByVal value As Integer)
            Store(Window.CursorRow, value, value >= 0 AndAlso value < Window.Rows)
        End Set
    End Property

    Public Property CursorColumn As Integer
        Get
            Return Window.CursorColumn
        End Get
        Set(ByVal value As Integer)
            Store(Window.CursorColumn, value, value >= 0 AndAlso value <= Window.Columns)
        End Set
    End Property

    Public Property CursorType As DisplayCursors
        Get
            Return mCursorType
        End Get
        Set(ByVal value As DisplayCursors)
            Store(mCursorType, value, value = DisplayCursors.None OrElse (value And CapCursorType) = value)
        End Set
    End Property

    Public Property CursorUpdate As Boolean
        Get
            Return mCursorUpdate
        End Get
        Set(ByVal value As Boolean)
            ' The flag is only stored. Write moves the cursor past the text in every case, unlike
            ' POS for .NET, where a false CursorUpdate leaves the cursor where the text began.
            Store(mCursorUpdate, value)
        End Set
    End Property

    Public Property BlinkRate As Integer
        Get
            Return mBlinkRate
        End Get
        Set(ByVal value As Integer)
            Store(mBlinkRate, value, value > 0)
        End Set
    End Property

    Public Property DeviceBrightness As Integer
        Get
            Return mDeviceBrightness
        End Get
        Set(ByVal value As Integer)
            Store(mDeviceBrightness, value, value >= 0 AndAlso value <= 100)
        End Set
    End Property

    Public Property CharacterSet As Integer
        Get
            Return mCharacterSet
        End Get
        Set(ByVal value As Integer)
            ' The set is only stored. Text is written as given whatever CharacterSet and
            ' MapCharacterSet hold, so this stub does no character mapping, as a POS for .NET
            ' display does.
            Store(mCharacterSet, value, Array.IndexOf(CharacterSetList, value) >= 0)
        End Set
    End Property

    Public Property MapCharacterSet As Boolean
        Get
            Return mMapCharacterSet
        End Get
        Set(ByVal value As Boolean)
            Store(mMapCharacterSet, value)
        End Set
    End Property

    Public Property InterCharacterWait As Integer
        Get
            Return mInterCharacterWait
        End Get
        Set(ByVal value As Integer)
            ' The wait is stored but never applied. WriteText puts all the characters up at once,
            ' where a device pauses this many milliseconds between characters.
            Store(mInterCharacterWait, value, value >= 0)
        End Set
    End Property

    Public Property ScreenMode As Integer
        Get
            Return mScreenMode
        End Get
        Set(ByVal value As Integer)
            Store(mScreenMode, value, value = 0)
        End Set
    End Property

    Public Property MarqueeFormat As DisplayMarqueeFormat
        Get
            Return mMarqueeFormat
        End Get
        Set(ByVal value As DisplayMarqueeFormat)
            Store(mMarqueeFormat, value, value = DisplayMarqueeFormat.Walk OrElse value = DisplayMarqueeFormat.Place)
        End Set
    End Property

    Public Property MarqueeRepeatWait As Integer
        Get
            Return mMarqueeRepeatWait
        End Get
        Set(ByVal value As Integer)
            Store(mMarqueeRepeatWait, value, value >= 0)
        End Set
    End Property

    Public Property MarqueeUnitWait As Integer
        Get
            Return mMarqueeUnitWait
        End Get
        Set(ByVal value As Integer)
            Store(mMarqueeUnitWait, value, value >= 0)
        End Set
    End Property

    ''' <summary>
    ''' A window other than 0 can run a marquee. Init gathers text; a direction then shows it in the
    ''' window.
    ''' </summary>
    Public Property MarqueeType As DisplayMarqueeType
        Get
            Return Window.MarqueeType
        End Get
        Set(ByVal value As DisplayMarqueeType)
            Store(Window.MarqueeType, value, [Enum].IsDefined(GetType(DisplayMarqueeType), value) AndAlso (mCurrentWindow > 0 OrElse value = DisplayMarqueeType.None))
            If value = DisplayMarqueeType.Init Then
                Window.MarqueeText = ""
            ElseIf value <> DisplayMarqueeType.None AndAlso Window.MarqueeText <> "" Then
                ' The marquee text is laid out once from the window's top left and then stays
                ' still. It never walks or repeats by MarqueeUnitWait and MarqueeRepeatWait, as a
                ' device's marquee does.
                Window.Clear()
                Window.Write(Window.MarqueeText)
                ShowScreen()
            End If
        End Set
    End Property

    Public Overrides Sub Close()
        MyBase.Close()
        windows.RemoveRange(1, windows.Count - 1)
        mCurrentWindow = 0
    End Sub

    ' ---- Methods ----
    Private Sub WriteText(ByVal data As String)
        If Window.MarqueeType = DisplayMarqueeType.Init Then
            Window.MarqueeText &= data
        Else
            Window.Write(data)
        End If
        ShowScreen()
    End Sub

    Public Sub DisplayText(ByVal data As String, ByVal attribute As DisplayTextMode)
        RequireEnabled()
        If Not [Enum].IsDefined(GetType(DisplayTextMode), attribute) Then Throw Failure(ErrorCode.Illegal, "Unknown attribute " & CInt(attribute) & ".")
        ' The attribute is only checked. Blink and reverse are kept nowhere, so the screen file
        ' shows all text plain, unlike a POS for .NET display, which blinks or reverses it.
        WriteText(data)
    End Sub

    Public Sub DisplayTextAt(ByVal row As Integer, ByVal column As Integer, ByVal data As String, ByVal attribute As DisplayTextMode)
        RequireEnabled()
        If row < 0 OrElse row >= Window.Rows OrElse column < 0 OrElse column >= Window.Columns Then
            Throw Failure(ErrorCode.Illegal, "Row " & row & ", column " & column & " is outside the window.")
        End If
        Window.CursorRow = row
        Window.CursorColumn = column
        DisplayText(data, attribute)
    End Sub

    Public Sub ClearText()
        RequireEnabled()
        Window.Clear()
        ShowScreen()
    End Sub

    Public Sub ScrollText(ByVal direction As DisplayScrollText, ByVal units As Integer)
        RequireEnabled()
        If Not [Enum].IsDefined(GetType(DisplayScrollText), direction) OrElse units < 1 Then
            Throw Failure(ErrorCode.Illegal, "Cannot scroll " & CInt(direction) & " by " & units & ".")
        End If
        Window.Scroll(direction, units)
        ShowScreen()
    End Sub

    Public Sub CreateWindow(ByVal viewportRow As Integer, ByVal viewportColumn As Integer, ByVal viewportHeight As Integer, ByVal viewportWidth As Integer, ByVal windowHeight As Integer, ByVal windowWidth As Integer)
        RequireEnabled()
        If windows.Count >= DeviceWindows OrElse viewportRow < 0 OrElse viewportColumn < 0 OrElse viewportHeight < 1 OrElse viewportWidth < 1 OrElse
            viewportRow + viewportHeight > DeviceRows OrElse viewportColumn + viewportWidth > DeviceColumns OrElse
            windowHeight < viewportHeight OrElse windowWidth < viewportWidth Then
            Throw Failure(ErrorCode.Illegal, "The window does not fit the screen.")
        End If
        windows.Add(New DisplayWindow(viewportRow, viewportColumn, viewportHeight, viewportWidth, windowHeight, windowWidth))
        mCurrentWindow = windows.Count - 1
        ShowScreen()
    End Sub

    Public Sub DestroyWindow()
        RequireEnabled()
        If mCurrentWindow = 0 Then Throw Failure(ErrorCode.Illegal, "Window 0 cannot be destroyed.")
        windows.RemoveAt(mCurrentWindow)
        mCurrentWindow = 0
        ShowScreen()
    End Sub

    Public Sub RefreshWindow(ByVal window As Integer)
        RequireEnabled()
        If window < 0 OrElse window >= windows.Count Then Throw Failure(ErrorCode.Illegal, "No window " & window & ".")
        mCurrentWindow = window
        ShowScreen()
    End Sub

    Public Function ReadCharacterAtCursor() As Integer
        RequireEnabled()
        Return AscW(Window.Text(Math.Min(Window.CursorRow, Window.Rows - 1), Math.Min(Window.CursorColumn, Window.Columns - 1)))
    End Function

    Private Sub NotSupported(ByVal what As String)
        RequireEnabled()
        Throw Failure(ErrorCode.Illegal, "This display has no " & what & ".")
    End Sub

    Public Sub SetDescriptor(ByVal descriptor As Integer, ByVal attribute As DisplaySetDescriptor)
        NotSupported("descriptors")
    End Sub

    Public Sub ClearDescriptors()
        RequireEnabled()
    End Sub

    Public Sub DefineGlyph(ByVal glyphCode As Integer, ByVal glyph As Byte())
        NotSupported("custom glyphs")
    End Sub

    Public Sub DisplayBitmap(ByVal fileName As String, ByVal width As Integer, ByVal alignmentX As Integer, ByVal alignmentY As Integer)
        NotSupported("bitmaps")
    End Sub

    Public Sub SetBitmap(ByVal bitmapNumber As Integer, ByVal fileName As String, ByVal width As Integer, ByVal alignmentX As Integer, ByVal alignmentY As Integer)
        NotSupported("bitmaps")
    End Sub

    ''' <summary>Writes the screen: window 0 with each other window's viewport over it.</summary>
    Private Sub ShowScreen()
        Dim screen As Char(,) = CType(windows(0).Text.Clone(), Char(,))
        For w As Integer = 1 To windows.Count - 1
            Dim win As DisplayWindow = windows(w)
            For r As Integer = 0 To win.ViewportHeight - 1
                For c As Integer = 0 To win.ViewportWidth - 1
                    screen(win.ViewportRow + r, win.ViewportColumn + c) = win.Text(r, c)
                Next
            Next
        Next
        Dim lines As New List(Of String)
        For r As Integer = 0 To DeviceRows - 1
            Dim line As New Text.StringBuilder()
            For c As Integer = 0 To DeviceColumns - 1
                line.Append(screen(r, c))
            Next
            lines.Add("|" & line.ToString() & "|")
        Next
        ' Only characters reach the file: no cursor, brightness or blink rate is drawn, though a
        ' device shows them.
        File.WriteAllLines(Info.Setting("ScreenFile", "linedisplay-screen.txt"), lines)
    End Sub
End Class

''' <summary>A range of character codes for which glyphs can be defined.</summary>
Public Class RangeOfCharacters
    Public Property From As Char
    Public Property [To] As Char

    Public Sub New(ByVal from As Char, ByVal [to] As Char)
        Me.From = from
        Me.To = [to]
    End Sub
End Class

''' <summary>A screen mode of a line display: its rows and columns.</summary>
Public Class DisplayScreenMode
    Public ReadOnly Property Rows As Integer
    Public ReadOnly Property Columns As Integer

    Public Sub New(ByVal rows As Integer, ByVal columns As Integer)
        Me.Rows = rows
        Me.Columns = columns
    End Sub
End Class
