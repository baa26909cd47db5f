' Builds the designer's two right-click menus, one for text and one for images, and routes their
' clicks. Text commands go through Manipulation, which uses getActiveControlPanel to find the
' focused control on currentPanel and then applies one formatting helper to it as a RichTextBox.
' Image commands resize picture boxes and copy the resulting size into txtImageht and txtImageWd.
' The palette labels start drag-and-drop for new text and image controls. CheckControlExist places
' a CSV header either into a selected grid cell or onto the current panel as a text control. Most
' methods discard exceptions; CheckControlExist logs them.
Imports elroren.util

Partial Public Class frmDesigner
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills designerContextMenuTxt with the formatting commands in display order; every top-level
    ''' item except Alignment has its own Click handler, and Alignment only opens a submenu. Nothing
    ''' clears Items first, so a second call would add a second set.
    ''' </summary>
    Protected Sub initContextMenuTxt()
        Try
            Dim menuItm As ToolStripMenuItem = Nothing
            menuItm = New ToolStripMenuItem
            designerContextMenuTxt.BackColor = Color.LemonChiffon
            menuItm.Text = "Font"
            AddHandler menuItm.Click, AddressOf contextFontClick
            designerContextMenuTxt.Items.Add(menuItm)

            menuItm = New ToolStripMenuItem
            menuItm.Text = "Alignment"

            designerContextMenuTxt.Items.Add(menuItm)

            ' This DropDownItems.Add overload takes the text, an image and a click handler, so
            ' each alignment choice is wired without a separate AddHandler; Nothing means no icon.
            With menuItm

                .DropDownItems.Add("Left", Nothing, AddressOf contextLeftClick)
                .DropDownItems.Add("Right", Nothing, AddressOf contextRightClick)
                .DropDownItems.Add("Center", Nothing, AddressOf contextCenterClick)
            End With

            menuItm = New ToolStripMenuItem
            menuItm.Text = "Bullet"
            AddHandler menuItm.Click, AddressOf contextBulletClick
            designerContextMenuTxt.Items.Add(menuItm)

            menuItm = New ToolStripMenuItem
            menuItm.Text = "Bold"
            AddHandler menuItm.Click, AddressOf contextBoldClick
            designerContextMenuTxt.Items.Add(menuItm)

            menuItm = New ToolStripMenuItem
            menuItm.Text = "Italic"
            AddHandler menuItm.Click, AddressOf contextItalicClick
            designerContextMenuTxt.Items.Add(menuItm)

            menuItm = New ToolStripMenuItem
            menuItm.Text = "Underline"
            AddHandler menuItm.Click, AddressOf contextUnderlineClick
            designerContextMenuTxt.Items.Add(menuItm)

            menuItm = New ToolStripMenuItem
            menuItm.Text = "Font Color"
            AddHandler menuItm.Click, AddressOf contextFontColorClick
            designerContextMenuTxt.Items.Add(menuItm)

            menuItm = New ToolStripMenuItem
            menuItm.Text = "Background Color"
            AddHandler menuItm.Click, AddressOf contextBgColorClick
            designerContextMenuTxt.Items.Add(menuItm)

            menuItm = New ToolStripMenuItem
            menuItm.Text = "Delete"
            AddHandler menuItm.Click, AddressOf contextDelClick
            designerContextMenuTxt.Items.Add(menuItm)

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Builds the image menu: AutoSize and Aspect Ratio route into SetAutoSize and SetAspectRatio,
    ''' and Delete ends in the same frm_mdides.deleteControl call as the text menu.
    ''' </summary>
    Protected Sub initContextMenuImg()
        Try
            Dim menuItm As ToolStripMenuItem = New ToolStripMenuItem
            menuItm.Text = "AutoSize"
            designerContextMenuImg.BackColor = Color.LemonChiffon
            AddHandler menuItm.Click, AddressOf mnuAutoSize
            designerContextMenuImg.Items.Add(menuItm)

            menuItm = New ToolStripMenuItem
            menuItm.Text = "Stretch"
            AddHandler menuItm.Click, AddressOf lblStretch_Click
            designerContextMenuImg.Items.Add(menuItm)

            menuItm = New ToolStripMenuItem
            menuItm.Text = "Aspect Ratio"
            AddHandler menuItm.Click, AddressOf mnuASpectRatio
            designerContextMenuImg.Items.Add(menuItm)

            menuItm = New ToolStripMenuItem
            menuItm.Text = "Delete"
            AddHandler menuItm.Click, AddressOf contextDelImgClick
            designerContextMenuImg.Items.Add(menuItm)

        Catch ex As Exception

        End Try

    End Sub

    Protected Sub mnuAutoSize(ByVal sender As Object, ByVal e As EventArgs)
        SetAutoSize()
    End Sub

    Protected Sub mnuASpectRatio(ByVal sender As Object, ByVal e As EventArgs)
        SetAspectRatio()
    End Sub

    Protected Sub backColorClick(ByVal sender As Object, ByVal e As EventArgs)
        Manipulation(RichTextBoxControl.Font)
    End Sub

    ''' <summary>
    ''' Each text-menu handler only passes one RichTextBoxControl value to Manipulation, which
    ''' resolves the target at click time, so the menu is not bound to any particular text box.
    ''' </summary>
    Protected Sub contextFontClick(ByVal sender As Object, ByVal e As EventArgs)
        Manipulation(RichTextBoxControl.Font)
    End Sub

    Protected Sub contextBulletClick(ByVal sender As Object, ByVal e As EventArgs)
        Manipulation(RichTextBoxControl.Bullet)
    End Sub

    Protected Sub contextLeftClick(ByVal sender As Object, ByVal e As EventArgs)
        Manipulation(RichTextBoxControl.Left)
    End Sub

    Protected Sub contextRightClick(ByVal sender As Object, ByVal e As EventArgs)
        Manipulation(RichTextBoxControl.Right)
    End Sub
    Protected Sub contextCenterClick(ByVal sender As Object, ByVal e As EventArgs)
        Manipulation(RichTextBoxControl.Center)
    End Sub

    Protected Sub contextBoldClick(ByVal sender As Object, ByVal e As EventArgs)
        Manipulation(RichTextBoxControl.Bold)
    End Sub

    Protected Sub contextItalicClick(ByVal sender As Object, ByVal e As EventArgs)
        Manipulation(RichTextBoxControl.Italic)
    End Sub

    Protected Sub contextUnderlineClick(ByVal sender As Object, ByVal e As EventArgs)
        Manipulation(RichTextBoxControl.Underline)
    End Sub

    Protected Sub contextFontColorClick(ByVal sender As Object, ByVal e As EventArgs)
        Manipulation(RichTextBoxControl.FontColor)
    End Sub

    Protected Sub contextBgColorClick(ByVal sender As Object, ByVal e As EventArgs)
        Manipulation(RichTextBoxControl.BackColor)
    End Sub

    ''' <summary>
    ''' The text version lets any exception from deleteControl reach the click event, while the
    ''' image version below discards it.
    ''' </summary>
    Protected Sub contextDelClick(ByVal sender As Object, ByVal e As EventArgs)
        frm_mdides.deleteControl()
    End Sub

    Protected Sub contextDelImgClick(ByVal sender As Object, ByVal e As EventArgs)
        Try
            frm_mdides.deleteControl()
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' The flags are set before the drag starts because DoDragDrop does not return until the drop
    ''' has ended, so they already hold while the drop is handled. The label itself is the drag
    ''' data, with Copy as the only allowed effect.
    ''' </summary>
    Private Sub lblText_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblText.MouseDown
        PanelVisibility(pnlText.Name)
        addText = True
        Me.textAdded = False
        Me.lblText.DoDragDrop(Me.lblText, DragDropEffects.Copy)
    End Sub

    ''' <summary>
    ''' Walks currentPanel's direct children and returns the first focused match, or Nothing when no
    ''' match is focused or an exception occurs, since the function then ends without a Return.
    ''' Manipulation, SetAspectRatio and btnLine_Click take their target from it.
    ''' </summary>
    Public Function getActiveControlPanel() As Control
        Try

            For Each ctrlItm As Control In currentPanel.Controls
                ' Types are matched by name. Table controls are searched two levels down, and
                ' any other control only one level down.
                If ctrlItm.GetType().Name = "tableUserControl" Then
                    Dim UsrCtrl = DirectCast(ctrlItm, tableUserControl)
                    For Each actcrd As Control In UsrCtrl.Controls
                        For Each cellcc As Control In actcrd.Controls
                            If cellcc.Focused Then
                                Return cellcc
                            End If
                        Next
                    Next

                ElseIf ctrlItm.GetType().Name = "imageUserControl" Then
                    Dim UsrCtrl = DirectCast(ctrlItm, imageUserControl)
                    ' The picture box is the direct child; a click on it focuses the image control.
                    For Each actcrd As Control In UsrCtrl.Controls
                        If actcrd.Focused Or UsrCtrl.Focused Then
                            Return actcrd
                        End If
                    Next

                Else
                    ' For ordinary controls only the first level of children is checked, so a
                    ' focused control nested deeper is not found.
                    For Each ctrlx As Control In ctrlItm.Controls
                        If ctrlx.Focused Then
                            Return ctrlx
                        End If
                    Next
                End If

            Next
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Unlike lblText_MouseDown, the panel switch happens only after DoDragDrop returns, that is,
    ''' once the image drag has ended.
    ''' </summary>
    Private Sub lblPicture_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblPicture.MouseDown

        addImage = True
        Me.imageAdded = False
        Me.lblPicture.DoDragDrop(Me.lblPicture, DragDropEffects.Copy)
        PanelVisibility(pnlImage.Name)
    End Sub
    ''' <summary>
    ''' Works on every image control on currentPanel, not only the focused one, and does nothing
    ''' unless rdAuto is checked.
    ''' </summary>
    Public Sub SetAutoSize()
        For Each getPictCtrl As Control In currentPanel.Controls
            If getPictCtrl.GetType().Name = "imageUserControl" Then
                ' Assumes the picture box is the container's first child.
                Dim getPict As PictureBox = DirectCast(getPictCtrl.Controls(0), PictureBox)
                If rdAuto.Checked = True Then
                    ' AutoSize mode makes the picture box take its image's natural size. That size
                    ' is then copied to the size text boxes and to the container, so the container
                    ' fits the image.
                    getPict.SizeMode = PictureBoxSizeMode.AutoSize
                    txtImageht.Text = getPict.Height
                    txtImageWd.Text = getPict.Width
                    getPictCtrl.Height = getPict.Height
                    getPictCtrl.Width = getPict.Width
                    ' Switching to StretchImage after measuring keeps the image filling the box if
                    ' it is resized later. With several image controls, the text boxes end up
                    ' showing the last one's size.
                    getPict.SizeMode = PictureBoxSizeMode.StretchImage
                    getPict.AutoSize = True
                    getPict.Update()
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' If any grid inside pnlContainer's rows has a selected cell, the header is written there and
    ''' the method returns. Otherwise, a control on currentPanel whose Tag equals the header is
    ''' removed. If there is none, a new read-only text control is added. Repeated calls with the
    ''' same header therefore add and remove that control in turn.
    ''' </summary>
    Sub CheckControlExist(ByVal strHeader As String, ByVal rowIndx As Integer)

        'First check if the control exist

        Try
            Dim controlTextExist As Boolean = False
            ' ctrlRow and ctrlText have no declared type, so Controls and GetType resolve at run
            ' time. The grid is matched by its full type name, so only an exact DataGridView
            ' matches.
            For Each ctrlRow In pnlContainer.Controls
                For Each ctrlText In ctrlRow.Controls
                    If ctrlText.GetType().ToString = "System.Windows.Forms.DataGridView" Then
                        Dim grid As DataGridView = ctrlText
                        For kk = 0 To grid.SelectedCells.Count - 1
                            grid.SelectedCells.Item(kk).Value = strHeader
                            grid.SelectedCells.Item(kk).Tag = strHeader
                            grid.SelectedCells.Item(kk).Selected = False

                            ' Exit Sub inside the loop means only the first selected cell of the
                            ' first grid with a selection is written and deselected; any other
                            ' selected cells keep their values.
                            Exit Sub
                        Next

                    End If

                Next

            Next
            For Each Ctrldt As Control In currentPanel.Controls
                ' The inner loop tests the outer control's Tag, so only controls that have at
                ' least one child can match.
                For Each Ctrldt2 As Control In Ctrldt.Controls
                    If Ctrldt.Tag IsNot Nothing Then
                        If Ctrldt.Tag = strHeader Then
                            currentPanel.Controls.Remove(Ctrldt)
                            controlTextExist = True
                            ' Leaving both loops right after Remove stops the enumeration of
                            ' currentPanel.Controls from continuing over a collection that has
                            ' just changed.
                            Exit For
                        End If
                    End If
                Next
                If controlTextExist = True Then
                    Exit For
                End If

            Next
            If controlTextExist = False Then
                ' The new control's first child is taken as the RichTextBox. Its text, the Tag and
                ' the Name all come from column 1 of row rowIndx in dgvCsvHeaders, so a later call
                ' removes it only when strHeader equals that cell text.
                Dim UsrCtrl = New UserControl1
                Dim richText As RichTextBox = UsrCtrl.Controls(0)
                richText.Text = dgvCsvHeaders.Rows(rowIndx).Cells(1).Value.ToString
                UsrCtrl.Tag = dgvCsvHeaders.Rows(rowIndx).Cells(1).Value.ToString
                richText.ReadOnly = True
                UsrCtrl.Name = dgvCsvHeaders.Rows(rowIndx).Cells(1).Value.ToString

                UsrCtrl.DoDragDrop(UsrCtrl, DragDropEffects.None)

                currentPanel.Controls.Add(UsrCtrl)
            End If

        Catch ex As Exception
            ' Unlike the rest of this class, failures here are written to the log file instead of
            ' being discarded.
            util.controlManipulation.UpdateLogFile("", "", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Scales the focused picture box so its sides follow the proportions of its PreferredSize,
    ''' keeping its current width or height on the longer side. Example: preferred 400x200 with
    ''' width 100 gives height 200*100/400 = 50. Equal preferred sides take neither branch and leave
    ''' the box unchanged. If the focused control is not a PictureBox, the assignment throws and the
    ''' exception is discarded.
    ''' </summary>
    Public Sub SetAspectRatio()
        Try
            Dim sourceControl As Control = getActiveControlPanel()
            Dim getPict As PictureBox

            If sourceControl Is Nothing = False Then
                getPict = sourceControl

                If getPict.PreferredSize.Width > getPict.PreferredSize.Height Then
                    ' The division yields a Double, which is rounded when it is stored in the
                    ' Integer Height through an implicit conversion.
                    getPict.Height = (getPict.PreferredSize.Height * getPict.Width) / (getPict.PreferredSize.Width)
                End If
                If getPict.PreferredSize.Height > getPict.PreferredSize.Width Then
                    getPict.Width = (getPict.PreferredSize.Width * getPict.Height) / (getPict.PreferredSize.Height)
                End If
                ' The final size is echoed into the same size text boxes that SetAutoSize fills.
                txtImageht.Text = getPict.Height
                txtImageWd.Text = getPict.Width

                getPict.Update()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Applies one command, chosen by a RichTextBoxControl value, to the control returned by
    ''' getActiveControlPanel. That control is cast to RichTextBox, so when an image or other
    ''' control has focus the cast throws and the Catch ends the call with no change. A value with
    ''' no matching case also does nothing.
    ''' </summary>
    Public Sub Manipulation(ByVal choice As Integer)
        Try

            Dim sourceControl As Control
            Dim rtb As RichTextBox

            sourceControl = getActiveControlPanel()
            ' With no focused editable control there is no target, so the command is dropped
            ' without any message.
            If sourceControl Is Nothing = True Then
                Exit Sub
            End If
            rtb = sourceControl

            Select Case choice

                Case RichTextBoxControl.Font
                    SetFont(rtb)
                    Exit Select


                Case RichTextBoxControl.Left
                    SetLeft(rtb)
                    Exit Select
                Case RichTextBoxControl.Center
                    SetCenter(rtb)
                    Exit Select
                Case RichTextBoxControl.Right
                    SetRight(rtb)
                    Exit Select
                Case RichTextBoxControl.Bold
                    SetBold(rtb)
                    Exit Select
                Case RichTextBoxControl.Italic
                    SetItalic(rtb)
                    Exit Select
                Case RichTextBoxControl.Underline
                    SetUnderline(rtb)
                    Exit Select
                ' Search, Image, StrikeOut, Size and style are not among the values the text
                ' context menu in this class sends.
                Case RichTextBoxControl.Search
                    SearchText(rtb)
                    Exit Select
                Case RichTextBoxControl.Image
                    SetImage(rtb)
                    Exit Select
                Case RichTextBoxControl.Bullet
                    SetBullet(rtb)
                    Exit Select

                Case RichTextBoxControl.FontColor
                    SetFontColor(rtb)
                    Exit Select

                Case RichTextBoxControl.BackColor
                    SetBackColor(rtb)
                    Exit Select

                Case RichTextBoxControl.StrikeOut 'strikeout
                    SetStrikeOut(rtb)
                    Exit Select
                Case RichTextBoxControl.Size 'font size
                    SetFontSize(rtb)
                    Exit Select
                Case RichTextBoxControl.style 'font style
                    SetFontStyle(rtb)
                    Exit Select

            End Select

        Catch ex As Exception

        End Try
    End Sub
    Private Sub lblText_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Turns on bullets for the selected paragraphs of the focused text box.
    ''' </summary>
    Private Sub btnLine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim rtb As RichTextBox = getActiveControlPanel()

        rtb.SelectionBullet = True

    End Sub

    ''' <summary>
    ''' The dialog starts from the selection's current font when it has one; RichTextBox reports
    ''' SelectionFont as Nothing when the selection mixes fonts. The chosen font replaces the whole
    ''' selection's font only when the dialog returns OK.
    ''' </summary>
    Public Sub SetFont(ByVal rtCon As RichTextBox)

        Dim dig As New FontDialog
        If rtCon.SelectionFont Is Nothing = False Then
            dig.Font = rtCon.SelectionFont
        Else
            dig.Font = Nothing
        End If
        dig.ShowApply = True
        If dig.ShowDialog() = DialogResult.OK Then
            rtCon.SelectionFont = dig.Font
        End If
    End Sub

    ''' <summary>
    ''' RichTextBox alignment applies to the paragraphs the selection touches, or to the paragraph
    ''' at the caret when nothing is selected.
    ''' </summary>
    Public Sub SetLeft(ByVal rtCon As RichTextBox)

        rtCon.SelectionAlignment = HorizontalAlignment.Left
    End Sub


    Public Sub SetCenter(ByVal rtCon As RichTextBox)

        rtCon.SelectionAlignment = HorizontalAlignment.Center
    End Sub


    Public Sub SetRight(ByVal rtCon As RichTextBox)

        rtCon.SelectionAlignment = HorizontalAlignment.Right
    End Sub
    ''' <summary>
    ''' Toggles bold on the selection while keeping its italic and underline state; later checks
    ''' overwrite earlier ones, so the last matching combination wins. Example: a Bold+Italic
    ''' selection takes the first branch, Underline is false and Italic is true, so the style
    ''' becomes Italic alone. Only bold, italic and underline carry into the new font. A mixed-font
    ''' selection, where SelectionFont is Nothing, is left untouched.
    ''' </summary>
    Public Sub SetBold(ByVal rtCon As RichTextBox)
        Try
            If rtCon.SelectionFont Is Nothing = False Then
                Dim old As Font = rtCon.SelectionFont
                Dim stl As System.Drawing.FontStyle
                If rtCon.SelectionFont.Bold = True Then
                    stl = FontStyle.Regular
                    If rtCon.SelectionFont.Underline = True Then
                        stl = FontStyle.Underline
                    End If
                    If rtCon.SelectionFont.Italic = True Then
                        stl = FontStyle.Italic
                    End If
                    If rtCon.SelectionFont.Italic = True And rtCon.SelectionFont.Underline = True Then
                        stl = FontStyle.Italic Or FontStyle.Underline
                    End If
                Else
                    stl = FontStyle.Bold
                    If rtCon.SelectionFont.Underline = True Then
                        stl = FontStyle.Bold Or FontStyle.Underline
                    End If
                    If rtCon.SelectionFont.Italic = True Then
                        stl = FontStyle.Bold Or FontStyle.Italic
                    End If
                    If rtCon.SelectionFont.Italic = True And rtCon.SelectionFont.Underline = True Then
                        stl = FontStyle.Bold Or FontStyle.Italic Or FontStyle.Underline
                    End If
                End If
                ' A new Font is built from the old family and size because a Font object's style
                ' cannot be changed in place.
                rtCon.SelectionFont = New Font(old.FontFamily, old.Size, stl)
            End If

        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Combines Bold with the selection's underline and italic state and writes the result back
    ''' through the ByRef parameter. When the selection has neither, the caller's value stays as it
    ''' was. A Nothing SelectionFont throws, the exception is discarded, and the value is also left
    ''' unchanged.
    ''' </summary>
    Protected Sub applyStyle(ByRef newFontStyle As FontStyle, ByVal rtCon As RichTextBox)
        Try
            If rtCon.SelectionFont.Underline = True Then

                newFontStyle = FontStyle.Bold Or FontStyle.Underline

            End If
            If rtCon.SelectionFont.Italic = True Then
                newFontStyle = FontStyle.Bold Or FontStyle.Italic
            End If
            If rtCon.SelectionFont.Italic = True And rtCon.SelectionFont.Underline = True Then
                newFontStyle = FontStyle.Bold Or FontStyle.Italic Or FontStyle.Underline
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Mirrors SetBold for italic: the current Italic flag decides whether italic is removed or
    ''' added, and bold and underline carry over. Example: an Italic+Underline selection becomes
    ''' Underline only, and a Bold selection becomes Bold Or Italic.
    ''' </summary>
    Public Sub SetItalic(ByVal rtCon As RichTextBox)
        Try
            If rtCon.SelectionFont Is Nothing = False Then
                Dim old As Font = rtCon.SelectionFont
                Dim stl As System.Drawing.FontStyle
                If rtCon.SelectionFont.Italic = True Then
                    stl = FontStyle.Regular
                    If rtCon.SelectionFont.Underline = True Then
                        stl = FontStyle.Underline
                    End If
                    If rtCon.SelectionFont.Bold = True Then
                        stl = FontStyle.Bold
                    End If
                    If rtCon.SelectionFont.Bold = True And rtCon.SelectionFont.Underline = True Then
                        stl = FontStyle.Bold Or FontStyle.Underline
                    End If
                Else
                    stl = FontStyle.Italic
                    If rtCon.SelectionFont.Underline = True Then
                        stl = FontStyle.Italic Or FontStyle.Underline
                    End If
                    If rtCon.SelectionFont.Bold = True Then
                        stl = FontStyle.Bold Or FontStyle.Italic
                    End If
                    If rtCon.SelectionFont.Bold = True And rtCon.SelectionFont.Underline = True Then
                        stl = FontStyle.Bold Or FontStyle.Italic Or FontStyle.Underline
                    End If
                End If
                rtCon.SelectionFont = New Font(old.FontFamily, old.Size, stl)
            End If
        Catch ex As Exception

        End Try

    End Sub

End Class
