' A Windows Forms editor for CSV files. It shows each file in a grid whose row 0 holds the column
' names, drawn with the column header style, and whose later rows hold the data. Loading runs
' writeXML and then fillDataGrid. writeXML turns the CSV at csvPath into an XML file under
' util.controlManipulation.defaultDataPath, and fillDataGrid reads that XML back through a DataSet
' into the grid; both build the XML path from csvPath, so it must stay the same between the two
' calls. Label buttons add or remove rows and columns while keeping row 0 and column 0. Saving
' runs validateCSV and, only if it passes, writes every grid row through subExportDGVToCSV.
Imports System.IO
Imports System.Xml

Public Class frm_createcsv

    ''' <summary>
    ''' Its colours are set in Load, and fillDataGrid assigns it to the header cells.
    ''' </summary>
    Dim headerStyle As New DataGridViewCellStyle
    ''' <summary>
    ''' Opened by writeXML on csvPath and disposed in its Finally block.
    ''' </summary>
    Dim readerCSV As StreamReader
    Dim readerDocument As StreamReader
    Dim strFolderPath As String
    ''' <summary>
    ''' Path of the CSV being loaded, set either from frm_mdides in Load or from the load dialog.
    ''' </summary>
    Dim csvPath As String
    ''' <summary>
    ''' Set when a column is added, to the row that holds that column's header cell, which is grid
    ''' row 0.
    ''' </summary>
    Dim ColumnHeaderRow As DataGridViewRow

    Private Sub frm_createcsv_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        frmDesigner.csvPath = ""
    End Sub

    Private Sub frm_createcsv_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            DataGridView1.AutoGenerateColumns = True
            headerStyle.ForeColor = SystemColors.WindowText
            headerStyle.BackColor = SystemColors.ControlDark

            ' The grid starts with one unnamed column and one row; that row 0 is the header row,
            ' its cell drawn with the column header style.
            DataGridView1.Columns.Add("Column1", "")
            ' With no trailing new-row, Rows.Count is exactly the header row plus the data rows,
            ' which validateCSV's Rows.Count = 1 check and the export loop rely on.
            DataGridView1.AllowUserToAddRows = False
            DataGridView1.Rows.Add()
            DataGridView1.Rows(0).Cells(0).Style = DataGridView1.ColumnHeadersDefaultCellStyle

            ' A path handed over through frm_mdides is cleared once taken, so a later load of this
            ' form does not reopen the same file; the file is then shown like one picked with
            ' lblLoadCSv.
            If frm_mdides.csvPath <> "" Then
                Me.csvPath = frm_mdides.csvPath
                frm_mdides.csvPath = ""
                Me.writeXML()
                Me.fillDataGrid()
            End If

        Catch ex As Exception
            ' Errors are only logged, and the form stays open with whatever the grid holds.
            util.controlManipulation.UpdateLogFile("", "", ex.ToString)
        End Try

    End Sub

    Private Sub DataGridView1_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        Try
            If e.RowIndex = 0 Then
                Dim cellText As Object = Me.DataGridView1.CurrentCell.Value.ToString
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub DataGridView1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Try
            If ((e.KeyChar < "0" Or e.KeyChar > "9") And e.KeyChar <> "." Or e.KeyChar = ".") Then
                If (e.KeyChar <> ChrW(Keys.Back)) And (e.KeyChar <> "DEL") Then
                    e.Handled = True
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub DataGridView1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs)
        Try
            If e.OldValue < e.NewValue And e.ScrollOrientation = ScrollOrientation.HorizontalScroll Then
                DataGridView1.Columns.Add("col" & DataGridView1.Columns.Count + 1, "Column" & DataGridView1.Columns.Count + 1)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub lblLoadCSv_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLoadCSv.Click
        Try
            ' Reset clears the dialog's earlier filter, directory and file name before it is set
            ' up again.
            OpenFileDialog1.Reset()
            OpenFileDialog1.Filter = "CSV Files (*.CSV,*.csv)|*.CSV;*.csv"
            OpenFileDialog1.InitialDirectory = "C:\"
            If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' writeXML shows its own message on failure and does not stop the fillDataGrid
                ' call that follows.
                csvPath = OpenFileDialog1.FileName
                Me.writeXML()
                Me.fillDataGrid()
                OpenFileDialog1.Reset()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub lblSaveCSv_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblSaveCSv.Click
        Try

            ' All cells are deselected first, so the only selected cells while validateCSV runs
            ' are the header cells it selects itself.
            For i As Integer = 0 To DataGridView1.Rows.Count - 1
                For j As Integer = 0 To DataGridView1.Columns.Count - 1
                    DataGridView1.Rows(i).Cells(j).Selected = False
                Next
            Next

            ' validateCSV shows its own message and returns False on any failure, so nothing is
            ' saved then.
            If Not Me.validateCSV() Then
                Exit Sub
            End If
            DataGridView1.AutoGenerateColumns = True
            SaveFileDialog1.Reset()
            SaveFileDialog1.Filter = "CSV Files (*.CSV)|*.CSV"
            SaveFileDialog1.InitialDirectory = "C:\"
            If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' blnWriteColumnHeaderNames is left False, so the file's first line comes from
                ' grid row 0, the edited column names, not from the grid's internal column names.
                subExportDGVToCSV(SaveFileDialog1.FileName, DataGridView1)
            End If

        Catch ex As Exception

        Finally
            ' Runs whether the save succeeded, was cancelled or failed, clearing the row selection
            ' left after validation.
            For i As Integer = 0 To DataGridView1.Rows.Count - 1
                DataGridView1.Rows(i).Selected = False
            Next
        End Try
    End Sub

    Private Sub lblAddColumn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblAddColumn.Click
        Try
            ' The name is built from the count before the add: with three columns the new one is
            ' named Column3, and the count becomes 4.
            DataGridView1.Columns.Add("Column" & DataGridView1.Columns.Count, "")

            ' The new column's cell in row 0 is its header cell, so it gets the column header
            ' style and is shown in blue.
            DataGridView1.Rows(0).Cells(DataGridView1.Columns.Count - 1).Style = DataGridView1.ColumnHeadersDefaultCellStyle
            DataGridView1.Rows(0).Cells(DataGridView1.Columns.Count - 1).Style.ForeColor = Color.Blue
            ColumnHeaderRow = DataGridView1.Rows(0).Cells(DataGridView1.Columns.Count - 1).OwningRow
            DataGridView1.Columns("Column" & DataGridView1.Columns.Count).SortMode = DataGridViewColumnSortMode.NotSortable
        Catch ex As Exception

        End Try
    End Sub

    Private Sub lblRemoveColumn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblRemoveColumn.Click

        Dim blnCellSelected As Boolean = False
        Try
            If DataGridView1.Rows.Count = 0 Then
                Exit Sub
            End If
            ' Only row 0 is scanned, so a column is removed only when its header cell is selected;
            ' the first selected one is removed and the handler ends there.
            For i As Integer = 0 To DataGridView1.Rows(0).Cells.Count - 1
                If DataGridView1.Rows(0).Cells(i).Selected Then
                    ' Column 0 is refused, so this button can never leave the grid without
                    ' columns.
                    If i = 0 Then
                        MsgBox("Can't Delete This Column")
                        Exit Sub
                    Else
                        DataGridView1.Columns.RemoveAt(i)
                        blnCellSelected = True
                        Exit Sub
                    End If

                End If
            Next
            If Not blnCellSelected Then
                MsgBox("Please Select Column To remove")
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub lblAddRow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblAddRow.Click
        Try
            ' The row is appended below the others, so row 0 stays the header row.
            Me.DataGridView1.Rows.Add(New Object() {"", ""})

        Catch ex As Exception

        End Try
    End Sub

    Private Sub lblRemoveRow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblRemoveRow.Click
        Dim blnCellSelected As Boolean = False
        Try
            If DataGridView1.Rows.Count = 0 Then
                Exit Sub
            End If
            ' Starts at 1 so the header row is never removed; the first row with any selected cell
            ' goes, and if a whole column is selected that is row 1.
            For i As Integer = 1 To DataGridView1.Rows.Count - 1
                For j As Integer = 0 To DataGridView1.Rows(i).Cells.Count - 1
                    If DataGridView1.Rows(i).Cells(j).Selected Then
                        DataGridView1.Rows.RemoveAt(i)
                        blnCellSelected = True
                        Exit Sub
                    End If
                Next
            Next
            If Not blnCellSelected Then
                MsgBox("Please Select Row To remove")
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Each label shows its csvoh_ image while the mouse is over it and the csv_ image of the same
    ''' number once the mouse leaves.
    ''' </summary>
    Private Sub lblAddColumn_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblAddColumn.MouseHover
        lblAddColumn.Image = My.Resources.csvoh_30
    End Sub

    Private Sub lblAddRow_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblAddRow.MouseHover
        lblAddRow.Image = My.Resources.csvoh_32
    End Sub

    Private Sub lblLoadCSv_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLoadCSv.MouseHover
        lblLoadCSv.Image = My.Resources.csvoh_28
    End Sub

    Private Sub lblRemoveColumn_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblRemoveColumn.MouseHover
        lblRemoveColumn.Image = My.Resources.csvoh_31
    End Sub

    Private Sub lblSaveCSv_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblSaveCSv.MouseHover
        lblSaveCSv.Image = My.Resources.csvoh_29
    End Sub

    Private Sub lblAddColumn_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblAddColumn.MouseLeave
        lblAddColumn.Image = My.Resources.csv_30
    End Sub

    Private Sub lblAddRow_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblAddRow.MouseLeave
        lblAddRow.Image = My.Resources.csv_32
    End Sub

    Private Sub lblLoadCSv_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLoadCSv.MouseLeave
        lblLoadCSv.Image = My.Resources.csv_28
    End Sub

    Private Sub lblRemoveColumn_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblRemoveColumn.MouseLeave
        lblRemoveColumn.Image = My.Resources.csv_31
    End Sub

    Private Sub lblRemoveRow_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblRemoveRow.MouseHover
        lblRemoveRow.Image = My.Resources.csvoh_33
    End Sub

    Private Sub lblRemoveRow_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblRemoveRow.MouseLeave
        lblRemoveRow.Image = My.Resources.csv_33
    End Sub

    Private Sub lblSaveCSv_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblSaveCSv.MouseLeave
        lblSaveCSv.Image = My.Resources.csv_29
    End Sub

    Private Sub DataGridView1_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseClick
        Try
            ' Selecting the clicked cell's whole column also selects its row-0 header cell, the
            ' cell lblRemoveColumn_Click looks for; clicks that throw, such as a row-header click
            ' with column index -1, are ignored.
            DataGridView1.Columns(e.ColumnIndex).Selected = True
        Catch ex As Exception

        End Try
    End Sub

    Private Sub DataGridView1_CellMouseLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellMouseLeave

    End Sub

    Private Sub writeXML()
        ' Numbers the Row elements from 0; the header line gets no number.
        Dim rowId As Integer = 0
        Dim line As String = String.Empty
        Dim fields As Array = Nothing
        Dim headers As Array = Nothing
        ' The first line read becomes the header and every later line a data row.
        Dim headerRead As Boolean = False

        Dim write As Xml.XmlTextWriter = Nothing
        Dim xmlOut As XmlTextWriter = Nothing
        Try
            ' Encoding.Default reads the file in the system ANSI code page, unless it starts with
            ' a byte order mark, as subExportDGVToCSV writes it.
            Me.readerCSV = New StreamReader(Me.csvPath, System.Text.Encoding.Default)
            ' The XML file takes the CSV's base name, so loading people.csv writes people.xml in
            ' defaultDataPath, replacing any file of that name.
            write = New Xml.XmlTextWriter(util.controlManipulation.defaultDataPath & Path.GetFileNameWithoutExtension(Me.csvPath) & ".xml", System.Text.Encoding.UTF8)
            write.Formatting = Xml.Formatting.Indented
            write.WriteProcessingInstruction("xml", "version='1.0' encoding='UTF-8'")
            write.Close()
            ' This writer produces the content fillDataGrid reads; with Nothing as encoding it
            ' writes UTF-8 and leaves the encoding out of the XML declaration.
            xmlOut = New XmlTextWriter(util.controlManipulation.defaultDataPath & Path.GetFileNameWithoutExtension(Me.csvPath) & ".xml", Nothing)
            'Opens the document    
            xmlOut.WriteStartDocument()
            'Write our root node, the file name made a valid element name (e.g. "2024" or "people(1)")
            xmlOut.WriteStartElement(XmlConvert.EncodeLocalName(Path.GetFileNameWithoutExtension(Me.csvPath).Replace(" ", "")))

            Do
                line = readerCSV.ReadLine()
                ' ReadLine gives Nothing here only for an empty file, since later passes run only
                ' while the stream has more; Return still runs the Finally block.
                If line Is Nothing Then
                    MsgBox("File is not not in proper format")
                    Return
                End If
                If Not headerRead Then
                    headers = util.controlManipulation.splitCsvLine(line)
                    headerRead = True
                Else
                    xmlOut.WriteStartElement("Row")
                    ' For header "Name,EMail" and line "Ann,a@x", this writes <Row
                    ' rid="0"><Name>Ann</Name><EMail>a@x</EMail></Row>.
                    xmlOut.WriteAttributeString("rid", rowId)
                    ' Fields are split on commas outside quotes. A data line with more fields
                    ' than the header throws at GetValue and ends in the format message.
                    fields = util.controlManipulation.splitCsvLine(line)
                    Dim name As String
                    ' The loop runs over the data line's fields, not the headers: a line with
                    ' fewer fields writes fewer elements, and fillDataGrid then shows the missing
                    ' ones as empty cells.
                    For intCtr2 As Integer = 0 To fields.Length - 1
                        ' Element names are the header text with spaces and double quotes removed,
                        ' so "First Name" becomes FirstName.
                        name = headers.GetValue(intCtr2).ToString.Replace(" ", "")
                        xmlOut.WriteElementString(name.Replace("""", ""), fields.GetValue(intCtr2))
                    Next
                    xmlOut.WriteEndElement()
                    rowId += 1
                End If
            Loop While Not Me.readerCSV.EndOfStream

            'Ends our document
            xmlOut.WriteEndElement()
            xmlOut.WriteEndDocument()
            xmlOut.Close()
            Me.readerCSV.Dispose()
            write.Close()
        Catch ex As Exception
            ' Errors end here with a message; callers still go on to fillDataGrid, which reads
            ' whatever XML file is at that path.
            MsgBox("CSV File Is Not In Correct Format")
        Finally
            ' Closed on every path, so neither file stays locked.
            If xmlOut IsNot Nothing Then xmlOut.Close()
            If Me.readerCSV IsNot Nothing Then Me.readerCSV.Dispose()
        End Try

    End Sub

    Private Sub fillDataGrid()
        ' ReadXml infers the tables, and table 0 is taken as the data, one table row per Row
        ' element.
        Dim ds As New DataSet
        Try
            ds.ReadXml(util.controlManipulation.defaultDataPath & Path.GetFileNameWithoutExtension(Me.csvPath) & ".xml")
            ' Clearing the columns also empties the rows, so the rows added below start from 0.
            ' No current cell is left for Mono to leave on a row already gone.
            DataGridView1.CurrentCell = Nothing
            DataGridView1.Columns.Clear()
            ' One grid column for each table column but the last: a table with n columns gives n -
            ' 1 grid columns.
            For i As Integer = 0 To ds.Tables.Item(0).Columns.Count - 2
                DataGridView1.Columns.Add("Column" & i + 1, "Column" & i + 1)
            Next

            ' Runs Count + 1 times, the extra row being header row 0; for two data rows the grid
            ' gets rows 0 to 2.
            For i As Integer = 0 To ds.Tables.Item(0).Rows.Count
                Me.DataGridView1.Rows.Add()
            Next

            For i As Integer = 0 To ds.Tables.Item(0).Columns.Count - 2
                ' Row 0 takes the table's column names, which are the element names writeXML built
                ' from the headers.
                Me.DataGridView1.Rows(0).Cells(i).Value = ds.Tables.Item(0).Columns.Item(i).ColumnName
                Me.DataGridView1.Rows(0).Cells(i).Style = Me.headerStyle
                ' This second assignment replaces headerStyle, so the header cells end with the
                ' column header style.
                DataGridView1.Rows(0).Cells(i).Style = DataGridView1.ColumnHeadersDefaultCellStyle
            Next

            For i As Integer = 0 To ds.Tables.Item(0).Rows.Count - 1
                For j As Integer = 0 To ds.Tables.Item(0).Columns.Count - 2
                    ' Table row i goes into grid row i + 1, below the header row; DBNull values
                    ' show as empty text.
                    Me.DataGridView1.Rows(i + 1).Cells(j).Value = ds.Tables.Item(0).Rows.Item(i).Item(j).ToString
                Next
            Next
            ' The cell Mono put in edit mode as the rows were added shows its value, not "".
            DataGridView1.RefreshEdit()

        Catch ex As Exception
            ' Any failure, such as an XML file that can't be read, shows this message and leaves
            ' the grid as far as it got.
            MsgBox("CSV File Is Not In Correct Format")
        End Try
    End Sub
    ''' <summary>
    ''' Writes every grid row as one line, joining the cells' formatted values with
    ''' strDelimiterType.
    ''' </summary>
    Private Sub subExportDGVToCSV(ByVal strExportFileName As String, ByVal DataGridView1 As DataGridView, Optional ByVal blnWriteColumnHeaderNames As Boolean = False, Optional ByVal strDelimiterType As String = ",")
        Try
            ' UTF-8 with its byte order mark, so that the readers that take ANSI by default know it.
            Dim myStream As New StreamWriter(strExportFileName, False, New System.Text.UTF8Encoding(True))
            Dim strDel As String = strDelimiterType
            Dim intMax As Integer = DataGridView1.Columns.Count - 1
            Dim strValues As String = ""
            'THIS PIECE WILL WRITE OUT COLUMN HEADER NAMES
            If blnWriteColumnHeaderNames Then
                For i As Integer = 0 To intMax
                    strValues += Replace(DataGridView1.Columns(i).Name, strDel, "") & IIf(i < intMax, strDel, "")
                Next
                myStream.WriteLine(strValues)
            End If
            'THIS PIECE WILL WRITE OUT ROWDATA
            For j As Integer = 0 To DataGridView1.Rows.Count - 1
                strValues = ""
                For i As Integer = 0 To intMax
                    ' Delimiter characters are removed from each value instead of being quoted, so
                    ' a cell "Smith, J" is written as "Smith J" and each line keeps one field per
                    ' column.
                    strValues += Replace(DataGridView1.Rows(j).Cells(i).FormattedValue, strDel, "") & IIf(i < intMax, strDel, "")
                Next
                myStream.WriteLine(strValues)
            Next
            myStream.Close() : myStream.Dispose()
        Catch ex As Exception
            ' The error is only shown, so lblSaveCSv_Click cannot tell a failed save from a good
            ' one.
            MsgBox("CSV file could not be saved: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Checks the header row and the email data, showing a message and returning False on the first
    ''' problem; True only when every check passes.
    ''' </summary>
    Protected Function validateCSV() As Boolean
        Dim hasName As Boolean = False
        Dim hasEmail As Boolean = False
        Dim arrColText As New ArrayList

        ' An exception anywhere below ends the function with its default result False and no
        ' message, so the save does not happen.
        Try
            ' Selecting every row-0 cell puts all header cells in SelectedCells; the loop still
            ' checks RowIndex and skips any other selected cell.
            For i As Integer = 0 To DataGridView1.Rows(0).Cells.Count - 1
                DataGridView1.Rows(0).Cells(i).Selected = True
            Next
            For i As Integer = 0 To DataGridView1.SelectedCells.Count - 1
                If DataGridView1.SelectedCells(i).RowIndex = 0 Then
                    ' EditedFormattedValue is used so that a header cell still being edited is
                    ' checked with the text typed into it.
                    If DataGridView1.SelectedCells(i).EditedFormattedValue.ToString = "" Then
                        MsgBox("Column text can not be empty")
                        validateCSV = False
                        Exit Function
                    Else
                        If DataGridView1.SelectedCells(i).EditedFormattedValue.ToString.Contains(" ") Then
                            MsgBox("Column text can not contain spaces")
                            validateCSV = False
                            Exit Function
                        Else
                            ' Duplicates are found by case-sensitive equality, so "Name" and
                            ' "name" both pass this check.
                            If arrColText.Count = 0 Then
                                arrColText.Add(DataGridView1.SelectedCells(i).EditedFormattedValue)
                            ElseIf arrColText.IndexOf(DataGridView1.SelectedCells(i).EditedFormattedValue) = -1 Then
                                arrColText.Add(DataGridView1.SelectedCells(i).EditedFormattedValue)
                            Else
                                MsgBox("Duplicate column text is not allowed")
                                validateCSV = False
                                Exit Function
                            End If
                            ' IsNumeric rejects names such as "12" or "3.5" that parse as numbers.
                            If IsNumeric(DataGridView1.SelectedCells(i).EditedFormattedValue) Then
                                MsgBox("Numeric column text not allowed")
                                validateCSV = False
                                Exit Function
                            ElseIf DataGridView1.SelectedCells(i).EditedFormattedValue.ToString.Contains(" ") Then
                                MsgBox("Blank space in column text not allowed")
                                validateCSV = False
                                Exit Function
                            ElseIf DataGridView1.SelectedCells(i).EditedFormattedValue.ToString.Contains("'") Or DataGridView1.SelectedCells(i).EditedFormattedValue.ToString.Contains("?") Or DataGridView1.SelectedCells(i).EditedFormattedValue.ToString.Contains("/") Or DataGridView1.SelectedCells(i).EditedFormattedValue.ToString.Contains(".") Or DataGridView1.SelectedCells(i).EditedFormattedValue.ToString.Contains("#") Or DataGridView1.SelectedCells(i).EditedFormattedValue.ToString.Contains("@") Or DataGridView1.SelectedCells(i).EditedFormattedValue.ToString.Contains("$") Or DataGridView1.SelectedCells(i).EditedFormattedValue.ToString.Contains("[") Or DataGridView1.SelectedCells(i).EditedFormattedValue.ToString.Contains("[") Or DataGridView1.SelectedCells(i).EditedFormattedValue.ToString.Contains("(") Or DataGridView1.SelectedCells(i).EditedFormattedValue.ToString.Contains("}") Or DataGridView1.SelectedCells(i).EditedFormattedValue.ToString.Contains("{") Or DataGridView1.SelectedCells(i).EditedFormattedValue.ToString.Contains(")") Then
                                MsgBox("Special characters are not allowed in column text")
                                validateCSV = False
                                Exit Function
                            ElseIf DataGridView1.SelectedCells(i).EditedFormattedValue.ToString.ToLower = "Name".ToLower And hasName = False Then
                                hasName = True
                            ElseIf DataGridView1.SelectedCells(i).EditedFormattedValue.ToString.ToLower.Contains("EMail".ToLower) And hasEmail = False Then
                                hasEmail = True
                                ' Every data row's cell in that column must contain "@": with rows
                                ' "a@x" and "b", the second fails and the save stops.
                                For j As Integer = 1 To DataGridView1.Rows.Count - 1
                                    DataGridView1.Refresh()
                                    If DataGridView1.Rows(j).Cells(DataGridView1.SelectedCells(i).ColumnIndex).FormattedValue IsNot Nothing Then
                                        If DataGridView1.Rows(j).Cells(DataGridView1.SelectedCells(i).ColumnIndex).FormattedValue.ToString.ToLower.Contains("@") Then

                                        Else
                                            MsgBox("Invalid value for the Email Field")
                                            validateCSV = False
                                            Exit Function
                                        End If
                                    Else
                                        MsgBox("Invalid value for the Email Field")
                                        DataGridView1.Rows(j).Cells(i).Selected = True
                                        validateCSV = False
                                        Exit Function
                                    End If
                                Next

                            End If

                        End If

                    End If

                End If
            Next
            For i As Integer = 0 To DataGridView1.Rows.Count - 1
                DataGridView1.Rows(i).Selected = False
            Next
            ' One row means only the header row exists, because the grid keeps no new-row.
            If DataGridView1.Rows.Count = 1 Then
                MsgBox("Please add minimum one row")
                validateCSV = False

            ElseIf Not hasName Then
                MsgBox("Please enter a column with  text 'Name'")
                validateCSV = False

            ElseIf Not hasEmail Then
                MsgBox("Please enter a column with  text 'EMail'")
                validateCSV = False
            Else
                validateCSV = True
            End If

        Catch ex As Exception

        End Try
    End Function

End Class
