' Stand-in for Microsoft Word's interop assembly (Microsoft.Office.Interop.Word): no Word runs here;
' it works on the .docx itself. Only the members the program calls are here.
Public Class Application
    Public Property ShowWindowsInTaskbar As Boolean = True
    Public ReadOnly Property Documents As New Documents()

    ' Word ends; here there is nothing left running.
    Public Sub Quit()
    End Sub
End Class

Public Class Documents
    Public Function Open(ByVal FileName As Object) As Document
        Return New Document(CStr(FileName))
    End Function
End Class

Public Enum WdSaveFormat
    wdFormatRTF = 6
    wdFormatPDF = 17
End Enum
