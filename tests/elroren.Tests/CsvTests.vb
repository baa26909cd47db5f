''' <summary>
''' CSV Data > Create and Open (JOBS.md P9, P10): the editor frm_createcsv as the main window's
''' menus show it, row 0 of its grid holding the headers.
''' </summary>
Public Class CsvTests
    ''' <summary>
    ''' A new folder under the system temp folder, named with a 32-digit hex Guid, so files written
    ''' by one test never meet those of another. xUnit builds a fresh instance for each test, so
    ''' each test also gets its own folder.
    ''' </summary>
    Private ReadOnly dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "csvtests-" & Guid.NewGuid().ToString("N"))).FullName

    ''' <summary>Adds columns and rows with the editor's buttons until the grid fits, then types in the cells.</summary>
    Private Sub Type(ByVal editor As elroren.frm_createcsv, ByVal ParamArray lines As String()())
        ' Only the first line's length sets the column count, so every later line must be as long
        ' or shorter. The grid is only ever grown and never shrunk, so columns and rows left from
        ' an earlier call stay.
        Dim grid As DataGridView = editor.DataGridView1
        While grid.Columns.Count < lines(0).Length
            Ui.Fire(editor, "lblAddColumn_Click")
        End While
        ' Row 0 of the grid is the header row, so three lines (headers plus two records) need
        ' exactly three grid rows.
        While grid.Rows.Count < lines.Length
            Ui.Fire(editor, "lblAddRow_Click")
        End While
        ' Row 0 gets the headers and each later row one record, cell by cell from the left.
        For r As Integer = 0 To lines.Length - 1
            For c As Integer = 0 To lines(r).Length - 1
                Enter(grid, r, c, lines(r)(c))
            Next
        Next
    End Sub

    ''' <summary>Types into a cell as a user does: into its editing box, then Enter.</summary>
    Private Sub Enter(ByVal grid As DataGridView, ByVal row As Integer, ByVal column As Integer, ByVal text As String)
        ' The cell must be current before BeginEdit, because BeginEdit opens the editing box of
        ' the current cell only; EditingControl stays Nothing until then.
        grid.CurrentCell = grid.Rows(row).Cells(column)
        grid.BeginEdit(True)
        grid.EditingControl.Text = text
        ' EndEdit commits the box's text to the cell's Value, so the grid's validation and
        ' value-changed events run as they do for typed input.
        grid.EndEdit()
    End Sub

    Private Function Shown(ByVal editor As elroren.frm_createcsv) As String()
        ' Each row becomes its cell values joined with commas, header row first, and an empty cell
        ' leaves nothing between its commas. A value that holds a comma is not quoted, so "Lee,
        ' Ann" shows as two comma-separated pieces.
        Return editor.DataGridView1.Rows.Cast(Of DataGridViewRow)().Select(Function(r) String.Join(",", r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) CStr(c.Value)))).ToArray()
    End Function

    <Fact>
    Public Sub CreateSavesThenOpenEditsAndSavesAgain()
        Dim main As elroren.frm_mdides = Program.Start()
        Dim csv As String = Path.Combine(dir, "people.csv")
        ' Three columns and three rows are typed; "Zürich" holds the one character above ASCII,
        ' which shows how the file is encoded.
        Ui.InForm(Of elroren.frm_createcsv)(main.CreateToolStripMenuItem, Sub(editor)
                                                   Type(editor, {"Name", "Email", "City"}, {"Ann", "ann@example.org", "Oslo"}, {"Bob", "bob@example.org", "Zürich"})
                                                   Save(editor, csv)
                                               End Sub)
        Dim typed As String() = {"Name,Email,City", "Ann,ann@example.org,Oslo", "Bob,bob@example.org,Zürich"}
        ' Read as the program's CSV readers read it on a Western Windows (Encoding.Default, code page 1252).
        Assert.Equal(typed, File.ReadAllLines(csv, Text.Encoding.GetEncoding(1252)))

        ' The saved file goes back in through Open, which must show the same three rows before the
        ' edit.
        Ui.Paths.Enqueue(csv)
        Ui.InForm(Of elroren.frm_createcsv)(main.OpenToolStripMenuItem1, Sub(editor)
                                                  Assert.Equal(typed, Shown(editor))
                                                  ' Row 2, column 2 is Bob's city; "Zürich" becomes
                                                  ' "Paris".
                                                  Enter(editor.DataGridView1, 2, 2, "Paris")
                                                  Save(editor, csv)
                                              End Sub)
        ' This line is all ASCII, so reading it with the default UTF-8 gives the same text as code
        ' page 1252.
        Assert.Equal("Bob,bob@example.org,Paris", File.ReadAllLines(csv)(2))
    End Sub

    <Fact>
    Public Sub SaveRefusesBadHeadersAndEmails()
        Dim main As elroren.frm_mdides = Program.Start()
        Dim csv As String = Path.Combine(dir, "bad.csv")
        ' Cleared first, so the assertion below sees only the messages from this test's four
        ' saves.
        Ui.Messages.Clear()
        Ui.InForm(Of elroren.frm_createcsv)(main.CreateToolStripMenuItem, Sub(editor)
                                                   ' Each case: the headers, then the e-mail of the one row.
                                                   For Each c As String In {"Name,,City ann@example.org", "Name,City,City ann@example.org", "Person,Email,City ann@example.org", "Name,Email,City ann.example.org"}
                                                       Type(editor, c.Split(" "c)(0).Split(","c), {"Ann", c.Split(" "c)(1), "Oslo"})
                                                       Save(editor, csv)
                                                       Ui.Paths.Clear()
                                                   Next
                                               End Sub)
        ' One message per case, in order: empty header, duplicate header, no Name column, an
        ' e-mail without "@". The texts are compared exactly, including the double space in the
        ' third.
        Assert.Equal({"Column text can not be empty", "Duplicate column text is not allowed", "Please enter a column with  text 'Name'", "Invalid value for the Email Field"}, Ui.Messages)
        ' All four saves were refused, so no file was ever written.
        Assert.False(File.Exists(csv))
    End Sub

    ''' <summary>Saves the grid to the file with the editor's own Save CSV button.</summary>
    Private Sub Save(ByVal editor As elroren.frm_createcsv, ByVal csv As String)
        Ui.Paths.Enqueue(csv)
        Ui.Fire(editor, "lblSaveCSv_Click")
    End Sub

    ''' <summary>Loads the file with the editor's own Load CSV button (a message box at its load would come before the form shows).</summary>
    Private Sub Load(ByVal editor As elroren.frm_createcsv, ByVal csv As String)
        Ui.Paths.Enqueue(csv)
        Ui.Fire(editor, "lblLoadCSv_Click")
    End Sub

    <Fact>
    Public Sub LoadTakesQuotedCommasAndAFileNameThatIsNoXmlName()
        Dim main As elroren.frm_mdides = Program.Start()
        ' The name has spaces, parentheses and a leading digit, which no XML element name may
        ' have.
        Dim csv As String = Path.Combine(dir, "2024 people (1).csv")
        ' Two fields are quoted because they contain commas; the grid must show them without their
        ' quotes and as single cells.
        File.WriteAllLines(csv, {"Name,Email,City", """Lee, Ann"",ann@example.org,""Oslo, Norway"""})
        Ui.InForm(Of elroren.frm_createcsv)(main.CreateToolStripMenuItem, Sub(editor)
                                                   Load(editor, csv)
                                                   Assert.Equal({"Name,Email,City", "Lee, Ann,ann@example.org,Oslo, Norway"}, Shown(editor))
                                               End Sub)
    End Sub

    <Fact>
    Public Sub AnEmptyCsvLoadedCanBeFilledAndSavedBack()
        Dim main As elroren.frm_mdides = Program.Start()
        Dim csv As String = Path.Combine(dir, "empty.csv")
        ' A zero-byte file, so the load leaves no header row to build on, and Type adds the
        ' columns and rows itself.
        File.WriteAllText(csv, "")
        Ui.InForm(Of elroren.frm_createcsv)(main.CreateToolStripMenuItem, Sub(editor)
                                                   Load(editor, csv)
                                                   Type(editor, {"Name", "Email"}, {"Ann", "ann@example.org"})
                                                   Save(editor, csv)
                                               End Sub)
        Assert.Equal({"Name,Email", "Ann,ann@example.org"}, File.ReadAllLines(csv))
    End Sub

    <Fact>
    Public Sub SavingToAFileHeldOpenElsewhereSaysSo()
        Dim main As elroren.frm_mdides = Program.Start()
        Dim csv As String = Path.Combine(dir, "held.csv")
        Ui.Messages.Clear()
        ' FileShare.None keeps every other open of the file failing until the Using block ends, so
        ' the program's save fails while the editor is open.
        Using held As New FileStream(csv, FileMode.Create, FileAccess.ReadWrite, FileShare.None)
            Ui.InForm(Of elroren.frm_createcsv)(main.CreateToolStripMenuItem, Sub(editor)
                                                       Type(editor, {"Name", "Email"}, {"Ann", "ann@example.org"})
                                                       Save(editor, csv)
                                                   End Sub)
        End Using
        ' Exactly one message, whose text begins with the program's save-failure wording.
        Assert.Single(Ui.Messages)
        Assert.StartsWith("CSV file could not be saved", Ui.Messages(0))
    End Sub

    <Fact>
    Public Sub RemovingKeepsColumnZeroAndTheHeaderRow()
        Dim main As elroren.frm_mdides = Program.Start()
        Ui.Messages.Clear()
        Ui.InForm(Of elroren.frm_createcsv)(main.CreateToolStripMenuItem, Sub(editor)
                                                   Dim grid As DataGridView = editor.DataGridView1
                                                   Type(editor, {"Name", "Email", "City"}, {"Ann", "ann@example.org", "Oslo"})
                                                   ' Column 0 of the header row is selected first; its
                                                   ' removal is refused with the one message the test
                                                   ' expects.
                                                   grid.Rows(0).Cells(0).Selected = True
                                                   Ui.Fire(editor, "lblRemoveColumn_Click")
                                                   grid.ClearSelection()
                                                   ' Column 2 (City) can be removed, leaving Name and
                                                   ' Email.
                                                   grid.Rows(0).Cells(2).Selected = True
                                                   Ui.Fire(editor, "lblRemoveColumn_Click")
                                                   grid.ClearSelection()
                                                   ' Removing row 1 (Ann's record) leaves only the
                                                   ' header row, which is why Shown gives the single
                                                   ' line "Name,Email".
                                                   grid.Rows(1).Cells(0).Selected = True
                                                   Ui.Fire(editor, "lblRemoveRow_Click")
                                                   Assert.Equal({"Name,Email"}, Shown(editor))
                                               End Sub)
        Assert.Equal({"Can't Delete This Column"}, Ui.Messages)
    End Sub
End Class
