Imports System.Xml
Imports elroren.util

''' <summary>
''' Report screen; every action reloads the report file from disk, so the grid reflects the file as
''' last saved.
''' </summary>
Public Class frm_filereport

    ' Variable declaration and initialization
    Dim isLoading As Boolean = False

    ' This function used to display report in datagridview according to selected month and year in combo box.
    Public Sub display_report()

        ' Declaration of variables
        Dim doc As XmlDocument
        doc = New XmlDocument
        Dim currentnode As XmlNode
        Dim nameCol As DataGridViewTextBoxColumn
        Dim keyCol As DataGridViewTextBoxColumn
        Dim dateCol As DataGridViewTextBoxColumn
        Dim timeCol As DataGridViewTextBoxColumn
        Dim detailsCol As DataGridViewLinkColumn
        Dim srNoCol As DataGridViewTextBoxColumn
        nameCol = New DataGridViewTextBoxColumn
        keyCol = New DataGridViewTextBoxColumn
        dateCol = New DataGridViewTextBoxColumn
        timeCol = New DataGridViewTextBoxColumn
        detailsCol = New DataGridViewLinkColumn
        srNoCol = New DataGridViewTextBoxColumn
        Dim headerCreated As Boolean = False
        Try
            ' Clears a datagridview
            dgvReport.Columns.Clear()

            ' load xml file 
            doc.Load(AppDomain.CurrentDomain.BaseDirectory + "DataFiles\file_report.xml")

            ' Loop used to check for records in xml file
            For i As Integer = 0 To doc.DocumentElement.ChildNodes.Count - 1
                ' Month and year text are compared as numbers, so "03" matches March.
                ' SelectedIndex 0 (Jan) stands for month 1.
                currentnode = doc.DocumentElement.ChildNodes(i)
                ' Condition used to check whether month and year is same as selected month and year
                If currentnode.SelectSingleNode("Month").InnerText = cmb_month.SelectedIndex + 1 And currentnode.SelectSingleNode("Year").InnerText = cmb_year.SelectedItem Then

                    ' Condition to check whether records found or not
                    If headerCreated = False Then
                        ' Assign datagridtextbox as grid
                        dgvReport.Columns.Add(srNoCol)
                        ' Order matters: index 4 is the Details link and index 5 the hidden key,
                        ' both read by dgvReport_CellContentClick. Columns exist only once a match
                        ' is found.
                        dgvReport.Columns.Add(nameCol)
                        dgvReport.Columns.Add(dateCol)
                        dgvReport.Columns.Add(timeCol)
                        dgvReport.Columns.Add(detailsCol)
                        dgvReport.Columns.Add(keyCol)
                        dgvReport.Columns(0).HeaderText = "Sr.No" 'Name the first column as Sr.No
                        dgvReport.Columns(1).HeaderText = "Document Name" 'Name the second column as Document Name
                        dgvReport.Columns(2).HeaderText = "Creation Date(dd\mm\yyyy)" 'Name the third column as Creation Date(dd\mm\yyyy)
                        dgvReport.Columns(3).HeaderText = "Creation Time(hh:mm)" ' Name the fourth column as Creation Time(hh:mm)
                        dgvReport.Columns(4).HeaderText = "Details" ' Name the fifth column as Details

                        dgvReport.Columns(0).ReadOnly = True ' For only reading access
                        dgvReport.Columns(0).Width = 30 ' width of datagridview column
                        dgvReport.Columns(1).ReadOnly = True ' For only reading access
                        dgvReport.Columns(2).ReadOnly = True ' For only reading access
                        dgvReport.Columns(3).ReadOnly = True ' For only reading access
                        dgvReport.Columns(4).Width = 40 ' width of datagridview column
                        dgvReport.Columns(5).Visible = False ' For invisible access
                        ' Set here so later matches reuse these columns and the empty-result
                        ' message is skipped.
                        headerCreated = True
                        'Assign SortMode Not Sortable loop
                        For j As Integer = 0 To dgvReport.Columns.Count - 1
                            dgvReport.Columns.Item(j).SortMode = DataGridViewColumnSortMode.NotSortable
                        Next

                    End If
                    'Add rows to datagridview
                    dgvReport.Rows.Add()

                    'Assign values to datagridview cell
                    dgvReport.Rows(dgvReport.Rows.Count() - 1).Cells(0).Value = dgvReport.Rows.Count()
                    dgvReport.Rows(dgvReport.Rows.Count() - 1).Cells(1).Value = currentnode.SelectSingleNode("Name").InnerText
                    dgvReport.Rows(dgvReport.Rows.Count() - 1).Cells(2).Value = currentnode.SelectSingleNode("Date").InnerText
                    dgvReport.Rows(dgvReport.Rows.Count() - 1).Cells(3).Value = currentnode.SelectSingleNode("Time").InnerText
                    dgvReport.Rows(dgvReport.Rows.Count() - 1).Cells(4).Value = "Detail"
                    ' The hidden column keeps the entry's first attribute, the key used to find
                    ' this entry again when Details is clicked.
                    dgvReport.Rows(dgvReport.Rows.Count() - 1).Cells(5).Value = doc.DocumentElement.ChildNodes(i).Attributes(0).InnerText
                End If
            Next

            ' Condition used to check if there is any error
            If isLoading = False Then
                ' Condition to check whether record found or not
                If headerCreated = False Then
                    ' Shown only when nothing matched and the form is not loading; a delete that
                    ' empties the month also ends here before its success message.
                    MsgBox("No records found")
                End If
            End If
            doc = Nothing
        Catch ex As Exception
            ' Assign headerCreated to true
            headerCreated = True
            'Insert error details to log
            Call controlManipulation.UpdateLogFile("", "", ex.ToString)
        Finally
        End Try
    End Sub

    ' This functionis used to load month list in month combobox 
    Public Sub load_monthlist()
        ' Clear month combobox
        cmb_month.Items.Clear()
        ' Insert month in combobox
        cmb_month.Items.Insert(0, "Jan")
        ' Insert order must follow the calendar, since SelectedIndex + 1 is taken as the month
        ' number.
        cmb_month.Items.Insert(1, "Feb")
        cmb_month.Items.Insert(2, "Mar")
        cmb_month.Items.Insert(3, "Apr")
        cmb_month.Items.Insert(4, "May")
        cmb_month.Items.Insert(5, "Jun")
        cmb_month.Items.Insert(6, "Jul")
        cmb_month.Items.Insert(7, "Aug")
        cmb_month.Items.Insert(8, "Sep")
        cmb_month.Items.Insert(9, "Oct")
        cmb_month.Items.Insert(10, "Nov")
        cmb_month.Items.Insert(11, "Dec")
        ' Select month
        cmb_month.SelectedIndex = Now.Date.Month - 1
    End Sub

    ' This function used to load year in year combobox
    Public Sub load_yearlist()
        Try
            'Insert year in combobox
            For i As Integer = Date.Now.Year - 10 To DateTime.Now.Year + 10
                ' Twenty-one years, from ten before to ten after the current one. The items are
                ' Integers so the SelectedItem assignment below finds the current year.
                cmb_year.Items.Add(i)
            Next
            ' select year
            cmb_year.SelectedItem = Now.Date.Year
        Catch ex As Exception
        End Try
    End Sub

    ' Defines frm_filereport Form Load process
    Private Sub frm_filereport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Filling the combo boxes fires their change handlers and so display_report. This flag
        ' keeps "No records found" from showing during startup, when the year is selected before
        ' any month exists.
        isLoading = True
        ' Load year
        load_yearlist()
        'Load month
        load_monthlist()
        isLoading = False
    End Sub

    ' Change month
    Private Sub cmb_month_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_month.SelectedIndexChanged
        ' With no month selected, no report is drawn.
        If cmb_month.SelectedIndex = -1 Then
        Else
            display_report()
        End If
    End Sub

    ' Change year
    Private Sub cmb_year_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_year.SelectedIndexChanged
        If cmb_year.SelectedIndex = -1 Then
        Else
            display_report()
        End If
    End Sub

    ' Defines delete button click
    Private Sub btn_delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_delete.Click
        delete_record()
    End Sub

    ' This function used to delete particullar month and year report
    Public Sub delete_record()
        ' Declaration of variables
        Dim doc As XmlDocument
        doc = New XmlDocument
        Dim currentnodes As XmlNodeList
        Try
            ' load xml file
            doc.Load(AppDomain.CurrentDomain.BaseDirectory + "DataFiles\file_report.xml")
            If doc.DocumentElement.ChildNodes.Count > 0 Then
                ' Only "row" children of a "Report" root are taken here, while display_report
                ' reads every child of the root.
                currentnodes = doc.SelectNodes("/Report/row")
                ' Loop used to delete report of particullar month and year
                For i As Integer = 0 To currentnodes.Count - 1
                    If currentnodes.Item(i).SelectSingleNode("Month").InnerText = cmb_month.SelectedIndex + 1 And currentnodes.Item(i).SelectSingleNode("Year").InnerText = cmb_year.SelectedItem Then
                        ' Empties the entry's attributes and content, then detaches the entry from
                        ' the root.
                        currentnodes.Item(i).RemoveAll()
                        doc.DocumentElement.RemoveChild(currentnodes.Item(i))
                    End If
                Next
            Else
                ' Shown only when the root has no children at all; a month with no entries is
                ' still saved and reported as deleted.
                MessageBox.Show("Records Does't Exist")
                Exit Sub
            End If
            ' save file
            doc.Save(AppDomain.CurrentDomain.BaseDirectory + "DataFiles\file_report.xml")
            doc = Nothing
            ' displays report according to selected month and year of combobox
            display_report()
            ' Reached only if load, save and refresh all succeeded; an exception goes to the log
            ' instead, with no message.
            MessageBox.Show("Record deleted successfully")
        Catch ex As Exception
            'Insert error details to log
            Call controlManipulation.UpdateLogFile("", "", ex.ToString)
        End Try
    End Sub

    ' Defines dgvreport cell content click
    Private Sub dgvReport_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvReport.CellContentClick
        Try
            ' Condition to match column index
            If e.ColumnIndex = 4 Then
                ' Declaration of variables
                Dim filesFound As Boolean = False
                Dim doc As XmlDocument
                doc = New XmlDocument
                Dim currentnode As XmlNode

                ' load xml file
                doc.Load(AppDomain.CurrentDomain.BaseDirectory + "DataFiles\file_report.xml")

                ' Loop used to retrieve value of selected row in detail column
                For i As Integer = 0 To doc.DocumentElement.ChildNodes.Count - 1
                    ' Matches the hidden key in column 5 against each entry's first attribute. If
                    ' several entries share a key, each rebuilds the grid and only the last one's
                    ' files remain.
                    If dgvReport.Rows(e.RowIndex).Cells(5).Value = doc.DocumentElement.ChildNodes(i).Attributes(0).InnerText Then
                        'Create grid 
                        elroren.frm_details.CreateGrid()
                        currentnode = doc.DocumentElement.ChildNodes(i)
                        ' Loop used to assign value to datagridview
                        For j As Integer = 0 To currentnode.SelectSingleNode("Files").ChildNodes.Count - 1
                            filesFound = True
                            ' Rows(j) relies on CreateGrid having emptied the grid, so row j is
                            ' the one just added.
                            elroren.frm_details.gridDetails.Rows.Add()
                            elroren.frm_details.gridDetails.Rows(j).Cells(0).Value = currentnode.SelectSingleNode("Files").ChildNodes(j).InnerText
                        Next
                    End If
                Next

                ' Condition to match whether filesFound is true or false
                If filesFound = True Then
                    ' The dialog opens only when the entry has at least one child under "Files".
                    elroren.frm_details.ShowDialog()
                Else
                    MsgBox("There is no details")
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub
End Class
