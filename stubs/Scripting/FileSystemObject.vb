' Stand-in for the Windows Scripting.FileSystemObject COM class: only GetFolder(path).Files, with each
' file's Name and Path, which the macro window uses to list the MACRO folder.
Imports System.Runtime.InteropServices

<ProgId("Scripting.FileSystemObject")>
Public Class FileSystemObject
    Public Function GetFolder(ByVal FolderPath As String) As Folder
        Return New Folder(FolderPath)
    End Function
End Class

Public Class Folder
    Private ReadOnly folderPath As String

    Friend Sub New(ByVal folderPath As String)
        If Not Directory.Exists(folderPath) Then Throw New DirectoryNotFoundException("Path not found: " & folderPath)
        Me.folderPath = folderPath
    End Sub

    Public ReadOnly Property Files As List(Of FileItem)
        Get
            Dim list As New List(Of FileItem)
            For Each filePath As String In Directory.GetFiles(folderPath)
                list.Add(New FileItem(filePath))
            Next
            Return list
        End Get
    End Property
End Class

Public Class FileItem
    Public ReadOnly Property Path As String
    Public ReadOnly Property Name As String

    Friend Sub New(ByVal filePath As String)
        Path = System.IO.Path.GetFullPath(filePath)
        Name = System.IO.Path.GetFileName(filePath)
    End Sub
End Class
