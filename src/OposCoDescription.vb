''' <summary>
''' Declares three public parameterless Subs whose empty bodies return immediately without effect.
''' </summary>
Module OposCoDescription

    Public Sub OPOS_PRINTER_CODESCRIPTION_R()
    End Sub
    Public Sub OPOS_DRAWER_CODESCRIPTION_R()
    End Sub

    Public Sub OPOS_LDISPLAY_CODESCRIPTION_R()
    End Sub
End Module
