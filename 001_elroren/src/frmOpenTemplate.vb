' Lets the user pick a Word template and a CSV recipient list, then mail-merges them into one PDF
' per selected recipient. Picking the template copies it to copy.docx and converts it to doc.rtf,
' which is shown in rtfBox. Picking the CSV turns it into an XML data file under
' controlManipulation.defaultDataPath, and MakePdf later reads that file. MakePdf fills $column$
' placeholders in a fresh copy of copy.docx for each matching row and saves the PDFs in a CDGPDF
' folder, named after the part of the row's mail before "@". It then appends a record of the run
' to DataFiles\file_report.xml. The Generate PDF menu item on frm_mdides is enabled only once both
' files are chosen, and the Word and PDF helper processes are killed when generation ends, whether
' it succeeds or fails.
Imports System.Threading
Imports System.IO
Imports elroren.util
Imports Microsoft.Office.Interop
Imports System.Xml
Imports System.Text.RegularExpressions
Public Class frmOpenTemplate
    ''' <summary>
    ''' Shared across all instances; it is set to the template's file name after the template is
    ''' opened, and write_report writes it as the Name of each report row.
    ''' </summary>
    Public Shared templateInfo As String = ""
    Public caller1 As String = ""
    ''' <summary>
    ''' The Word session and document live in fields so that OpenTemplate can hand them to
    ''' convToRtf, while MakePdf starts a new session for each recipient; each path quits Word and
    ''' clears both fields when it is done.
    ''' </summary>
    Dim wordApp As Microsoft.Office.Interop.Word.Application
    Dim doc As Microsoft.Office.Interop.Word.Document
    ''' <summary>
    ''' Shared path of the chosen CSV; its file name without extension also names the XML data file
    ''' under controlManipulation.defaultDataPath, which MakePdf and get_mail read.
    ''' </summary>
    Public Shared csvPath As String
    ''' <summary>
    ''' Hidden RichTextBox holding the same RTF as rtfBox; MakePdf reloads doc.rtf into it when its
    ''' Rtf is Nothing.
    ''' </summary>
    Private rt As New RichTextBox
    ''' <summary>
    ''' Full path of the chosen template; OpenTemplate copies this file to copy.docx, which is the
    ''' document MakePdf fills for each recipient.
    ''' </summary>
    Public fileName As String
    Const maxTime As Long = 10
    Private WithEvents Timer1 As System.Windows.Forms.Timer

    Dim ReadyState As Boolean = False
    ''' <summary>
    ''' Reused by the template picker, which resets it after each use so that the filter and start
    ''' directory are set again on the next click.
    ''' </summary>
    Dim ofd As New OpenFileDialog()
    ''' <summary>
    ''' Progress increment per selected recipient, set by MakePdf and added by playProgressbar.
    ''' </summary>
    Dim stepValue As Integer = 0

    ''' <summary>
    ''' Five PerformStep calls of 20 each take the bar from 0 to 100. The labels and the form are
    ''' refreshed by hand because this runs on the UI thread inside a click handler, so pending
    ''' paints would otherwise wait until it returns.
    ''' </summary>
    Public Sub OpenTemplate(ByVal templatePath As String)

        Try
            pnlProgress.Visible = True
            lblWordTmpl.Text = "Opening Word Template"
            pgBar.Step = 20
            lblPerc.Text = "0%"
            pgBar.Value = 0
            lblPerc.Refresh()
            Me.Refresh()
            pgBar.PerformStep()
            lblPerc.Text = "20%"
            lblPerc.Refresh()
            pgBar.Refresh()
            Me.Refresh()
            ' The second argument True overwrites any earlier copy.docx; MakePdf reopens this
            ' copy, not the chosen file, for every recipient.
            System.IO.File.Copy(fileName, Application.StartupPath & "/copy.docx", True)
            pgBar.PerformStep()
            lblPerc.Text = "40%"
            lblPerc.Refresh()
            wordApp = New Word.Application()
            wordApp.ShowWindowsInTaskbar = False
            pgBar.PerformStep()
            lblPerc.Text = "60%"
            lblPerc.Refresh()
            Me.Refresh()
            doc = New Microsoft.Office.Interop.Word.Document()
            ' templatePath is opened here, while the copy above is made from fileName;
            ' Label1_Click passes the same path for both.
            doc = wordApp.Documents.Open(templatePath)
            pgBar.PerformStep()
            lblPerc.Text = "80%"
            lblPerc.Refresh()
            Me.Refresh()
            convToRtf()
            pgBar.PerformStep()
            lblPerc.Text = "100%"
            lblPerc.Refresh()
            pgBar.Refresh()
            ' Holds the finished bar at 100% for two seconds before hiding the panel.
            Thread.Sleep(2000)
            pnlProgress.Visible = False


        Catch ex As Exception

        Finally

            ' Only the reference is dropped here; on the normal path Word has already been quit by
            ' convToRtf.
            wordApp = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Expects doc and wordApp to be open from OpenTemplate. Saves the document as RTF, closes the
    ''' document and quits Word, then loads the RTF into both the visible rtfBox and the hidden rt.
    ''' </summary>
    Public Sub convToRtf()
        Try
            ' Removes any previous doc.rtf first; File.Delete does nothing when the file is
            ' absent.
            System.IO.File.Delete(Application.StartupPath & "\doc.rtf")
            ' In Word's SaveAs argument order, the two False values are AddToRecentFiles and
            ' ReadOnlyRecommended.
            doc.SaveAs(Application.StartupPath & "\doc.rtf", Word.WdSaveFormat.wdFormatRTF, , , False, , False)
            doc.Close()
            doc = Nothing
            wordApp.Quit()
            wordApp = Nothing
            ' The RTF is loaded only after Word has closed the document and quit.
            Me.rtfBox.LoadFile(Application.StartupPath + "\doc.rtf", RichTextBoxStreamType.RichText)
            rt.LoadFile(Application.StartupPath & "\doc.rtf", RichTextBoxStreamType.RichText)
        Catch ex As Exception
        Finally
            doc = Nothing

        End Try
    End Sub
    ''' <summary>
    ''' Kills every running process named PDFCreator, WINWORD or AcroRd32, whether or not this form
    ''' started it, so any Word instance left over from an interrupted merge is ended. Errors, such
    ''' as a process that has already exited, are ignored.
    ''' </summary>
    Public Sub KillProcesses()
        Try
            Dim process_pdf As String = "PDFCreator"
            Dim process_word As String = "WINWORD"
            Dim process_acrord As String = "AcroRd32"
            For Each proc As Process In Process.GetProcesses()
                Debug.WriteLine(proc.ProcessName)
                ' ProcessName carries no .exe extension, and the comparison is exact and
                ' case-sensitive.
                If proc.ProcessName = process_pdf Or proc.ProcessName = process_word Or proc.ProcessName = process_acrord Then
                    proc.Kill()
                End If

            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Delegate Sub StringParameterDelegate(ByVal value As String)
    ''' <summary>
    ''' When called off the form's thread, it re-posts itself with BeginInvoke and returns at once.
    ''' On the UI thread it advances frmpgbar by stepValue, with maximum converted to a number for
    ''' the comparisons, but caps the bar at 99. For example, with 3 recipients stepValue is 33, so
    ''' the bar shows 33, 66 and 99, then stays at 99 because 99 + 33 reaches 100.
    ''' </summary>
    Private Sub playProgressbar(ByVal maximum As String)
        If Me.InvokeRequired Then
            Dim d As New StringParameterDelegate(AddressOf playProgressbar)
            Dim args(0) As Object
            args(0) = maximum
            Me.BeginInvoke(d, args)
        Else
            Me.Refresh()
            If (frmpgbar.pcpgbar.Value + stepValue >= maximum) Then
                frmpgbar.pcpgbar.Value = 99
            Else
                frmpgbar.pcpgbar.Value += stepValue
            End If
            frmpgbar.pcpgbar.Refresh()
            frmpgbar.Refresh()
            frmpgbar.lblFileName.Refresh()
            frmpgbar.TopMost = True
            If frmpgbar.pcpgbar.Value = maximum Then
                Thread.Sleep(100)
                frmpgbar.Visible = False
            End If
        End If
    End Sub
    Public Sub ShowBtn()
    End Sub
    ''' <summary>
    ''' Makes the same thread hop as playProgressbar, then sets the file name shown under the
    ''' progress bar.
    ''' </summary>
    Private Sub setProgressbarText(ByVal text As String)
        If Me.InvokeRequired Then
            Dim d As New StringParameterDelegate(AddressOf setProgressbarText)
            Dim args(0) As Object
            args(0) = text
            Me.BeginInvoke(d, args)

        Else
            frmpgbar.lblFileName.Text = text
        End If

    End Sub

    ''' <summary>
    ''' Reads the row data, adds a report entry and generates one PDF for each data row whose mail
    ''' value is in selectRecipientList. Each recipient gets its own Word instance opened on
    ''' copy.docx.
    ''' </summary>
    Public Sub MakePdf(ByVal destination As String, ByVal csvPath As String, ByVal selectRecipientList As ArrayList, ByVal suffix As String)
        Dim fieldArray As New ArrayList
        Dim dt As New DataSet
        Dim RowIndex As Integer
        RowIndex = 0
        Dim PdfFilePath As String
        Dim doc_xml As New Xml.XmlDocument
        ' With no resolver, external DTDs and entities referenced by the report file are not
        ' fetched.
        doc_xml.XmlResolver = Nothing

        Try
            dt.ReadXml(controlManipulation.defaultDataPath & Path.GetFileNameWithoutExtension(csvPath) & ".xml")
            Directory.CreateDirectory(destination & "\CDGPDF")
            ' fieldArray keeps the columns in table order, so FieldIndex below also indexes the
            ' current row's items.
            For i = 0 To dt.Tables(0).Columns.Count() - 1
                fieldArray.Add(dt.Tables(0).Columns(i).ColumnName)
            Next
            Dim mailField As String
            ' This is the name of the first column whose first-row value contains "@"; rows are
            ' matched and PDFs are named by this column.
            mailField = check_mailexist(controlManipulation.defaultDataPath & Path.GetFileNameWithoutExtension(csvPath) & ".xml")
            doc_xml.Load(AppDomain.CurrentDomain.BaseDirectory & "DataFiles\file_report.xml")
            Dim reportNode As Xml.XmlElement = doc_xml.SelectSingleNode("/Report")
            Dim row_node As Xml.XmlElement = doc_xml.CreateElement("row")
            ' The new row's id is one more than the last row's, so it stays unique after rows are
            ' deleted. For example, runs 0, 1 and 2 give id 3, and so do runs 1 and 2.
            row_node.SetAttribute("id", controlManipulation.nextRowId(reportNode))
            write_report(row_node, doc_xml)
            Dim filesNode As Xml.XmlElement = doc_xml.CreateElement("Files")
            ' VB's / operator gives a Double, which is rounded into the Integer: 3 recipients give
            ' 33, and 8 give 12 because 12.5 rounds to even. An empty list gives 100 / 0, which is
            ' infinite, so the conversion throws and the Catch reports the failure.
            stepValue = 100 / selectRecipientList.Count
            frmpgbar.pcpgbar.Minimum = 0
            frmpgbar.pcpgbar.Maximum = 100
            frmpgbar.Show()
            frmpgbar.pcpgbar.Refresh()
            frmpgbar.Refresh()
            ' Rows are scanned in file order; RowIndex is also the row position that get_mail
            ' reads to name the PDF.
            For RowIndex = 0 To dt.Tables(0).Rows.Count - 1

                ' Only rows whose mail value exactly equals a selected entry are merged; other
                ' rows produce no PDF.
                If (IsMatched(dt.Tables(0).Rows(RowIndex).Item(mailField).ToString, selectRecipientList)) Then


                    If rt.Rtf Is Nothing Then
                        Me.rt.LoadFile(Application.StartupPath & "\doc.rtf", RichTextBoxStreamType.RichText)
                    End If
                    wordApp = New Word.Application()
                    Me.doc = New Microsoft.Office.Interop.Word.Document()
                    ' Each recipient starts from the untouched copy.docx, because filled documents
                    ' are saved elsewhere; placeholders filled for one row therefore never carry
                    ' into the next.
                    Me.doc = wordApp.Documents.Open(Application.StartupPath & "\copy.docx")
                    ' Word's Paragraphs collection is 1-based.
                    For c As Integer = 1 To doc.Paragraphs.Count
                        Dim paragraphText = doc.Paragraphs(c).Range.Text
                        Dim reg As Regex
                        For FieldIndex = 0 To fieldArray.Count() - 1
                            ' Every column is tried as a placeholder in each paragraph, with the
                            ' lowercased column name between literal dollar signs. For example,
                            ' with column Amount and row value 250, the paragraph "Due: $Amount$"
                            ' becomes "Due: 250".
                            reg = New Regex("\$" & fieldArray(FieldIndex).ToString.ToLower & "\$", RegexOptions.IgnoreCase)
                            Dim mc As MatchCollection = reg.Matches(paragraphText.ToLower)
                            If mc.Count > 0 Then
                                paragraphText = paragraphText.Replace("$" & fieldArray(FieldIndex) & "$", dt.Tables(0).Rows(RowIndex).Item(FieldIndex).ToString)
                                ' paragraphText keeps the trailing paragraph mark read from Range.Text,
                                ' so writing it back leaves the paragraph count unchanged for the
                                ' loop over c.
                                doc.Paragraphs(c).Range.Text = paragraphText

                            End If

                        Next


                    Next
                    ' A Word copy of the filled document is kept as DocPdf.docx and overwritten
                    ' for each recipient.
                    doc.SaveAs(Application.StartupPath & "\DocPdf.docx")
                    If suffix <> "" Then
                        setProgressbarText(get_mail(controlManipulation.defaultDataPath & Path.GetFileNameWithoutExtension(csvPath) & ".xml", RowIndex) & "_" & suffix & ".pdf")
                        doc.SaveAs(destination & "\CDGPDF\" & get_mail(controlManipulation.defaultDataPath & Path.GetFileNameWithoutExtension(csvPath) & ".xml", RowIndex) & "_" & suffix & ".pdf", Word.WdSaveFormat.wdFormatPDF)
                        PdfFilePath = destination & "\CDGPDF\" & get_mail(controlManipulation.defaultDataPath & Path.GetFileNameWithoutExtension(csvPath) & ".xml", RowIndex) & "_" & suffix & ".pdf"
                    Else
                        setProgressbarText(get_mail(controlManipulation.defaultDataPath & Path.GetFileNameWithoutExtension(csvPath) & ".xml", RowIndex) & Me.txtAddtoFile.Text & ".pdf")
                        doc.SaveAs(destination & "\CDGPDF\" & get_mail(controlManipulation.defaultDataPath & Path.GetFileNameWithoutExtension(csvPath) & ".xml", RowIndex) & ".pdf", Word.WdSaveFormat.wdFormatPDF)
                        PdfFilePath = destination & "\CDGPDF\" & get_mail(controlManipulation.defaultDataPath & Path.GetFileNameWithoutExtension(csvPath) & ".xml", RowIndex) & ".pdf"
                    End If
                    ' Passing 100 as the maximum moves the bar one stepValue for each generated
                    ' PDF.
                    playProgressbar(100)
                    ' Only the base file name, without folder or extension, is recorded under
                    ' Files.
                    write_childnodes(filesNode, Path.GetFileNameWithoutExtension(PdfFilePath), doc_xml)
                    doc.Close()
                    doc = Nothing
                    wordApp.Quit()
                    wordApp = Nothing
                End If
            Next
            ' The report row is attached and saved only after every row is processed, so a failure
            ' partway through leaves file_report.xml unchanged because Save is never reached.
            row_node.AppendChild(filesNode)
            doc_xml.DocumentElement.AppendChild(row_node)
            doc_xml.Save(AppDomain.CurrentDomain.BaseDirectory & "DataFiles\file_report.xml")
            ' The bar reaches the full 100 only here, after the last PDF.
            frmpgbar.pcpgbar.Value = 100
            frmpgbar.pcpgbar.Refresh()
            frmpgbar.Refresh()
            Thread.Sleep(100)
            frmpgbar.Visible = False
            Me.Refresh()

        Catch ex As Exception
            controlManipulation.UpdateLogFile("", "", ex.ToString)
            MsgBox("PDF generation failed: " & ex.Message)
            doc = Nothing
            wordApp = Nothing
        Finally
            ' csvPath here is the parameter, which shadows the shared field, so clearing it leaves
            ' frmOpenTemplate.csvPath as it was.
            csvPath = ""
            frmpgbar.Close()
            ' Runs on success and failure alike, ending any Word left open by an interrupted row
            ' as well as any other Word, PDFCreator or Acrobat Reader process that is running.
            KillProcesses()

        End Try
    End Sub

    ''' <summary>
    ''' Appends Name, Date, Month, Year and Time children to the report row, in that order. Any
    ''' error is logged rather than raised, so MakePdf carries on.
    ''' </summary>
    Public Sub write_report(ByVal report_node As XmlElement, ByVal report_doc As XmlDocument)
        Try
            Dim name_node As Xml.XmlElement = report_doc.CreateElement("Name")
            name_node.InnerText = templateInfo
            Dim date_node As Xml.XmlElement = report_doc.CreateElement("Date")
            ' Day, month and year are written as 2, 2 and 4 digits separated by backslashes,
            ' whatever the culture's own date separator.
            date_node.InnerText = Date.Now.Date.ToString("dd") & "\" & Date.Now.Date.ToString("MM") & "\" & Date.Now.Date.ToString("yyyy")
            Dim month_node As Xml.XmlElement = report_doc.CreateElement("Month")
            month_node.InnerText = Date.Now.Date.Month
            Dim year_node As Xml.XmlElement = report_doc.CreateElement("Year")
            year_node.InnerText = Date.Now.Date.Year
            Dim time_Node As Xml.XmlElement = report_doc.CreateElement("Time")
            ' Uses a twelve-hour clock: hours 0 to 11 print as they are with AM, so midnight shows
            ' 00; hour 12 prints 12 with PM; later hours have 12 taken off, so 15:07 gives "03:07
            ' PM".
            If Date.Now.TimeOfDay.Hours < 12 Then
                time_Node.InnerText = Date.Now.TimeOfDay.Hours.ToString("00") & ":" & Date.Now.TimeOfDay.Minutes.ToString("00") & " " & "AM"
            ElseIf Date.Now.TimeOfDay.Hours < 13 Then
                time_Node.InnerText = Date.Now.TimeOfDay.Hours.ToString("00") & ":" & Date.Now.TimeOfDay.Minutes.ToString("00") & " " & "PM"
            Else
                time_Node.InnerText = (Date.Now.TimeOfDay.Hours - 12).ToString("00") & ":" & Date.Now.TimeOfDay.Minutes.ToString("00") & " " & "PM"
            End If
            report_node.AppendChild(name_node)
            report_node.AppendChild(date_node)
            report_node.AppendChild(month_node)
            report_node.AppendChild(year_node)
            report_node.AppendChild(time_Node)
        Catch ex As Exception
            controlManipulation.UpdateLogFile("", "", ex.ToString)
        Finally
        End Try

    End Sub
    ''' <summary>
    ''' Records one generated PDF name as a Name child of the Files element.
    ''' </summary>
    Public Sub write_childnodes(ByVal parent As Xml.XmlElement, ByVal fileName As String, ByVal xml_doc As Xml.XmlDocument)
        Dim child As Xml.XmlElement = xml_doc.CreateElement("Name")
        child.InnerText = fileName
        parent.AppendChild(child)
    End Sub
    ''' <summary>
    ''' Late-binds the WScript.Network COM object and sets the Windows default printer to
    ''' printerpath.
    ''' </summary>
    Sub SetPrinter(ByVal printerpath)
        Dim nwk = CreateObject("WScript.Network")
        nwk.SetDefaultPrinter(printerpath)
    End Sub
    ''' <summary>
    ''' Converts the CSV at csvPath into an XML data file named after the CSV, with one Row element
    ''' per data line and a child element per header. The header is checked for a Name column, using
    ''' its own reader, before anything is written.
    ''' </summary>
    Public Sub writeCSVXML()
        Dim sourceReader As StreamReader = Nothing
        Dim resultXmlDoc As XmlTextWriter = Nothing

        Try

            Dim fieldName As String
            Dim percent As Integer = 2
            pnlProgress.Visible = True
            Me.Refresh()
            lblWordTmpl.Text = "Opening CSV File"
            lblWordTmpl.Refresh()
            lblPerc.Text = "0%"
            lblPerc.Refresh()
            pgBar.Value = 0
            pgBar.Step = 2
            pgBar.PerformStep()
            pgBar.Refresh()
            ' Encoding.Default reads the CSV in the system's ANSI code page.
            sourceReader = New StreamReader(csvPath, System.Text.Encoding.Default)
            Dim totalRows As Integer
            Dim line As String = String.Empty
            Dim headers As Array
            Dim fields As Array = Nothing
            headers = Nothing
            Dim headerRead As Boolean = False

            Dim resultXmlWriter As XmlTextWriter = Nothing
            Dim xmlFilePath = controlManipulation.defaultDataPath & Path.GetFileNameWithoutExtension(csvPath) & ".xml"
            ' CheckName opens a second reader and closes it. Returning here still runs the Finally
            ' block, which disposes sourceReader and hides the panel.
            If CheckName(New StreamReader(csvPath, System.Text.Encoding.Default)) = False Then   'Check the csv file contain "Name" field
                MsgBox("CSV file does't contain Name field")
                Return
            End If
            resultXmlWriter = New XmlTextWriter(xmlFilePath, System.Text.Encoding.UTF8)
            resultXmlWriter.Formatting = Xml.Formatting.Indented
            resultXmlWriter.WriteProcessingInstruction("xml", "version='1.0' encoding='UTF-8'")
            resultXmlWriter.Close()
            resultXmlDoc = New XmlTextWriter(xmlFilePath, Nothing)
            resultXmlDoc.WriteStartDocument()
            ' The root element is the CSV file name with spaces removed, made a valid element
            ' name where it is not (e.g. one starting with a digit or holding parentheses).
            resultXmlDoc.WriteStartElement(XmlConvert.EncodeLocalName(Path.GetFileNameWithoutExtension(csvPath).Replace(" ", "")))
            ' Do...Loop Until runs the body once before EndOfStream is first checked.
            Do
                line = sourceReader.ReadLine()
                If headerRead = False Then
                    ' The first line is the header. Values are split on commas outside quotes,
                    ' and lose their enclosing quotes.
                    headers = controlManipulation.splitCsvLine(line)
                    headerRead = True
                Else
                    resultXmlDoc.WriteStartElement("Row")
                    ' ids start at 0 for the first data line; for example, the third line of the
                    ' file gets id 1.
                    resultXmlDoc.WriteAttributeString("id", totalRows)
                    fields = controlManipulation.splitCsvLine(line)
                    For index As Integer = 0 To fields.Length - 1
                        ' Element names come from the header at the same position with quotes and
                        ' spaces removed; for example, the header "First Name" gives the element
                        ' FirstName.
                        fieldName = headers.GetValue(index).ToString.Replace(ControlChars.Quote, "")
                        fieldName = fieldName.Replace(" ", "")
                        resultXmlDoc.WriteElementString(fieldName.Replace(ControlChars.Quote, ""), fields.GetValue(index))
                    Next
                    resultXmlDoc.WriteEndElement()
                    totalRows += 1
                End If
                ' The bar advances 2 per line after starting at 2, and the label shows the same
                ' count.
                pgBar.PerformStep()
                percent += 2
                lblPerc.Text = percent & "%"
                lblPerc.Refresh()
            Loop Until sourceReader.EndOfStream
            resultXmlDoc.WriteEndElement()
            resultXmlDoc.WriteEndDocument()
            resultXmlDoc.Close()
            sourceReader.Dispose()
            pgBar.Value = 100
            lblPerc.Text = "100%"
            lblPerc.Refresh()
            pgBar.Refresh()
            pnlProgress.Visible = False

        Catch ex As IOException
            MsgBox("File is already in use")
        Catch ex As Exception
            ' A bad header name or a data line longer than the header: no partial XML is left.
            If resultXmlDoc IsNot Nothing Then resultXmlDoc.Close()
            File.Delete(controlManipulation.defaultDataPath & Path.GetFileNameWithoutExtension(csvPath) & ".xml")
            MsgBox("CSV File Is Not In Correct Format")
        Finally
            ' Runs on every exit, including the early Return above.
            If sourceReader IsNot Nothing Then sourceReader.Dispose()
            sourceReader = Nothing
            pnlProgress.Visible = False
            pgBar.Value = 0
        End Try


    End Sub

    ''' <summary>
    ''' Compares mail exactly, and case-sensitively, with each selected entry; when none matches,
    ''' the function ends without Return and yields False.
    ''' </summary>
    Public Function IsMatched(ByVal mail As String, ByVal selectRecipientList As ArrayList) As Boolean

        For i = 0 To selectRecipientList.Count - 1
            If selectRecipientList(i).ToString = mail Then
                Return True
            End If

        Next


    End Function
    ''' <summary>
    ''' True when any header starts with "name", ignoring case, such as Name, NAME or Name1;
    ''' otherwise the loop falls through and the function returns False. The reader is closed on
    ''' both paths.
    ''' </summary>
    Public Function CheckName(ByVal readerCSV As StreamReader) As Boolean
        Dim res As Boolean = False
        Dim headerLine As String = readerCSV.ReadLine()
        Dim headers As Array = controlManipulation.splitCsvLine(headerLine)
        For i As Integer = 0 To headers.Length - 1
            If headers.GetValue(i).ToString.StartsWith("name", StringComparison.CurrentCultureIgnoreCase) = True Then
                res = True
                readerCSV.Close()
                Return res
            End If
        Next
        readerCSV.Close()
    End Function


    ''' <summary>
    ''' Looks only at the first data row and returns the name of the first column whose value there
    ''' contains "@". With no such column, or on any error such as a table with no rows or a missing
    ''' value, it returns Nothing, which VB's = treats as equal to "".
    ''' </summary>
    Public Function check_mailexist(ByVal data_path As String) As String
        Dim res As String = ""
        Try
            Dim dt As New DataSet
            dt.ReadXml(data_path)
            For i As Integer = 0 To dt.Tables(0).Columns.Count - 1
                res = dt.Tables(0).Rows(0).Item(i)
                If res.Contains("@") Then
                    res = dt.Tables(0).Columns(i).ToString
                    Return res
                End If
            Next
        Catch ex As Exception

        End Try
    End Function
    Public Function get_mail(ByVal data_path As String, ByVal index As Integer) As String
        Dim dt As New DataSet
        Try
            dt.ReadXml(data_path)
            For i As Integer = 0 To dt.Tables(0).Columns.Count - 1
                Dim mailParts As Array = dt.Tables(0).Rows(index).Item(dt.Tables(0).Columns.IndexOf(check_mailexist(data_path))).ToString.Split("@")
                Return mailParts.GetValue(0)
            Next
        Catch ex As Exception
        Finally
            dt.Dispose()
        End Try
    End Function

    Private Sub frmOpenTemplate_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    ''' <summary>
    ''' Sizes itself to its parent, so the form must be hosted inside a parent control; with
    ''' Me.Parent as Nothing this line throws.
    ''' </summary>
    Private Sub frmOpenTemplate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.rtfBox.Cursor = Cursors.IBeam
        Me.Size = Me.Parent.Size
        Me.pnlProgress.Visible = False

    End Sub

    ''' <summary>
    ''' Picks a Word template and enables Generate PDF only when a CSV has also been chosen.
    ''' templateInfo is set after OpenTemplate so the report records the template's file name.
    ''' </summary>
    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblOpentemplate.Click

        Dim fileOpened As Boolean = False
        ofd.InitialDirectory = "C:\"
        ofd.Filter = "Word Files (*.doc, *.docx)|*.doc;*.docx"
        If ofd.ShowDialog() = DialogResult.OK Then

            If ofd.FileName <> "" Then
                fileOpened = True
                fileName = ofd.FileName

                If csvPath <> "" Then
                    frm_mdides.GeneratePDFToolStripMenuItem.Enabled = True
                End If


            End If
        End If
        If fileName <> "" And fileOpened = True Then
            OpenTemplate(ofd.FileName)
            templateInfo = Path.GetFileName(ofd.FileName)
        End If
        ofd.Reset()
    End Sub

    ''' <summary>
    ''' The local ofd shadows the form's field. A picked CSV is converted to XML; if the XML file
    ''' does not exist afterwards, the choice is cleared and Generate PDF is disabled. A file with
    ''' no mail column also clears csvPath.
    ''' </summary>
    Private Sub lblSelectData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSelectData.Click
        Dim ofd As New OpenFileDialog()
        Dim csvOpened As Boolean = False
        ofd.Filter = "CSV Files (*.CSV,*.csv)|*.CSV;*.csv"
        ofd.InitialDirectory = "C:\"
        If ofd.ShowDialog() = DialogResult.OK Then
            If ofd.FileName <> "" Then
                csvOpened = True

                csvPath = ofd.FileName
                If fileName <> "" Then
                    frm_mdides.GeneratePDFToolStripMenuItem.Enabled = True
                End If
            End If
        End If

        Thread.Sleep(1000)
        If csvPath <> "" And csvOpened = True Then
            writeCSVXML()
            Dim xmlPath As String = controlManipulation.defaultDataPath & Path.GetFileNameWithoutExtension(csvPath) & ".xml"
            If Not File.Exists(xmlPath) Then
                csvPath = ""
                frm_mdides.GeneratePDFToolStripMenuItem.Enabled = False
                Return
            End If
            If controlManipulation.check_mailexist(xmlPath) = "" Then
                MessageBox.Show("Excel files does't contain Mail ID")
                csvPath = "" : Return
            End If
        End If
        ofd.Reset()
    End Sub
    ''' <summary>
    ''' Hover and leave swap each label's image between its two resource images.
    ''' </summary>
    Private Sub lblOpentemplate_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblOpentemplate.MouseHover

        lblOpentemplate.Image = My.Resources.cdgnoo_07
    End Sub
    Private Sub lblOpentemplate_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblOpentemplate.MouseLeave
        lblOpentemplate.Image = My.Resources.cdgn_07
    End Sub

    Private Sub lblSelectData_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblSelectData.MouseHover

        lblSelectData.Image = My.Resources.cdgnoo_10
    End Sub
    Private Sub lblSelectData_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblSelectData.MouseLeave
        lblSelectData.Image = My.Resources.cdgn_10
    End Sub

    Private Sub lblPerc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblPerc.Click

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Thread.Abort raises ThreadAbortException inside frm_mdides.pdfThread, so that thread's
        ' Catch and Finally blocks still run before it ends.
        If frm_mdides.pdfThread.IsAlive Then
            frm_mdides.pdfThread.Abort()
        End If
    End Sub

    ''' <summary>
    ''' Copies the box's text to frm_mdides.suffix on every edit.
    ''' </summary>
    Private Sub txtAddtoFile_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAddtoFile.TextChanged
        If txtAddtoFile IsNot Nothing Then
            frm_mdides.suffix = txtAddtoFile.Text
        Else
            frm_mdides.suffix = ""
        End If

    End Sub

End Class
