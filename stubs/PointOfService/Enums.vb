' Stand-in for POS for .NET (Microsoft.PointOfService): the enumerations the program uses, with the
' UPOS values it compares against. Member names are shown by the program, so they are the SDK's.

Public Enum ErrorCode
    Success = 0
    Closed = 101
    Claimed = 102
    NotClaimed = 103
    NoService = 104
    Disabled = 105
    Illegal = 106
    NoHardware = 107
    Offline = 108
    NoExist = 109
    Exists = 110
    Failure = 111
    Timeout = 112
    Busy = 113
    Extended = 114
End Enum

Public Enum ControlState
    Closed = 1
    Idle = 2
    Busy = 3
    [Error] = 4
End Enum

Public Enum PowerNotification
    Disabled = 0
    Enabled = 1
End Enum

Public Enum PowerState
    Unknown = 2000
    Online = 2001
    Off = 2002
    Offline = 2003
    OffOffline = 2004
End Enum

Public Enum PowerReporting
    None = 0
    Standard = 1
    Advanced = 2
End Enum

Public Enum HealthCheckLevel
    Internal = 1
    External = 2
    Interactive = 3
End Enum

Public Enum DeviceCompatibilities
    Opos = 1
    CompatibilityLevel1 = 2
    OposAndCompatibilityLevel1 = 3
End Enum

Public Enum CharacterSetCapability
    Numeric = 0
    Alpha = 1
    Kana = 10
    Kanji = 11
    Unicode = 997
    Ascii = 998
End Enum

Public Enum PrinterStation
    None = 0
    Journal = 1
    Receipt = 2
    Slip = 4
    TwoReceiptJournal = &H8003
    TwoSlipJournal = &H8005
    TwoSlipReceipt = &H8006
End Enum

Public Enum PrinterSide
    Unknown = 0
    Side1 = 1
    Side2 = 2
    Opposite = 3
End Enum

Public Enum PrintRotation
    Normal = 1
    Right90 = 257
    Left90 = 258
    Rotate180 = 259
End Enum

Public Enum Rotation
    Normal = 1
    Right90 = 257
    Left90 = 258
    Rotate180 = 259
End Enum

Public Enum BarCodeSymbology
    Upca = 101
    Upce = 102
    Ean8 = 103
    Ean13 = 104
    Tf = 105
    Itf = 106
    Codabar = 107
    Code39 = 108
    Code93 = 109
    Code128 = 110
    UpcaS = 111
    UpceS = 112
    Upcd1 = 113
    Upcd2 = 114
    Upcd3 = 115
    Upcd4 = 116
    Upcd5 = 117
    Ean8S = 118
    Ean13S = 119
    Ean128 = 120
    Ocra = 121
    Ocrb = 122
    Code128Parsed = 123
    ''' <summary>
    ''' This stub defines only Pdf417 and Maxicode among the two-dimensional symbologies. POS for
    ''' .NET also defines others, such as DataMatrix and QRCode, so code that names those members
    ''' compiles against the library but not against this stub.
    ''' </summary>
    Pdf417 = 201
    Maxicode = 202
    Other = 501
End Enum

Public Enum BarCodeTextPosition
    None = -11
    Above = -12
    Below = -13
End Enum

Public Enum PrinterTransactionControl
    Transaction = 11
    Normal = 12
End Enum

Public Enum PrinterLogoLocation
    Top = 1
    Bottom = 2
End Enum

Public Enum PrinterMarkFeeds
    None = 0
    Takeup = 1
    Cutter = 2
    CurrentTopOfForm = 4
    NextTopOfForm = 8
End Enum

Public Enum PrinterCartridgeSensors
    None = 0
    Removed = 1
    Empty = 2
    NearEnd = 4
    Cleaning = 8
End Enum

Public Enum PrinterCartridgeStates
    OK = 0
    Removed = 1
    Empty = 2
    NearEnd = 4
    Cleaning = 8
    Unknown = &H10000000
End Enum

Public Enum PrinterCartridgeNotify
    Disabled = 0
    Enabled = 1
End Enum

Public Enum PrinterColors
    None = 0
    Primary = 1
    Custom1 = 2
    Custom2 = 4
    Custom3 = 8
    Custom4 = 16
    Custom5 = 32
    Custom6 = 64
    Cyan = 256
    Magenta = 512
    Yellow = 1024
    Full = &H80000000
End Enum

Public Enum PrinterErrorLevel
    None = 1
    Recoverable = 2
    Fatal = 3
End Enum

Public Enum MapMode
    Dots = 1
    Twips = 2
    English = 3
    Metric = 4
End Enum

Public Enum DisplayTextMode
    Normal = 0
    Blink = 1
    Reverse = 2
    BlinkReverse = 3
End Enum

Public Enum DisplayScrollText
    Up = 1
    Down = 2
    Left = 3
    Right = 4
End Enum

Public Enum DisplayMarqueeType
    None = 0
    Up = 1
    Down = 2
    Left = 3
    Right = 4
    Init = 5
End Enum

Public Enum DisplayMarqueeFormat
    Walk = 0
    Place = 1
End Enum

Public Enum DisplayCursors
    None = 0
    Fixed = 1
    Block = 2
    HalfBlock = 4
    Underline = 8
    Reverse = 16
    Other = 32
End Enum

Public Enum DisplayBlink
    None = 0
    All = 1
    [Each] = 2
End Enum

Public Enum DisplayReverse
    None = 0
    All = 1
    [Each] = 2
End Enum

Public Enum DisplayReadBack
    None = 0
    [Single] = 1
End Enum

Public Enum DisplaySetDescriptor
    Off = 0
    [On] = 1
    Blink = 2
End Enum
