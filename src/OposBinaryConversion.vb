Imports Microsoft.PointOfService

Module OposBinaryConversion
    ''' <summary>
    ''' [OPOS印字機] バイナリー変換プロパティの設定
    ''' </summary>
    ''' <param name="lngMode"></param>
    ''' <remarks></remarks>
    Public Sub OPOS_PRINTER_BINARYCONVERSION_RW(ByRef lngMode As Integer)
    End Sub

    ''' <summary>
    ''' [OPOS客表示] バイナリー変換プロパティの設定
    ''' </summary>
    ''' <param name="lngMode"></param>
    ''' <remarks></remarks>
    Public Sub OPOS_LDISPLAY_BINARYCONVERSION_RW(ByRef lngMode As Integer)
    End Sub

    Public Sub OPOS_PRINTER_BINARYCONVERSION()
    End Sub
End Module
