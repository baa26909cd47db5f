' A form that prints one PDF per chosen recipient. The user first picks a folder of PDFs, then a
' CSV file, which writeCSVXML turns into an XML file under util.defaultDataPath. CreateGrid loads
' that XML into a grid of names with tick boxes. On OK, check_selected matches each ticked row to
' a file in the folder by its name prefix and hands that file to an external reader process for
' printing. folderPath and csvPath carry state between the button handlers, so the steps must run
' in the order select, import, OK.
Imports System.IO
Imports System.Xml
Imports System.Drawing.Printing


Public Class frmPrint
    ''' <summary>
    ''' Set only after btn_select_Click's checks pass, and cleared by MakeClear after each print
    ''' run.
    ''' </summary>
    Dim folderPath As String
    ''' <summary>
    ''' Set by btn_import_Click and cleared again when conversion fails. Every XML path in the form
    ''' is derived from its base name.
    ''' </summary>
    Dim csvPath As String
    ''' <summary>
    ''' Percentage the progress bar moves per step, computed in check_selected from the number of
    ''' ticked rows.
    ''' </summary>
    Dim stepValue As Integer = 0
    ''' <summary>
    ''' Accepts a folder only if it is not a drive root, does not end in "desktop", and holds at
    ''' least one PDF. Only then does it show the grid panel.
    ''' </summary>
    Private Sub btn_select_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_select.Click
        Try
            Dim fb As New FolderBrowserDialog()
            If (fb.ShowDialog(Me) = DialogResult.OK) Then
                If fb.SelectedPath <> "" Then
                    If fb.SelectedPath.EndsWith("desktop", StringComparison.CurrentCultureIgnoreCase) Then
                        MsgBox("Please select proper folder")
                        Exit Sub
                    End If
                    ' GetDirectoryName returns Nothing for a root such as "C:\", so whole drives
                    ' are refused.
                    If System.IO.Path.GetDirectoryName(fb.SelectedPath) Is Nothing Then
                        MsgBox("Please select proper folder")
                        Exit Sub
                    End If

                    ' GetFiles without a search option looks only at the top level, so PDFs in
                    ' subfolders do not count.
                    If Directory.GetFiles(fb.SelectedPath, "*.pdf").Length = 0 Then
                        MsgBox("Folder doesn't contain any pdf files")
                        Exit Sub
                    End If
                    folderPath = fb.SelectedPath
                    txt_documentpath.Text = folderPath
                    pnlGridDisplay.Visible = True
                End If

            End If
        Catch ex As Exception
            util.controlManipulation.UpdateLogFile("", "", ex.ToString)

        End Try
    End Sub
    Private Sub btn_import_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_import.Click
        ' The printer list is filled before the folder check, so it appears even when the import
        ' is refused.
        ListAvailablePrinters()
        If folderPath = "" Then
            MsgBox("First Select Input Folder")
            Exit Sub
        End If
        ofd.Reset()
        ofd.Filter = "CSV Files (*.CSV)|*.CSV"
        ofd.InitialDirectory = "C:\"
        If ofd.ShowDialog = DialogResult.OK Then
            If ofd.FileName <> "" Then

                csvPath = ofd.FileName
                txt_csvpath.Text = csvPath
                Dim converted As Boolean = writeCSVXML()
                ' writeCSVXML returns False when the Name check or the conversion fails, and then
                ' the file may be stale or cut short. Both paths are cleared so btnOK_Click refuses to run.
                If Not converted OrElse Not System.IO.File.Exists(util.defaultDataPath + System.IO.Path.GetFileNameWithoutExtension(csvPath) + ".xml") Then
                    csvPath = ""
                    txt_csvpath.Text = ""
                    Exit Sub
                End If
                CreateGrid(util.defaultDataPath + System.IO.Path.GetFileNameWithoutExtension(csvPath) + ".xml")
            End If
        End If

    End Sub
    ''' <summary>
    ''' Runs only when both paths are set, at least one row is ticked and the XML has a mail column.
    ''' It prints, then resets the form through MakeClear.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' An unset String field is Nothing, and VB's = treats Nothing as equal to "", so both
            ' the initial and the cleared states stop here.
            If folderPath = "" Then
                MsgBox("Select file folder first")
                Exit Sub
            End If

            If csvPath = "" Then
                MsgBox("Select data file first")
                Exit Sub
            End If
            frmOpenTemplate.SetPrinter(ComboBox1.SelectedItem)
            Dim anySelected As Boolean = False
            For i As Integer = 0 To dgvCSVData.Rows.Count - 1
                ' A ticked box stores 1, matching the TrueValue set in CreateGrid; Mono's grid stores
                ' a click's tick as True.
                If CBool(dgvCSVData.Rows(i).Cells(0).Value) Then
                    anySelected = True
                    Exit For
                End If
            Next
            If Not anySelected Then
                MsgBox("Select atleast a recipient")
                chkAll.Checked = False
                Exit Sub
            End If

            Dim path As String = util.defaultDataPath + System.IO.Path.GetFileNameWithoutExtension(csvPath) + ".xml"
            ' check_mailexist returns the mail column's name, and "" when there is none;
            ' CreateGrid uses the same value as a column key.
            If util.check_mailexist(path) = "" Then
                MessageBox.Show("Excel files does't contain Mail ID")
                Exit Sub
            End If
            check_selected()
            MakeClear()
        Catch ex As Exception
            util.UpdateLogFile("", "", ex.ToString)

        End Try
    End Sub
    ''' <summary>
    ''' Clears both paths as well as the display, so the next run must pick the folder and the CSV
    ''' again.
    ''' </summary>
    Sub MakeClear()
        ComboBox1.Visible = False
        lblPrinter.Visible = False
        dgvCSVData.Columns.Clear()
        txt_csvpath.Text = ""
        txt_documentpath.Text = ""
        csvPath = ""
        folderPath = ""
        pnlGridDisplay.Visible = False

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Close()
    End Sub

    Private Sub frmPrint_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Clears the path held by frm_action so that form does not keep this form's CSV once it
        ' closes.
        frm_action.csvPath = ""
    End Sub
    ''' <summary>
    ''' Writes 1 or 0 to match CreateGrid's TrueValue and FalseValue. Unticking the box clears every
    ''' row, including rows ticked by hand.
    ''' </summary>
    Private Sub chkAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAll.CheckedChanged
        For i As Integer = 0 To dgvCSVData.Rows.Count - 1
            If chkAll.Checked Then
                dgvCSVData.Rows(i).Cells(0).Value = 1
            Else
                dgvCSVData.Rows(i).Cells(0).Value = 0
            End If
        Next
    End Sub
    ''' <summary>
    ''' Builds three columns: a tick box, the read-only Name, and a hidden mail value. It then adds
    ''' one grid row per XML Row in document order, so grid row i is XML row i.
    ''' </summary>
    Sub CreateGrid(ByVal xmlPath As String)
        Dim ds As New DataSet
        ' With As New in a multi-name Dim, each name gets its own column instance.
        Dim nameColumn, emailColumn As New DataGridViewTextBoxColumn
        Dim chkColumn As New DataGridViewCheckBoxColumn
        Try
            dgvCSVData.Columns.Clear()

            chkColumn.FalseValue = 0
            chkColumn.TrueValue = 1
            dgvCSVData.Columns.Add(chkColumn)
            dgvCSVData.Columns.Add(nameColumn)
            dgvCSVData.Columns.Add(emailColumn)

            dgvCSVData.Columns(0).HeaderText = "Select"
            dgvCSVData.Columns(1).HeaderText = "Name"
            dgvCSVData.Columns(2).HeaderText = "Mail"
            dgvCSVData.Columns(0).Width = 40
            dgvCSVData.Columns(1).ReadOnly = True
            dgvCSVData.Columns(2).Visible = False
            ' Sorting is disabled so the grid order keeps matching the XML order that
            ' check_selected relies on through util.get_mail.
            For index As Integer = 0 To dgvCSVData.Columns.Count - 1
                dgvCSVData.Columns(index).SortMode = DataGridViewColumnSortMode.NotSortable
            Next
            ds.ReadXml(xmlPath)
            Dim mailColumn As String = util.check_mailexist(xmlPath)
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dgvCSVData.Rows.Add()
                dgvCSVData.Rows(i).Cells(1).Value = ds.Tables(0).Rows(i).Item("Name")
                dgvCSVData.Rows(i).Cells(2).Value = ds.Tables(0).Rows(i).Item(mailColumn)
            Next
            ds.Dispose()
        Catch ex As Exception
            util.UpdateLogFile("", "", ex.ToString)

        End Try
    End Sub


    ''' <summary>
    ''' Returns True only after the whole document is written. The Name check's Exit Function and
    ''' both Catch blocks leave the default False.
    ''' </summary>
    Function writeCSVXML() As Boolean
        Dim rowCount As Integer = 0
        Dim headerRead As Boolean = False
        Dim line As String = String.Empty
        Dim headers As Array = Nothing
        Dim fields As Array = Nothing
        Dim writer As XmlTextWriter = Nothing
        Dim csvReader As StreamReader = Nothing
        Dim nameReader As StreamReader = Nothing

        Try
            csvReader = New StreamReader(csvPath, System.Text.Encoding.Default)
            ' A separate reader is passed to CheckName so that csvReader still starts at the
            ' header line.
            nameReader = New StreamReader(csvPath, System.Text.Encoding.Default)
            If Not frmOpenTemplate.CheckName(nameReader) Then
                MsgBox("CSV file does't contain Name field")
                Exit Function
            End If
            ' The path is built by plain concatenation with no separator added, so defaultDataPath
            ' must end with one.
            Dim path As String = util.defaultDataPath + System.IO.Path.GetFileNameWithoutExtension(csvPath) + ".xml"
            writer = New XmlTextWriter(path, System.Text.Encoding.UTF8)
            writer.Formatting = Formatting.Indented
            writer.WriteProcessingInstruction("xml", "version='1.0' encoding='UTF-8'")
            writer.Close()

            ' Opening the same path again starts the file anew, so the document written from here
            ' on is the file's full content.
            writer = New XmlTextWriter(path, Nothing)
            writer.WriteStartDocument()

            ' The root element is the CSV file name with spaces removed, made a valid element name
            ' where it is not.
            writer.WriteStartElement(XmlConvert.EncodeLocalName(System.IO.Path.GetFileNameWithoutExtension(csvPath).Replace(" ", "")))


            Do

                line = csvReader.ReadLine

                ' Only the first line is taken as headers; every later line becomes one Row
                ' element.
                If Not headerRead Then
                    headers = util.controlManipulation.splitCsvLine(line)
                    headerRead = True
                Else
                    writer.WriteStartElement("Row")
                    ' Ids start at 0 for the first data line, so the header line is not counted.
                    writer.WriteAttributeString("id", rowCount)
                    fields = util.controlManipulation.splitCsvLine(line)
                    Dim name As String
                    ' A row with more fields than the header throws here and is logged. A row with
                    ' fewer fields just leaves out the trailing elements. A quoted field keeps its
                    ' commas.
                    For index = 0 To fields.Length - 1
                        ' For example, a header "First Name" with the value "Ann" gives the
                        ' element <FirstName>Ann</FirstName>.
                        name = headers.GetValue(index).ToString().Replace(" ", "")
                        writer.WriteElementString(name.Replace("""", ""), fields.GetValue(index))

                    Next
                    writer.WriteEndElement()
                    rowCount += 1
                End If
            Loop Until csvReader.EndOfStream
            writer.WriteEndElement()
            writer.WriteEndDocument()

            writer.Close()
            csvReader.Dispose()
            Return True
        Catch ioEx As IO.IOException

            MsgBox("File is already in use")

        Catch ex As Exception
            util.UpdateLogFile("", "", ex.ToString)
        Finally
            If writer IsNot Nothing Then writer.Close()
            If nameReader IsNot Nothing Then nameReader.Close()
            If csvReader IsNot Nothing Then csvReader.Close()
            csvReader = Nothing

        End Try
    End Function
    ''' <summary>
    ''' Caps the bar at 99 so only check_selected's final step shows 100. With a step of 33 the bar
    ''' goes 0, 33, 66, 99, then stays at 99.
    ''' </summary>
    Public Sub playProgressBar(ByVal maximum As Integer)
        Try
            Me.Refresh()
            If pbar.Value + (stepValue) >= maximum Then
                pbar.Value = 99
            Else
                pbar.Value += (stepValue)
            End If

            pbar.Refresh()
            pnlProcess.Refresh()
            If pbar.Value = maximum Then
                Threading.Thread.Sleep(100)
                Me.pnlProcess.Visible = False
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Sub check_selected()
        Try
            Dim selected = 0
            util.UpdateLogFile("*** Printing Started ***", "", "")
            For j As Integer = 0 To dgvCSVData.Rows.Count - 1
                If CBool(dgvCSVData.Rows(j).Cells(0).Value) Then
                    selected = selected + 1
                End If

            Next
            ' VB's / gives a Double, which is rounded into the Integer: 3 ticked rows give 33, and
            ' 7 give 14. btnOK_Click has already checked that at least one row is ticked.
            stepValue = 100 / selected
            pbar.Minimum = 0
            pbar.Maximum = 100
            Me.pnlProcess.Visible = True
            Me.pbar.Show()
            Me.pnlProcess.Refresh()
            Me.pbar.Refresh()
            For i As Integer = 0 To dgvCSVData.Rows.Count - 1
                If CBool(dgvCSVData.Rows(i).Cells(0).Value) Then
                    ' The row index i picks the value from the XML, and GetFilename turns that
                    ' value into a file name in the folder.
                    Dim fileToPrint As String = folderPath + "\" + GetFilename(folderPath, util.get_mail(util.defaultDataPath + System.IO.Path.GetFileNameWithoutExtension(csvPath) + ".xml", i))
                    If System.IO.File.Exists(fileToPrint) Then
                        RunExecutable(dgvCSVData.Rows(i).Cells(1).Value, fileToPrint)
                    Else
                        MsgBox("File Does't Exist For " & dgvCSVData.Rows(i).Cells(1).Value)
                    End If

                End If
                ' Called for every grid row, ticked or not, so the steps follow the row count.
                playProgressBar(100)
            Next
            pbar.Value = 100
            Me.pbar.Refresh()
            Me.pnlProcess.Refresh()
            ' Everything runs on the UI thread, so the explicit Refresh calls are what repaint the
            ' form while the loop and the sleeps block it.
            Threading.Thread.Sleep(100)
            Me.pnlProcess.Visible = False
            Refresh()
            util.UpdateLogFile("*** Printing Finished ***", "", "")
        Catch ex As Exception
            util.UpdateLogFile("", "", ex.ToString)

        Finally
            ' Hides the panel even when an exception ends the loop early.
            System.Threading.Thread.Sleep(1000)
            Me.pnlProcess.Visible = False
        End Try
    End Sub
    ''' <summary>
    ''' Scans every file in the folder, not only PDFs, and returns the first match in the order
    ''' GetFiles gives. If nothing matches it returns Nothing, which turns the caller's path into
    ''' folderPath &amp; "\"; File.Exists is False for that, so the missing-file message is shown.
    ''' </summary>
    Function GetFilename(ByVal path As String, ByVal match As String) As String
        Dim dirInfo As New DirectoryInfo(path)
        ' Get all the files in specified folder
        Dim sMatchValue As String = ""
        For index = 0 To dirInfo.GetFiles.Length - 1
            ' Only the part before the first underscore (or the extension) is compared, so
            ' "abc_x.pdf" and "abc.pdf" match the value "abc" alone.
            If dirInfo.GetFiles.GetValue(index).Name.Contains("_") Then
                sMatchValue = dirInfo.GetFiles.GetValue(index).Name.Split("_").GetValue(0)

            Else
                sMatchValue = System.IO.Path.GetFileNameWithoutExtension(dirInfo.GetFiles.GetValue(index).Name)

            End If
            If sMatchValue = match Then
                Return dirInfo.GetFiles.GetValue(index).Name
            End If
        Next


    End Function
    ''' <summary>
    ''' When no printer is installed, the combo box stays hidden and empty. Otherwise every
    ''' installed printer is listed except the one name matched exactly below.
    ''' </summary>
    Private Sub ListAvailablePrinters()
        If Drawing.Printing.PrinterSettings.InstalledPrinters.Count = 0 Then
            MsgBox("Install Printer")
            Exit Sub
        End If
        ComboBox1.Items.Clear()
        For Each printer As String In Printing.PrinterSettings.InstalledPrinters
            If printer = "PDFCreator" Then

            Else
                ComboBox1.Items.Add(printer)

            End If


        Next
        ComboBox1.Visible = True
        lblPrinter.Visible = True
        ' Preselects the first printer so that btnOK_Click has a SelectedItem to pass on.
        If ComboBox1.Items.Count > 0 Then ComboBox1.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Any failure, such as the executable not being found, is logged, and check_selected goes on
    ''' with the next row.
    ''' </summary>
    Sub RunExecutable(ByVal name As String, ByVal document_name As String)

        Try

            util.UpdateLogFile("***  ***", "", "Printing Started For " & name)
            Dim documentPrint As New System.Diagnostics.Process()
            documentPrint.StartInfo.FileName = "AcroRd32.exe"
            documentPrint.StartInfo.CreateNoWindow = True
            ' The reader named above is handed the file to print (Mono's shell execution of a
            ' document reaches no application). Mono's argument parsing takes "\" as an escape.
            documentPrint.StartInfo.Verb = "Print"
            ' For example, C:\pdf\abc.pdf is passed as "C:/pdf/abc.pdf", with the quotes included.
            documentPrint.StartInfo.Arguments = """" & document_name.Replace("\", "/") & """"
            documentPrint.Start()
            ' A fixed four-second wait per document. CloseMainWindow then only asks the reader to
            ' close and does not force it.
            System.Threading.Thread.Sleep(4000)
            documentPrint.CloseMainWindow()
            util.UpdateLogFile("***  ***", "", "Printing Completed For " & name)

        Catch ex As Exception
            util.UpdateLogFile("", "", ex.ToString)

        End Try

    End Sub
End Class
