' Stand-in for Windows Notepad, which the program starts as %WINDIR%\notepad.exe "file" and for its
' macro editor and the device tools: it shows the named file (or an empty page), lets the user edit
' it and save it.

Public Class NotepadForm
    Inherits Form

    Private ReadOnly editor As New TextBox With {.Multiline = True, .ScrollBars = ScrollBars.Both, .WordWrap = False, .Dock = DockStyle.Fill, .Font = New Font(FontFamily.GenericMonospace, 10)}
    Private ReadOnly filePath As String

    Public Sub New(ByVal filePath As String)
        Me.filePath = filePath
        Text = If(filePath = "", "Untitled", Path.GetFileName(filePath)) & " - Notepad"
        Size = New Size(640, 480)
        Dim menu As New MenuStrip()
        Dim fileMenu As New ToolStripMenuItem("&File")
        fileMenu.DropDownItems.Add(New ToolStripMenuItem("&Save", Nothing, AddressOf SaveFile, Keys.Control Or Keys.S))
        fileMenu.DropDownItems.Add(New ToolStripMenuItem("E&xit", Nothing, Sub() Close()))
        menu.Items.Add(fileMenu)
        Controls.Add(editor)
        Controls.Add(menu)
        MainMenuStrip = menu
        If filePath <> "" AndAlso File.Exists(filePath) Then editor.Text = File.ReadAllText(filePath)
    End Sub

    ''' <summary>Saves to the named file, or asks for a name for an empty page.</summary>
    Private Sub SaveFile(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As String = filePath
        If target = "" Then
            Using dialog As New SaveFileDialog()
                If dialog.ShowDialog(Me) <> DialogResult.OK Then Return
                target = dialog.FileName
            End Using
        End If
        File.WriteAllText(target, editor.Text)
    End Sub

    ''' <summary>The command line names the file, quoted or not; Windows separators are accepted.</summary>
    <STAThread>
    Public Shared Sub Main(ByVal args As String())
        Dim name As String = String.Join(" ", args).Trim().Trim(""""c).Replace("\"c, "/"c)
        Application.Run(New NotepadForm(name))
    End Sub
End Class
