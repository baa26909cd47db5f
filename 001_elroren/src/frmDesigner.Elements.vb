' Handles the designer's toolbox: opening the header and footer setters, placing text, date,
' image, line and table user controls into a container passed in, restoring saved text-area and
' table sizes from current.xml, sending formatting clicks to Manipulation, and swapping toolbox
' icon images on hover, click and leave. Form-level state ties these together. The add methods
' clear the flags addText, addDate, addImage, addLine and addTable, while setHeader and setFooter
' guard one-time creation. FormatDate, set by the format combo, is read when a date control is
' built. The text, date and picture adders attach control_msdown to tableCon, the table created
' most recently by addTableControl, so a table must exist first.
Imports elroren.util
Partial Public Class frmDesigner
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Raises Header Setter widget.
    ''' </summary>
    Private Sub lblHeader_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblHeader.Click
        ' The two flags are set as a pair so that exactly one of header or footer is marked as the
        ' target of the setter widget; lblFooter_Click sets them the other way round.
        SetHeaderCon = True
        SetFooterCon = False
        ' Only the header panel is reparented into Panel2 here; the footer path leaves pnlFooter1
        ' where it already is.
        pnlHeadFoot.Parent = Panel2
        PanelVisibility(pnlHeadFoot.Name)
        ' setHeader makes addHeaderAndFooter("Header") run only on the first click; later clicks
        ' just show and refill the existing widget.
        If setHeader = False Then
            Me.addHeaderAndFooter("Header")
            setHeader = True
        End If
        ' HeaderHgt goes at (52,32) and txtPage 28 pixels below at (52,60), the same layout the
        ' footer path uses with FooterHgt.
        Dim loc As New Point
        loc.X = 52
        loc.Y = 32
        HeaderHgt.Location = loc
        loc.X = 52
        loc.Y = 60
        Me.txtPage.Location = loc
        txtPage.Text = pageCount.ToString
        ' txtPage is a single control shared with the footer widget; adding it to this panel's
        ' Controls moves it out of whichever panel held it, so it always appears in the setter
        ' opened last.
        pnlHeadFoot.Controls.Add(txtPage)
        pnlHeadFoot.Controls.Add(HeaderHgt)
    End Sub

    ''' <summary>
    ''' Raises Footer Setter widget
    ''' </summary>
    Private Sub lblFooter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblFooter.Click
        SetHeaderCon = False
        SetFooterCon = True
        PanelVisibility(pnlFooter1.Name)
        ' Same one-time guard as the header path, using setFooter so header and footer are each
        ' created once, independently.
        If setFooter = False Then
            Me.addHeaderAndFooter("Footer")
            setFooter = True
        End If
        Dim loc As New Point
        loc.X = 52
        loc.Y = 32
        FooterHgt.Location = loc
        loc.X = 52
        loc.Y = 60
        Me.txtPage.Location = loc
        txtPage.Text = pageCount.ToString
        ' Moves the shared txtPage into the footer panel, taking it away from the header panel if
        ' that was opened earlier.
        pnlFooter1.Controls.Add(txtPage)
        pnlFooter1.Controls.Add(FooterHgt)
    End Sub

    Private Sub lblStretch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Delegates to SetStretch, which works on whatever control getActiveControlPanel reports.
        SetStretch()
    End Sub


    ''' <summary>
    ''' This method allows the user to set the current selected image control to stetch.
    ''' </summary>
    Public Sub SetStretch()
        ' When no control is active, nothing changes and the size text boxes keep their old
        ' values.
        Dim activeControl As Control = getActiveControlPanel()
        Dim pic As PictureBox
        If Not activeControl Is Nothing Then
            ' CType throws InvalidCastException if the active control is not a PictureBox, so this
            ' only suits image controls.
            pic = CType(activeControl, PictureBox)
            pic.SizeMode = PictureBoxSizeMode.StretchImage
            pic.Update()
            ' StretchImage scales the picture to the box without resizing the box, so these fields
            ' show the box's current size, not the image's natural size.
            txtImageht.Text = pic.Height
            txtImageWd.Text = pic.Width
        End If
    End Sub

    ''' <summary>
    ''' This technique was used in an experiment of a Rich Popup over controls.  
    ''' </summary>
    Public Function getActiveControlPanel1() As Control
        ' Stays Nothing and is returned as such when no focused parent with a child is found.
        Dim desiredControl As Control = Nothing
        For Each parentControl As Control In currentPanel.Controls
            For Each childcontrol As Control In parentControl.Controls
                ' Focus is tested inside the child loop, so a focused control with no children is
                ' skipped; the first child of the first focused control that has children is
                ' returned.
                If parentControl.Focused = True Then
                    desiredControl = childcontrol
                    Return desiredControl
                End If
            Next
        Next
        Return desiredControl

    End Function

    ''' <summary>
    ''' This event handler is called upon ever value change of DatePicker.
    ''' This event handler finds Text based DateTime control, then sets its Value as Text
    ''' </summary>
    Private Sub DatePicker_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DatePicker.ValueChanged
        ' Custom format is needed for the CustomFormat chosen in formatSelection to take effect on
        ' DatePicker.Text.
        DatePicker.Format = DateTimePickerFormat.Custom
        ' With no child controls there is nothing to update. Otherwise the first child must be a
        ' RichTextBox, or the cast below throws.
        If (currentControl.Controls.Count <> 0) Then
            Dim dateText As RichTextBox = currentControl.Controls.Item(0)
            ' Cleared before the new date text is set, so the box holds only the picker's text,
            ' formatted with DatePicker.CustomFormat.
            dateText.Clear()
            dateText.Text = DatePicker.Text
        End If
    End Sub

    ''' <summary>
    ''' This event handler reads the Date Format selected from drop-down Format Combo Box
    ''' </summary>
    Private Sub cmbDateFormat_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDateFormat.SelectedIndexChanged


        ' Stored for later use: addDateControl passes FormatDate to SetDateFormat when it builds a
        ' new date control, so changing the combo affects only controls added afterwards.
        FormatDate = cmbDateFormat.SelectedItem
    End Sub
    ''' <summary>
    ''' This method sets the Date Format to the combobox
    ''' </summary>
    Private Sub formatSelection(ByVal Index As Integer)
        ' Index must be a valid position in cmbDateFormat.Items, or the indexer throws. The chosen
        ' string takes effect on DatePicker.Text only while Format is Custom, which
        ' DatePicker_ValueChanged sets.
        DatePicker.CustomFormat = cmbDateFormat.Items(Index)
    End Sub

    ''' <summary>
    ''' This event handler sets addTable flag, hides other containers
    ''' </summary>
    Private Sub lblTable_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTable.MouseDown
        ' DoDragDrop does not return until the drag ends, so the flag updates below run after any
        ' drop handling has finished.
        lblTable.DoDragDrop(lblTable, DragDropEffects.Copy)
        ' addTable is raised only when tableAdded is still False; tableAdded is then reset so the
        ' next drag starts from a clean state.
        If tableAdded = False Then
            addTable = True
        End If
        tableAdded = False
        PanelVisibility(pnlTable.Name)
    End Sub


    ''' <summary>
    ''' This method sets previous property of control
    ''' So it reads dimensions of control from xml file and sets them.
    ''' </summary>
    Public Sub setTextControlProperties(ByVal control As Object)
        Dim dset As New DataSet, arr As Array

        Try
            ' Reads the saved properties from current.xml under
            ' controlManipulation.defaultPropPath; only the first row of the first table is used.
            dset.ReadXml(controlManipulation.defaultPropPath + "current.xml")
            If dset.Tables(0).Rows.Count > 0 Then
                If dset.Tables(0).Rows(0).Item("TEXT_AREA").ToString <> "" Then
                    ' TEXT_AREA holds "width x height"; for example "200x50" sets width 200 and
                    ' height 50. A value without an "x", such as "200", sets the width and then
                    ' throws on GetValue(1), and the catch leaves the height unchanged.
                    arr = dset.Tables(0).Rows(0).Item("TEXT_AREA").ToString.Split("x")
                    ' control is Object, so width and height are late-bound and need a control
                    ' that exposes those members; the array strings are converted to numbers
                    ' implicitly.
                    control.width = arr.GetValue(0)
                    control.height = arr.GetValue(1)
                End If
            End If
        Catch ex As Exception
            dset.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' This method sets previous property of control
    ''' So it reads dimensions of control from xml file and sets them.
    ''' </summary>
    Public Sub setTableControlProperties(ByVal control As Object)
        Dim dset As New DataSet, arr As Array, dgrid As DataGridView

        Try
            dset.ReadXml(controlManipulation.defaultPropPath + "current.xml")
            ' Late-bound access that needs the table control's first child to be the DataGridView;
            ' otherwise an exception is raised and caught below.
            dgrid = control.controls(0)
            If dset.Tables(0).Rows.Count > 0 Then
                If dset.Tables(0).Rows(0).Item("TABLE").ToString <> "" Then
                    ' TABLE holds "columns x rows", e.g. "3x4" gives 3 columns and 4 rows.
                    arr = dset.Tables(0).Rows(0).Item("TABLE").ToString.Split("x")
                    ' ColumnCount is set before RowCount; each Object value from the split is
                    ' converted implicitly to an integer.
                    dgrid.ColumnCount = arr.GetValue(0)
                    dgrid.RowCount = arr.GetValue(1)
                End If
            End If
        Catch ex As Exception
            dset.Dispose()
        End Try
    End Sub

    Public Sub addDateControl(ByVal control As Object, Optional x As Integer = 3, Optional y As Integer = 50)
        Dim txt As New UserControl1
        txt.Name = "date"
        ' Subscribes control_msdown to the current table's MouseMove, so tableCon must already
        ' exist. Each call adds another subscription.
        AddHandler tableCon.MouseMove, AddressOf control_msdown
        txt.Left = x
        txt.Top = y
        txt.Height = 22
        txt.Width = 60
        Dim curDate As Date = Date.Now()
        ' Only the date part of the current time is formatted, using the format last chosen in
        ' cmbDateFormat.
        Dim d As String = SetDateFormat(curDate.Date, FormatDate)
        txt.Control.Text = d
        control.Controls.Add(txt)
        ' Clears the one-shot request flag so the next drop does not add another date control.
        addDate = False
    End Sub


    Public Sub addTextControl(ByVal control As Object, Optional x As Integer = 3, Optional y As Integer = 3)
        ' The new control is kept in textCon as well as added to the container, so later code can
        ' reach the most recently added text control.
        textCon = New UserControl1
        AddHandler tableCon.MouseMove, AddressOf control_msdown
        textCon.Left = x
        textCon.Top = y
        ' BringToFront is called before the control has a parent, so the add below decides its
        ' place in the z-order.
        textCon.BringToFront()
        control.Controls.Add(textCon)
        addText = False
    End Sub

    Public Sub addPictureControl(ByVal control As Object, Optional x As Integer = 3, Optional y As Integer = 120)
        imageCon = New imageUserControl
        AddHandler tableCon.MouseMove, AddressOf control_msdown
        imageCon.Left = x
        ' The top is shifted up by 72 pixels from the given y; with the default y of 120 the image
        ' control's top is 48.
        imageCon.Top = y - 72
        ' The image control is added only when NoPicture is False once openImage returns; addImage
        ' is cleared in either case.
        imageCon.openImage()
        If NoPicture = False Then
            control.Controls.Add(imageCon)
        End If
        addImage = False
    End Sub

    Public Sub addLineControl(ByVal control As Object, Optional x As Integer = 3, Optional y As Integer = 120)
        ' Unlike the other adders, this one attaches no MouseMove handler and does not offset y.
        lineCon = New lineControl
        lineCon.Left = x
        lineCon.Top = y
        control.Controls.Add(lineCon)
        addLine = False
    End Sub


    Public Sub addTableControl(ByVal control As Object, Optional x As Integer = 3, Optional y As Integer = 120)
        tableCon = New controlTable
        tableCon.Left = x
        ' Uses the same 72-pixel upward shift as picture controls; for example a drop at y 200
        ' places the table at top 128.
        tableCon.Top = y - 72
        ' The counter only grows, so names stay unique within the form: the third table added is
        ' named tableUserControl3.
        tableUserControlAddedCount = tableUserControlAddedCount + 1
        tableCon.Name = "tableUserControl" & tableUserControlAddedCount
        tableCon.SendToBack()
        control.Controls.Add(tableCon)
        addTable = False
    End Sub

    Sub control_msdown(ByVal sender As Object, ByVal e As MouseEventArgs)
        ' Walks three levels below pnlContainer, from each page to its controls to their children,
        ' and clears the selected cells of every DataGridView found at the third level.
        For Each p As Object In pnlContainer.Controls
            For Each ctrl As Object In p.Controls
                For Each chldctrl As Object In ctrl.Controls
                    ' The match uses the exact full type name, so a class derived from
                    ' DataGridView is not matched.
                    If chldctrl.GetType().ToString = "System.Windows.Forms.DataGridView" Then
                        Dim dgrid As DataGridView = chldctrl
                        ' The count is read once when the loop starts, and each cell is then
                        ' deselected by index.
                        For i As Integer = 0 To dgrid.SelectedCells.Count - 1
                            dgrid.SelectedCells(i).Selected = False
                        Next
                    End If
                Next
            Next
        Next
    End Sub

    ''' <summary>
    ''' Sets Bold Char Format of selected text within control
    ''' </summary>
    Private Sub lblBold_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblBold.Click
        ' Each formatting label passes one RichTextBoxControl member to Manipulation, which
        ' applies it to the selected text.
        Manipulation(RichTextBoxControl.Bold)

    End Sub
    ''' <summary>
    ''' Sets Italic Char Format of selected text within control
    ''' </summary>
    Private Sub lblItalic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblItalic.Click
        Manipulation(RichTextBoxControl.Italic)
    End Sub

    ''' <summary>
    ''' Sets Underline Char Format of selected text within control
    ''' </summary>
    Private Sub lblUnderLine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblUnderLine.Click
        Manipulation(RichTextBoxControl.Underline)
    End Sub
    ''' <summary>
    ''' Algins Left  the selected text within control
    ''' </summary>
    Private Sub lblAlignL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblAlignL.Click
        Manipulation(RichTextBoxControl.Left)
    End Sub

    ''' <summary>
    ''' Aligns Center the selected text within control
    ''' </summary>
    Private Sub lblAlignC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblAlignC.Click
        Manipulation(RichTextBoxControl.Center)
    End Sub


    Private Sub lblBullet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblBullet.Click
        Manipulation(RichTextBoxControl.Bullet)
    End Sub


    Private Sub lblSq_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSq.Click
        Manipulation(RichTextBoxControl.BackColor)
    End Sub

    Private Sub lblA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblA.Click
        Manipulation(RichTextBoxControl.FontColor)
    End Sub
    ''' <summary>
    ''' This event handler manipulates available tool icons in the designer.
    ''' </summary>
    Private Sub lblBold_DragLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblBold.DragLeave
        ' Restores the normal icon, the same file lblBold_MouseLeave loads, when a drag leaves the
        ' label.
        Dim imageName As String = System.AppDomain.CurrentDomain.BaseDirectory() & "Image\Default\cdgtc_334.jpg"
        Dim img As Image = Image.FromFile(imageName)
        lblBold.Image = img
    End Sub

    Private Sub lblBold_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblBold.MouseClick
        ' Each icon has three images that share a numeric suffix: cdgtc_ is normal, cdgtcoh_ is
        ' hover and cdgtcoo_ is clicked. Image.FromFile throws if the file is missing under the
        ' application's Image\Default folder.
        Dim imageName As String = System.AppDomain.CurrentDomain.BaseDirectory() & "Image\Default\cdgtcoo_334.jpg"
        Dim img As Image = Image.FromFile(imageName)
        lblBold.Image = img
    End Sub

    Private Sub lblBold_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblBold.MouseHover
        ' Hover variant for the bold label; MouseLeave switches back to the cdgtc_ image with the
        ' same suffix.
        Dim imageName As String = System.AppDomain.CurrentDomain.BaseDirectory() & "Image\Default\cdgtcoh_334.jpg"
        Dim img As Image = Image.FromFile(imageName)
        lblBold.Image = img
    End Sub

    Private Sub lblItalic_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblItalic.MouseClick
        Dim imageName As String = System.AppDomain.CurrentDomain.BaseDirectory() & "Image\Default\cdgtcoo_335.jpg"
        Dim img As Image = Image.FromFile(imageName)
        lblItalic.Image = img
    End Sub

    Private Sub lblItalic_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblItalic.MouseHover
        Dim imageName As String = System.AppDomain.CurrentDomain.BaseDirectory() & "Image\Default\cdgtcoh_335.jpg"
        Dim img As Image = Image.FromFile(imageName)
        lblItalic.Image = img
    End Sub

    Private Sub lblUnderLine_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblUnderLine.MouseClick
        Dim imageName As String = System.AppDomain.CurrentDomain.BaseDirectory() & "Image\Default\cdgtcoo_336.jpg"
        Dim img As Image = Image.FromFile(imageName)
        lblUnderLine.Image = img
    End Sub

    Private Sub lblUnderLine_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblUnderLine.MouseHover
        Dim imageName As String = System.AppDomain.CurrentDomain.BaseDirectory() & "Image\Default\cdgtcoh_336.jpg"
        Dim img As Image = Image.FromFile(imageName)
        lblUnderLine.Image = img
    End Sub


    Private Sub lblA_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblA.MouseHover
        ' Hover image for the font-colour label; its MouseLeave and MouseClick handlers below use
        ' the same suffix.
        Dim imageName As String = System.AppDomain.CurrentDomain.BaseDirectory() & "Image\Default\cdgtcoh_341.jpg"
        Dim img As Image = Image.FromFile(imageName)
        lblA.Image = img
    End Sub

    Private Sub lblAlignL_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblAlignL.MouseClick
        Dim imageName As String = System.AppDomain.CurrentDomain.BaseDirectory() & "Image\Default\cdgtcoo_352.jpg"
        Dim img As Image = Image.FromFile(imageName)
        lblAlignL.Image = img
    End Sub

    Private Sub lblAlignL_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblAlignL.MouseHover
        Dim imageName As String = System.AppDomain.CurrentDomain.BaseDirectory() & "Image\Default\cdgtcoh_352.jpg"
        Dim img As Image = Image.FromFile(imageName)
        lblAlignL.Image = img
    End Sub

    Private Sub lblAlignC_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblAlignC.MouseClick
        Dim imageName As String = System.AppDomain.CurrentDomain.BaseDirectory() & "Image\Default\cdgtcoo_353.jpg"
        Dim img As Image = Image.FromFile(imageName)
        lblAlignC.Image = img
    End Sub

    Private Sub lblAlignC_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblAlignC.MouseHover
        Dim imageName As String = System.AppDomain.CurrentDomain.BaseDirectory() & "Image\Default\cdgtcoh_353.jpg"
        Dim img As Image = Image.FromFile(imageName)
        lblAlignC.Image = img
    End Sub

    Private Sub lblBullet_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblBullet.MouseClick
        Dim imageName As String = System.AppDomain.CurrentDomain.BaseDirectory() & "Image\Default\cdgtcoo_357.jpg"
        Dim img As Image = Image.FromFile(imageName)
        lblBullet.Image = img
    End Sub

    Private Sub lblBullet_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblBullet.MouseHover
        Dim imageName As String = System.AppDomain.CurrentDomain.BaseDirectory() & "Image\Default\cdgtcoh_357.jpg"
        Dim img As Image = Image.FromFile(imageName)
        lblBullet.Image = img
    End Sub

    Private Sub lblNum_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblNum.MouseClick
        ' Only the icon changes on click, because lblNum_Click does nothing.
        Dim imageName As String = System.AppDomain.CurrentDomain.BaseDirectory() & "Image\Default\cdgtcoo_358.jpg"
        Dim img As Image = Image.FromFile(imageName)
        lblNum.Image = img
    End Sub

    Private Sub lblNum_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblNum.MouseHover
        Dim imageName As String = System.AppDomain.CurrentDomain.BaseDirectory() & "Image\Default\cdgtcoh_358.jpg"
        Dim img As Image = Image.FromFile(imageName)
        lblNum.Image = img
    End Sub

    Private Sub lblSq_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblSq.MouseClick
        Dim imageName As String = System.AppDomain.CurrentDomain.BaseDirectory() & "Image\Default\cdgtcoo_359.jpg"
        Dim img As Image = Image.FromFile(imageName)
        lblSq.Image = img
    End Sub

    Private Sub lblSq_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblSq.MouseHover
        Dim imageName As String = System.AppDomain.CurrentDomain.BaseDirectory() & "Image\Default\cdgtcoh_359.jpg"
        Dim img As Image = Image.FromFile(imageName)
        lblSq.Image = img
    End Sub

    Private Sub lblAlignRight_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblAlignRight.MouseClick
        Dim imageName As String = System.AppDomain.CurrentDomain.BaseDirectory() & "Image\Default\cdgtcoo_354.jpg"
        Dim img As Image = Image.FromFile(imageName)
        lblAlignRight.Image = img
    End Sub

    Private Sub lblAlignRight_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblAlignRight.MouseHover
        Dim imageName As String = System.AppDomain.CurrentDomain.BaseDirectory() & "Image\Default\cdgtcoh_354.jpg"
        Dim img As Image = Image.FromFile(imageName)
        lblAlignRight.Image = img
    End Sub

    Private Sub lblabc_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblabc.MouseClick
        Dim imageName As String = System.AppDomain.CurrentDomain.BaseDirectory() & "Image\Default\cdgtcoo_337.jpg"
        Dim img As Image = Image.FromFile(imageName)
        lblabc.Image = img
    End Sub

    Private Sub lblabc_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblabc.MouseHover
        Dim imageName As String = System.AppDomain.CurrentDomain.BaseDirectory() & "Image\Default\cdgtcoh_337.jpg"
        Dim img As Image = Image.FromFile(imageName)
        lblabc.Image = img
    End Sub

    Private Sub lblA2_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblA2.MouseClick
        Dim imageName As String = System.AppDomain.CurrentDomain.BaseDirectory() & "Image\Default\cdgtcoo_339.jpg"
        Dim img As Image = Image.FromFile(imageName)
        lblA2.Image = img
    End Sub

    Private Sub lblA2_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblA2.MouseHover
        Dim imageName As String = System.AppDomain.CurrentDomain.BaseDirectory() & "Image\Default\cdgtcoh_339.jpg"
        Dim img As Image = Image.FromFile(imageName)
        lblA2.Image = img
    End Sub

    Private Sub lblA2d_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblA2d.MouseClick
        Dim imageName As String = System.AppDomain.CurrentDomain.BaseDirectory() & "Image\Default\cdgtcoo_340.jpg"
        Dim img As Image = Image.FromFile(imageName)
        lblA2d.Image = img
    End Sub

    Private Sub lblA2d_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblA2d.MouseHover
        Dim imageName As String = System.AppDomain.CurrentDomain.BaseDirectory() & "Image\Default\cdgtcoh_340.jpg"
        Dim img As Image = Image.FromFile(imageName)
        lblA2d.Image = img
    End Sub

    Private Sub lblA_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblA.MouseLeave
        ' Puts the normal image back after the hover or click variant was shown.
        Dim imageName As String = System.AppDomain.CurrentDomain.BaseDirectory() & "Image\Default\cdgtc_341.jpg"
        Dim img As Image = Image.FromFile(imageName)
        lblA.Image = img
    End Sub

    Private Sub lblA_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblA.MouseClick
        Dim imageName As String = System.AppDomain.CurrentDomain.BaseDirectory() & "Image\Default\cdgtcoo_341.jpg"
        Dim img As Image = Image.FromFile(imageName)
        lblA.Image = img
    End Sub


    Private Sub lblAlignRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblAlignRight.Click
        Manipulation(RichTextBoxControl.Right)
    End Sub

    Private Sub lblNum_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblNum.Click

    End Sub

    Private Sub lblPic_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Sends the Image action through the same Manipulation path as the text formatting labels.
        Manipulation(RichTextBoxControl.Image)
    End Sub

    Private Sub lblAspectR_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        SetAspectRatio()
    End Sub

    Private Sub lblautoS_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        SetAutoSize()
    End Sub

    Private Sub lblNewPage_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        dlgNewPage.ShowDialog()
    End Sub

    Private Sub lblMapD_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Only CSV files are offered, starting in the root of drive C.
        Dim Open As New OpenFileDialog()
        Open.Filter = ("CSV Files (*.CSV)|*.CSV")
        Open.InitialDirectory = "C:\"
        If Open.ShowDialog = DialogResult.OK Then
            ' csvPath changes only when the dialog returns OK with a non-empty file name, so
            ' cancelling keeps the previous path.
            If Open.FileName <> "" Then
                csvPath = Open.FileName
            End If

        End If

    End Sub

    Private Sub lblStretchPic_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        SetStretch()
    End Sub

    Private Sub lblBold_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblBold.MouseLeave
        ' Leave restores the plain cdgtc_ image; the leave handlers below do the same for italic,
        ' underline and alignment.
        Dim imageName As String = System.AppDomain.CurrentDomain.BaseDirectory() & "Image\Default\cdgtc_334.jpg"
        Dim img As Image = Image.FromFile(imageName)
        lblBold.Image = img
    End Sub

    Private Sub lblItalic_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblItalic.MouseLeave
        Dim imageName As String = System.AppDomain.CurrentDomain.BaseDirectory() & "Image\Default\cdgtc_335.jpg"
        Dim img As Image = Image.FromFile(imageName)
        lblItalic.Image = img
    End Sub

    Private Sub lblUnderLine_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblUnderLine.MouseLeave
        Dim imageName As String = System.AppDomain.CurrentDomain.BaseDirectory() & "Image\Default\cdgtc_336.jpg"
        Dim img As Image = Image.FromFile(imageName)
        lblUnderLine.Image = img
    End Sub

    Private Sub lblAlignL_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblAlignL.MouseLeave
        Dim imageName As String = System.AppDomain.CurrentDomain.BaseDirectory() & "Image\Default\cdgtc_352.jpg"
        Dim img As Image = Image.FromFile(imageName)
        lblAlignL.Image = img
    End Sub

    Private Sub lblAlignC_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblAlignC.MouseLeave
        Dim imageName As String = System.AppDomain.CurrentDomain.BaseDirectory() & "Image\Default\cdgtc_353.jpg"
        Dim img As Image = Image.FromFile(imageName)
        lblAlignC.Image = img
    End Sub

    Private Sub lblFirst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblFirst.Click
        Try
            ' An empty slot 0 means pages are stored from index 1, so the first page is item 1 and
            ' the index equals the page number.
            If (pagePanels.Item(0) Is Nothing) Then
                pagePanels.Item(1).focus()
            Else
                pagePanels.Item(0).focus()
            End If
            If (pagePanels.Item(0) Is Nothing) Then
                ' Example: with pagePanels holding Nothing, p1 and p2 and currentPanel at index 1,
                ' this reads "Page 1 Of 2", since the empty slot is left out of the count.
                lblPageNo.Text = "Page   " + pagePanels.IndexOf(currentPanel).ToString + "     Of " + (pagePanels.Count - 1).ToString
                txtPageNo.Text = pagePanels.IndexOf(currentPanel).ToString
            Else
                ' When slot 0 holds a page, indexes start at 0, so one is added for display; a
                ' current panel at index 0 of three pages shows "Page 1 Of 3".
                lblPageNo.Text = "Page   " + (pagePanels.IndexOf(currentPanel) + 1).ToString + "     Of " + pagePanels.Count.ToString
                txtPageNo.Text = (pagePanels.IndexOf(currentPanel) + 1).ToString
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
