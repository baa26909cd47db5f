' Shows a monthly report of sent-mail entries kept in an XML file under the application's
' DataFiles folder, opens the list of mails for one entry in a details dialog, and deletes every
' entry for a chosen month and year. The month and year combo boxes drive everything: changing
' either one rebuilds the grid through display_report. delete_record filters by the same
' selection, saves the file and then redraws the grid. Each grid row keeps its element's first
' attribute in a hidden seventh column, so the Details link can find that XML element again.
Imports System.Xml
Public Class frm_mailreport

    ''' <summary>
    ''' Set only while the Load handler fills the combo boxes, whose selection changes already call
    ''' display_report; it hides the "No records found" prompt during that startup pass.
    ''' </summary>
    Dim isLoading As Boolean = False

    ''' <summary>
    ''' Rebuilds the grid on each call by clearing its columns and rereading the file. Each
    ''' top-level element whose Month equals the selected index plus one and whose Year equals the
    ''' selected year becomes a row. For example, "Mar" (index 2) with 2023 matches Month 3 and Year
    ''' 2023.
    ''' </summary>
    Public Sub display_report()
        Dim doc As New XmlDocument
        Dim childnode As XmlNode
        Dim sno, sname, contenttype, Mdate, Mtime, rowId As New DataGridViewTextBoxColumn
        Dim detailsColumn As New DataGridViewLinkColumn
        ' Also serves as the "any match found" flag checked after the loop.
        Dim headerCreated As Boolean = False
        Try
            dgvReport.Columns.Clear()
            ' With no resolver, loading does not fetch external resources such as DTDs.
            doc.XmlResolver = Nothing
            doc.Load(AppDomain.CurrentDomain.BaseDirectory & "DataFiles\mail_report.xml")
            For i As Integer = 0 To doc.DocumentElement.ChildNodes.Count - 1

                childnode = doc.DocumentElement.ChildNodes(i)
                If childnode.SelectSingleNode("Month").InnerText = cmb_month.SelectedIndex + 1 And childnode.SelectSingleNode("Year").InnerText = cmb_year.SelectedItem Then
                    ' Columns are added only on the first match, so a month with no entries leaves
                    ' the grid with no columns.
                    If headerCreated = False Then
                        dgvReport.Columns.Add(sno)
                        dgvReport.Columns.Add(sname)
                        dgvReport.Columns.Add(contenttype)
                        dgvReport.Columns.Add(Mdate)
                        dgvReport.Columns.Add(Mtime)
                        dgvReport.Columns.Add(detailsColumn)
                        ' Column 6 is hidden and holds the element's first attribute, which the
                        ' Details click handler matches on.
                        dgvReport.Columns.Add(rowId)
                        dgvReport.Columns(0).HeaderText = "Sr.No"
                        dgvReport.Columns(1).HeaderText = "Sender Name"
                        dgvReport.Columns(2).HeaderText = "Mail Content Type"
                        dgvReport.Columns(3).HeaderText = "Mail Sending Date(dd\mm\yyy)"
                        dgvReport.Columns(4).HeaderText = "Mail Sending Time(hh:mm)"
                        dgvReport.Columns(5).HeaderText = "Details"
                        dgvReport.Columns(0).ReadOnly = True
                        dgvReport.Columns(0).Width = 30
                        dgvReport.Columns(1).ReadOnly = True
                        dgvReport.Columns(2).ReadOnly = True
                        dgvReport.Columns(3).ReadOnly = True
                        dgvReport.Columns(4).ReadOnly = True
                        dgvReport.Columns(5).Width = 40
                        dgvReport.Columns(6).Visible = False
                        headerCreated = True
                        For ind As Integer = 0 To dgvReport.Columns.Count - 1
                            dgvReport.Columns(ind).SortMode = DataGridViewColumnSortMode.NotSortable
                        Next
                    End If
                    dgvReport.Rows.Add()
                    ' Read right after Rows.Add, so serial numbers run 1, 2, 3 in file order.
                    dgvReport.Rows(dgvReport.Rows.Count - 1).Cells(0).Value = dgvReport.Rows.Count
                    dgvReport.Rows(dgvReport.Rows.Count - 1).Cells(1).Value = childnode.SelectSingleNode("Name").InnerText
                    dgvReport.Rows(dgvReport.Rows.Count - 1).Cells(2).Value = childnode.SelectSingleNode("Type").InnerText
                    dgvReport.Rows(dgvReport.Rows.Count - 1).Cells(3).Value = childnode.SelectSingleNode("Date").InnerText
                    dgvReport.Rows(dgvReport.Rows.Count - 1).Cells(4).Value = childnode.SelectSingleNode("Time").InnerText
                    dgvReport.Rows(dgvReport.Rows.Count - 1).Cells(5).Value = "Detail"
                    ' Attributes(0) goes by position, so the identifying value has to be the
                    ' element's first attribute.
                    dgvReport.Rows(dgvReport.Rows.Count - 1).Cells(6).Value = doc.DocumentElement.ChildNodes(i).Attributes(0).InnerText
                End If
            Next i
            If isLoading = False Then
                If headerCreated = False Then
                    MsgBox("No records found")
                End If
            End If
            doc = Nothing
        Catch ex As Exception
            headerCreated = True
            ' Errors are written to the log rather than shown, so a missing file or a malformed
            ' element leaves the grid without any prompt.
            util.controlManipulation.UpdateLogFile("", "", ex.ToString)
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Items follow calendar order so that index plus one is the month number compared in
    ''' display_report and delete_record. Selecting the current month raises SelectedIndexChanged
    ''' and so draws a report.
    ''' </summary>
    Public Sub load_monthlist()
        cmb_month.Items.Clear()
        cmb_month.Items.Insert(0, "Jan")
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
        cmb_month.SelectedIndex = Now.Date.Month - 1
    End Sub

    Public Sub load_yearlist()
        Try
            cmb_year.Items.Clear()
            Dim i As Integer
            ' Ten years on either side of the current year, 21 items in all, added as Integers so
            ' that setting SelectedItem to the current year finds a match.
            For i = System.DateTime.Now.Year - 10 To System.DateTime.Now.Year + 10 Step 1
                cmb_year.Items.Add(i)
            Next
            cmb_year.SelectedItem = Now.Date.Year
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Acts only on column 5, the Details link. It scans every element for the one whose first
    ''' attribute equals the row's hidden id. It then calls frm_details.CreateMailGrid and adds one
    ''' gridDetails row per child of Mails: the child's first attribute goes in cell 0 and its text
    ''' in cell 1.
    ''' </summary>
    Private Sub dgvReport_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvReport.CellContentClick
        Dim mailsFound As Boolean
        Try

            mailsFound = False
            If e.ColumnIndex = 5 Then
                Dim doc As New XmlDocument
                doc.XmlResolver = Nothing
                doc.Load(AppDomain.CurrentDomain.BaseDirectory & "DataFiles\mail_report.xml")
                For i As Integer = 0 To doc.DocumentElement.ChildNodes.Count - 1
                    If dgvReport.Rows(e.RowIndex).Cells(6).Value = doc.DocumentElement.ChildNodes(i).Attributes(0).InnerText Then
                        frm_details.CreateMailGrid()
                        Dim childnode As XmlNode = doc.DocumentElement.ChildNodes(i)
                        For j As Integer = 0 To childnode.SelectSingleNode("Mails").ChildNodes.Count - 1
                            mailsFound = True
                            frm_details.gridDetails.Rows.Add()
                            frm_details.gridDetails.Rows(j).Cells(0).Value = childnode.SelectSingleNode("Mails").ChildNodes(j).Attributes(0).InnerText
                            frm_details.gridDetails.Rows(j).Cells(1).Value = childnode.SelectSingleNode("Mails").ChildNodes(j).InnerText
                        Next
                    End If
                Next i
                ' mailsFound is set only when a matching entry has at least one mail child.
                If mailsFound = True Then
                    ' Shown modally, so this handler waits until the details form closes.
                    frm_details.ShowDialog()
                Else
                    MsgBox("There is no details")
                End If

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' isLoading brackets both loaders so the startup report never raises the empty-result message.
    ''' </summary>
    Private Sub frm_mailreport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        isLoading = True
        load_yearlist()
        load_monthlist()
        isLoading = False

    End Sub

    Private Sub cmb_month_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_month.SelectedIndexChanged
        ' Skips the event while nothing is selected, as happens while the item list is empty.
        If cmb_month.SelectedIndex <> -1 Then
            display_report()

        End If
    End Sub

    Private Sub cmb_year_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_year.SelectedIndexChanged
        If cmb_year.SelectedIndex <> -1 Then
            display_report()
        End If
    End Sub

    Private Sub btn_delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_delete.Click
        delete_record()
    End Sub

    ''' <summary>
    ''' Removes every /Report/row element whose Month and Year match the current selection, saves
    ''' the file and redraws the grid. An empty root shows a message and returns before saving.
    ''' </summary>
    Public Sub delete_record()
        Dim doc As New XmlDocument
        Dim nodes As XmlNodeList
        Try
            doc.XmlResolver = Nothing
            doc.Load(AppDomain.CurrentDomain.BaseDirectory & "DataFiles\mail_report.xml")
            If doc.DocumentElement.ChildNodes.Count > 0 Then
                nodes = doc.SelectNodes("/Report/row")
                For i As Integer = 0 To nodes.Count - 1
                    If nodes.Item(i).SelectSingleNode("Month").InnerText = cmb_month.SelectedIndex + 1 And nodes.Item(i).SelectSingleNode("Year").InnerText = cmb_year.SelectedItem Then
                        ' Clears the element's children and attributes before detaching it from
                        ' the root.
                        nodes.Item(i).RemoveAll()
                        doc.DocumentElement.RemoveChild(nodes.Item(i))
                    End If
                Next
            Else
                MessageBox.Show("Records Does't Exist")
                Exit Sub
            End If

            ' Saving before display_report means the redraw reads the updated file.
            doc.Save(AppDomain.CurrentDomain.BaseDirectory & "DataFiles\mail_report.xml")
            doc = Nothing
            display_report()
            MessageBox.Show("Record deleted successfully")
        Catch ex As Exception
            util.controlManipulation.UpdateLogFile("", "", ex.ToString)
        End Try
    End Sub
End Class
