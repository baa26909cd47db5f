' Stand-in for Microsoft Word's interop assembly (Microsoft.Office.Interop.Word): a document is the
' .docx itself, read and written with DocumentFormat.OpenXml; SaveAs also writes RTF and PDF of its text.
Imports System.IO
Imports DocumentFormat.OpenXml.Packaging
Imports W = DocumentFormat.OpenXml.Wordprocessing

Public Class Document
    Private ReadOnly data As New MemoryStream()
    Private package As WordprocessingDocument

    Public Sub New()
    End Sub

    ' The file is read into memory, so the file itself changes only through SaveAs.
    Friend Sub New(ByVal path As String)
        Dim bytes = File.ReadAllBytes(path)
        data.Write(bytes, 0, bytes.Length)
        package = WordprocessingDocument.Open(data, True)
    End Sub

    Public ReadOnly Property Paragraphs As Paragraphs
        Get
            If package Is Nothing Then Return New Paragraphs(New List(Of W.Paragraph))
            Return New Paragraphs(package.MainDocumentPart.Document.Body.Descendants(Of W.Paragraph).ToList())
        End Get
    End Property

    ' FileFormat 6 is RTF, 17 (wdFormatPDF) is PDF, anything else keeps the .docx.
    Public Sub SaveAs(Optional ByVal FileName As Object = Nothing, Optional ByVal FileFormat As Object = Nothing, Optional ByVal LockComments As Object = Nothing, Optional ByVal Password As Object = Nothing, Optional ByVal AddToRecentFiles As Object = Nothing, Optional ByVal WritePassword As Object = Nothing, Optional ByVal ReadOnlyRecommended As Object = Nothing)
        Dim lines = Paragraphs.Texts()
        Select Case If(FileFormat, 0)
            Case WdSaveFormat.wdFormatRTF
                File.WriteAllText(FileName, TextWriters.Rtf(lines), Text.Encoding.ASCII)
            Case WdSaveFormat.wdFormatPDF
                TextWriters.Pdf(lines, CStr(FileName))
            Case Else
                package.Save()
                File.WriteAllBytes(FileName, data.ToArray())
        End Select
    End Sub

    Public Sub Close()
        If package IsNot Nothing Then package.Dispose()
        package = Nothing
    End Sub
End Class

Public Class Paragraphs
    Private ReadOnly items As List(Of W.Paragraph)

    Friend Sub New(ByVal items As List(Of W.Paragraph))
        Me.items = items
    End Sub

    Public ReadOnly Property Count As Integer
        Get
            Return items.Count
        End Get
    End Property

    ' 1-based, as in Word.
    Default Public ReadOnly Property Item(ByVal Index As Integer) As Paragraph
        Get
            Return New Paragraph(items(Index - 1))
        End Get
    End Property

    Friend Function Texts() As List(Of String)
        Return items.Select(Function(p) New Range(p).Text.TrimEnd(vbCr(0))).ToList()
    End Function
End Class

Public Class Paragraph
    Public ReadOnly Property Range As Range

    Friend Sub New(ByVal p As W.Paragraph)
        Range = New Range(p)
    End Sub
End Class

Public Class Range
    Private ReadOnly p As W.Paragraph

    Friend Sub New(ByVal p As W.Paragraph)
        Me.p = p
    End Sub

    ' The paragraph's runs joined (a field is often split over several runs), then the paragraph mark.
    ' Set: the text without its mark goes into the first run, and the other runs are removed.
    Public Property Text As String
        Get
            Return String.Concat(p.Descendants(Of W.Text).Select(Function(t) t.Text)) & vbCr
        End Get
        Set(ByVal value As String)
            If value.EndsWith(vbCr) Then value = value.Substring(0, value.Length - 1)
            Dim runs = p.Descendants(Of W.Run).ToList()
            If runs.Count = 0 Then runs.Add(p.AppendChild(New W.Run()))
            For Each r In runs.Skip(1)
                r.Remove()
            Next
            For Each c In runs(0).ChildElements.Where(Function(e) Not TypeOf e Is W.RunProperties).ToList()
                c.Remove()
            Next
            runs(0).AppendChild(New W.Text(value) With {.Space = DocumentFormat.OpenXml.SpaceProcessingModeValues.Preserve})
        End Set
    End Property
End Class
