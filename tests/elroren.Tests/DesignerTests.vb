Imports System.Reflection
Imports elroren

''' <summary>Opens the designer as File > New does: a new MDI child of the main window.</summary>
Public MustInherit Class WithDesigner
    Implements IDisposable
    ''' <summary>
    ''' Set once in the constructor; xUnit builds a new instance per test and calls Dispose after
    ''' it, so each test works on its own designer.
    ''' </summary>
    Protected ReadOnly des As frmDesigner

    Public Sub New()
        Dim main As frm_mdides = Program.Start()
        ' ShowNewForm is the handler File > New runs; the designer it shows is the default
        ' instance that My.Forms hands out.
        Ui.Drive(Sub() Ui.Fire(main, "ShowNewForm"))
        des = elroren.My.MyProject.Forms.frmDesigner
        Assert.Same(main, des.MdiParent)
    End Sub

    ''' <summary>Closes the designer, so the template form is the main window's child again.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Ui.Drive(Sub() des.Close())
    End Sub

    ''' <summary>Raises a control's own event through its On... method, as the input it stands for does.</summary>
    Protected Shared Sub Raise(ByVal c As Control, ByVal onEvent As String, ByVal e As EventArgs)
        ' The On... methods of Control are protected, hence NonPublic in the flags. Invoking
        ' through the base method still runs an override and the handlers attached to the event,
        ' e.g. Raise(box, "OnKeyUp", New KeyEventArgs(Keys.Enter)).
        GetType(Control).GetMethod(onEvent, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(c, New Object() {e})
    End Sub
End Class

Public Class DesignerTests
    Inherits WithDesigner

    ''' <summary>Drags a tool of the designer with the mouse onto the first page, at (x, y).</summary>
    Private Sub Drag(ByVal tool As Control, ByVal x As Integer, ByVal y As Integer, ByVal done As Func(Of Boolean))
        ' The press starts 20 pixels inside the tool, in screen coordinates, because xdotool moves
        ' the real pointer.
        Dim a As Drawing.Point = tool.PointToScreen(New Drawing.Point(20, 20))
        Dim b As Drawing.Point = des.pnlPageDes.PointToScreen(New Drawing.Point(x, y))
        ' Press on the tool, move onto the page, then move 2 more pixels before releasing, so a
        ' move over the target comes before the release. A drop at (60, 40) therefore ends at (62,
        ' 42).
        Ui.Drive(Sub() Process.Start("xdotool", String.Format("mousemove {0} {1} mousedown 1 sleep 0.3 mousemove {2} {3} sleep 0.5 mousemove {4} {5} sleep 0.5 mouseup 1", a.X, a.Y, b.X, b.Y, b.X + 2, b.Y + 2)), done, 10)
    End Sub

    ''' <summary>Raises a control's own mouse event, as a click on it does.</summary>
    Private Shared Sub Mouse(ByVal c As Control, ByVal onEvent As String, ByVal button As MouseButtons)
        ' One left or right press at (10, 10) inside the control, with a wheel delta of zero.
        Raise(c, onEvent, New MouseEventArgs(button, 1, 10, 10, 0))
    End Sub

    Private Sub ClickFirstPage()
        ' Calls the page's click handler directly at (5, 5), which makes the first page current
        ' again for the steps that follow.
        des.pnlPageDes_MouseClick(des.pnlPageDes, New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
    End Sub

    Private Function OnPage(Of T As Control)() As List(Of T)
        Return des.pnlPageDes.Controls.OfType(Of T)().ToList()
    End Function

    <Fact>
    Public Sub TheDesignerAddsElementsAndPages()
        ' A fresh designer's list holds an empty entry ahead of the first page; once a cover page
        ' is added, the list below no longer has that entry.
        Assert.Equal(New Object() {Nothing, des.pnlPageDes}, frmDesigner.pagePanels.ToArray())
        ' The page label's spacing differs between states ("1     Of 1" here, "1   Of 2" later),
        ' and the exact text is compared each time.
        Assert.Equal("Page   1     Of 1", des.lblPageNo.Text)

        Drag(des.lblText, 60, 40, Function() OnPage(Of UserControl1)().Count = 1)
        Drag(des.lblDate, 60, 120, Function() OnPage(Of UserControl1)().Count = 2)
        ' The date element shows today's date as day/month/year with two-digit day and month.
        Assert.Equal(Format(Today, "dd/MM/yyyy"), OnPage(Of UserControl1)().Single(Function(c) c.Name = "date").Control.Text)
        Drag(des.lblLine, 60, 500, Function() OnPage(Of lineControl)().Count = 1)
        Dim line As lineControl = OnPage(Of lineControl)().Single()
        ' A dropped line starts horizontal. Clicking its inner panel makes it the current control
        ' and shows the line options, and chkVer then swaps its width and height through makeLine.
        Assert.True(line.Width > line.Height)
        Mouse(line.Control, "OnClick", MouseButtons.Left)
        Assert.Same(line, des.currentControl)
        Assert.True(des.pnlLine.Visible)
        des.chkVer.PerformClick()
        Assert.True(line.Height > line.Width)
        ' The table tool marks the next click on the page.
        Drag(des.lblTable, 300, 300, Function() des.pnlTable.Visible)
        ' The click lands where the pointer was left, 2 pixels past (300, 300) on the first page,
        ' and it is that click which adds the table.
        Ui.Drive(Sub() Process.Start("xdotool", "click 1"), Function() OnPage(Of controlTable)().Count = 1, 10)

        ' A cover page becomes page 1 and current; Before and After are taken relative to the
        ' current page, hence the clicks on the first page in between.
        Ui.Fire(des, "lblCoverP_Click")
        Dim cover As Panel = frmDesigner.currentPanel
        Assert.Equal("Page   1   Of 2", des.lblPageNo.Text)
        ClickFirstPage()
        Ui.Fire(des, "lblBeforeP_Click")
        Dim before As Panel = frmDesigner.currentPanel
        ClickFirstPage()
        Ui.Fire(des, "lblAfterP_Click")
        Dim after As Panel = frmDesigner.currentPanel
        ' Four pages: the cover, the one before the original first page, the original, and the one
        ' after it. The label then shows the last one added as current.
        Assert.Equal(New Object() {cover, before, des.pnlPageDes, after}, frmDesigner.pagePanels.ToArray())
        Assert.Equal("Page   4   Of 4", des.lblPageNo.Text)

        ' The page's own Delete menu, confirmed with Yes.
        Mouse(before, "OnMouseUp", MouseButtons.Right)
        ' The right-button release on a page opens the dlgNewPage default instance's private
        ' conMenu, read here by reflection. Its item 0 is Delete, confirmed with Yes.
        Dim menu As ContextMenuStrip = GetType(dlgNewPage).GetField("conMenu", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(elroren.My.MyProject.Forms.dlgNewPage)
        Ui.Drive(Sub() menu.Items(0).PerformClick(), Function() Ui.Messages.Count > 0)
        Assert.Equal("Are you sure to delete selected Page", Ui.Messages.Last())
        Assert.Equal(New Object() {cover, des.pnlPageDes, after}, frmDesigner.pagePanels.ToArray())
        ' With the middle page gone, the pages below it move up, and each page starts 10 pixels
        ' below the one above.
        Assert.Equal(cover.Bottom + 10, des.pnlPageDes.Top)
        Assert.Equal(des.pnlPageDes.Bottom + 10, after.Top)
        Assert.Equal("Page   1     Of 3", des.lblPageNo.Text)
    End Sub

    <Fact>
    Public Sub TheNewPageDialogPlacesThePageAndTheFirstPageIsNeverDeleted()
        Dim dlg As dlgNewPage = elroren.My.MyProject.Forms.dlgNewPage
        ' Each choice inserts a page relative to the current page; the first page is made current
        ' again after each one.
        For Each choice As RadioButton In {dlg.rdMain, dlg.rdBefore}
            Ui.OnForm = Sub(f)
                            choice.Checked = True
                            dlg.OK_Button.PerformClick()
                        End Sub
            Ui.Drive(Sub() dlg.ShowDialog())
            ClickFirstPage()
        Next
        Dim pages As Object() = frmDesigner.pagePanels.ToArray()
        Assert.Equal(3, pages.Length)
        ' After both inserts, the original first page sits at index 2, behind both new pages.
        Assert.Same(des.pnlPageDes, pages(2))

        Mouse(des.pnlPageDes, "OnMouseUp", MouseButtons.Right)
        Dim menu As ContextMenuStrip = GetType(frmDesigner).GetField("conMenu", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(des)
        ' The original first page's own Delete is offered, but the list stays the same: that page
        ' is never removed.
        menu.Items(0).PerformClick()
        Assert.Equal(pages, frmDesigner.pagePanels.ToArray())
    End Sub

    <Fact>
    Public Sub TheImageMenuKeepsTheAspectRatioAndStretches()
        Dim file As String = Path.Combine(Path.GetTempPath(), "wide.jpg")
        ' A 40 x 20 picture, so its aspect ratio is 2 : 1.
        Using b As New Drawing.Bitmap(40, 20)
            b.Save(file, Drawing.Imaging.ImageFormat.Jpeg)
        End Using
        Ui.Paths.Enqueue(file)
        ' As a click on the page in picture mode does (hovering the picture tool throws here).
        Ui.Drive(Sub() des.addPictureControl(des.pnlPageDes, 60, 200))
        Dim pic As PictureBox = OnPage(Of imageUserControl)().Single().pboxImage
        Mouse(pic, "OnClick", MouseButtons.Left)
        pic.Size = New Drawing.Size(100, 100)
        ' From 100 x 100, Aspect Ratio brings the height to about half the width, e.g. 50 for a
        ' width of 100.
        des.designerContextMenuImg.Items(2).PerformClick() ' Aspect Ratio
        ' The 40 x 20 picture's ratio, give or take the pixels that the image control's resize adds.
        Assert.InRange(pic.Height, pic.Width \ 2 - 2, pic.Width \ 2 + 2)
        pic.SizeMode = PictureBoxSizeMode.Zoom
        des.designerContextMenuImg.Items(1).PerformClick() ' Stretch
        Assert.Equal(PictureBoxSizeMode.StretchImage, pic.SizeMode)
    End Sub

    <Fact>
    Public Sub ElementsGoWhereTheyAreDroppedOrClicked()
        Drag(des.lblText, 60, 40, Function() OnPage(Of UserControl1)().Count = 1)
        ' (60, 40) plus the 2-pixel last move of Drag.
        Assert.Equal(New Drawing.Point(62, 42), OnPage(Of UserControl1)().Single().Location)
        ' A click on the table tool, then on the first page, adds the table there, though another
        ' page is current.
        Dim tool As Drawing.Point = des.lblTable.PointToScreen(New Drawing.Point(20, 20))
        ' Clicking the table tool only arms the next page click; the table is added by the later
        ' click on the first page, not on the current After page.
        Ui.Drive(Sub() Process.Start("xdotool", String.Format("mousemove {0} {1} click 1", tool.X, tool.Y)), Function() des.pnlTable.Visible, 10)
        Ui.Fire(des, "lblAfterP_Click")
        Dim after As Panel = frmDesigner.currentPanel
        ClickFirstPage()
        Assert.Single(OnPage(Of controlTable)())
        Assert.Empty(after.Controls.OfType(Of controlTable)())
    End Sub

    <Fact>
    Public Sub AHeaderClickWithFewerFootersThanHeaders()
        ' Header, then Footer, then the header's own Delete and Header again; the lists end with
        ' two headers and one footer.
        Ui.Fire(des, "lblHeader_Click")
        Ui.Fire(des, "lblFooter_Click")
        ' The header's own Delete, then Header again: two headers in the list, one footer.
        Dim first As HeaderUserControl = des.pnlHeader
        Mouse(first.Panel1, "OnMouseUp", MouseButtons.Right)
        CType(GetType(HeaderUserControl).GetField("conMenu", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(first), ContextMenuStrip).Items(0).PerformClick()
        Ui.Fire(des, "lblHeader_Click")
        Assert.Equal(2, des.header.Count)
        Assert.Equal(1, des.footer.Count)
        ' A click on the new header's panel must still select it as a header and show the
        ' header/footer options, though the two lists differ in length.
        Mouse(des.pnlHeader.Panel1, "OnClick", MouseButtons.Left)
        Assert.True(des.SetHeaderCon)
        Assert.True(des.pnlHeadFoot.Visible)
    End Sub

    <Fact>
    Public Sub ATableTakesItsSizeFromTheTableSetting()
        ' Current.xml holds TABLE 3x3 and TEXT_AREA 116x34.
        Dim table As New controlTable
        ' The 3 x 3 comes from the TABLE entry of Current.xml.
        des.setTableControlProperties(table)
        Assert.Equal(3, table.control.ColumnCount)
        Assert.Equal(3, table.control.RowCount)
    End Sub

    <Fact>
    Public Sub ThePageBoxTurnsAwayPageNumbersBelowOne()
        Ui.Fire(des, "lblAfterP_Click")
        Dim after As Panel = frmDesigner.currentPanel
        ' Sets the page box's text, then raises the Enter key-up that the box acts on.
        Dim enter As Action(Of String) = Sub(text)
                                             Ui.Drive(Sub() des.txtPageNo.Text = text)
                                             Raise(des.txtPageNo, "OnKeyUp", New KeyEventArgs(Keys.Enter))
                                         End Sub
        ' Page 0 is refused with the message and the current page stays the After page; page 1
        ' then goes to the first page.
        enter("0")
        Assert.Equal("Enter a Integer Less Than 1000", Ui.Messages.Last())
        Assert.Same(after, frmDesigner.currentPanel)
        enter("1")
        Assert.Same(des.pnlPageDes, frmDesigner.currentPanel)
    End Sub

    <Fact>
    Public Sub TheStyleComboSetsTheFontOfTheSelectedText()
        Drag(des.lblText, 60, 40, Function() OnPage(Of UserControl1)().Count = 1)
        Dim box As RichTextBox = OnPage(Of UserControl1)().Single().Control
        box.Text = "Hello"
        box.SelectAll()
        box.Focus()
        ' A family that this machine draws with another font than the one the text has.
        Dim k As Integer = Enumerable.Range(0, des.cmbstyle.Items.Count).First(Function(i) New Drawing.Font(CStr(des.cmbstyle.Items(i)), 10).Name <> box.SelectionFont.Name)
        des.cmbstyle.SelectedIndex = k
        Assert.Equal(New Drawing.Font(CStr(des.cmbstyle.Items(k)), 10).Name, box.SelectionFont.Name)
    End Sub

    <Fact>
    Public Sub ThePdfLabelDeletesTheOldPdfItOpens()
        des.Text = "Design1"
        ' Design1.pdf under Temp\CDGPDF in the application's base folder, named after the
        ' designer's Text set just above.
        Dim old As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Temp", "CDGPDF", "Design1.pdf")
        Directory.CreateDirectory(Path.GetDirectoryName(old))
        IO.File.WriteAllText(old, "old")
        Try
            Ui.Fire(des, "Label7_Click")
        Catch ex As TargetInvocationException
            ' Nothing here writes the design's PDF, so there is no file to open.
        End Try
        ' The old PDF is deleted even though opening the new one fails.
        Assert.False(IO.File.Exists(old))
    End Sub

    <Fact>
    Public Sub ThePropertiesDialogSelectsTheSavedFormats()
        Dim file As String = Path.Combine(Path.GetTempPath(), "Properties.xml")
        ' The file's DATE_TIME and PAGE values must come back as the selected items of their
        ' combos.
        IO.File.WriteAllText(file, "<Properties><DATE_TIME>hh:mm</DATE_TIME><SKIN>Default</SKIN><LOGS>99</LOGS><PAGE>n</PAGE><TABLE>3x3</TABLE><TEXT_AREA>116x34</TEXT_AREA><HEADER_HEIGHT>50</HEADER_HEIGHT><FOOTER_HEIGHT>50</FOOTER_HEIGHT></Properties>")
        Dim props As frmProperties = elroren.My.MyProject.Forms.frmProperties
        Try
            props.displayGrid(file)
            Assert.Equal("hh:mm", props.cmbDateTime.SelectedItem)
            Assert.Equal("n", props.cmbPage.SelectedItem)
        Finally
            ' Closed in Finally, so a failed assertion still leaves the next access to
            ' My.Forms.frmProperties a fresh form.
            props.Close()
        End Try
    End Sub
End Class
