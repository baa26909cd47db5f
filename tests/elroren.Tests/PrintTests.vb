''' <summary>
''' Print (JOBS.md P6): frmPrint as the main window's Print menu shows it, printing on the PDF
''' printer of the printing system (cups-pdf, started by stubs/services.sh), which writes each
''' job it prints into the printing user's ~/PDF folder.
''' </summary>
Public Class PrintTests
    Private ReadOnly dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "printtests-" & Guid.NewGuid().ToString("N"))).FullName
    Private ReadOnly printed As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")

    ''' <summary>A one-page PDF with its cross-reference table.</summary>
    Private Sub WritePdf(ByVal target As String)
        Dim objects As String() = {"<</Type/Catalog/Pages 2 0 R>>", "<</Type/Pages/Kids[3 0 R]/Count 1>>", "<</Type/Page/Parent 2 0 R/MediaBox[0 0 200 200]>>"}
        Dim pdf As New Text.StringBuilder("%PDF-1.4" & vbLf)
        Dim xref As String = "xref" & vbLf & "0 4" & vbLf & "0000000000 65535 f " & vbLf
        For i As Integer = 0 To objects.Length - 1
            xref &= pdf.Length.ToString("D10") & " 00000 n " & vbLf
            pdf.Append((i + 1) & " 0 obj" & vbLf & objects(i) & vbLf & "endobj" & vbLf)
        Next
        File.WriteAllText(target, pdf.ToString() & xref & "trailer" & vbLf & "<</Size 4/Root 1 0 R>>" & vbLf & "startxref" & vbLf & pdf.Length & vbLf & "%%EOF" & vbLf)
    End Sub

    ''' <summary>Ticks the row's check box as a click on it does, then leaves the cell.</summary>
    Private Sub Tick(ByVal grid As DataGridView, ByVal row As Integer)
        Dim cell As DataGridViewCell = grid.Rows(row).Cells(0)
        grid.CurrentCell = cell
        cell.GetType().GetMethod("OnContentClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(cell, New Object() {New DataGridViewCellEventArgs(0, row)})
        grid.EndEdit()
    End Sub

    ''' <summary>Chooses the PDF folder and imports the CSV with the form's Select and Import buttons.</summary>
    Private Sub ChooseFolderAndData(ByVal form As elroren.frmPrint, ByVal pdfs As String, ByVal csv As String)
        Ui.Paths.Enqueue(pdfs)
        form.btn_select.PerformClick()
        Ui.Paths.Enqueue(csv)
        form.btn_import.PerformClick()
    End Sub

    Private Function PrintedFiles() As String()
        Return If(Directory.Exists(printed), Directory.GetFiles(printed), New String() {})
    End Function

    <Fact>
    Public Sub PrintsEachTickedPersonsPdfOnTheChosenPrinter()
        Dim pdfs As String = Directory.CreateDirectory(Path.Combine(dir, "CDGPDF")).FullName
        For Each person As String In {"ann", "bob", "cid"}
            WritePdf(Path.Combine(pdfs, person & ".pdf"))
        Next
        Dim csv As String = Path.Combine(dir, "people (1).csv")
        ' The file name is no XML name; a quoted city holds a comma; Dan, ticked too, has no address and so no PDF of his own.
        File.WriteAllLines(csv, {"Name,Email,City", "Ann,ann@example.org,""Paris, FR""", "Bob,bob@example.org,Rome", "Cid,cid@example.org,Oslo", "Dan,,Nice"})
        Dim before As String() = PrintedFiles()
        Dim log As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Logs", Now.ToString("ddMMMyyy") & ".txt")
        Dim logged As Integer = If(File.Exists(log), File.ReadAllText(log).Length, 0)
        Ui.Messages.Clear()

        Ui.InForm(Of elroren.frmPrint)(Program.Start().PrintToolStripMenuItem1, Sub(form)
                    ChooseFolderAndData(form, pdfs, csv)
                    form.ComboBox1.SelectedItem = "PDF"
                    Tick(form.dgvCSVData, 0)
                    Tick(form.dgvCSVData, 2)
                    Tick(form.dgvCSVData, 3)
                    form.btnOK.PerformClick()
                End Sub)

        ' cups-pdf names each file after the job's title (the printed file's name) and job number.
        Dim deadline As Date = Now.AddSeconds(30)
        While PrintedFiles().Except(before).Count() < 2 AndAlso Now < deadline
            Threading.Thread.Sleep(200)
        End While
        Threading.Thread.Sleep(2000)
        Dim people As String() = PrintedFiles().Except(before).Select(Function(p) Path.GetFileName(p).Split("-"c)(0)).OrderBy(Function(p) p).ToArray()
        Assert.Equal({"ann", "cid"}, people)
        Dim written As String = File.ReadAllText(log).Substring(logged)
        Assert.Equal({"Ann", "Cid"}, Text.RegularExpressions.Regex.Matches(written, "Printing Completed For (\w+)").Cast(Of Text.RegularExpressions.Match)().Select(Function(m) m.Groups(1).Value))
        Assert.DoesNotContain("Exception", written)
        Assert.Equal({"File Does't Exist For Dan"}, Ui.Messages)
    End Sub

    <Fact>
    Public Sub ImportRefusesACsvWithoutANameFieldInsteadOfAnOldCopy()
        Dim pdfs As String = Directory.CreateDirectory(Path.Combine(dir, "CDGPDF")).FullName
        WritePdf(Path.Combine(pdfs, "ann.pdf"))
        Dim good As String = Path.Combine(Directory.CreateDirectory(Path.Combine(dir, "first")).FullName, "people.csv")
        File.WriteAllLines(good, {"Name,Email", "Ann,ann@example.org"})
        Dim bad As String = Path.Combine(Directory.CreateDirectory(Path.Combine(dir, "second")).FullName, "people.csv")
        File.WriteAllLines(bad, {"Who,Email", "Bob,bob@example.org"})
        Ui.Messages.Clear()
        Ui.InForm(Of elroren.frmPrint)(Program.Start().PrintToolStripMenuItem1, Sub(form)
                    ChooseFolderAndData(form, pdfs, good)
                    ' The same file name again, now lacking a Name field: the first one's data is not taken.
                    ' (The messages are handled a moment first, so the file dialog is answered again.)
                    Dim pause As Date = Now.AddMilliseconds(500)
                    While Now < pause
                        Application.DoEvents()
                    End While
                    Ui.Paths.Enqueue(bad)
                    form.btn_import.PerformClick()
                    form.dgvCSVData.Rows(0).Cells(0).Value = 1
                    form.btnOK.PerformClick()
                End Sub)
        Assert.Equal({"CSV file does't contain Name field", "Select data file first"}, Ui.Messages)
    End Sub

    <Fact>
    Public Sub RefusesADesktopFolderOneWithoutPdfsAndPrintingWithoutAFolder()
        Dim desktop As String = Directory.CreateDirectory(Path.Combine(dir, "Desktop")).FullName
        Dim empty As String = Directory.CreateDirectory(Path.Combine(dir, "empty")).FullName
        File.WriteAllText(Path.Combine(empty, "note.txt"), "not a pdf")
        WritePdf(Path.Combine(desktop, "ann.pdf"))
        Ui.Messages.Clear()
        Ui.InForm(Of elroren.frmPrint)(Program.Start().PrintToolStripMenuItem1, Sub(form)
                    Ui.Paths.Enqueue(desktop)
                    form.btn_select.PerformClick()
                    Ui.Paths.Enqueue(empty)
                    form.btn_select.PerformClick()
                    form.btnOK.PerformClick()
                End Sub)
        Assert.Equal({"Please select proper folder", "Folder doesn't contain any pdf files", "Select file folder first"}, Ui.Messages)
    End Sub
End Class
