''' <summary>
''' Report > Mail Sending Report's delete (JOBS.md P12), and the report and settings forms of the
''' program's DataFiles (report.xml, setting.xml), opened as the program opens them.
''' </summary>
Public Class ReportTests
    ''' <summary>
    ''' Points at the program's own data folder, not a copy, so each test here either restores or
    ''' deletes in its Finally the file it changed.
    ''' </summary>
    Private ReadOnly dataFiles As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "DataFiles")

    ''' <summary>A report row as the program writes it, with the given children.</summary>
    Private Function Row(ByVal id As Integer, ByVal ParamArray children() As String) As String
        ' Children come as name/value pairs, so an odd count indexes past the end; for example,
        ' Row(4, "Name", "Ann") gives <row id="4"><Name>Ann</Name></row>.
        Dim xml As String = "<row id=""" & id & """>"
        For i As Integer = 0 To children.Length - 1 Step 2
            xml &= "<" & children(i) & ">" & children(i + 1) & "</" & children(i) & ">"
        Next
        Return xml & "</row>"
    End Function

    <Fact>
    Public Sub MailReportDeletesTheChosenMonthsRuns()
        Dim file As String = Path.Combine(dataFiles, "mail_report.xml")
        ' The file's exact text is kept so that the Finally can put it back as it was, whatever
        ' the form deleted.
        Dim original As String = IO.File.ReadAllText(file)
        ' The final assertion lists every row of this year, so it relies on the file holding none
        ' of its own for that year.
        Dim year As Integer = Now.Year - 2
        Dim doc As New Xml.XmlDocument
        doc.Load(file)
        ' New ids continue from the present row count; with 5 rows, the runs get ids 5, 6 and 7.
        Dim id As Integer = doc.DocumentElement.ChildNodes.Count
        For Each run As String() In {New String() {"Eve", "2"}, New String() {"Eva", "2"}, New String() {"Max", "3"}}
            ' Eve and Eva run in month 2 and Max in month 3, with the date written as
            ' 01\0<month>\<year>.
            doc.DocumentElement.InnerXml &= Row(id, "Name", run(0), "Date", "01\0" & run(1) & "\" & year, "Month", run(1), "Year", year, "Time", "10:00 AM", "Type", "Invoice")
            id += 1
        Next
        doc.Save(file)
        Dim shown As New List(Of Integer)
        Ui.Messages.Clear()
        Try
            Ui.InForm(Of elroren.frm_mailreport)(Program.Start().MailSendingReportToolStripMenuItem,
                Sub(r)
                    r.cmb_year.SelectedItem = year
                    ' The shown counts {2, 0} expect index 1 to pick month 2, giving the Eve and
                    ' Eva rows.
                    r.cmb_month.SelectedIndex = 1
                    shown.Add(r.dgvReport.Rows.Count)
                    ' Delete is hidden on the form (Visible = False); its handler runs as its click would.
                    Ui.Fire(r, "btn_delete_Click")
                    shown.Add(r.dgvReport.Rows.Count)
                End Sub)
            doc.Load(file)
            ' Selects the Name of every row whose Year child equals the test year; only Max's
            ' month-3 run should be left.
            Dim names As String() = doc.SelectNodes("/Report/row[Year='" & year & "']/Name").Cast(Of Xml.XmlNode)().Select(Function(n) n.InnerText).ToArray()
            Assert.Equal({"No records found", "No records found", "Record deleted successfully"}, Ui.Messages)
            Assert.Equal({2, 0}, shown)
            Assert.Equal({"Max"}, names)
        Finally
            IO.File.WriteAllText(file, original)
        End Try
    End Sub

    <Fact>
    Public Sub ReportShowsTheMonthsRowsAfterAnOlderMonthIsDeleted()
        Dim file As String = Path.Combine(dataFiles, "report.xml")
        ' An old January row two years back, and one of today, so that the delete and the current
        ' month's view touch different rows.
        IO.File.WriteAllText(file, "<?xml version=""1.0"" encoding=""utf-8""?><Report>" &
                             Row(0, "Name", "Old", "ID", "1", "Project", "Letter", "Date", "01/01/" & (Now.Year - 2), "Month", "1", "Year", Now.Year - 2) &
                             Row(1, "Name", "Ann", "ID", "2", "Project", "Letter", "Date", Now.Date, "Month", Now.Month, "Year", Now.Year) & "</Report>")
        Dim names As String() = Nothing
        Ui.Messages.Clear()
        ' Start fixes the app folder's closing "/" and loads the main window before the form reads
        ' report.xml.
        Program.Start()
        Try
            Dim f As New elroren.frm_report
            Ui.Drive(Sub()
                         f.Show()
                         f.cmb_year.SelectedItem = Now.Year - 2
                         f.cmb_month.SelectedIndex = 0
                         ' With the old year and month index 0 chosen, the delete removes only the
                         ' Old row.
                         f.btn_delete.PerformClick()
                         ' A run made after the delete, of this month.
                         f.write_report("Bob", "3", "Letter")
                         f.cmb_year.SelectedItem = Now.Year
                         f.cmb_month.SelectedIndex = Now.Month - 1
                         ' Names are read from the grid's bound DataView, so they reflect the year
                         ' and month filter just chosen.
                         names = CType(f.dgv_report.DataSource, Data.DataView).Cast(Of Data.DataRowView)().Select(Function(v) CStr(v("Name"))).ToArray()
                         f.Close()
                     End Sub)
            Assert.Equal({"Record deleted successfully"}, Ui.Messages)
            Assert.Equal({"Ann", "Bob"}, names)
        Finally
            IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub SettingsSaveTheAddressWhenNoSettingsFileIsThere()
        Dim file As String = Path.Combine(dataFiles, "setting.xml")
        ' Starts with no settings file, so the save has to create it.
        IO.File.Delete(file)
        Program.Start()
        Try
            Dim f As New elroren.frm_settings
            Ui.Drive(Sub()
                         f.Show()
                         f.txt_mailid.Text = "eve@localhost"
                         f.btn_save.PerformClick()
                     End Sub)
            Assert.False(f.Visible)
            Dim ds As New Data.DataSet
            ds.ReadXml(file)
            ' The address lands in the first column of the first row of the saved data.
            Assert.Equal("eve@localhost", ds.Tables(0).Rows(0)(0))
        Finally
            IO.File.Delete(file)
        End Try
    End Sub
End Class
