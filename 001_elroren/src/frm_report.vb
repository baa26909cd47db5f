' Records rows in DataFiles\report.xml under the application folder and shows them by month and
' year. write_report appends one row element with Name, ID, Project, Date, Month and Year
' children. load_report reads the file into a DataSet, filters it by the two combo boxes and binds
' the result to the grid. The delete button removes every row of the chosen month and year from
' the XML and reloads the grid. Each of these logs exceptions through UpdateLogFile instead of
' raising them.
Imports System.Xml

Partial Public Class frm_report


    ''' <summary>
    ''' The file must already exist with a Report root; otherwise Load or the AppendChild on the
    ''' missing node fails, the error is only logged, and the file is left unchanged because Save is
    ''' never reached.
    ''' </summary>
    Public Sub write_report(ByVal name As String, ByVal id As String, ByVal docname As String)
        Dim report As XmlDocument = New XmlDocument()
        Try
            report.Load(AppDomain.CurrentDomain.BaseDirectory & "DataFiles\report.xml")
            Dim _reportNode As XmlNode = report.SelectSingleNode("/Report")
            Dim _row As XmlElement = report.CreateElement("row")
            ' The id is one more than the last row's, so it stays unique after rows are deleted.
            _row.SetAttribute("id", util.controlManipulation.nextRowId(_reportNode))
            Dim _Name As XmlElement = report.CreateElement("Name")
            _Name.InnerText = name
            Dim _ID As XmlElement = report.CreateElement("ID")
            _ID.InnerText = id
            Dim _project As XmlElement = report.CreateElement("Project")
            _project.InnerText = docname
            Dim _date As XmlElement = report.CreateElement("Date")
            _date.InnerText = Now.Date()
            ' Month and Year are stored as plain numbers, for example 3 for March, because
            ' load_report and the delete button compare them with cmb_month.SelectedIndex + 1.
            Dim _month As XmlElement = report.CreateElement("Month")
            _month.InnerText = Now.Date.Month()
            Dim _year As XmlElement = report.CreateElement("Year")
            _year.InnerText = Now.Date.Year()
            ' The children go in this fixed order because the delete button reads Month and Year
            ' by position, as child 4 and child 5.
            _reportNode.AppendChild(_row)
            _row.AppendChild(_Name)
            _row.AppendChild(_ID)
            _row.AppendChild(_project)
            _row.AppendChild(_date)
            _row.AppendChild(_month)
            _row.AppendChild(_year)
            report.Save(AppDomain.CurrentDomain.BaseDirectory & "DataFiles\report.xml")

        Catch ex As Exception
            util.controlManipulation.UpdateLogFile("", "", ex.ToString)
        End Try


    End Sub
    Public Sub load_report()

        Dim ds As DataSet = New DataSet()
        ' The combo index is zero-based, so index 2 (Mar) becomes "3" to match the stored Month.
        Dim month As String = cmb_month.SelectedIndex + 1
        Try

            ds.ReadXml(AppDomain.CurrentDomain.BaseDirectory & "DataFiles\report.xml")
            If ds.Tables.Count > 0 Then

                ds.Tables(0).Columns("id").ColumnMapping = System.Data.MappingType.Hidden
                ' With month 3 the filter reads " Month=3 and Year=" followed by the selected
                ' year, so only that period's rows stay in the view.
                ds.Tables(0).DefaultView.RowFilter = " Month=" + month + " and Year=" & cmb_year.SelectedItem

                ' The key is the row's id, so Month and Year can be removed below.
                Dim key(0) As DataColumn
                key(0) = ds.Tables(0).Columns("id")
                ds.Tables(0).PrimaryKey = key
                ds.Tables(0).Columns.Remove("Month")
                ds.Tables(0).Columns.Remove("Year")
                ' The grid binds to the filtered DefaultView, not to the whole table.
                dgv_report.DataSource = ds.Tables(0).DefaultView
            Else
                ' When the XML yields no table, the grid is cleared rather than keeping the
                ' previous period's rows.
                dgv_report.DataSource = Nothing
            End If
            ds.Dispose()

        Catch ex As Exception
            util.controlManipulation.UpdateLogFile("", "", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Fills Jan to Dec at indices 0 to 11 and selects the current month; setting SelectedIndex
    ''' raises SelectedIndexChanged, which reloads the report.
    ''' </summary>
    Public Sub load_monthlist()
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
    ''' <summary>
    ''' Offers the 21 years from ten before to ten after the current one as Integer items and
    ''' selects the current year, which also triggers load_report.
    ''' </summary>
    Public Sub load_yearlist()
        Dim i As Integer
        For i = DateTime.Now.Year - 10 To DateTime.Now.Year + 10
            cmb_year.Items.Add(i)
        Next
        cmb_year.SelectedItem = Now.Date.Year

    End Sub

    ''' <summary>
    ''' The year list is filled before the month list so that a year is already selected when the
    ''' month selection fires load_report; the last call loads the grid for the default period.
    ''' </summary>
    Private Sub frm_report_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        load_yearlist()
        load_monthlist()

        load_report()
    End Sub

    Private Sub cmb_month_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_month.SelectedIndexChanged
        load_report()
    End Sub

    Private Sub cmb_year_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_year.SelectedIndexChanged
        load_report()
    End Sub

    Private Sub btn_delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_delete.Click
        Dim month As String = cmb_month.SelectedIndex + 1
        Dim doc As New XmlDocument
        Dim ds As DataSet = New DataSet()
        Try
            ' The file is read twice: the DataSet only checks that the chosen period has rows,
            ' while the XmlDocument is what gets edited and saved.
            ds.ReadXml(AppDomain.CurrentDomain.BaseDirectory & "DataFiles\report.xml")
            doc.Load(AppDomain.CurrentDomain.BaseDirectory & "DataFiles\report.xml")

            Dim nodes As XmlNodeList = doc.SelectNodes("/Report/row")

            If ds.Tables.Count = 0 Then
                MessageBox.Show("Records Does't Exist")
                Exit Sub
            End If

            ds.Tables(0).DefaultView.RowFilter = " Month=" + month + " and Year=" & cmb_year.SelectedItem

            If ds.Tables(0).DefaultView.Count = 0 Then
                MessageBox.Show("Records Does't Exist")
                Exit Sub
            End If

            For i As Integer = 0 To nodes.Count - 1
                ' Child 4 and child 5 are Month and Year in the order write_report appends them; a
                ' row with its children in another order would be compared on the wrong fields.
                If (nodes(i).ChildNodes(4).InnerText = month And nodes(i).ChildNodes(5).InnerText = cmb_year.SelectedItem) Then
                    nodes(i).RemoveAll()
                    nodes(i).ParentNode.RemoveChild(nodes(i))
                End If
            Next
            ' Saving rewrites the whole file, then load_report shows the now emptied period.
            doc.Save(AppDomain.CurrentDomain.BaseDirectory & "DataFiles\report.xml")
            ds.Dispose()
            load_report()
            Threading.Thread.Sleep(10)
            MessageBox.Show("Record deleted successfully")

        Catch ex As Exception
            util.controlManipulation.UpdateLogFile("", "", ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Reads groupinfo.xml with no error handling, so a missing or malformed file raises to the
    ''' caller.
    ''' </summary>
    Public Function read_dataset() As DataSet
        Dim ds As New DataSet()
        ds.ReadXml(AppDomain.CurrentDomain.BaseDirectory & "DataFiles\groupinfo.xml")
        Return ds
    End Function
    Private Sub dgv_report_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgv_report.MouseDown
    End Sub

    Private Sub dgv_report_Navigate(ByVal sender As Object, ByVal ne As System.Windows.Forms.NavigateEventArgs) Handles dgv_report.Navigate

    End Sub
End Class
