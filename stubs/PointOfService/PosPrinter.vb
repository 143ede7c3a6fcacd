' Stand-in for POS for .NET (Microsoft.PointOfService): a simulated POS printer with receipt and
' journal stations and no slip. Each printed line is appended to the text file that the device's
' configuration names (PaperFile); escape sequences are written readably ("ESC" for Chr(27)), and
' barcodes, bitmaps, cuts, feeds, rotations and transactions as one bracketed line each.
Imports System.Text.RegularExpressions

Public Class PosPrinter
    Inherits PosCommon

    Public Const CharacterSetUnicode As Integer = 997
    Public Const CharacterSetAscii As Integer = 998
    Public Const CharacterSetAnsi As Integer = 999

    Private Const ExtendedBadFormat As Integer = 207
    Private Shared ReadOnly EscapeSequence As New Regex("^\x1B\|(!?)(\d*)([a-z]{0,2}[A-Z])")
    Private Shared ReadOnly KnownSequences As New HashSet(Of String) From {
        "N", "bC", "iC", "uC", "hC", "vC", "C", "rC", "sC", "rvC", "tbC", "tpC", "cA", "rA", "lA",
        "fT", "B", "P", "fP", "sP", "lF", "uF", "rF", "E", "tL", "bL"}

    Private ReadOnly pendingOutput As New Queue(Of KeyValuePair(Of Integer, Action))
    Private ReadOnly transactionLines As New List(Of String)
    Private ReadOnly bitmaps As New Dictionary(Of Integer, String)
    Private ReadOnly logos As New Dictionary(Of PrinterLogoLocation, String)
    Private inTransaction As Boolean
    Private mOutputId As Integer
    Private mAsyncMode As Boolean
    Private mCharacterSet As Integer = CharacterSetAscii
    Private mFlagWhenIdle As Boolean
    Private mMapCharacterSet As Boolean = True
    Private mMapMode As MapMode = MapMode.Dots
    Private mCartridgeNotify As PrinterCartridgeNotify = PrinterCartridgeNotify.Disabled
    Private mRotateSpecial As Rotation = Rotation.Normal
    Private mRecLineChars As Integer = 42
    Private mRecLineHeight As Integer = 24
    Private mRecLineSpacing As Integer = 30
    Private mRecLetterQuality As Boolean
    Private mRecCurrentCartridge As PrinterColors = PrinterColors.Primary
    Private mJrnLineChars As Integer = 42
    Private mJrnLineHeight As Integer = 24
    Private mJrnLineSpacing As Integer = 30
    Private mJrnLetterQuality As Boolean
    Private mJrnCurrentCartridge As PrinterColors = PrinterColors.Primary

    Friend Sub New(ByVal info As DeviceInfo, ByVal synchronizingObject As ISynchronizeInvoke)
        MyBase.New(info, synchronizingObject)
    End Sub

    ' ---- What the simulated printer has ----
    Public ReadOnly Property CapCharacterSet As CharacterSetCapability = CharacterSetCapability.Unicode
    Public ReadOnly Property CapConcurrentJrnRec As Boolean = True
    Public ReadOnly Property CapConcurrentJrnSlp As Boolean = False
    Public ReadOnly Property CapConcurrentRecSlp As Boolean = False
    Public ReadOnly Property CapCoverSensor As Boolean = False
    Public ReadOnly Property CapMapCharacterSet As Boolean = True
    Public ReadOnly Property CapTransaction As Boolean = True
    Public ReadOnly Property CapJrn2Color As Boolean = False
    Public ReadOnly Property CapJrnBold As Boolean = True
    Public ReadOnly Property CapJrnCartridgeSensor As PrinterCartridgeSensors = PrinterCartridgeSensors.None
    Public ReadOnly Property CapJrnColor As PrinterColors = PrinterColors.Primary
    Public ReadOnly Property CapJrnDHigh As Boolean = True
    Public ReadOnly Property CapJrnDWide As Boolean = True
    Public ReadOnly Property CapJrnDWideDHigh As Boolean = True
    Public ReadOnly Property CapJrnEmptySensor As Boolean = False
    Public ReadOnly Property CapJrnItalic As Boolean = True
    Public ReadOnly Property CapJrnNearEndSensor As Boolean = False
    Public ReadOnly Property CapJrnPresent As Boolean = True
    Public ReadOnly Property CapJrnUnderline As Boolean = True
    Public ReadOnly Property CapRec2Color As Boolean = False
    Public ReadOnly Property CapRecBarCode As Boolean = True
    Public ReadOnly Property CapRecBitmap As Boolean = True
    Public ReadOnly Property CapRecBold As Boolean = True
    Public ReadOnly Property CapRecCartridgeSensor As PrinterCartridgeSensors = PrinterCartridgeSensors.None
    Public ReadOnly Property CapRecColor As PrinterColors = PrinterColors.Primary
    Public ReadOnly Property CapRecDHigh As Boolean = True
    Public ReadOnly Property CapRecDWide As Boolean = True
    Public ReadOnly Property CapRecDWideDHigh As Boolean = True
    Public ReadOnly Property CapRecEmptySensor As Boolean = True
    Public ReadOnly Property CapRecItalic As Boolean = True
    Public ReadOnly Property CapRecLeft90 As Boolean = True
    Public ReadOnly Property CapRecMarkFeed As PrinterMarkFeeds = PrinterMarkFeeds.Cutter Or PrinterMarkFeeds.CurrentTopOfForm Or PrinterMarkFeeds.NextTopOfForm
    Public ReadOnly Property CapRecNearEndSensor As Boolean = True
    Public ReadOnly Property CapRecPaperCut As Boolean = True
    Public ReadOnly Property CapRecPresent As Boolean = True
    Public ReadOnly Property CapRecRight90 As Boolean = True
    Public ReadOnly Property CapRecRotate180 As Boolean = True
    Public ReadOnly Property CapRecStamp As Boolean = False
    Public ReadOnly Property CapRecUnderline As Boolean = True
    Public ReadOnly Property CapSlp2Color As Boolean = False
    Public ReadOnly Property CapSlpBarCode As Boolean = False
    Public ReadOnly Property CapSlpBitmap As Boolean = False
    Public ReadOnly Property CapSlpBold As Boolean = False
    Public ReadOnly Property CapSlpBothSidesPrint As Boolean = False
    Public ReadOnly Property CapSlpCartridgeSensor As PrinterCartridgeSensors = PrinterCartridgeSensors.None
    Public ReadOnly Property CapSlpColor As PrinterColors = PrinterColors.None
    Public ReadOnly Property CapSlpDHigh As Boolean = False
    Public ReadOnly Property CapSlpDWide As Boolean = False
    Public ReadOnly Property CapSlpDWideDHigh As Boolean = False
    Public ReadOnly Property CapSlpEmptySensor As Boolean = False
    Public ReadOnly Property CapSlpFullSlip As Boolean = False
    Public ReadOnly Property CapSlpItalic As Boolean = False
    Public ReadOnly Property CapSlpLeft90 As Boolean = False
    Public ReadOnly Property CapSlpNearEndSensor As Boolean = False
    Public ReadOnly Property CapSlpPresent As Boolean = False
    Public ReadOnly Property CapSlpRight90 As Boolean = False
    Public ReadOnly Property CapSlpRotate180 As Boolean = False
    Public ReadOnly Property CapSlpUnderline As Boolean = False

    ' ---- Fixed facts of the simulated paper ----
    Public ReadOnly Property CharacterSetList As Integer() = {CharacterSetUnicode, CharacterSetAscii, CharacterSetAnsi}
    Public ReadOnly Property FontTypefaceList As String() = {}
    Public ReadOnly Property RecLineCharsList As Integer() = {42, 56}
    Public ReadOnly Property JrnLineCharsList As Integer() = {42}
    Public ReadOnly Property SlpLineCharsList As Integer() = {}
    Public ReadOnly Property RecBarCodeRotationList As Rotation() = {Rotation.Normal, Rotation.Right90, Rotation.Left90, Rotation.Rotate180}
    Public ReadOnly Property RecBitmapRotationList As Rotation() = {Rotation.Normal, Rotation.Right90, Rotation.Left90, Rotation.Rotate180}
    Public ReadOnly Property SlpBarCodeRotationList As Rotation() = {}
    Public ReadOnly Property SlpBitmapRotationList As Rotation() = {}
    Public ReadOnly Property RecLineWidth As Integer = 512
    Public ReadOnly Property JrnLineWidth As Integer = 512
    Public ReadOnly Property SlpLineWidth As Integer = 0
    Public ReadOnly Property RecLinesToPaperCut As Integer = 4
    Public ReadOnly Property RecSidewaysMaxChars As Integer = 40
    Public ReadOnly Property RecSidewaysMaxLines As Integer = 14
    Public ReadOnly Property SlpSidewaysMaxChars As Integer = 0
    Public ReadOnly Property SlpSidewaysMaxLines As Integer = 0
    Public ReadOnly Property SlpMaxLines As Integer = 0
    Public ReadOnly Property SlpLinesNearEndToEnd As Integer = 0
    Public ReadOnly Property SlpPrintSide As PrinterSide = PrinterSide.Unknown
    ''' <summary>
    ''' Cover and paper states are fixed here, so the simulated printer never raises the cover or
    ''' paper status updates that a real printer sends when they change.
    ''' </summary>
    Public ReadOnly Property CoverOpen As Boolean = False
    Public ReadOnly Property RecEmpty As Boolean = False
    Public ReadOnly Property RecNearEnd As Boolean = False
    Public ReadOnly Property JrnEmpty As Boolean = False
    Public ReadOnly Property JrnNearEnd As Boolean = False
    Public ReadOnly Property SlpEmpty As Boolean = True
    Public ReadOnly Property SlpNearEnd As Boolean = False
    Public ReadOnly Property RecCartridgeState As PrinterCartridgeStates = PrinterCartridgeStates.OK
    Public ReadOnly Property JrnCartridgeState As PrinterCartridgeStates = PrinterCartridgeStates.OK
    Public ReadOnly Property SlpCartridgeState As PrinterCartridgeStates = PrinterCartridgeStates.Unknown
    ''' <summary>
    ''' These stay fixed even after CompleteOutput raises an ErrorEvent, unlike UPOS, where they
    ''' describe the error being reported.
    ''' </summary>
    Public ReadOnly Property ErrorLevel As PrinterErrorLevel = PrinterErrorLevel.None
    Public ReadOnly Property ErrorStation As PrinterStation = PrinterStation.None
    Public ReadOnly Property ErrorString As String = ""

    ' ---- Properties the program writes; each reads back the value written ----
    Public Property AsyncMode As Boolean
        Get
            Return mAsyncMode
        End Get
        Set(ByVal value As Boolean)
            Store(mAsyncMode, value)
        End Set
    End Property

    ''' <summary>
    ''' Neither CharacterSet nor MapCharacterSet changes the output. Render writes the characters
    ''' exactly as given, where a real printer maps them to the chosen set.
    ''' </summary>
    Public Property CharacterSet As Integer
        Get
            Return mCharacterSet
        End Get
        Set(ByVal value As Integer)
            Store(mCharacterSet, value, Array.IndexOf(CharacterSetList, value) >= 0)
        End Set
    End Property

    ''' <summary>Setting True while no output is queued reports the idle state at once.</summary>
    Public Property FlagWhenIdle As Boolean
        Get
            Return mFlagWhenIdle
        End Get
        Set(ByVal value As Boolean)
            Store(mFlagWhenIdle, value)
            ' The idle status is reported only here, and only when nothing is queued at the moment
            ' of setting. CompleteOutput never looks at this flag, so a True set while output is
            ' queued is never reported, unlike UPOS, which reports once the queue empties.
            If value AndAlso Not Busy Then
                mFlagWhenIdle = False
                QueueStatusUpdate(1001)
            End If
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

    Public Property MapMode As MapMode
        Get
            Return mMapMode
        End Get
        Set(ByVal value As MapMode)
            Store(mMapMode, value, value >= MapMode.Dots AndAlso value <= MapMode.Metric)
        End Set
    End Property

    Public Property CartridgeNotify As PrinterCartridgeNotify
        Get
            Return mCartridgeNotify
        End Get
        Set(ByVal value As PrinterCartridgeNotify)
            Store(mCartridgeNotify, value, value = PrinterCartridgeNotify.Disabled OrElse value = PrinterCartridgeNotify.Enabled)
        End Set
    End Property

    Public Property RotateSpecial As Rotation
        Get
            Return mRotateSpecial
        End Get
        Set(ByVal value As Rotation)
            Store(mRotateSpecial, value, Array.IndexOf(RecBarCodeRotationList, value) >= 0)
        End Set
    End Property

    Public Property RecLineChars As Integer
        Get
            Return mRecLineChars
        End Get
        Set(ByVal value As Integer)
            Store(mRecLineChars, value, value > 0 AndAlso value <= 56)
        End Set
    End Property

    Public Property RecLineHeight As Integer
        Get
            Return mRecLineHeight
        End Get
        Set(ByVal value As Integer)
            Store(mRecLineHeight, value, value > 0)
        End Set
    End Property

    Public Property RecLineSpacing As Integer
        Get
            Return mRecLineSpacing
        End Get
        Set(ByVal value As Integer)
            Store(mRecLineSpacing, value, value >= mRecLineHeight)
        End Set
    End Property

    Public Property RecLetterQuality As Boolean
        Get
            Return mRecLetterQuality
        End Get
        Set(ByVal value As Boolean)
            Store(mRecLetterQuality, value)
        End Set
    End Property

    Public Property RecCurrentCartridge As PrinterColors
        Get
            Return mRecCurrentCartridge
        End Get
        Set(ByVal value As PrinterColors)
            Store(mRecCurrentCartridge, value, value = PrinterColors.Primary)
        End Set
    End Property

    Public Property JrnLineChars As Integer
        Get
            Return mJrnLineChars
        End Get
        Set(ByVal value As Integer)
            Store(mJrnLineChars, value, value > 0 AndAlso value <= 42)
        End Set
    End Property

    Public Property JrnLineHeight As Integer
        Get
            Return mJrnLineHeight
        End Get
        Set(ByVal value As Integer)
            Store(mJrnLineHeight, value, value > 0)
        End Set
    End Property

    Public Property JrnLineSpacing As Integer
        Get
            Return mJrnLineSpacing
        End Get
        Set(ByVal value As Integer)
            Store(mJrnLineSpacing, value, value >= mJrnLineHeight)
        End Set
    End Property

    Public Property JrnLetterQuality As Boolean
        Get
            Return mJrnLetterQuality
        End Get
        Set(ByVal value As Boolean)
            Store(mJrnLetterQuality, value)
        End Set
    End Property

    Public Property JrnCurrentCartridge As PrinterColors
        Get
            Return mJrnCurrentCartridge
        End Get
        Set(ByVal value As PrinterColors)
            Store(mJrnCurrentCartridge, value, value = PrinterColors.Primary)
        End Set
    End Property

    ''' <summary>The identifier of the latest asynchronous output.</summary>
    Public ReadOnly Property OutputId As Integer
        Get
            Return mOutputId
        End Get
    End Property

    Protected Overrides ReadOnly Property Busy As Boolean
        Get
            SyncLock pendingOutput
                Return pendingOutput.Count > 0
            End SyncLock
        End Get
    End Property

    Public Overrides Sub Close()
        MyBase.Close()
        DropOutput()
    End Sub

    ''' <summary>
    ''' Any level other than Internal writes one bracketed line to the paper file, and every level
    ''' reports success. No real self test runs.
    ''' </summary>
    Protected Overrides Function RunHealthCheck(ByVal level As HealthCheckLevel) As String
        If level <> HealthCheckLevel.Internal Then WriteLines({"[CheckHealth " & level.ToString() & "]"})
        Return "Successful"
    End Function

    ' ---- Printing ----
    Private Sub RequireStation(ByVal station As PrinterStation)
        RequireEnabled()
        If station <> PrinterStation.Receipt AndAlso station <> PrinterStation.Journal Then
            Throw Failure(ErrorCode.Illegal, "Station " & station.ToString() & " is not present.")
        End If
    End Sub

    ''' <summary>Runs an output now, or, with AsyncMode, queues it under a new OutputID.</summary>
    Private Sub Perform(ByVal work As Action)
        ' With AsyncMode, the job and its OutputCompleteEvent or ErrorEvent go through Post.
        ' Without a synchronizing object, all of this happens before the print method returns, so
        ' the output is already on paper when it returns. On a real printer, it finishes later.
        If Not mAsyncMode Then
            work()
            Return
        End If
        mOutputId += 1
        SyncLock pendingOutput
            pendingOutput.Enqueue(New KeyValuePair(Of Integer, Action)(mOutputId, work))
        End SyncLock
        Post(AddressOf CompleteOutput)
    End Sub

    Private Sub CompleteOutput()
        Dim job As KeyValuePair(Of Integer, Action)
        SyncLock pendingOutput
            If pendingOutput.Count = 0 Then Return
            job = pendingOutput.Dequeue()
        End SyncLock
        Try
            ' A failed job is dropped and the next one in the queue goes ahead. These event
            ' arguments carry no ErrorResponse, so, unlike UPOS, a handler cannot ask for the
            ' output to be retried.
            job.Value.Invoke()
            QueueEvent(Sub() RaiseEvent OutputCompleteEvent(Me, New OutputCompleteEventArgs(job.Key)))
        Catch ex As PosControlException
            QueueEvent(Sub() RaiseEvent ErrorEvent(Me, New DeviceErrorEventArgs(ex.ErrorCode, ex.ErrorCodeExtended)))
        End Try
    End Sub

    Public Event OutputCompleteEvent As OutputCompleteEventHandler
    Public Event ErrorEvent As DeviceErrorEventHandler

    ''' <summary>Lines go onto the paper, or into the open transaction.</summary>
    Private Sub WriteLines(ByVal lines As IEnumerable(Of String))
        If inTransaction Then
            transactionLines.AddRange(lines)
            Return
        End If
        AppendToPaper(lines)
    End Sub

    Private Sub AppendToPaper(ByVal lines As IEnumerable(Of String))
        File.AppendAllLines(Info.Setting("PaperFile", "printer-paper.txt"), lines)
    End Sub

    Private Shared Function Prefix(ByVal station As PrinterStation) As String
        Return If(station = PrinterStation.Journal, "[Journal] ", "")
    End Function

    ''' <summary>
    ''' The data as readable text lines; refuses an escape sequence this printer does not know.
    ''' Stored bitmaps, logos, cuts and feeds named by escape sequences become bracketed lines.
    ''' </summary>
    Private Function Render(ByVal data As String) As List(Of String)
        Dim text As New Text.StringBuilder()
        Dim i As Integer = 0
        Do While i < data.Length
            If data(i) <> ChrW(27) Then
                text.Append(data(i))
                i += 1
                Continue Do
            End If
            Dim m As Match = EscapeSequence.Match(data.Substring(i))
            If Not m.Success OrElse Not KnownSequences.Contains(m.Groups(3).Value) Then
                Throw Failure(ErrorCode.Illegal, "Unknown escape sequence at position " & i & ".")
            End If
            Dim number As Integer = If(m.Groups(2).Value = "", 0, CInt(m.Groups(2).Value))
            i += m.Length
            Select Case m.Groups(3).Value
                Case "B"
                    Dim file As String = Nothing
                    text.Append(If(bitmaps.TryGetValue(number, file), "[Bitmap " & number & ": " & file & "]", "[Bitmap " & number & ": not set]"))
                Case "P", "fP"
                    text.Append("[Cut " & number & "%]")
                Case "lF"
                    text.Append("[Feed " & number & " lines]")
                Case "tL", "bL"
                    Dim logo As String = Nothing
                    logos.TryGetValue(If(m.Groups(3).Value = "tL", PrinterLogoLocation.Top, PrinterLogoLocation.Bottom), logo)
                    text.Append("[Logo: " & logo & "]")
                Case "E"
                    Dim length As Integer = Math.Min(number, data.Length - i)
                    text.Append("ESC|" & number & "E" & data.Substring(i, length))
                    i += length
                Case Else
                    text.Append("ESC|" & m.Groups(1).Value & m.Groups(2).Value & m.Groups(3).Value)
            End Select
        Loop
        Dim lines As New List(Of String)(text.ToString().Replace(vbCrLf, vbLf).Replace(vbCr, vbLf).Split(ChrW(10)))
        If lines.Count > 1 AndAlso lines(lines.Count - 1) = "" Then lines.RemoveAt(lines.Count - 1)
        Return lines
    End Function

    Private Function StationLines(ByVal station As PrinterStation, ByVal data As String) As List(Of String)
        Return Render(data).ConvertAll(Function(line) Prefix(station) & line)
    End Function

    Private Sub PrintText(ByVal station As PrinterStation, ByVal data As String)
        WriteLines(StationLines(station, data))
    End Sub

    Public Sub PrintNormal(ByVal station As PrinterStation, ByVal data As String)
        RequireStation(station)
        Perform(Sub() PrintText(station, data))
    End Sub

    Public Sub PrintImmediate(ByVal station As PrinterStation, ByVal data As String)
        RequireStation(station)
        AppendToPaper(StationLines(station, data))
    End Sub

    ''' <summary>Receipt and journal together: data1 to the receipt, data2 to the journal.</summary>
    Public Sub PrintTwoNormal(ByVal stations As PrinterStation, ByVal data1 As String, ByVal data2 As String)
        RequireEnabled()
        If stations <> PrinterStation.TwoReceiptJournal Then Throw Failure(ErrorCode.Illegal, "Station " & stations.ToString() & " is not present.")
        ' Both parts are checked first, so that a bad second part prints nothing.
        Render(data1)
        Render(data2)
        Perform(Sub()
                    PrintText(PrinterStation.Receipt, data1)
                    PrintText(PrinterStation.Journal, data2)
                End Sub)
    End Sub

    Public Sub ValidateData(ByVal station As PrinterStation, ByVal data As String)
        RequireStation(station)
        Render(data)
    End Sub

    Public Sub PrintBarCode(ByVal station As PrinterStation, ByVal data As String, ByVal symbology As BarCodeSymbology, ByVal height As Integer, ByVal width As Integer, ByVal alignment As Integer, ByVal textPosition As BarCodeTextPosition)
        RequireStation(station)
        If Not [Enum].IsDefined(GetType(BarCodeSymbology), symbology) Then Throw Failure(ErrorCode.Illegal, "Unknown symbology " & CInt(symbology) & ".")
        If Not [Enum].IsDefined(GetType(BarCodeTextPosition), textPosition) Then Throw Failure(ErrorCode.Illegal, "Unknown text position " & CInt(textPosition) & ".")
        If String.IsNullOrEmpty(data) Then Throw Failure(ErrorCode.Illegal, "No barcode data.")
        Dim line As String = Prefix(station) & "[BarCode " & symbology.ToString() & " height " & height & " width " & width & " align " & alignment &
            " text " & textPosition.ToString() & " rotation " & mRotateSpecial.ToString() & ": " & data.TrimEnd(ChrW(13), ChrW(10)) & "]"
        Perform(Sub() WriteLines({line}))
    End Sub

    ''' <summary>Reads a Windows bitmap; NoExist when the file is missing, BADFORMAT when it is no bitmap.</summary>
    Private Shared Function ReadBitmap(ByVal fileName As String) As String
        If Not File.Exists(fileName) Then Throw Failure(ErrorCode.NoExist, "No file " & fileName & ".")
        Dim bytes As Byte() = File.ReadAllBytes(fileName)
        If bytes.Length < 26 OrElse bytes(0) <> AscW("B"c) OrElse bytes(1) <> AscW("M"c) Then
            Throw Failure(ErrorCode.Extended, fileName & " is not a bitmap.", ExtendedBadFormat)
        End If
        Return Path.GetFileName(fileName) & " " & BitConverter.ToInt32(bytes, 18) & "x" & Math.Abs(BitConverter.ToInt32(bytes, 22))
    End Function

    Public Sub PrintBitmap(ByVal station As PrinterStation, ByVal fileName As String, ByVal width As Integer, ByVal alignment As Integer)
        RequireStation(station)
        Perform(Sub() WriteLines({Prefix(station) & "[Bitmap " & ReadBitmap(fileName) & " width " & width & " align " & alignment & "]"}))
    End Sub

    ''' <summary>Stores bitmap 1 to 20 for ESC|#B.</summary>
    Public Sub SetBitmap(ByVal bitmapNumber As Integer, ByVal station As PrinterStation, ByVal fileName As String, ByVal width As Integer, ByVal alignment As Integer)
        RequireStation(station)
        If bitmapNumber < 1 OrElse bitmapNumber > 20 Then Throw Failure(ErrorCode.Illegal, "Bitmap number " & bitmapNumber & " is out of range.")
        bitmaps(bitmapNumber) = ReadBitmap(fileName)
    End Sub

    Public Sub SetLogo(ByVal location As PrinterLogoLocation, ByVal data As String)
        RequireEnabled()
        If location <> PrinterLogoLocation.Top AndAlso location <> PrinterLogoLocation.Bottom Then Throw Failure(ErrorCode.Illegal, "Unknown logo location.")
        Render(data)
        ' The logo is kept only as readable text, with ESC written out. A tL or bL sequence later
        ' prints that text inside a bracketed line, and the escape sequences inside the logo are
        ' never applied.
        logos(location) = data.Replace(ChrW(27), "ESC")
    End Sub

    Public Sub CutPaper(ByVal percentage As Integer)
        RequireEnabled()
        If percentage < 0 OrElse percentage > 100 Then Throw Failure(ErrorCode.Illegal, "Cut percentage " & percentage & " is out of range.")
        Perform(Sub() WriteLines({"[Cut " & percentage & "%]"}))
    End Sub

    Public Sub MarkFeed(ByVal type As PrinterMarkFeeds)
        RequireEnabled()
        If type = PrinterMarkFeeds.None OrElse (type And CapRecMarkFeed) <> type Then Throw Failure(ErrorCode.Illegal, "Mark feed " & type.ToString() & " is not supported.")
        Perform(Sub() WriteLines({"[MarkFeed " & type.ToString() & "]"}))
    End Sub

    Public Sub RotatePrint(ByVal station As PrinterStation, ByVal rotation As PrintRotation)
        RequireStation(station)
        If Not [Enum].IsDefined(GetType(PrintRotation), rotation) Then Throw Failure(ErrorCode.Illegal, "Unknown rotation " & CInt(rotation) & ".")
        Perform(Sub() WriteLines({Prefix(station) & "[Rotate " & rotation.ToString() & "]"}))
    End Sub

    ''' <summary>Output inside a transaction is held and appears, as one block, at its end.</summary>
    Public Sub TransactionPrint(ByVal station As PrinterStation, ByVal control As PrinterTransactionControl)
        RequireStation(station)
        Select Case control
            Case PrinterTransactionControl.Transaction
                Perform(Sub()
                            transactionLines.Clear()
                            inTransaction = True
                        End Sub)
            Case PrinterTransactionControl.Normal
                Perform(Sub()
                            If Not inTransaction Then Return
                            inTransaction = False
                            ' On the paper, the held lines follow an extra bracketed line that
                            ' gives their count, which a real printer does not print.
                            Dim lines As New List(Of String) From {"[Transaction of " & transactionLines.Count & " lines]"}
                            lines.AddRange(transactionLines)
                            transactionLines.Clear()
                            WriteLines(lines)
                        End Sub)
            Case Else
                Throw Failure(ErrorCode.Illegal, "Unknown transaction control " & CInt(control) & ".")
        End Select
    End Sub

    ''' <summary>Drops queued asynchronous output and an open transaction.</summary>
    Public Sub ClearOutput()
        RequireClaimed()
        DropOutput()
    End Sub

    Private Sub DropOutput()
        SyncLock pendingOutput
            pendingOutput.Clear()
        End SyncLock
        transactionLines.Clear()
        inTransaction = False
    End Sub

    ' ---- Slip station: not present ----
    Private Sub NoSlip()
        RequireEnabled()
        Throw Failure(ErrorCode.Illegal, "The slip station is not present.")
    End Sub

    Public Property SlpLineChars As Integer
        Get
            Return 0
        End Get
        Set(ByVal value As Integer)
            NoSlip()
        End Set
    End Property

    Public Property SlpLineHeight As Integer
        Get
            Return 0
        End Get
        Set(ByVal value As Integer)
            NoSlip()
        End Set
    End Property

    Public Property SlpLineSpacing As Integer
        Get
            Return 0
        End Get
        Set(ByVal value As Integer)
            NoSlip()
        End Set
    End Property

    Public Property SlpLetterQuality As Boolean
        Get
            Return False
        End Get
        Set(ByVal value As Boolean)
            NoSlip()
        End Set
    End Property

    Public Property SlpCurrentCartridge As PrinterColors
        Get
            Return PrinterColors.None
        End Get
        Set(ByVal value As PrinterColors)
            NoSlip()
        End Set
    End Property

    Public Sub BeginInsertion(ByVal timeout As Integer)
        NoSlip()
    End Sub

    Public Sub EndInsertion()
        NoSlip()
    End Sub

    Public Sub BeginRemoval(ByVal timeout As Integer)
        NoSlip()
    End Sub

    Public Sub EndRemoval()
        NoSlip()
    End Sub

    Public Sub ChangePrintSide(ByVal side As PrinterSide)
        NoSlip()
    End Sub
End Class
