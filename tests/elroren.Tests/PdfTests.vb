Imports DocumentFormat.OpenXml.Packaging
Imports W = DocumentFormat.OpenXml.Wordprocessing

''' <summary>
''' The main job (JOBS.md P3, P4, P5, P11): a Word template and CSV data chosen on the shown
''' frmOpenTemplate, GeneratePDF writing one PDF per ticked recipient, and the File Generation Report.
''' </summary>
Public Class PdfTests
    ''' <summary>
    ''' All tests share one temp folder, and the tag goes into every file name so that files in
    ''' shared folders such as Temp under the base directory belong to this run.
    ''' </summary>
    Private Shared ReadOnly dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "pdftests-" & Guid.NewGuid().ToString("N"))).FullName
    Private Shared ReadOnly tag As String = Guid.NewGuid().ToString("N").Substring(0, 8)
    Private Shared ReadOnly people As String() = {"Name,Email,City", "Ann Lee,ann@example.com,Oslo", "Bo Tan,bo@example.com,Lima", "Cid Roy,cid@example.com,Kyiv"}

    ' What the one generation run, shared by the P5 and P11 tests, showed.
    Private Shared output As String, listed As String(), messages As String(), sawProgress As Boolean

    ''' <summary>The frmOpenTemplate that the main window shows behind the trial check.</summary>
    Private Shared Function Shown() As elroren.frmOpenTemplate
        ' The form is the first frmOpenTemplate among the main window's MDI children.
        Return Program.Start().MdiChildren.OfType(Of elroren.frmOpenTemplate)().First()
    End Function

    ''' <summary>Clicks one of the form's labels and picks the file in the dialog it opens.</summary>
    Private Shared Sub Choose(ByVal form As elroren.frmOpenTemplate, ByVal handler As String, ByVal file As String)
        Ui.Paths.Enqueue(file)
        Ui.Drive(Sub() Ui.Fire(form, handler))
    End Sub

    ''' <summary>A template of two paragraphs, the second with its $City$ split over two runs.</summary>
    Private Shared Function Template(Optional ByVal name As String = "letter") As String
        ' Calls with the same name reuse the path, and Create rewrites the file each time.
        Dim file As String = Path.Combine(dir, name & "_" & tag & ".docx")
        Using d As WordprocessingDocument = WordprocessingDocument.Create(file, DocumentFormat.OpenXml.WordprocessingDocumentType.Document)
            ' Splitting $City$ over "$Ci" and "ty$." means its replacement must join runs: the
            ' preview expects "$City$." and the PDFs expect "Oslo." and "Kyiv.".
            d.AddMainDocumentPart().Document = New W.Document(New W.Body(
                New W.Paragraph(New W.Run(New W.Text("Dear $Name$,"))),
                New W.Paragraph(New W.Run(New W.Text("Your invoice goes to $Ci")), New W.Run(New W.Text("ty$.")))))
        End Using
        Return file
    End Function

    Private Shared Function Csv(ByVal name As String, ByVal ParamArray lines As String()) As String
        Dim file As String = Path.Combine(dir, name & "_" & tag & ".csv")
        IO.File.WriteAllLines(file, lines)
        Return file
    End Function

    ''' <summary>Template and data chosen, GeneratePDF with two of three ticked, suffix inv, a folder chosen.</summary>
    Private Shared Sub Generate()
        ' Whichever of the two tests that share this run starts first does the work; later calls
        ' return at once.
        If output IsNot Nothing Then Return
        Dim main As elroren.frm_mdides = Program.Start()
        Dim form As elroren.frmOpenTemplate = Shown()
        Choose(form, "Label1_Click", Template())
        Choose(form, "lblSelectData_Click", Csv("people", people))
        form.txtAddtoFile.Text = "inv"
        ' GeneratePDF is expected to be enabled once both a template and valid data are chosen.
        Assert.True(main.GeneratePDFToolStripMenuItem.Enabled)
        Dim folder As String = Directory.CreateDirectory(Path.Combine(dir, "out")).FullName
        Ui.Messages.Clear()
        Ui.Paths.Enqueue(folder)
        Ui.OnForm = Sub(f)
                        Dim pick As elroren.frm_select = TryCast(f, elroren.frm_select)
                        ' Forms other than frm_select are ignored here.
                        If pick Is Nothing Then Return
                        ' listed records every row as name and address, before any tick is set.
                        listed = pick.dgvCSVData.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(1).Value & " " & r.Cells(2).Value)).ToArray()
                        ' Column 3 ticks rows 0 and 2, Ann Lee and Cid Roy, leaving Bo Tan out.
                        pick.dgvCSVData.Rows(0).Cells(3).Value = True
                        pick.dgvCSVData.Rows(2).Cells(3).Value = True
                        pick.btnok.PerformClick()
                        ' Cancel is pressed only when OK left selectRecipientList empty.
                        If main.selectRecipientList.Count = 0 Then pick.btncancel.PerformClick()
                    End Sub
        Ui.Drive(Sub() main.GeneratePDFToolStripMenuItem.PerformClick(),
                 Function()
                     ' sawProgress stays true once a frmpgbar has been open at any poll.
                     sawProgress = sawProgress OrElse Application.OpenForms.OfType(Of elroren.frmpgbar)().Any()
                     ' The run counts as done when no pdfThread was started or when it has ended.
                     Return main.pdfThread Is Nothing OrElse Not main.pdfThread.IsAlive
                 End Function, 90)
        ' Paths left unused are cleared so they can't reach the next test.
        Ui.Paths.Clear()
        messages = Ui.Messages.ToArray()
        output = folder
    End Sub

    ''' <summary>
    ''' A template and data named name, GeneratePDF with the first recipient ticked, into a new folder;
    ''' during runs once while the run goes. Gives the PDFs made and how often the recipient list showed.
    ''' </summary>
    Private Shared Function Run(ByVal name As String, ByVal suffix As String, ByVal data As String(), ByRef shows As Integer, Optional ByVal during As Action = Nothing) As String()
        Dim main As elroren.frm_mdides = Program.Start()
        Dim form As elroren.frmOpenTemplate = Shown()
        Choose(form, "Label1_Click", Template(name))
        Choose(form, "lblSelectData_Click", Csv(name, data))
        form.txtAddtoFile.Text = suffix
        ' count tallies how often frm_select is shown during the run.
        Dim folder As String = Directory.CreateDirectory(Path.Combine(dir, name)).FullName, count As Integer = 0
        Ui.Messages.Clear()
        Ui.Paths.Enqueue(folder)
        Ui.OnForm = Sub(f)
                        Dim pick As elroren.frm_select = TryCast(f, elroren.frm_select)
                        If pick Is Nothing Then Return
                        count += 1
                        pick.dgvCSVData.Rows(0).Cells(3).Value = True
                        pick.btnok.PerformClick()
                    End Sub
        Ui.Drive(Sub() main.GeneratePDFToolStripMenuItem.PerformClick(),
                 Function()
                     ' during runs once, at the first poll while pdfThread is alive, and is then
                     ' set to Nothing.
                     If during IsNot Nothing AndAlso main.pdfThread.IsAlive Then during() : during = Nothing
                     Return Not main.pdfThread.IsAlive
                 End Function, 60)
        Ui.Paths.Clear()
        shows = count
        ' The search includes subfolders, so PDFs written into CDGPDF are found, and only names
        ' are kept.
        Return Directory.GetFiles(folder, "*.pdf", SearchOption.AllDirectories).Select(Function(f) Path.GetFileName(f)).ToArray()
    End Function

    <Fact>
    Public Sub ARecipientWithAValueLeftOutGetsAPdf()
        Dim shows As Integer
        ' Ann's line has no City and still gets a PDF, and Bo, not ticked, gets none. With an
        ' empty suffix the file name is just ann.pdf.
        Assert.Equal({"ann.pdf"}, Run("short", "", {"Name,Email,City", "Ann Lee,ann@example.com", "Bo Tan,bo@example.com,Lima"}, shows))
        Assert.Equal({"Do you want to open created file folder"}, Ui.Messages)
    End Sub

    <Fact>
    Public Sub AFailedRunSaysSo()
        Dim shows As Integer
        ' The suffix holds a slash, which is a path separator, and the run is expected to make no
        ' PDF and to report failure first.
        Assert.Empty(Run("failed", "12/2024", people, shows))
        Assert.StartsWith("PDF generation failed", Ui.Messages(0))
    End Sub

    <Fact>
    Public Sub GeneratePdfAgainWhileARunGoesStartsNoSecondRun()
        Dim main As elroren.frm_mdides = Program.Start()
        Dim shows As Integer
        ' The extra click happens while pdfThread is alive; a single showing of the picker means
        ' it started no second run.
        Assert.Equal({"ann.pdf"}, Run("again", "", people, shows, Sub() main.GeneratePDFToolStripMenuItem.PerformClick()))
        Assert.Equal(1, shows)
    End Sub

    <Fact>
    Public Sub SelectDataTakesQuotedFieldsAndAFileNameThatIsNoXmlName()
        ' The header and fields are quoted, and two fields hold commas. The file name starts with
        ' a digit and holds spaces and parentheses, yet the XML is still written under Temp with
        ' the CSV's name.
        Choose(Shown(), "lblSelectData_Click", Csv("2024 data (1)", """Name"",""Email"",""City""", """Lee, Ann"",ann@example.com,""Oslo, Norway"""))
        Dim ds As New System.Data.DataSet()
        ds.ReadXml(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Temp", "2024 data (1)_" & tag & ".xml"))
        Dim row As System.Data.DataRow = ds.Tables("Row").Rows(0)
        Assert.Equal({"Lee, Ann", "ann@example.com", "Oslo, Norway"}, {row("Name"), row("Email"), row("City")})
    End Sub

    <Fact>
    Public Sub ALineLongerThanTheHeaderIsReportedAndLeavesNoData()
        Ui.Messages.Clear()
        ' The data line has three fields against a two-field header.
        Choose(Shown(), "lblSelectData_Click", Csv("long", "Name,Email", "Ann,ann@example.com,Oslo"))
        Assert.Equal({"CSV File Is Not In Correct Format"}, Ui.Messages)
        ' After the format error no XML is left for this CSV.
        Assert.False(File.Exists(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Temp", "long_" & tag & ".xml")))
    End Sub

    <Fact>
    Public Sub OpenTemplateShowsItsTextInThePreview()
        Dim form As elroren.frmOpenTemplate = Shown()
        Choose(form, "Label1_Click", Template())
        ' The preview shows the two paragraphs separated by vbLf, with the split $City$ joined
        ' back into one.
        Assert.Equal("Dear $Name$," & vbLf & "Your invoice goes to $City$.", form.rtfBox.Text.Trim())
        Assert.True(File.Exists(Path.Combine(Application.StartupPath, "copy.docx")))
        ' templateInfo holds only the template's file name, without its folder.
        Assert.Equal("letter_" & tag & ".docx", elroren.frmOpenTemplate.templateInfo)
    End Sub

    <Fact>
    Public Sub SelectDataWritesTheCsvAsXml()
        Choose(Shown(), "lblSelectData_Click", Csv("data", people))
        Dim ds As New System.Data.DataSet()
        ds.ReadXml(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Temp", "data_" & tag & ".xml"))
        ' Rows keep CSV order in the "Row" table, so row 1 is Bo Tan with Lima.
        Assert.Equal({"Ann Lee", "Bo Tan", "Cid Roy"}, ds.Tables("Row").Rows.Cast(Of System.Data.DataRow)().Select(Function(r) r("Name")).ToArray())
        Assert.Equal("Lima", ds.Tables("Row").Rows(1)("City"))
    End Sub

    <Fact>
    Public Sub DataWithoutNameOrAddressesIsRefusedAndGenerateStaysOff()
        Dim main As elroren.frm_mdides = Program.Start()
        Dim form As elroren.frmOpenTemplate = Shown()
        Ui.Messages.Clear()
        ' A header with Person instead of Name is refused and leaves GeneratePDF disabled.
        Choose(form, "lblSelectData_Click", Csv("noname", "Person,Email", "Ann,ann@example.com"))
        Assert.False(main.GeneratePDFToolStripMenuItem.Enabled)
        Choose(form, "lblSelectData_Click", Csv("nomail", "Name,Phone", "Ann,555"))
        ' The texts are matched exactly as the application spells them.
        Assert.Equal({"CSV file does't contain Name field", "Excel files does't contain Mail ID"}, Ui.Messages)
    End Sub

    <Fact>
    Public Sub GeneratePdfWritesOnePdfForEachTickedRecipient()
        Generate()
        Assert.Equal({"Ann Lee ann@example.com", "Bo Tan bo@example.com", "Cid Roy cid@example.com"}, listed)
        Assert.True(sawProgress)
        Dim folder As String = Path.Combine(output, "CDGPDF")
        ' Only the ticked rows 0 and 2 get files, each named from the first name in lower case
        ' plus "_" and the suffix inv.
        Assert.Equal({"ann_inv.pdf", "cid_inv.pdf"}, Directory.GetFiles(folder).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f).ToArray())
        ' The "-" argument makes pdftotext write the text to standard output, and the path is
        ' quoted in case it holds spaces.
        Dim ann As String = Program.Output("pdftotext", """" & Path.Combine(folder, "ann_inv.pdf") & """ -")
        Dim cid As String = Program.Output("pdftotext", """" & Path.Combine(folder, "cid_inv.pdf") & """ -")
        Assert.Contains("Dear Ann Lee,", ann)
        Assert.Contains("Your invoice goes to Oslo.", ann)
        Assert.Contains("Dear Cid Roy,", cid)
        Assert.Contains("Your invoice goes to Kyiv.", cid)
        Assert.Equal({"Do you want to open created file folder"}, messages)
        ' The folder must appear as a line in the file named by XDG_OPEN_LOG; it is polled for up
        ' to 10 seconds because the line can arrive after the message.
        Dim log As String = Environment.GetEnvironmentVariable("XDG_OPEN_LOG")
        Dim deadline As Date = Now.AddSeconds(10)
        While Not (File.Exists(log) AndAlso File.ReadAllLines(log).Contains(folder)) AndAlso Now < deadline
            Threading.Thread.Sleep(100)
        End While
        Assert.Contains(folder, File.ReadAllLines(log))
    End Sub

    <Fact>
    Public Sub FileReportListsTheRunAndDetailItsFiles()
        Generate()
        Dim main As elroren.frm_mdides = Program.Start()
        Dim run As String = Nothing, files As String() = Nothing
        Ui.OnForm = Sub(f)
                        If TypeOf f Is elroren.frm_details Then
                            files = CType(f, elroren.frm_details).gridDetails.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(0).Value)).ToArray()
                        ElseIf TypeOf f Is elroren.frm_filereport Then
                            Dim report As elroren.frm_filereport = CType(f, elroren.frm_filereport)
                            ' Rows are filtered by this run's tagged template name, since the
                            ' report also lists other runs.
                            For Each row As DataGridViewRow In report.dgvReport.Rows.Cast(Of DataGridViewRow)().Where(Function(r) CStr(r.Cells(1).Value) = "letter_" & tag & ".docx")
                                ' Cells 2 and 4 hold the run's date and the Detail link text.
                                run = CStr(row.Cells(2).Value & " " & row.Cells(4).Value)
                                Ui.Fire(report, "dgvReport_CellContentClick", New DataGridViewCellEventArgs(4, row.Index))
                            Next
                        End If
                        ' Every form handed here is closed after it is read, both the details and
                        ' the report.
                        f.Close()
                    End Sub
        Ui.Drive(Sub() main.FileReportToolStripMenuItem.PerformClick())
        ' In the format, each doubled backslash in the source becomes an escaped literal
        ' backslash, so the date reads day, month and year separated by backslashes.
        Assert.Equal(Now.ToString("dd\\MM\\yyyy") & " Detail", run)
        ' Details list the generated files without their .pdf extension.
        Assert.Equal({"ann_inv", "cid_inv"}, files)
    End Sub
End Class
