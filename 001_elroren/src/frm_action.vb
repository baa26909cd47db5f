' Mails each selected recipient the file in a chosen folder whose name starts with the part of the
' recipient's address before "@". It then mails the sender an HTML report and adds the batch to
' mail_report.xml. The user picks the folder and imports a CSV, which writeCSVXML turns into an
' XML file under defaultDataPath and CreateGrid loads into a checkbox grid. btnOK checks the form
' and starts check_selected on a background thread; that thread calls send_mail for each match,
' and send_mail fills placeholders through getModifiedContent and appends a row to the Temp.txt
' report through the shared writer. csvPath, folderPath, fileName, the report writer and its
' counter carry state between these steps, and UpdateStatus and playProgressbar pass UI updates
' back with BeginInvoke.
Imports elroren.util

Public Class frm_action

    ''' <summary>
    ''' Folder holding the documents to send. btn_select sets it only for an accepted folder,
    ''' MakeClear empties it, and both btnOK and check_selected refuse to send while it is empty.
    ''' </summary>
    Private folderPath As String
    ''' <summary>
    ''' Path of the imported CSV. Being Shared, it is one value for every frm_action instance. Every
    ''' XML read in this class builds its path as defaultDataPath plus this file's name with .xml.
    ''' </summary>
    Public Shared csvPath As String
    Private selectRecipientList As New ArrayList
    ''' <summary>
    ''' Folder of message-body templates. Its Report subfolder holds Temp.txt and the report header
    ''' and footer files.
    ''' </summary>
    Private mailPath As String = AppDomain.CurrentDomain.BaseDirectory & "\Mail\"
    ''' <summary>
    ''' Opened in append mode when the form is built. check_selected closes it, deletes Temp.txt and
    ''' reopens it for each batch, and sendMailReportToSender closes it after writing the table's
    ''' end.
    ''' </summary>
    Private strMailReportWriter As New IO.StreamWriter(Application.StartupPath & "\Mail\Report\Temp.txt", True)
    ''' <summary>
    ''' Counts the rows written to the current Temp.txt table. When it is zero, send_mail writes the
    ''' table head first; rows are numbered from 1.
    ''' </summary>
    Private mailReportCounter As Integer = 0
    Private recipient As String = ""
    Private max As Integer = 0
    ''' <summary>
    ''' Name of the chosen template, recorded as the batch's Type and used in the report mail's
    ''' subject.
    ''' </summary>
    Private fileName As String
    Private stepValue As Integer = 0
    ''' <summary>
    ''' Rows processed in the current batch and rows ticked; check_selected resets both when it
    ''' starts.
    ''' </summary>
    Private curCnt As Integer = 0
    Private selCnt As Integer = 0
    Private myThread As Threading.Thread

    ''' <summary>
    ''' Lets the worker thread pass one string argument to a UI-thread method through BeginInvoke.
    ''' </summary>
    Private Delegate Sub StringParameterDelegate(ByVal value As String)

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' When showMdi is False, End stops the whole application rather than only this form.
        If showMdi = False Then
            End
        End If
        Me.Close()
    End Sub

    Private Sub frm_action_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' The same End applies on closing. Otherwise the form closes normally and the report
        ' writer is released.
        If showMdi = False Then
            End
        End If
        strMailReportWriter.Dispose()
    End Sub

    Private Sub frm_action_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        btnOK.Text = "Mail"
        lblStatus.Text = ""
    End Sub

    Private Sub btn_select_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_select.Click
        Try
            Dim fd As New FolderBrowserDialog
            If fd.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                If fd.SelectedPath <> "" Then
                    ' A path ending in "desktop" (any case) is refused, as is a drive root, for
                    ' which GetDirectoryName returns Nothing.
                    If fd.SelectedPath.EndsWith("desktop", StringComparison.CurrentCultureIgnoreCase) = True Then
                        MsgBox("Please select proper folder")
                        Exit Sub
                    End If
                    If System.IO.Path.GetDirectoryName(fd.SelectedPath) Is Nothing Then
                        MsgBox("Please select proper folder")
                        Exit Sub
                    End If
                    ' Only the folder's top level is searched, so PDFs in subfolders do not count.
                    If IO.Directory.GetFiles(fd.SelectedPath, "*.pdf").Length = 0 Then
                        MsgBox("Folder doesn't contain any pdf files")
                        Exit Sub
                    End If
                    folderPath = fd.SelectedPath
                    txt_documentpath.Text = folderPath
                    ' The grid panel appears only once an accepted folder is set.
                    pnlGridDisplay.Visible = True

                End If
            End If
        Catch ex As Exception
            UpdateLogFile("", "", ex.ToString)
        End Try
    End Sub
    Private Sub btn_import_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_import.Click

        ' The CSV is taken only after a folder is chosen, since sending needs both.
        If folderPath = "" Then
            MsgBox("First Select Input Folder")
            Return
        End If

        ' Reset clears the shared dialog's earlier filter and file name before it is reused.
        ofd.Reset()
        ofd.Filter = "CSV Files (*.CSV)|*.CSV"
        ofd.InitialDirectory = "C:\"
        If ofd.ShowDialog = DialogResult.OK Then

            With Me
                If ofd.FileName <> "" Then
                    csvPath = ofd.FileName
                    txt_csvpath.Text = csvPath
                    Dim converted As Boolean = writeCSVXML()
                    ' writeCSVXML reports its errors by message box and returns False, so a stale
                    ' or cut-short XML file of the same name is not used.
                    If converted = False OrElse System.IO.File.Exists(defaultDataPath & System.IO.Path.GetFileNameWithoutExtension(csvPath) & ".xml") = False Then
                        csvPath = ""

                        txt_csvpath.Text = ""
                        Exit Sub
                    End If
                    ' The grid is built from the XML copy, not from the CSV itself.
                    CreateGrid(defaultDataPath & System.IO.Path.GetFileNameWithoutExtension(csvPath) & ".xml")
                End If
            End With
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' A batch still sending owns the report writer and counters, so no second one starts.
            If myThread IsNot Nothing AndAlso myThread.IsAlive Then Exit Sub
            If folderPath = "" Then
                MsgBox("Select file folder first")
                Exit Sub
            End If
            If csvPath = "" Then
                MsgBox("Select data file first")
                Exit Sub
            End If

            Dim anySelected As Boolean = False

            'If atleast one recipient is selected
            For i = 0 To dgvCSVData.Rows.Count - 1
                ' Cells(0) holds 1, 0 or Nothing, and CBool counts any non-zero value as ticked.
                If CBool(dgvCSVData.Rows(i).Cells(0).Value) Then
                    anySelected = True
                    Exit For
                End If
            Next
            If anySelected = False Then
                MsgBox("Select atleast a recipient")
                chkAll.Checked = False

                Exit Sub
            End If
            ' check_mailexist returns an empty string when the XML has no address column, and
            ' CreateGrid relies on that column to fill Cells(3).
            If check_mailexist(defaultDataPath & System.IO.Path.GetFileNameWithoutExtension(csvPath) & ".xml") = "" Then
                MessageBox.Show("Excel files does't contain Mail ID")
                Exit Sub
            End If
            If txtFromName.Text.Length = 0 Then
                MessageBox.Show("Please fill the From (Name) field")
                txtFromName.Focus()

                Exit Sub
            End If
            ' Only the presence of "@" is checked. The text after the first "@" also becomes the
            ' SMTP host in send_mail.
            If txtFrom.Text.Contains("@") = False Then
                MessageBox.Show("Please fill the From (Email Address) field")
                txtFrom.Focus()

                Exit Sub
            End If
            If txtSubject.Text = "" Then
                MsgBox("Please fill subject field")
                'Mail subject field is empty
                Exit Sub
            End If
            If cmbFileNames.SelectedItem = "" Then
                MsgBox("Select meaasge body first")
                Exit Sub
            End If
            fileName = cmbFileNames.SelectedItem
            ' Each batch's progress starts from empty.
            pbar.Value = 0
            ' IsBackground lets the process exit without waiting for a batch in progress.
            myThread = New Threading.Thread(AddressOf check_selected)
            myThread.IsBackground = True
            myThread.TrySetApartmentState(Threading.ApartmentState.STA)
            myThread.Start()
        Catch ex As Exception
            UpdateLogFile("", "", ex.ToString)
        Finally
        End Try
    End Sub

    Private Sub cmbFileNames_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbFileNames.SelectedValueChanged
        ' The selected name plus .txt is loaded from the Mail folder into the editable body, and
        ' that edited text is what check_selected sends.
        If System.IO.File.Exists(mailPath & cmbFileNames.SelectedItem & ".txt") Then
            txtMailContent.Text = getMailContent(mailPath & cmbFileNames.SelectedItem & ".txt")

        Else
            MsgBox("File doesnt exist")
        End If
    End Sub

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.SetStyle(ControlStyles.UserPaint, True)
        ' Painting is double-buffered to reduce flicker while the progress bar and status update.
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.SetStyle(ControlStyles.DoubleBuffer, True)

    End Sub

    ''' <summary>
    ''' Returns the whole text of a file. If reading fails, it shows the error and returns Nothing,
    ''' which the &amp; joins in sendMailReportToSender treat as an empty part.
    ''' </summary>
    Public Function getMailContent(ByVal FullPath As String)
        Try


            Dim fr = New IO.StreamReader(FullPath)
            Dim body As String = fr.ReadToEnd()
            fr.Close()

            Return body
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Function
    ''' <summary>
    ''' Fills a template for one recipient. $Sender$ gets the sender name, $Month$ the abbreviated
    ''' current month name and $Year$ the year. Any other $Field$ gets that column's value from the
    ''' recipient's row of the imported XML. For Ann in March, "Hi $Name$, your $Month$ bill"
    ''' becomes "Hi Ann, your Mar bill".
    ''' </summary>
    Public Function getModifiedContent(ByVal content As String, ByVal from As String, ByVal toWhom As String)
        Dim dSet As New DataSet
        Dim cell As String
        ' The XML is read again on every call, so once per mail sent.
        dSet.ReadXml(defaultDataPath & System.IO.Path.GetFileNameWithoutExtension(csvPath) & ".xml")
        Try
            content = content.Replace("$Sender$", from)
            If content.IndexOf("$Month$") <> -1 Then
                content = content.Replace("$Month$", MonthName(Month(Now()), True))
            End If
            If content.IndexOf("$Year$") <> -1 Then
                content = content.Replace("$Year$", Year(Now()))
            End If

        Catch ex As Exception
        End Try
        For j As Integer = 0 To dSet.Tables(0).Columns.Count - 1
            ' A column counts as an address column when its value in the first data row contains
            ' "@".
            cell = CStr(dSet.Tables(0).Rows(0).Item(j))
            Dim start As Integer
            Dim finish As Integer
            Dim field As String

            If cell.Contains("@") Then
                For i As Integer = 0 To dSet.Tables(0).Rows.Count - 1
                    cell = CStr(dSet.Tables(0).Rows(i).Item(j))
                    ' The recipient's own row: "joann@x" does not stand for "ann@x".
                    If cell = toWhom Then
                        ' A "$" with no closing "$", such as a price, ends the search and stays as it is.
                        While content.IndexOf("$") <> -1
                            start = content.IndexOf("$")
                            finish = content.IndexOf("$", start + 1)
                            If finish = -1 Then Exit While
                            ' The text between the first two "$" is taken as a column name. In
                            ' "Dear $Name$,", start is 5, finish is 10 and field is "Name".
                            field = content.Substring(start + 1, finish - (start + 1))
                            Try
                                ' Replace swaps every copy of the token at once, so a field used
                                ' twice in the body is filled in one pass.
                                content = content.Replace(content.Substring(start, (finish + 1) - start), dSet.Tables(0).Rows(i).Item(field))
                            Catch ex As Exception
                                ' A name that is not a column throws from Item, and the token is
                                ' deleted instead, so the loop still moves on to the next "$".
                                content = content.Replace(content.Substring(start, (finish + 1) - start), "")
                                Continue While
                            End Try

                        End While
                    End If

                Next
            End If
        Next
        Return content
    End Function
    ''' <summary>
    ''' Converts the CSV at csvPath into an XML file under defaultDataPath that carries the CSV's
    ''' name. Each data line becomes a Row element, with one child per header column. Returns True
    ''' on success, and the default False when the Name check fails or any exception is caught.
    ''' </summary>
    Public Function writeCSVXML() As Boolean
        Dim csvReader As IO.StreamReader = Nothing
        Dim nameReader As IO.StreamReader = Nothing
        Dim RowText As String = String.Empty
        Dim fields() As String = Nothing
        Dim headers As Array = Nothing
        Dim headerRead As Boolean = False
        Dim filePath As String
        Dim writer As Xml.XmlTextWriter = Nothing
        Try
            csvReader = New IO.StreamReader(csvPath, System.Text.Encoding.Default)
            ' A second reader lets CheckName look through the file without moving csvReader off
            ' the header line.
            nameReader = New IO.StreamReader(csvPath, System.Text.Encoding.Default)
            If frmOpenTemplate.CheckName(nameReader) = False Then
                MsgBox("CSV file does't contain Name field")
                Exit Function
            End If

            filePath = defaultDataPath & System.IO.Path.GetFileNameWithoutExtension(csvPath) & ".xml"
            writer = New Xml.XmlTextWriter(filePath, System.Text.Encoding.UTF8)
            writer.Formatting = Xml.Formatting.Indented
            writer.WriteProcessingInstruction("xml", "version='1.0' encoding='UTF-8'")
            writer.Close()

            writer = New Xml.XmlTextWriter(filePath, Nothing)
            writer.WriteStartDocument()
            ' The root element is the file name with spaces removed, made a valid element name
            ' where it is not. "Client List.csv" gives <ClientList>.
            writer.WriteStartElement(Xml.XmlConvert.EncodeLocalName(System.IO.Path.GetFileNameWithoutExtension(csvPath).Replace(" ", "")))
            Dim rowCount As Integer = 0
            Do
                RowText = csvReader.ReadLine
                If headerRead = False Then
                    ' The first line is the header. A quoted field keeps its commas.
                    headers = controlManipulation.splitCsvLine(RowText)
                    headerRead = True
                Else
                    writer.WriteStartElement("Row")
                    ' The ids count data lines from 0, so the line after the header gets id 0.
                    writer.WriteAttributeString("id", rowCount)
                    fields = controlManipulation.splitCsvLine(RowText)
                    For k As Integer = 0 To fields.Length - 1
                        ' Element names are the header texts with spaces and double quotes
                        ' removed, so header "First Name" gives <FirstName>. These are the names
                        ' that $Field$ placeholders must use.
                        Dim name As String = (headers.GetValue(k)).ToString.Replace(" ", "")
                        writer.WriteElementString(name.Replace(Chr(34), ""), fields.GetValue(k))
                    Next
                    writer.WriteEndElement()
                    rowCount = rowCount + 1
                End If
            Loop While csvReader.EndOfStream <> True
            writer.WriteEndElement()
            writer.WriteEndDocument()
            writer.Close()

            csvReader.Dispose()
            Return True
        Catch ioEx As System.IO.IOException
            ' Any IOException, such as the CSV being locked by another program, is reported as the
            ' file being in use.
            MsgBox("File is already in use")
        Catch ex As Exception
            UpdateLogFile("", "", ex.ToString)
        Finally
            ' The Finally block releases the writer and both readers whether or not the conversion
            ' succeeded.
            If writer IsNot Nothing Then writer.Close()
            If nameReader IsNot Nothing Then nameReader.Close()
            If csvReader IsNot Nothing Then csvReader.Close()
            csvReader = Nothing
        End Try

    End Function

    Sub fillCmbFileNames()
        ' A FileSystemObject is created late-bound through COM only to test whether the Mail
        ' folder exists.
        Dim fsoMail As Object = CreateObject("Scripting.FileSystemObject")

        ' To Find out Whether Mail Directory Existing or Not ?? and set the folder files to Combo box.
        If fsoMail.FolderExists(mailPath) = True Then
            Dim direMail As New IO.DirectoryInfo(mailPath)
            ' Every file in the folder is listed whatever its extension, but
            ' cmbFileNames_SelectedValueChanged then looks only for the name plus .txt.
            Dim filesMail As IO.FileInfo() = direMail.GetFiles

            cmbFileNames.Items.Clear()

            For i As Integer = 0 To filesMail.Length - 1
                ' The name without its extension is shown, so "a.b.txt" appears as "a.b".
                cmbFileNames.Items.Add(IO.Path.GetFileNameWithoutExtension(filesMail(i).Name))

            Next
        End If
    End Sub

    ''' <summary>
    ''' Returns the form to its starting state after a batch by emptying the grid columns, both
    ''' paths and the text fields. UpdateStatus calls it on the UI thread.
    ''' </summary>
    Sub MakeClear()
        dgvCSVData.Columns.Clear()
        csvPath = ""
        folderPath = ""
        txt_csvpath.Text = ""
        txt_documentpath.Text = ""
        txtMailContent.Text = ""
        txtSubject.Text = ""
        txtFrom.Text = ""
        txtFromName.Text = ""
        ' Refilling the list clears the chosen template too, so the next batch loads its body anew.
        fillCmbFileNames()
        cmbFileNames.Text = ""

    End Sub
    ''' <summary>
    ''' Runs one batch on the worker thread. It resets the report file and opens a new batch row in
    ''' mail_report.xml, then walks the grid. For each ticked row it sends the first folder file
    ''' whose prefix matches the address. Finally it mails the report to the sender and saves the
    ''' batch.
    ''' </summary>
    Public Sub check_selected()
        Dim fileDir As New IO.DirectoryInfo(folderPath)
        Dim fileFound As Boolean = False
        Dim newMailNode As Xml.XmlElement
        Dim report_docs As New Xml.XmlDocument
        Dim mailReportNode As Xml.XmlElement
        '****************** Check for all Validation *************************'
        '0. Selected CSV file is not null 
        '1. Selected Folder is not null
        If csvPath = "" Then
            MsgBox("Please select data")
            Exit Sub
        End If
        If folderPath = "" Then
            MsgBox("Please select input folder")
            Exit Sub
        End If

        Try

            curCnt = 0
            selCnt = 0
            UpdateLogFile("*** Mail Sending Started ***", "", "")
            ' The writer must be closed before Temp.txt can be deleted; reopening it in append
            ' mode on the new empty file starts a fresh table.
            strMailReportWriter.Close()
            If System.IO.File.Exists(mailPath & "Report\Temp.txt") Then
                ' The counter is reset only when Temp.txt existed, so that send_mail writes a new
                ' table head.
                mailReportCounter = 0
                System.IO.File.Delete(mailPath & "Report\Temp.txt")
            End If
            strMailReportWriter = New IO.StreamWriter(Application.StartupPath & "\Mail\Report\Temp.txt", True)
            report_docs.Load(AppDomain.CurrentDomain.BaseDirectory & "DataFiles\mail_report.xml")
            mailReportNode = report_docs.SelectSingleNode("/Report")
            newMailNode = report_docs.CreateElement("row")
            ' The new batch id is one more than the last row's, so the first batch gets id 0 and
            ' ids stay unique after rows are deleted. mail_report.xml must already exist with a
            ' Report root.
            newMailNode.SetAttribute("id", controlManipulation.nextRowId(mailReportNode))
            ' The batch's Name, date, time and Type are taken from the form as it is when sending
            ' starts.
            write_report(newMailNode, report_docs)
            Dim mailsNode As Xml.XmlElement = report_docs.CreateElement("Mails")
            max = dgvCSVData.Rows.Count
            For i = 0 To dgvCSVData.Rows.Count - 1
                If CBool(dgvCSVData.Rows(i).Cells(0).Value) Then
                    selCnt = selCnt + 1
                End If
            Next
            stepValue = 100 / selCnt
            For j As Integer = 0 To dgvCSVData.Rows.Count - 1
                ' The bar advances once per grid row, ticked or not, and its maximum is the row
                ' count.
                playProgressbar(dgvCSVData.Rows.Count)
                ' GetFiles reads the folder again at each use and includes every file, not only
                ' PDFs.
                For k = 0 To fileDir.GetFiles.Length - 1
                    If CBool(dgvCSVData.Rows(j).Cells(0).Value) Then
                        ' Cells(3) holds the address, and the text before its first "@" must equal
                        ' the file's prefix. "ann@x" matches "ann_march.pdf" and "ann.pdf" but not
                        ' "anne_march.pdf".
                        Dim mailPrefix As String = (dgvCSVData.Rows(j).Cells(3).Value.ToString.Split("@").GetValue(0))
                        Dim filePrefix As String
                        ' The prefix is the name without its extension up to the first "_", or the
                        ' whole name without its extension when there is no "_".
                        If fileDir.GetFiles.GetValue(k).ToString.Contains("_") Then
                            filePrefix = System.IO.Path.GetFileNameWithoutExtension(fileDir.GetFiles.GetValue(k).ToString).Split("_").GetValue(0)
                        Else
                            filePrefix = (System.IO.Path.GetFileNameWithoutExtension(fileDir.GetFiles.GetValue(k).ToString))
                        End If


                        If mailPrefix = filePrefix Then
                            UpdateStatus("Sending mail to " & dgvCSVData.Rows(j).Cells(1).Value)
                            ' The arguments are the Cells(1) name, the Cells(3) address, the
                            ' document's file name, the From address, the subject, the body text
                            ' and the Cells(2) attach flag.
                            send_mail(dgvCSVData.Rows(j).Cells(1).Value, dgvCSVData.Rows(j).Cells(3).Value, fileDir.GetFiles.GetValue(k).Name, txtFrom.Text, _
                            txtSubject.Text, _
                            txtMailContent.Text, dgvCSVData.Rows(j).Cells(2).Value)
                            fileFound = True

                            ' Only files still present are recorded in the batch's Mails list, by
                            ' prefix and address.
                            If IO.File.Exists(folderPath & "\" & fileDir.GetFiles.GetValue(k).Name) Then
                                write_childnodes(mailsNode, filePrefix, report_docs, dgvCSVData.Rows(j).Cells(3).Value)
                            End If

                            ' Each recipient gets one document: the first matching file in folder
                            ' order is sent and the rest are skipped.
                            Exit For
                        ElseIf fileFound = False And k = (fileDir.GetFiles.Length - 1) Then
                            UpdateStatus("File doesn't exist for " & mailPrefix)

                            Threading.Thread.Sleep(1000)
                            fileFound = False
                        End If
                    End If

                Next

                curCnt = curCnt + 1
            Next
            ' The report goes to the From address even when nothing was sent; its table then holds
            ' only the closing tags.
            sendMailReportToSender(txtFrom.Text)
            UpdateLogFile("*** Mail Sending Finished ***", "", "")
            UpdateStatus("Mail sending finished")
            ' The batch row is added to the document only now, so a batch that throws before this
            ' point is not saved to mail_report.xml.
            newMailNode.AppendChild(mailsNode)
            report_docs.DocumentElement.AppendChild(newMailNode)
            report_docs.Save(AppDomain.CurrentDomain.BaseDirectory & "DataFiles\mail_report.xml")
        Catch ex As Exception
            MsgBox(ex.Message)
            UpdateLogFile("", "", ex.ToString)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Called from the worker, it posts itself to the UI thread. There it sets the maximum, steps
    ''' the value by one and hides the panel when the value reaches the maximum. With 3 rows, the
    ''' third call sets the value to 3 and hides the panel.
    ''' </summary>
    Private Sub playProgressbar(ByVal maximum As String)

        If Me.InvokeRequired Then

            Dim d As New StringParameterDelegate(AddressOf playProgressbar)

            Me.BeginInvoke(d, New Object() {maximum})

        Else
            pnlProcess.Visible = True
            pbar.Minimum = 0
            pbar.Maximum = CInt(maximum)
            pbar.Value += 1
            pbar.Refresh()
            pnlProcess.Refresh()
            If pbar.Value = maximum Then
                System.Threading.Thread.Sleep(100)
                pnlProcess.Visible = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Passes a status text to the UI thread. The exact text "Mail sending finished" also clears
    ''' the form through MakeClear and hides the grid, so changing that string in check_selected
    ''' stops the reset.
    ''' </summary>
    Private Sub UpdateStatus(ByVal value As String)

        If Me.InvokeRequired Then

            Dim d As New StringParameterDelegate(AddressOf UpdateStatus)

            Me.BeginInvoke(d, New Object() {value})

        Else

            lblStatus.Text = value
            If value = "Mail sending finished" Then
                MakeClear()
                pnlGridDisplay.Visible = False


            End If
        End If

    End Sub
    ''' <summary>
    ''' Shows the pending recipient once and then empties the field.
    ''' </summary>
    Public Sub ChangeStatus()
        lblStatus.Text = "Mail sending to " & recipient
        recipient = ""
    End Sub
    ''' <summary>
    ''' Adds Name, Date, Month, Year, Time and Type children to a batch row. The date is written as
    ''' day\month\year, and the time in 12-hour form.
    ''' </summary>
    Public Sub write_report(ByVal report_node As Xml.XmlElement, ByVal report_doc As Xml.XmlDocument)

        Try
            Dim name_node, date_node, month_node, year_node, time_node, type_node As Xml.XmlElement

            name_node = report_doc.CreateElement("Name")
            name_node.InnerText = txtFromName.Text
            date_node = report_doc.CreateElement("Date")
            date_node.InnerText = Now.Date.ToString("dd") + "\" + Now.Date.ToString("MM") + "\" + Now.Date.ToString("yyyy")
            month_node = report_doc.CreateElement("Month")
            month_node.InnerText = Now.Date.Month
            year_node = report_doc.CreateElement("Year")
            year_node.InnerText = Now.Date.Year
            time_node = report_doc.CreateElement("Time")
            ' Hours 0 to 11 keep their value with AM, so midnight shows "00 AM". Hour 12 stays "12
            ' PM", and hours 13 to 23 lose 12, so 15:05 gives "03:05 PM".
            If Now.TimeOfDay.Hours < 12 Then
                time_node.InnerText = Now.TimeOfDay.Hours.ToString("00") & ":" & Now.TimeOfDay.Minutes.ToString("00") & " AM"
            ElseIf Now.TimeOfDay.Hours < 13 Then
                time_node.InnerText = Now.TimeOfDay.Hours.ToString("00") & ":" & Now.TimeOfDay.Minutes.ToString("00") & " PM"
            Else
                time_node.InnerText = (Now.TimeOfDay.Hours - 12).ToString("00") & ":" & Now.TimeOfDay.Minutes.ToString("00") & " PM"
            End If
            type_node = report_doc.CreateElement("Type")
            type_node.InnerText = fileName
            report_node.AppendChild(name_node)
            report_node.AppendChild(date_node)
            report_node.AppendChild(month_node)
            report_node.AppendChild(year_node)
            report_node.AppendChild(time_node)
            report_node.AppendChild(type_node)

        Catch ex As Exception
            UpdateLogFile("", "", ex.ToString)
        Finally

        End Try
    End Sub
    ''' <summary>
    ''' Records one sent document as &lt;FileName Fname="prefix"&gt;address&lt;/FileName&gt; under
    ''' the batch's Mails element.
    ''' </summary>
    Public Sub write_childnodes(ByVal parent As Xml.XmlElement, ByVal fileName As String, ByVal xml_doc As Xml.XmlDocument, ByVal mail As String)
        Dim child_node As Xml.XmlElement
        child_node = xml_doc.CreateElement("FileName")
        child_node.SetAttribute("Fname", fileName)
        child_node.InnerText = mail
        parent.AppendChild(child_node)
    End Sub
    ''' <summary>
    ''' Sends one recipient the filled template, with the document attached when the flag is set,
    ''' and adds a row to the Temp.txt report table. A failure is logged, leaves no report row and
    ''' does not stop the batch.
    ''' </summary>
    Public Sub send_mail(ByVal name As String, ByVal toWhom As String, ByVal document_name As String, ByVal from As String, ByVal subject As String, ByVal content As String, ByVal isAttach As Integer)
        Try
            If Not System.IO.File.Exists(folderPath & "\" & document_name) Then
                UpdateStatus("File doesn't exist for " & name)
                Exit Sub
            End If
            UpdateLogFile("***  ***", "", "Mail Sending Started For " & name)

            Dim smtp As New System.Net.Mail.SmtpClient((from).Split("@").GetValue(1).ToString)
            ' Each mail is filled from the same body text passed in, so one recipient's values
            ' never carry over to the next.
            content = getModifiedContent(content, txtFromName.Text, toWhom)
            Dim m As New System.Net.Mail.MailMessage(from, toWhom, subject, content)
            m.Priority = System.Net.Mail.MailPriority.High
            ' An Attachment cell that was never clicked holds Nothing, which converts to 0 here,
            ' so the document is not attached. One ticked by hand holds True on Mono (-1 here).
            If CBool(isAttach) Then
                Dim attach As New System.Net.Mail.Attachment(folderPath & "\" & document_name)
                m.Attachments.Add(attach)
                attach = Nothing
            End If
            smtp.Send(m)
            UpdateLogFile("", "", "Mail Sending Completed For " & name)

            m = Nothing
            ' The first successful send of a batch writes the table head before its own row.
            If mailReportCounter = 0 Then
                strMailReportWriter.WriteLine()
                strMailReportWriter.WriteLine("<table width ='500' border='0' cellpadding='2' cellspacing='1' bgcolor='#b8b8b8'><thead><tr style='font-family: Arial, Helvetica, sans-serif; text-decoration: none; font-size: 12px; color:#A03916;' bgcolor='#fee9aa'>")
                strMailReportWriter.WriteLine("<th width='10%'>Sr. No</th><th width='30%'>Name</th><th width='60%'>Email Address</th>")
                strMailReportWriter.WriteLine("</tr><thead><tbody style='font-family: Arial, Helvetica, sans-serif; font-size: 11px; color: #333333; text-decoration: none; line-height: 18px; text-align:left;'>")
            End If
            strMailReportWriter.WriteLine("<tr bgcolor='#FDF6D1'><td align='center'>" & mailReportCounter + 1 & "</td><td align='center'>" & name & "</td><td align='center'>" & toWhom & "</td></tr>")
            mailReportCounter = mailReportCounter + 1
        Catch ex As Exception
            UpdateLogFile("", "", ex.ToString)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from the XML copy. It sets up four fixed columns, then adds one row per
    ''' XML row holding its Name value and the value from the address column that check_mailexist
    ''' names.
    ''' </summary>
    Public Sub CreateGrid(ByVal xmlPath As String)

        Dim ds As New DataSet
        Dim attachment_col As New DataGridViewCheckBoxColumn
        Dim name_col As New DataGridViewTextBoxColumn
        Dim mail_col As New DataGridViewTextBoxColumn
        Dim check_col As New DataGridViewCheckBoxColumn
        Dim mailColumn As String
        Try
            dgvCSVData.Columns.Clear()
            ' The tick boxes store 1 and 0, which send_mail and the CBool checks read as numbers.
            check_col.FalseValue = 0
            check_col.TrueValue = 1
            attachment_col.FalseValue = 0
            attachment_col.TrueValue = 1

            ' The columns are added as check_col, name_col, attachment_col, mail_col, and the
            ' headers below make index 0 "Select" and index 2 "Attachment". Other code reads
            ' Cells(0) as selected, Cells(1) as name, Cells(2) as attach and Cells(3) as address,
            ' so keep this order and these indices together.
            dgvCSVData.Columns.Add(check_col)
            dgvCSVData.Columns.Add(name_col)
            dgvCSVData.Columns.Add(attachment_col)
            dgvCSVData.Columns.Add(mail_col)


            dgvCSVData.Columns(0).HeaderText = "Select"
            dgvCSVData.Columns(1).HeaderText = "Name"
            dgvCSVData.Columns(2).HeaderText = "Attachment"
            dgvCSVData.Columns(3).HeaderText = "Mail"
            dgvCSVData.Columns(0).Width = 40
            dgvCSVData.Columns(2).Width = 40
            dgvCSVData.Columns(1).ReadOnly = True
            ' The address column is hidden but is still read by check_selected.
            dgvCSVData.Columns(3).Visible = False
            For i As Integer = 0 To dgvCSVData.Columns.Count - 1
                dgvCSVData.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
            Next

            ds.ReadXml(xmlPath)

            mailColumn = check_mailexist(xmlPath)
            For j As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dgvCSVData.Rows.Add()
                dgvCSVData.Rows(j).Cells(1).Value = ds.Tables(0).Rows(j).Item("Name")
                dgvCSVData.Rows(j).Cells(3).Value = ds.Tables(0).Rows(j).Item(mailColumn)
            Next
            ds.Dispose()
        Catch ex As Exception
            UpdateLogFile("", "", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Ticking All sets both Select and Attachment on every row, and clearing it clears both.
    ''' </summary>
    Private Sub chkAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAll.CheckedChanged
        For i As Integer = 0 To dgvCSVData.Rows.Count - 1
            If chkAll.Checked = True Then
                dgvCSVData.Rows(i).Cells(0).Value = 1
                dgvCSVData.Rows(i).Cells(2).Value = 1
            Else
                dgvCSVData.Rows(i).Cells(0).Value = 0
                dgvCSVData.Rows(i).Cells(2).Value = 0
            End If
        Next
    End Sub

    ' Adding mail reportt text file into mail body and sending that mail to sender for getting ack.

    Public Sub sendMailReportToSender(ByVal sender As String)
        ' Closes the report table, joins the header file, Temp.txt and the footer file into one
        ' HTML body, and mails it from the sender to the same address through the sender's domain.
        Try
            UpdateLogFile("***  ***", "", "Mail Sending Started For " & sender)
            Dim smtp As New System.Net.Mail.SmtpClient((sender).Split("@").GetValue(1).ToString)
            strMailReportWriter.WriteLine("</tbody></table>")
            ' Temp.txt must be closed before getMailContent can read it. The writer stays closed
            ' until the next batch reopens it.
            strMailReportWriter.Close()
            Dim content As String = getMailContent(mailPath & "Report\ELRORENMailReportHeader.txt") & getMailContent(mailPath & "Report\Temp.txt") & getMailContent(mailPath & "Report\ELRORENMailReportFooter.txt")
            Dim m As New System.Net.Mail.MailMessage(sender, sender, "ELROREN: Sent Mail Report for " & fileName & " on " & DateTime.Now.ToString, content)
            m.Priority = System.Net.Mail.MailPriority.High
            m.IsBodyHtml = True
            smtp.Send(m)
            UpdateLogFile("", "", "Mail Sending Completed For " & sender)

            m = Nothing
        Catch ex As Exception
            MsgBox("Feedback Mail sending failed")
            UpdateLogFile("", "", ex.ToString)
        Finally

        End Try
    End Sub
End Class
