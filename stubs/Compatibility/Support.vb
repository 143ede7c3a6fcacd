' Stand-in for the Support module and FixedLengthString of the VB6 compatibility library
' (Microsoft.VisualBasic.Compatibility.VB6): twips and pixels, font changes, list text, Format and the
' program's instance handle.

Public Module Support
    Private Const TwipsPerInch As Double = 1440

    Private Function DpiX() As Double
        Using g As Graphics = Graphics.FromHwnd(IntPtr.Zero)
            Return g.DpiX
        End Using
    End Function

    Private Function DpiY() As Double
        Using g As Graphics = Graphics.FromHwnd(IntPtr.Zero)
            Return g.DpiY
        End Using
    End Function

    Public Function TwipsToPixelsX(ByVal X As Double) As Double
        Return X * DpiX() / TwipsPerInch
    End Function

    Public Function TwipsToPixelsY(ByVal Y As Double) As Double
        Return Y * DpiY() / TwipsPerInch
    End Function

    Public Function PixelsToTwipsX(ByVal X As Double) As Double
        Return X * TwipsPerInch / DpiX()
    End Function

    Public Function PixelsToTwipsY(ByVal Y As Double) As Double
        Return Y * TwipsPerInch / DpiY()
    End Function

    Private Function ChangeStyle(ByVal CurrentFont As Font, ByVal style As FontStyle, ByVal present As Boolean) As Font
        If present Then
            Return New Font(CurrentFont, CurrentFont.Style Or style)
        End If
        Return New Font(CurrentFont, CurrentFont.Style And Not style)
    End Function

    Public Function FontChangeBold(ByVal CurrentFont As Font, ByVal Bold As Boolean) As Font
        Return ChangeStyle(CurrentFont, FontStyle.Bold, Bold)
    End Function

    Public Function FontChangeItalic(ByVal CurrentFont As Font, ByVal Italic As Boolean) As Font
        Return ChangeStyle(CurrentFont, FontStyle.Italic, Italic)
    End Function

    Public Function FontChangeUnderline(ByVal CurrentFont As Font, ByVal Underline As Boolean) As Font
        Return ChangeStyle(CurrentFont, FontStyle.Underline, Underline)
    End Function

    Public Function FontChangeName(ByVal CurrentFont As Font, ByVal Name As String) As Font
        Return New Font(Name, CurrentFont.Size, CurrentFont.Style, CurrentFont.Unit)
    End Function

    Public Function GetItemString(ByVal LB As ListBox, ByVal Index As Integer) As String
        Return LB.GetItemText(LB.Items(Index))
    End Function

    Public Function Format(ByVal Expression As Object, Optional ByVal Style As String = "") As String
        ' This stub hands Expression and Style straight to Strings.Format. It takes no
        ' first-day-of-week or first-week-of-year arguments, which the library's Support.Format
        ' accepts.
        Return Strings.Format(Expression, Style)
    End Function

    ''' <summary>The instance handle of the calling program's module.</summary>
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>
    Public Function GetHInstance() As IntPtr
        Return System.Runtime.InteropServices.Marshal.GetHINSTANCE(System.Reflection.Assembly.GetCallingAssembly().GetModules()(0))
    End Function
End Module

''' <summary>A string that always holds exactly MaxChars characters: padded with spaces or cut.</summary>
Public Class FixedLengthString
    Private ReadOnly length As Integer
    Private text As String

    Public Sub New(ByVal MaxChars As Integer)
        Me.New(MaxChars, "")
    End Sub

    Public Sub New(ByVal MaxChars As Integer, ByVal initialValue As String)
        length = MaxChars
        Value = initialValue
    End Sub

    Public Property Value() As String
        Get
            Return text
        End Get
        Set(ByVal v As String)
            text = Left(If(v, "") & Space(length), length)
        End Set
    End Property

    Public Overrides Function ToString() As String
        Return text
    End Function
End Class
