' Stand-in for Scripting.FileSystemObject of the Scripting Runtime (a COM class; there is no COM
' here). Only the member the program calls is here.
Public Class FileSystemObject
    ' True when the folder exists, as the file system answers.
    Public Function FolderExists(ByVal FolderSpec As String) As Boolean
        Return System.IO.Directory.Exists(FolderSpec)
    End Function
End Class
