''' <summary>
''' Opens devices with their panel buttons, then changes rows of the Properties list through
''' EditRow, which arms AnswerNextDialog with the new value before EditlstProperties raises its
''' modal dialog. Each test then checks the rebuilt list text and, for the printer, the value now
''' held by the single opened printer object.
''' </summary>
Public Class PropertyTests
    Inherits ProgramTest

    ''' <summary>Edits the first row of the named property after the section header, as a double-click does.</summary>
    Private Shared Sub EditRow(ByVal header As String, ByVal name As String, ByVal value As String)
        Dim rows As List(Of String) = Properties()
        ' The search starts at the section header, so a name shared by several devices, such as
        ' FreezeEvents, picks the row of the wanted device; a missing header or row gives -1 and
        ' the lookup fails.
        Dim index As Short = CShort(rows.FindIndex(rows.IndexOf(header), Function(row) row.StartsWith(name & " : ")))
        ' The timer must be armed first, because the edit shows a modal dialog that blocks until
        ' the timer presses OK.
        AnswerNextDialog(value, "OK")
        EditlstProperties(index, rows(index))
        Pump()
    End Sub

    <Fact>
    Public Sub EditingARowChangesThatDevicesProperty()
        Click(fMainForm.frmOposPrinter._cmdOpen_0)
        Click(fMainForm.frmOposDrawer._cmdDrawerOpen_0)
        Click(fMainForm.frmOposLDisplay._cmdLDisplayOpen_0)

        EditRow("[ POSPRINTER PROPERTIES ]", "RecLineChars", "56")
        EditRow("[ CHASHDRAWER PROPERTIES ]", "FreezeEvents", "True")
        EditRow("[ LINEDISPLAY PROPERTIES ]", "BlinkRate", "250")

        Dim rows As List(Of String) = Properties()
        ' Numeric rows carry two spaces after the colon, while the Boolean row below has one.
        Assert.Contains("RecLineChars :  56", rows)
        Dim drawerRows As List(Of String) = rows.Skip(rows.IndexOf("[ CHASHDRAWER PROPERTIES ]")).ToList()
        Assert.Equal("FreezeEvents : True", drawerRows.First(Function(row) row.StartsWith("FreezeEvents : ")))
        Assert.Contains("BlinkRate :  250", rows)
        Assert.Contains("CustomGlyphList : ", rows)
        Assert.Equal(56, fMainForm.frmOposPrinter.dicPrinter.Values.Single().RecLineChars)
    End Sub

    <Fact>
    Public Sub RotateSpecialOffersTheListOfRotations()
        Click(fMainForm.frmOposPrinter._cmdOpen_0)
        EditRow("[ POSPRINTER PROPERTIES ]", "RotateSpecial", "257")
        ' DialogText holds the labels of the dialog that offered the rotation choices, which
        ' includes this one.
        Assert.Contains("257 : Right 90", DialogText)
        Assert.Equal(Microsoft.PointOfService.Rotation.Right90, fMainForm.frmOposPrinter.dicPrinter.Values.Single().RotateSpecial)
    End Sub
End Class
