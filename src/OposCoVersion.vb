''' <summary>
''' Provides three public Subs that take no arguments and do nothing when called.
''' </summary>
Module OposCoVersion

    Public Sub OPOS_PRINTER_COVERSION_R()
    End Sub
    Public Sub OPOS_DRAWER_COVERSION_R()
    End Sub
    Public Sub OPOS_LDISPLAY_COVERSION_R()
    End Sub
End Module
