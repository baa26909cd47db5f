' Stand-in for Microsoft Word's interop assembly (Microsoft.Office.Interop.Word): the RTF and PDF
' that Document.SaveAs writes from the .docx's paragraph text.
Imports System.Text
Imports PdfSharpCore.Drawing
Imports PdfSharpCore.Pdf

Friend Module TextWriters
    ' Plain RTF, one \par per paragraph; \ { } escaped, other than ASCII as \uN?.
    Function Rtf(ByVal lines As List(Of String)) As String
        Dim sb As New StringBuilder("{\rtf1\ansi\deff0{\fonttbl{\f0 Arial;}}\f0\fs22" & vbCrLf)
        For Each line In lines
            For Each ch In line
                If ch = "\"c OrElse ch = "{"c OrElse ch = "}"c Then
                    sb.Append("\"c).Append(ch)
                ElseIf ch = vbTab Then
                    sb.Append("\tab ")
                ElseIf AscW(ch) > 126 OrElse AscW(ch) < 32 Then
                    sb.Append("\u").Append(CShort(AscW(ch) - If(AscW(ch) > 32767, 65536, 0))).Append("?"c)
                Else
                    sb.Append(ch)
                End If
            Next
            sb.Append("\par" & vbCrLf)
        Next
        Return sb.Append("}").ToString()
    End Function

    ' A4 pages, one line per paragraph, wrapped at the margin; a new page when one is full.
    Sub Pdf(ByVal lines As List(Of String), ByVal path As String)
        Dim pdfDoc As New PdfDocument()
        Dim font As New XFont("DejaVu Sans", 11) ' fonts-dejavu-core; PdfSharpCore finds the system's fonts itself
        Dim gfx As XGraphics = Nothing
        Dim y As Double = Double.MaxValue
        For Each line In lines
            Dim words = line.Split(" "c)
            Dim i = 0
            Do
                If y > 780 Then
                    If gfx IsNot Nothing Then gfx.Dispose()
                    Dim page = pdfDoc.AddPage()
                    page.Size = PdfSharpCore.PageSize.A4
                    gfx = XGraphics.FromPdfPage(page)
                    y = 60
                End If
                Dim part = words(i)
                i += 1
                While i < words.Length AndAlso gfx.MeasureString(part & " " & words(i), font).Width <= 495
                    part &= " " & words(i)
                    i += 1
                End While
                gfx.DrawString(part, font, XBrushes.Black, 50, y)
                y += 15
            Loop While i < words.Length
        Next
        If pdfDoc.PageCount = 0 Then pdfDoc.AddPage()
        pdfDoc.Save(path)
    End Sub
End Module
