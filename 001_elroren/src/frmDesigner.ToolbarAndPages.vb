' Implements the designer form's formatting commands, page handling, and header/footer handling.
' Toolbar click handlers pass a RichTextBoxControl value to Manipulation, and the public Set*
' methods act on whichever RichTextBox they are given. Clicks and drops on a page, header or
' footer read the shared add flags (addText, addImage, addDate, addTable, addLine) to decide which
' element to create. They also update currentPanel and currentControl, which the later handlers
' and the navigation buttons depend on. Pages live in pagePanels, whose slot 0 may be Nothing;
' page numbering and every header/footer loop start from index 1 for that reason.
Partial Public Class frmDesigner
    Inherits System.Windows.Forms.Form

    Public Sub SetUnderline(ByVal rtCon As RichTextBox)
        Try
            ' SelectionFont is Nothing when the selection mixes several fonts, so in that case
            ' nothing is changed.
            If (rtCon.SelectionFont Is Nothing) = False Then
                Dim CurrentFont As Font = rtCon.SelectionFont
                Dim newFontStyle As FontStyle
                ' Underline is toggled while bold and italic are kept. For example, Bold+Underline
                ' becomes Bold, and Italic alone becomes Italic+Underline. Any other style flag,
                ' such as strikeout, is dropped because the style is rebuilt from these three
                ' flags only.
                If rtCon.SelectionFont.Underline Then
                    ' Check to see if the word has Underline
                    newFontStyle = FontStyle.Regular
                    If rtCon.SelectionFont.Italic Then newFontStyle = FontStyle.Italic
                    If rtCon.SelectionFont.Bold Then newFontStyle = FontStyle.Bold
                    ' This line runs after the single-flag checks, so a selection that is both
                    ' bold and italic ends with both flags rather than only the last one tested.
                    If rtCon.SelectionFont.Bold And rtCon.SelectionFont.Italic Then newFontStyle = FontStyle.Bold Or FontStyle.Italic
                Else
                    ' Face is not Underline
                    newFontStyle = FontStyle.Underline
                    If rtCon.SelectionFont.Italic Then newFontStyle = FontStyle.Italic Or FontStyle.Underline
                    If rtCon.SelectionFont.Bold Then newFontStyle = FontStyle.Bold Or FontStyle.Underline
                    If rtCon.SelectionFont.Bold And rtCon.SelectionFont.Italic Then newFontStyle = FontStyle.Bold Or FontStyle.Italic Or FontStyle.Underline
                End If
                ' A new Font is built from the old family and size because a Font's style is
                ' read-only.
                rtCon.SelectionFont = New Font(CurrentFont.FontFamily, CurrentFont.Size, newFontStyle)
            End If
        Catch ex As Exception

        End Try

    End Sub
    Public Sub SearchText(ByVal rtCon As RichTextBox)

    End Sub

    Public Sub SetImage(ByVal rtCon As RichTextBox)
        ' Get user input from the image location
        Try
            Dim dlg As OpenFileDialog = New OpenFileDialog()

            dlg.Title = "RTE - Insert Image File"
            dlg.DefaultExt = "rtf"
            dlg.Filter = "Bitmap|*.bmp|JPEG|*.jpg|GIF|*.gif"
            dlg.FilterIndex = 1
            ' The dialog result is not checked; a cancelled dialog leaves FileName empty, and the
            ' next test handles that case.
            dlg.ShowDialog()

            If dlg.FileName = "" Then
                ' User closed the DialogBox but did not select a file.
                Return
            Else
                ' copy image to clip board
                Try
                    Dim imgFileName As String = dlg.FileName
                    Dim img As Image = Bitmap.FromFile(imgFileName)
                    ' The image is inserted by way of the clipboard, so whatever the user had
                    ' copied before is replaced by the image.
                    Clipboard.SetDataObject(img)
                    Dim fmt As DataFormats.Format = DataFormats.GetFormat(DataFormats.Bitmap)
                    If rtCon.CanPaste(fmt) = True Then
                        rtCon.Paste(fmt)
                        ' The RichTextBox and its parent are both resized to the image's pixel
                        ' size. The width and height boxes are filled so they show the inserted
                        ' image's size.
                        rtCon.Size = img.Size
                        rtCon.Parent.Size = img.Size
                        txtImageWd.Text = img.Width
                        txtImageht.Text = img.Height
                    End If
                Catch e As Exception
                    ' Load or paste failures are reported here. Failures outside this inner block
                    ' are swallowed by the outer Catch without any message.
                    MessageBox.Show("Unable to insert image format selected.", "RTE-Paste", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            End If

        Catch ex As Exception

        End Try

    End Sub
    Public Sub SetBullet(ByVal rtCon As RichTextBox)
        rtCon.SelectionBullet = True
    End Sub

    Public Sub SetFontColor(ByVal rtCon As RichTextBox)
        Dim dlg As ColorDialog = New ColorDialog()
        ' The dialog starts from the control's overall ForeColor, not from the selection's colour,
        ' but the chosen colour is applied only to the selection.
        dlg.Color = rtCon.ForeColor

        If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            rtCon.SelectionColor = dlg.Color
        End If
    End Sub

    Public Sub SetBackColor(ByVal rtCon As RichTextBox)
        Dim dlg As ColorDialog = New ColorDialog()
        dlg.Color = rtCon.BackColor

        If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Unlike the font colour, the background colour is applied to the whole control, not
            ' to the selection.
            rtCon.BackColor = dlg.Color
        End If
    End Sub

    Private Sub tbrCenter_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Each toolbar handler below only forwards to Manipulation with its own RichTextBoxControl
        ' value, so the formatting behaviour lives there.
        Call Manipulation(RichTextBoxControl.Center)
    End Sub
    Private Sub tbrFont_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call Manipulation(RichTextBoxControl.Font)
    End Sub

    Private Sub tbrLeft_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call Manipulation(RichTextBoxControl.Left)
    End Sub

    Private Sub tbrRight_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call Manipulation(RichTextBoxControl.Right)
    End Sub

    Private Sub tbrBold_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call Manipulation(RichTextBoxControl.Bold)
    End Sub

    Private Sub tbrItalic_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call Manipulation(RichTextBoxControl.Italic)
    End Sub

    Private Sub tbrUnderline_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call Manipulation(RichTextBoxControl.Underline)
    End Sub
    Private Sub ToolStripButton1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call Manipulation(RichTextBoxControl.Image)
    End Sub

    Private Sub tbtnBullet_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call Manipulation(RichTextBoxControl.Bullet)
    End Sub

    Private Sub fColorMenu_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call Manipulation(RichTextBoxControl.FontColor)
    End Sub

    Private Sub TsBackColor_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call Manipulation(RichTextBoxControl.BackColor)
    End Sub

    Private Sub lblAspect_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Call Lock aspect ratio codes here
        Call SetAspectRatio()
    End Sub

    Private Sub lblAutosize_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call SetAutoSize()
    End Sub

    Private Sub frmDesigner_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Closing the designer turns off the save and PDF menu items on frm_mdides and clears both
        ' the design path and the CSV path. This stops the parent window from acting on a design
        ' that is no longer open.
        frm_mdides.GeneratePDFToolStripMenuItem.Enabled = False
        frm_mdides.SaveAsToolStripMenuItem.Enabled = False
        frm_mdides.SaveToolStripMenuItem.Enabled = False
        frm_mdides.designPath = ""
        csvPath = ""
    End Sub
    Public Sub DeletePage(ByVal sender As Object, ByVal e As System.EventArgs)
        ' pnlPageDes is the base page and is never deleted; only other pages reach the removal
        ' branch.
        Dim curIndex As Integer = -1
        If currentPanel.Name = "pnlPageDes" Then
        Else
            ' The index is captured before RemoveAt so that setPageNo receives the removed page's
            ' position. Removing the page from both pagePanels and pnlContainer keeps the list and
            ' the visible controls in step.
            curIndex = dlgNewPage.getCurPanelIndex
            pagePanels.RemoveAt(dlgNewPage.getCurPanelIndex)

            pnlContainer.Controls.Remove(currentPanel)
            ' When the first listed page is deleted, pnlPageDes is pulled back to the top margin
            ' of 5.
            If curIndex = 0 Then pnlPageDes.Top = 5
            dlgNewPage.resumeLocation()
            methodStore.setPageNo(curIndex)
        End If
    End Sub
    Private Sub tSLbl_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        dlgNewPage.ShowDialog()
    End Sub

    ''' <summary>
    ''' DragEventArgs reports e.X and e.Y in screen coordinates, unlike MouseClick, so they are
    ''' turned into a point of the page dropped on, which takes the element. Only the first set
    ''' add flag is acted on, and its matching Added flag is set.
    ''' </summary>
    Public Sub pnlPageDes_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles pnlPageDes.DragDrop
        ' sender is typed Object, so PointToClient is resolved late, on the page that received the
        ' drop.
        Dim p As Point = sender.PointToClient(New Point(e.X, e.Y))
        If addText Then
            addTextControl(sender, p.X, p.Y)
            ' Only drops set the matching Added flag; the MouseClick path below creates elements
            ' without touching these flags.
            textAdded = True
        ElseIf addImage Then
            addPictureControl(sender, p.X, p.Y)
            imageAdded = True
        ElseIf addDate Then
            addDateControl(sender, p.X, p.Y)
            dateAdded = True
        ElseIf addTable Then
            addTableControl(sender, p.X, p.Y)
            tableAdded = True
        ElseIf addLine Then
            addLineControl(sender, p.X, p.Y)
            lineAdded = True
        End If

    End Sub

    Public Sub pnlPageDes_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles pnlPageDes.DragEnter

        ' Copy is accepted for any drag data, which matches the Copy effect that lblDate_MouseDown
        ' starts its drag with.
        e.Effect = DragDropEffects.Copy
    End Sub

    Public Sub pnlPageDes_DragLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlPageDes.DragLeave
    End Sub


  
    ''' <summary>
    ''' Every add flag that is set adds its control, using panel-relative coordinates. Controls go
    ''' to the clicked page, which then becomes currentPanel.
    ''' </summary>
    Public Sub pnlPageDes_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlPageDes.MouseClick
        Try
            If addText = True Then
                addTextControl(sender, e.X, e.Y)
            End If
            If addImage = True Then
                addPictureControl(sender, e.X, e.Y)
            End If
            If addDate = True Then
                addDateControl(sender, e.X, e.Y)
            End If
            If addTable = True Then
                addTableControl(sender, e.X, e.Y)
            End If
            If addLine = True Then
                addLineControl(sender, e.X, e.Y)
            End If
            ' currentPanel is switched only after the add calls, which already received sender
            ' directly.
            currentPanel = sender
            currentPanel.Focus()
           
            ' When slot 0 is Nothing, list positions already count from 1. For example, with
            ' {Nothing, p1, p2}, clicking p2 shows "Page 2 Of 2". Otherwise 1 is added to the
            ' index and the full count is used.
            If pagePanels.Item(0) Is Nothing Then
                lblPageNo.Text = "Page   " & pagePanels.IndexOf(currentPanel) & "       Of " & pagePanels.Count - 1
                txtPageNo.Text = pagePanels.IndexOf(currentPanel)
            Else

                lblPageNo.Text = "Page   " & pagePanels.IndexOf(currentPanel) + 1 & "       Of " & pagePanels.Count

                txtPageNo.Text = pagePanels.IndexOf(currentPanel) + 1

            End If
            lblPageNo.Refresh()
        Catch ex As Exception

        End Try

    End Sub

    Public Sub addHeaderAndFooter(ByVal str As String)
        Try
            ' Both flags always end up equal. They become False only when chkHeader was True and
            ' chkFooter was False; in every other case both become True and str is added to each
            ' page.
            If chkHeader = False Or chkFooter = True Then
                chkHeader = True
                chkFooter = True
            Else
                chkHeader = False
                chkFooter = False
            End If
            If chkHeader = True Or chkFooter = True Then
                ' The loop starts at 1, so pagePanels slot 0 never receives a header or footer.
                For i As Integer = 1 To pagePanels.Count - 1
                    addHeaderFooterForPanel(i, str)
                Next
            Else
                Dim pnl As HeaderUserControl, page As Control
                pnl = New HeaderUserControl
                page = New HeaderUserControl
                ' Every stored header and footer is removed from every page. Removing a control
                ' that a page does not contain has no effect, so the lists need not be matched to
                ' pages.
                For j As Integer = 0 To header.Count - 1
                    pnl = header.Item(j)
                    For k As Integer = 1 To pagePanels.Count - 1
                        page = pagePanels.Item(k)
                        page.Controls.Remove(pnl)
                    Next
                Next
                For j As Integer = 0 To footer.Count - 1
                    pnl = footer.Item(j)
                    For k As Integer = 1 To pagePanels.Count - 1
                        page = pagePanels.Item(k)
                        page.Controls.Remove(pnl)
                    Next
                Next
                ' The lists are emptied after removal so that the Click handlers stop touching the
                ' removed controls.
                header.Clear()
                footer.Clear()
            End If

        Catch ex As Exception
        End Try


    End Sub

    Public Sub addHeaderFooterForPanel(ByVal i As Integer, Optional ByVal str As String = "")
        Try
            ' Any str other than "Header" or "Footer", including the default "", adds nothing.
            If str = "Header" Then
                For Each ctrl As Control In pagePanels.Item(i).controls
                    ' A page that already holds a control named "Header" is left unchanged, so
                    ' repeated calls do not stack headers.
                    If ctrl.Name = "Header" Then
                        Exit Sub
                    End If
                Next
                ' pnlHeader is overwritten on each call and refers only to the latest header; the
                ' header list keeps all of them.
                pnlHeader = New HeaderUserControl

                Dim point As Point = New Point
                ' Handlers are attached to the inner Panel1, not to the HeaderUserControl itself,
                ' so clicks and drops on the visible area reach these handlers.
                AddHandler pnlHeader.Panel1.DragEnter, AddressOf pnlHeader_DragEnter
                AddHandler pnlHeader.Panel1.DragLeave, AddressOf pnlHeader_DragLeave
                AddHandler pnlHeader.Panel1.DragDrop, AddressOf pnlHeader_DragDrop
                AddHandler pnlHeader.Panel1.MouseClick, AddressOf pnlHeader_MouseClick
                AddHandler pnlHeader.Panel1.Click, AddressOf pnlHeader_Click
                point.X = 5
                point.Y = 5
                pnlHeader.Name = "Header"
                pnlHeader.Height = headerHt
                HeaderHgt.Text = headerHt
                ' The header spans the page with a 5-pixel margin on each side, giving a width 10
                ' less than pnlPageDes.
                pnlHeader.Width = pnlPageDes.Width - 10
                pnlHeader.BorderStyle = BorderStyle.FixedSingle
                pnlHeader.Location = point
                pnlHeader.BackColor = System.Drawing.Color.White
                pagePanels(i).Controls.Add(pnlHeader)
                header.Add(pnlHeader)
            End If
            If str = "Footer" Then
                For Each ctrl As Control In pagePanels.Item(i).controls
                    If ctrl.Name = "Footer" Then
                        Exit Sub
                    End If
                Next
                pnlFooter = New HeaderUserControl
                Dim point1 As Point = New Point

                AddHandler pnlFooter.Panel1.DragEnter, AddressOf pnlFooter_DragEnter
                AddHandler pnlFooter.Panel1.DragLeave, AddressOf pnlFooter_DragLeave
                AddHandler pnlFooter.Panel1.DragDrop, AddressOf pnlFooter_DragDrop
                AddHandler pnlFooter.Panel1.MouseClick, AddressOf pnlFooter_MouseClick
                AddHandler pnlFooter.Panel1.Click, AddressOf pnlFooter_Click

                point1.X = 5
                ' The footer is placed so that its bottom edge sits 5 pixels above the page
                ' bottom. For example, with a page height of 1100 and a footerHt of 60, Y is 1030
                ' and the footer ends at 1090, leaving 5 of the 10 subtracted pixels below it and
                ' 5 for the border offset.
                point1.Y = pnlPageDes.Height - footerHt - 10
                pnlFooter.Name = "Footer"
                pnlFooter.Width = pnlPageDes.Width - 10
                pnlFooter.Location = point1
                pnlFooter.BackColor = System.Drawing.Color.White
                pnlFooter.BorderStyle = BorderStyle.FixedSingle
                pnlFooter.Height = footerHt
                FooterHgt.Text = footerHt
                pagePanels(i).Controls.Add(pnlFooter)
                footer.Add(pnlFooter)
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub pnlFooter_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles pnlFooter.DragDrop
        ' e.X and e.Y are screen coordinates; the element takes a point of the control it goes into.
        Dim p As Point = currentControl.PointToClient(New Point(e.X, e.Y))
        If addText Then
            ' The target is currentControl rather than sender, so the element goes wherever
            ' currentControl points. Tables and lines are not accepted here.
            addTextControl(currentControl, p.X, p.Y)
            textAdded = True
        ElseIf addImage Then
            addPictureControl(currentControl, p.X, p.Y)
            imageAdded = True
        ElseIf addDate Then
            addDateControl(currentControl, p.X, p.Y)
            dateAdded = True
        End If

        currentPanel.Focus()
    End Sub
    Private Sub pnlFooter_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles pnlFooter.DragEnter
        e.Effect = DragDropEffects.Copy
    End Sub
    Private Sub pnlFooter_DragLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlFooter.DragLeave

    End Sub
    Private Sub pnlFooter_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlFooter.MouseClick

        If addText = True Then
            ' Coordinates are shifted 30 left and 40 up from the click. Text goes to currentPanel,
            ' while images and dates go to currentControl.
            addTextControl(currentPanel, e.X - 30, e.Y - 40)
        End If
        If addImage = True Then
            addPictureControl(currentControl, e.X - 30, e.Y - 40)
        End If
        If addDate = True Then
            addDateControl(currentControl, e.X - 30, e.Y - 40)
        End If
        ' The exact runtime type name is compared, so only a plain Panel becomes currentPanel; a
        ' subclass or a HeaderUserControl does not.
        If sender.GetType().ToString = "System.Windows.Forms.Panel" Then
            currentPanel = sender
        End If
        currentPanel.Focus()
    End Sub
    Public Sub pnlHeader_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles pnlHeader.DragDrop
        ' e.X and e.Y are screen coordinates; the element takes a point of the control it goes into.
        Dim p As Point = currentControl.PointToClient(New Point(e.X, e.Y))
        If addText Then
            ' Uses the same pattern as the footer drop: the screen point is converted against
            ' currentControl, and only text, image or date are added.
            addTextControl(currentControl, p.X, p.Y)
            textAdded = True
        ElseIf addImage Then
            addPictureControl(currentControl, p.X, p.Y)
            imageAdded = True
        ElseIf addDate Then
            addDateControl(currentControl, p.X, p.Y)
            dateAdded = True

        End If

        currentPanel.Focus()
    End Sub
    Public Sub pnlHeader_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles pnlHeader.DragEnter
        e.Effect = DragDropEffects.Copy
    End Sub
    Public Sub pnlHeader_DragLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlHeader.DragLeave

    End Sub
    Public Sub pnlHeader_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlHeader.MouseClick

        ' Uses the same offsets and targets as pnlFooter_MouseClick.
        If addText = True Then
            addTextControl(currentPanel, e.X - 30, e.Y - 40)
        End If
        If addImage = True Then
            addPictureControl(currentControl, e.X - 30, e.Y - 40)
        End If
        If addDate = True Then
            addDateControl(currentControl, e.X - 30, e.Y - 40)
        End If
        If sender.GetType().ToString = "System.Windows.Forms.Panel" Then
            currentPanel = sender
        End If
        currentPanel.Focus()
    End Sub
    Private Sub Calendar_DateChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Calendar.DateChanged

        ' Only the first child of currentControl is updated, and only when that control is named
        ' "date"; ctrl.Parent is currentControl itself.
        If currentControl.Controls.Count <> 0 Then
            Dim ctrl As Control = currentControl.Controls.Item(0)

            Dim DateControl As RichTextBox

            If ctrl.Parent.Name = "date" Then
                ' This assignment relies on an implicit cast of the Control to RichTextBox, so it
                ' fails at run time if the child is of another type.
                DateControl = ctrl
                DateControl.Clear()
                ' The chosen day is formatted with the FormatDate field, so changing the format
                ' selection affects only later calendar picks.
                Dim dateStr As String = SetDateFormat(Calendar.SelectionStart, FormatDate)
                ctrl.Text = dateStr
            End If
        End If


    End Sub

    

    Public Function SetDateFormat(ByVal dt As DateTime, ByVal fmt As String) As String
        Dim dtString As String
        ' The Visual Basic Format function applies fmt as a date pattern; an empty fmt gives the
        ' general date form.
        dtString = Format(dt, fmt)
        Return dtString

    End Function
    Private Sub lblDate_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblDate.MouseDown
        ' dateAdded is reset before the drag so that a later drop can mark the new date element as
        ' added.
        addDate = True
        dateAdded = False
        ' DoDragDrop blocks until the drag ends, so the date panel below is shown and filled only
        ' after the drop or cancel.
        lblDate.DoDragDrop(lblDate, DragDropEffects.Copy)
        PanelVisibility(pnlDate.Name)
        Dim comboPoint As Point = New Point
        comboPoint.X = 60
        comboPoint.Y = 30
        cmbDateFormat.Location = comboPoint
        ' Adding cmbDateFormat and Calendar to pnlDate moves them out of any earlier parent, so
        ' repeated drags reuse the same two controls.
        pnlDate.Controls.Add(cmbDateFormat)


        Dim point As Point = New Point
        point.X = 60
        point.Y = 50
        Calendar.ForeColor = System.Drawing.Color.Orange
        Calendar.BackColor = System.Drawing.Color.LightYellow
        Calendar.Location = point
        pnlDate.Controls.Add(Calendar)
    End Sub

    Public Sub pnlHeader_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlHeader.Click
        For s As Integer = 0 To header.Count - 1
            ' A header click shows borders on every header, and on footers at matching indices, as
            ' a selection cue. It then opens the header settings and marks the header as the
            ' target.
            header.Item(s).BorderStyle = BorderStyle.FixedSingle
            If s < footer.Count Then
                footer.Item(s).BorderStyle = BorderStyle.FixedSingle
            End If
        Next
        PanelVisibility(pnlHeadFoot.Name)
        SetHeaderCon = True
        SetFooterCon = False
    End Sub
    Private Sub pnlFooter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlFooter.Click
        Try
            For s As Integer = 0 To header.Count - 1
                ' Borders are set for footers by index up to header.Count, and the header/footer
                ' settings target is switched to the footer.
                footer.Item(s).BorderStyle = BorderStyle.FixedSingle
                If header.Count <> 0 Then
                    header.Item(s).BorderStyle = BorderStyle.FixedSingle
                End If
            Next

            PanelVisibility(pnlFooter1.Name)
            SetHeaderCon = False
            SetFooterCon = True
        Catch ex As Exception

        End Try
    End Sub
    Public Sub pnlPageDes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlPageDes.Click

        ' pnlHeader and pnlFooter are set only once a header or footer has been created, so
        ' clicking a bare page skips the loops until then.
        If pnlHeader IsNot Nothing Then
            For s As Integer = 0 To header.Count - 1

                ' Clearing the borders removes the selection cue set by the header and footer
                ' Click handlers.
                header.Item(s).BorderStyle = BorderStyle.None
            Next
        End If
        If pnlFooter IsNot Nothing Then
            For s As Integer = 0 To footer.Count - 1
                footer.Item(s).BorderStyle = BorderStyle.None
            Next

        End If
    End Sub
    Private Sub btnLast_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        pagePanels.Item(pagePanels.Count - 1).focus
    End Sub
    Private Sub btnFirst_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If pagePanels.Item(0) Is Nothing Then
            ' Skips slot 0 when it is Nothing, so the first real page receives focus.
            pagePanels.Item(1).focus
        Else
            pagePanels.Item(0).focus
        End If
    End Sub
    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        For i As Integer = 0 To pagePanels.Count - 1

            If pagePanels.Item(i) IsNot Nothing Then
                If (pagePanels.Item(i).Equals(currentPanel)) Then

                    ' From the last page, Next does nothing.
                    If i = pagePanels.Count - 1 Then

                    Else
                        ' Focusing the next page is expected to update currentPanel through a
                        ' GotFocus handler, which drives later navigation.
                        pagePanels.Item(i + 1).focus
                        Exit Sub
                    End If
                End If
            End If
        Next
    End Sub

    Private Sub btnPrev_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        For i As Integer = 0 To pagePanels.Count - 1
            If pagePanels.Item(i) IsNot Nothing Then
                If (pagePanels.Item(i).Equals(currentPanel)) Then
                    If i = 0 Then

                    ElseIf i = 1 Then
                        If pagePanels.Item(0) IsNot Nothing Then
                            pagePanels.Item(i - 1).focus
                            Exit Sub
                        End If

                    Else
                        pagePanels.Item(i - 1).focus

                        Exit Sub
                    End If
                End If
            End If


        Next
    End Sub
    Public Sub pnlPageDes_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlPageDes.GotFocus
        ' Focus alone updates currentPanel, without the page number labels that MouseClick
        ' refreshes.
        currentPanel = sender
    End Sub

    Private Sub ToolStripLabel1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim file As New OpenFileDialog
        file.Filter = "CSV Files (*.CSV)|*.CSV"
        file.InitialDirectory = "C:\"
        ' csvPath changes only on OK with a non-empty name, so cancelling keeps the previously
        ' chosen file.
        If file.ShowDialog = DialogResult.OK Then
            If file.FileName <> "" Then
                csvPath = file.FileName
            End If
        End If
    End Sub

End Class
