' Stand-in for the Windows COM scripting runtime (Scripting.FileSystemObject), which Mono lacks:
' only the members that Form1.GetPictures calls, doing the work through System.IO.

Public Class FileSystemObject
    Public Function GetFolder(ByVal path As String) As Folder
        Return New Folder(path)
    End Function
End Class

Public Class Folder
    Public ReadOnly Property Path As String

    Public Sub New(ByVal path As String)
        Me.Path = IO.Path.GetFullPath(path)
    End Sub

    Public ReadOnly Property Files As File()
        Get
            Return Array.ConvertAll(IO.Directory.GetFiles(Path), Function(p) New File(p))
        End Get
    End Property

    Public ReadOnly Property SubFolders As Folder()
        Get
            Return Array.ConvertAll(IO.Directory.GetDirectories(Path), Function(p) New Folder(p))
        End Get
    End Property
End Class

Public Class File
    Public ReadOnly Property Path As String

    Public Sub New(ByVal path As String)
        Me.Path = path
    End Sub

    Public ReadOnly Property Name As String
        Get
            Return IO.Path.GetFileName(Path)
        End Get
    End Property
End Class
