' Handles the designer form's toolbar labels: page navigation, hover and click image swaps, panel
' switching, loading settings, table row and column insertion, superscript and subscript toggles,
' adding and deleting pages, and CSV mapping. Navigation searches the shared pagePanels list for
' currentPanel and calls focus on a neighbouring page. It then rewrites lblPageNo and txtPageNo
' from currentPanel's index. Most image handlers load a JPG from Image\Default under the
' application base directory on each mouse event, while the cover and delete page labels use
' embedded My.Resources images. Other actions are passed on to tableCon, dlgNewPage, save_dialog,
' getActiveControlPanel and the form's own helpers, so the handlers keep no state beyond the form
' fields they read and write.
Imports elroren.util
Imports System.IO
Imports elroren.Csv
Imports System.Xml
Partial Public Class frmDesigner
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Moves focus to the page before currentPanel. The loop finds currentPanel by Equals and skips
    ''' Nothing slots. At index 0 nothing happens; at index 1 focus moves only when slot 0 holds a
    ''' panel; at any later index pagePanels(i - 1) gets focus. Exceptions inside the loop are
    ''' discarded, and the label is rewritten afterwards whether or not focus moved.
    ''' </summary>
    Private Sub lblPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblPrevious.Click
        Try
            For i As Integer = 0 To pagePanels.Count - 1
                If Not (pagePanels(i) Is Nothing) Then

                    If pagePanels(i).Equals(currentPanel) Then

                        ' Index 0 is the first slot, so there is no earlier page to move to.
                        If i = 0 Then
                        ElseIf i = 1 Then
                            ' Slot 0 may be Nothing. In that case index 1 is the first real page
                            ' and the click is ignored.
                            If Not (pagePanels(0) Is Nothing) Then
                                pagePanels(i - 1).focus()
                                Exit For
                            End If
                        Else
                            pagePanels(i - 1).focus()
                            Exit For
                        End If
                    End If
                End If
            Next
        Catch ex As Exception

        End Try

        ' The numbering depends on slot 0. When it is Nothing, the index is shown as is and the
        ' total is Count - 1; otherwise both are shifted to one-based. Example: with Count 4 and
        ' currentPanel at index 2, the text is "Page   2     Of 3" when slot 0 is empty, or "Page
        ' 3     Of 4" when it is not. If currentPanel is not in the list, IndexOf returns -1, so
        ' the page shows as -1 or 0.
        If pagePanels(0) Is Nothing Then
            lblPageNo.Text = "Page" & "   " & pagePanels.IndexOf(currentPanel) & "     " & "Of" & " " & pagePanels.Count - 1
            ' txtPageNo.Text receives an Integer here and depends on implicit conversion to text.
            txtPageNo.Text = pagePanels.IndexOf(currentPanel)
        Else
            lblPageNo.Text = "Page" & "   " & pagePanels.IndexOf(currentPanel) + 1 & "     " & "Of" & " " & pagePanels.Count
            txtPageNo.Text = (pagePanels.IndexOf(currentPanel)) + 1
        End If
    End Sub

    ''' <summary>
    ''' Focuses the last slot directly, with no search loop, then refreshes the page label using the
    ''' same slot 0 rule as lblPrevious_Click. Unlike the previous and next handlers, it has no Try
    ''' block.
    ''' </summary>
    Private Sub lblLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblLast.Click
        pagePanels(pagePanels.Count - 1).focus()
        If pagePanels(0) Is Nothing Then
            lblPageNo.Text = "Page" & "   " & pagePanels.IndexOf(currentPanel) & "     " & "Of" & " " & pagePanels.Count - 1
            txtPageNo.Text = pagePanels.IndexOf(currentPanel)
        Else
            lblPageNo.Text = "Page" & "   " & pagePanels.IndexOf(currentPanel) + 1 & "     " & "Of" & " " & pagePanels.Count
            txtPageNo.Text = (pagePanels.IndexOf(currentPanel)) + 1
        End If
    End Sub

    ''' <summary>
    ''' Moves focus to the page after currentPanel. When currentPanel is in the last slot, the loop
    ''' matches but does nothing, so the label is rewritten with the same page. Here the label
    ''' update sits inside the Try, so a failure there is discarded too.
    ''' </summary>
    Private Sub lblNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblNext.Click
        Try
            For i As Integer = 0 To pagePanels.Count - 1
                If Not (pagePanels(i) Is Nothing) Then
                    If pagePanels(i).Equals(currentPanel) Then
                        ' The check keeps i + 1 inside the list. For Count 5 the last index is 4,
                        ' and no move is made from it.
                        If i <> pagePanels.Count - 1 Then
                            pagePanels(i + 1).focus()
                            Exit For
                        End If
                    End If
                End If
            Next

            If pagePanels(0) Is Nothing Then
                lblPageNo.Text = "Page" & "   " & pagePanels.IndexOf(currentPanel) & "     " & "Of" & " " & pagePanels.Count - 1
                txtPageNo.Text = pagePanels.IndexOf(currentPanel)
            Else
                lblPageNo.Text = "Page" & "   " & pagePanels.IndexOf(currentPanel) + 1 & "     " & "Of" & " " & pagePanels.Count
                txtPageNo.Text = (pagePanels.IndexOf(currentPanel)) + 1
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Each MouseLeave handler restores a label's resting image by loading a file from
    ''' Image\Default under the base directory. Image.FromFile throws if the file is missing or is
    ''' not a valid image, and these handlers do not catch it.
    ''' </summary>
    Private Sub lblSq_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblSq.MouseLeave
        Dim img As Image
        Dim imageName As String
        imageName = System.AppDomain.CurrentDomain.BaseDirectory & "Image\Default\cdgtc_359.jpg"
        img = Image.FromFile(imageName)
        ' The replaced image is disposed, which also closes its file.
        If lblSq.Image IsNot Nothing Then lblSq.Image.Dispose()
        lblSq.Image = img
    End Sub

    Private Sub lblNum_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblNum.MouseLeave
        Dim img As Image
        Dim imageName As String
        imageName = System.AppDomain.CurrentDomain.BaseDirectory & "Image\Default\cdgtc_358.jpg"
        img = Image.FromFile(imageName)

        lblNum.Image = img
    End Sub


    Private Sub lblBullet_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblBullet.MouseLeave
        Dim img As Image
        Dim imageName As String
        imageName = System.AppDomain.CurrentDomain.BaseDirectory & "Image\Default\cdgtc_357.jpg"
        img = Image.FromFile(imageName)

        lblBullet.Image = img
    End Sub
    Private Sub lblA2d_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblA2d.MouseLeave
        Dim img As Image
        Dim imageName As String
        imageName = System.AppDomain.CurrentDomain.BaseDirectory & "Image\Default\cdgtc_340.jpg"
        img = Image.FromFile(imageName)

        lblA2d.Image = img
    End Sub

    Private Sub lblA2_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblA2.MouseLeave
        Dim img As Image
        Dim imageName As String
        imageName = System.AppDomain.CurrentDomain.BaseDirectory & "Image\Default\cdgtc_339.jpg"
        img = Image.FromFile(imageName)

        lblA2.Image = img
    End Sub

    Private Sub lblabc_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblabc.MouseLeave
        Dim img As Image
        Dim imageName As String
        imageName = System.AppDomain.CurrentDomain.BaseDirectory & "Image\Default\cdgtc_337.jpg"
        img = Image.FromFile(imageName)

        lblabc.Image = img
    End Sub

    ''' <summary>
    ''' The lblText handlers follow the three-file pattern used by most tool labels: a cdgoh_ file
    ''' on hover, an elroren_ file on leave and a cdgoo_ file on click, all with the same numeric
    ''' suffix. These paths use forward slashes, which Windows accepts as well as backslashes.
    ''' </summary>
    Private Sub lblText_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblText.MouseHover
        Dim img As Image
        Dim imageName As String
        imageName = System.AppDomain.CurrentDomain.BaseDirectory & "Image/Default/cdgoh_56.jpg"
        img = Image.FromFile(imageName)

        lblText.Image = img
    End Sub

    Private Sub lblText_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblText.MouseLeave
        Dim img As Image
        Dim imageName As String
        imageName = System.AppDomain.CurrentDomain.BaseDirectory & "Image/Default/elroren_56.jpg"
        img = Image.FromFile(imageName)

        lblText.Image = img
    End Sub

    ''' <summary>
    ''' Besides showing the pressed image, the click shows pnlText through PanelVisibility, which
    ''' hides every other panel in lstPanel.
    ''' </summary>
    Private Sub lblText_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblText.MouseClick
        Dim img As Image
        Dim imageName As String
        imageName = System.AppDomain.CurrentDomain.BaseDirectory & "Image/Default/cdgoo_56.jpg"
        img = Image.FromFile(imageName)

        lblText.Image = img

        PanelVisibility(pnlText.Name)
    End Sub

    ''' <summary>
    ''' Only the image changes on this click; no panel is shown, unlike with the text, header and
    ''' footer labels.
    ''' </summary>
    Private Sub lblLine_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblLine.MouseClick
        Dim img As Image
        Dim imageName As String
        imageName = System.AppDomain.CurrentDomain.BaseDirectory & "Image/Default/cdgoo_57.jpg"
        img = Image.FromFile(imageName)
        lblLine.Image = img

    End Sub

    Private Sub lblLine_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLine.MouseHover
        Dim img As Image
        Dim imageName As String
        imageName = System.AppDomain.CurrentDomain.BaseDirectory & "Image/Default/cdgoh_57.jpg"
        img = Image.FromFile(imageName)

        lblLine.Image = img
    End Sub

    Private Sub lblLine_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLine.MouseLeave
        Dim img As Image
        Dim imageName As String
        imageName = System.AppDomain.CurrentDomain.BaseDirectory & "Image/Default/elroren_57.jpg"
        img = Image.FromFile(imageName)

        lblLine.Image = img
    End Sub

    Private Sub lblPointer_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblPointer.MouseClick
        Dim img As Image
        Dim imageName As String
        imageName = System.AppDomain.CurrentDomain.BaseDirectory & "Image\Default\cdgoo_66.jpg"
        img = Image.FromFile(imageName)
        lblPointer.Image = img

    End Sub

    Private Sub lblPointer_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblPointer.MouseHover
        Dim img As Image
        Dim imageName As String
        imageName = System.AppDomain.CurrentDomain.BaseDirectory & "Image\Default\cdgoh_66.jpg"
        img = Image.FromFile(imageName)

        lblPointer.Image = img
    End Sub

    Private Sub lblPointer_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblPointer.MouseLeave
        Dim img As Image
        Dim imageName As String
        imageName = System.AppDomain.CurrentDomain.BaseDirectory & "Image\Default\elroren_66.jpg"
        img = Image.FromFile(imageName)

        lblPointer.Image = img
    End Sub

    Private Sub lblTable_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblTable.MouseLeave
        Dim img As Image
        Dim imageName As String
        imageName = System.AppDomain.CurrentDomain.BaseDirectory & "Image/Default/elroren_67.jpg"
        img = Image.FromFile(imageName)

        lblTable.Image = img
    End Sub

    Private Sub lblTable_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblTable.MouseHover
        Dim img As Image
        Dim imageName As String
        imageName = System.AppDomain.CurrentDomain.BaseDirectory & "Image/Default/cdgoh_67.jpg"
        img = Image.FromFile(imageName)

        lblTable.Image = img
    End Sub

    ''' <summary>
    ''' Clicking the table label only swaps its image; rows and columns are inserted through the
    ''' cmbTablecolumn and cmbTableRow handlers below.
    ''' </summary>
    Private Sub lblTable_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTable.MouseClick
        Dim img As Image
        Dim imageName As String
        imageName = System.AppDomain.CurrentDomain.BaseDirectory & "Image/Default/cdgoo_67.jpg"
        img = Image.FromFile(imageName)

        lblTable.Image = img

    End Sub

    Private Sub lblPicture_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblPicture.MouseHover
        Dim img As Image
        Dim imageName As String
        imageName = System.AppDomain.CurrentDomain.BaseDirectory & "Image\Default\cdgoh_76.jpg"
        img = Image.FromFile(imageName)

        lblPicture.Image = img
    End Sub

    Private Sub lblPicture_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblPicture.MouseLeave
        Dim img As Image
        Dim imageName As String
        imageName = System.AppDomain.CurrentDomain.BaseDirectory & "Image\Default\elroren_76.jpg"
        img = Image.FromFile(imageName)

        lblPicture.Image = img

    End Sub

    Private Sub lblPicture_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblPicture.MouseClick
        Dim img As Image
        Dim imageName As String
        imageName = System.AppDomain.CurrentDomain.BaseDirectory & "Image\Default\cdgoo_76.jpg"
        img = Image.FromFile(imageName)

        lblPicture.Image = img
    End Sub

    ''' <summary>
    ''' The header and footer clicks both pass pnlHeadFoot to PanelVisibility, so either label opens
    ''' the same panel.
    ''' </summary>
    Private Sub lblHeader_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblHeader.MouseClick
        Dim img As Image
        Dim imageName As String
        imageName = System.AppDomain.CurrentDomain.BaseDirectory & "Image\Default\cdgoo_77.jpg"
        img = Image.FromFile(imageName)

        lblHeader.Image = img
        PanelVisibility(pnlHeadFoot.Name)
    End Sub

    Private Sub lblHeader_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblHeader.MouseHover
        Dim img As Image
        Dim imageName As String
        imageName = System.AppDomain.CurrentDomain.BaseDirectory & "Image\Default\cdgoh_77.jpg"
        img = Image.FromFile(imageName)

        lblHeader.Image = img
    End Sub

    Private Sub lblHeader_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblHeader.MouseLeave
        Dim img As Image
        Dim imageName As String
        imageName = System.AppDomain.CurrentDomain.BaseDirectory & "Image\Default\elroren_77.jpg"
        img = Image.FromFile(imageName)

        lblHeader.Image = img
    End Sub

    Private Sub lblFooter_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblFooter.MouseClick
        Dim img As Image
        Dim imageName As String
        imageName = System.AppDomain.CurrentDomain.BaseDirectory & "Image\Default\cdgoo_87.jpg"
        img = Image.FromFile(imageName)

        lblFooter.Image = img
        PanelVisibility(pnlHeadFoot.Name)

    End Sub

    Private Sub lblFooter_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblFooter.MouseHover
        Dim img As Image
        Dim imageName As String
        imageName = System.AppDomain.CurrentDomain.BaseDirectory & "Image\Default\cdgoh_87.jpg"
        img = Image.FromFile(imageName)

        lblFooter.Image = img
    End Sub

    Private Sub lblFooter_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblFooter.MouseLeave
        Dim img As Image
        Dim imageName As String
        imageName = System.AppDomain.CurrentDomain.BaseDirectory & "Image\Default\elroren_87.jpg"
        img = Image.FromFile(imageName)

        lblFooter.Image = img
    End Sub

    Private Sub lblDate_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblDate.MouseHover
        Dim img As Image
        Dim imageName As String
        imageName = System.AppDomain.CurrentDomain.BaseDirectory & "Image/Default/cdgoh_86.jpg"
        img = Image.FromFile(imageName)

        lblDate.Image = img
    End Sub

    Private Sub lblDate_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblDate.MouseLeave
        Dim img As Image
        Dim imageName As String
        imageName = System.AppDomain.CurrentDomain.BaseDirectory & "Image/Default/elroren_86.jpg"
        img = Image.FromFile(imageName)

        lblDate.Image = img
    End Sub

    Private Sub lblDate_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblDate.MouseClick
        Dim img As Image
        Dim imageName As String
        imageName = System.AppDomain.CurrentDomain.BaseDirectory & "Image/Default/cdgoo_86.jpg"
        img = Image.FromFile(imageName)

        lblDate.Image = img
    End Sub

    Private Sub lblPoin_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

    End Sub

    Private Sub lblPoin_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim img As Image
        Dim imageName As String
        imageName = System.AppDomain.CurrentDomain.BaseDirectory & "Image\Default\cdgoh_96.jpg"
        img = Image.FromFile(imageName)
    End Sub

    Private Sub lblPoin_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim img As Image
        Dim imageName As String
        imageName = System.AppDomain.CurrentDomain.BaseDirectory & "Image\Default\elroren_96.jpg"
        img = Image.FromFile(imageName)
    End Sub

    ''' <summary>
    ''' Runs on every repaint of pnlPageDes, so txtPage is refreshed from pageCount each time that
    ''' panel paints.
    ''' </summary>
    Public Sub pnlPageDes_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlPageDes.Paint
        txtPage.Text = pageCount.ToString()
    End Sub

    Private Sub lblAlignRight_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblAlignRight.MouseLeave
        Dim img As Image
        Dim imageName As String
        imageName = System.AppDomain.CurrentDomain.BaseDirectory & "Image\Default\cdgtc1_354.jpg"
        img = Image.FromFile(imageName)

        lblAlignRight.Image = img
    End Sub

    ''' <summary>
    ''' Shows the panel in lstPanel whose Name equals pnlName and hides the rest. If no name
    ''' matches, all panels end up hidden. If several panels share the name, each is shown, and the
    ''' last of them in the list ends up in front.
    ''' </summary>
    Public Sub PanelVisibility(ByVal pnlName As String)
        Dim pnL As Panel
        For Each pnL In lstPanel
            If pnL.Name = pnlName Then
                ' BringToFront places the chosen panel on top of any sibling panels that occupy
                ' the same area.
                pnL.BringToFront()
                pnL.Visible = True
            Else
                pnL.Visible = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' Reads the settings file and copies the text of each recognised top-level element into a form
    ''' field. Elements are matched by LocalName, so a namespace prefix does not matter. Unknown
    ''' names are skipped, a missing element leaves its field unchanged, and a repeated element
    ''' overwrites the earlier value.
    ''' </summary>
    Public Sub LoadControlProperties()

        ' Setting XmlResolver to Nothing stops Load from fetching any external DTD or entity that
        ' the file refers to.
        xmlDoc.XmlResolver = Nothing
        ' Load throws if the file is missing or not well-formed, and this method does not catch
        ' that.
        xmlDoc.Load(System.AppDomain.CurrentDomain.BaseDirectory & "Properties\Current.xml")

        ' Only direct children of the root element are examined; nested elements are never
        ' searched.
        For Each xn As XmlNode In xmlDoc.DocumentElement.ChildNodes
            If xn.LocalName = "DATE_TIME" Then
                dateTimeFormat = xn.InnerText
            ElseIf xn.LocalName = "SKIN" Then
                imagepath = xn.InnerText
            ElseIf xn.LocalName = "PAGE" Then
                pageFormat = xn.InnerText
            ElseIf xn.LocalName = "TEXT_AREA" Then
                textsize = xn.InnerText
            ElseIf xn.LocalName = "HEADER_HEIGHT" Then
                ' CInt throws on non-numeric text and rounds fractional text, so "24.6" gives 25.
                ' The other settings are assigned as raw InnerText.
                headerHt = CInt(xn.InnerText)
            ElseIf xn.LocalName = "FOOTER_HEIGHT" Then
                footerHt = CInt(xn.InnerText)
            ElseIf xn.LocalName = "TABLE" Then
                tablesize = xn.InnerText
            End If
        Next

    End Sub

    ''' <summary>
    ''' Forwards the combo's own sender and event args to tableCon. SelectedItem is compared with a
    ''' string by late-bound equality, and any item other than "Left" or "Right" does nothing.
    ''' SelectedIndexChanged fires only when the index changes, so picking the same entry again
    ''' inserts nothing.
    ''' </summary>
    Private Sub cmbTablecolumn_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTablecolumn.SelectedIndexChanged
        If cmbTablecolumn.SelectedItem = "Left" Then

            tableCon.insertColLeft(sender, e)
        ElseIf cmbTablecolumn.SelectedItem = "Right" Then
            tableCon.insertColRight(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Applies the same rule to rows: "Above" and "Below" map to tableCon's row insertions, and any
    ''' other item is ignored.
    ''' </summary>
    Private Sub cmbTableRow_SelectedIndexChanged1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTableRow.SelectedIndexChanged
        If cmbTableRow.SelectedItem = "Above" Then

            tableCon.insertRowAbove(sender, e)
        ElseIf cmbTableRow.SelectedItem = "Below" Then
            tableCon.insertRowBelow(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' CheckedChanged fires both when the radio button becomes checked and when it is cleared. The
    ''' Checked test makes SetAutoSize run only for the newly selected option.
    ''' </summary>
    Private Sub rdAuto_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdAuto.CheckedChanged
        If rdAuto.Checked = True Then
            SetAutoSize()
        End If
    End Sub

    Private Sub rdAspect_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdAspect.CheckedChanged


    End Sub

    ''' <summary>
    ''' Uses the same guard: SetStretch runs only when rdResize becomes checked.
    ''' </summary>
    Private Sub rdResize_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdResize.CheckedChanged
        If rdResize.Checked = True Then
            SetStretch()
        End If
    End Sub

    ''' <summary>
    ''' Toggles superscript on the selection of the RichTextBox returned by getActiveControlPanel. A
    ''' nonzero SelectionCharOffset means the text is already raised or lowered, so the font grows
    ''' by 3/2 and the offset returns to 0. Otherwise the font shrinks to 2/3 and the text is
    ''' raised. Example: 12pt at offset 0 becomes 8pt at offset 6, and a second click restores 12pt
    ''' at 0. A subscripted selection is also restored by the first branch rather than raised.
    ''' </summary>
    Private Sub lblSuperScript_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim objrtf As Windows.Forms.RichTextBox = getActiveControlPanel()

            If (objrtf.SelectionCharOffset <> 0) Then
                ' SelectionFont is Nothing when the selection spans several fonts. The resulting
                ' exception lands in the empty Catch, and the text is left as it was.
                Dim newFont As New Font(objrtf.SelectionFont.FontFamily, objrtf.SelectionFont.Size * 3 / 2, objrtf.SelectionFont.Style, GraphicsUnit.Point)
                objrtf.SelectionFont = newFont
                objrtf.SelectionCharOffset = 0
            Else
                Dim newFont As New Font(objrtf.SelectionFont.FontFamily, objrtf.SelectionFont.Size / 3 * 2, objrtf.SelectionFont.Style, GraphicsUnit.Point)
                objrtf.SelectionFont = newFont
                ' This branch runs only at offset 0, so the expression always evaluates to 6.
                objrtf.SelectionCharOffset = (objrtf.SelectionCharOffset + 1) * 6
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Lowers the selection as subscript using the same logic as lblA2d_Click. The else branch
    ''' starts at offset 0, so the offset becomes 0 - 5 = -5. This version has no Try block.
    ''' </summary>
    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim objrtf As Windows.Forms.RichTextBox = getActiveControlPanel()

        If (objrtf.SelectionCharOffset <> 0) Then

            Dim newFont As New Font(objrtf.SelectionFont.FontFamily, objrtf.SelectionFont.Size * 3 / 2, objrtf.SelectionFont.Style, GraphicsUnit.Point)
            objrtf.SelectionFont = newFont

            objrtf.SelectionCharOffset = 0
        Else

            Dim newFont As New Font(objrtf.SelectionFont.FontFamily, objrtf.SelectionFont.Size / 3 * 2, objrtf.SelectionFont.Style, GraphicsUnit.Point)
            objrtf.SelectionFont = newFont
            objrtf.SelectionCharOffset -= (objrtf.SelectionCharOffset + 1) * 5
        End If
    End Sub

    Private Sub pnlImage_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlImage.Paint

    End Sub

    Private Sub lblAfterP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblAfterP.Click
        ' The three new-page buttons differ only in the string passed to addPage.
        dlgNewPage.addPage("After")

    End Sub

    Private Sub lblBeforeP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblBeforeP.Click
        dlgNewPage.addPage("Before")
    End Sub

    Private Sub lblCoverP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblCoverP.Click
        dlgNewPage.addPage("Cover")
    End Sub

    ''' <summary>
    ''' The page buttons swap between an elroren_gui_finaloh_ file on hover and an
    ''' elroren_gui_final_ file on leave, each with its own numeric suffix.
    ''' </summary>
    Private Sub lblBeforeP_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblBeforeP.MouseHover
        Dim img As Image
        Dim imageName As String
        imageName = System.AppDomain.CurrentDomain.BaseDirectory & "Image/Default/elroren_gui_finaloh_73.jpg"
        img = Image.FromFile(imageName)

        lblBeforeP.Image = img

    End Sub

    Private Sub lblBeforeP_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblBeforeP.MouseLeave
        Dim img As Image
        Dim imageName As String
        imageName = System.AppDomain.CurrentDomain.BaseDirectory & "Image/Default/elroren_gui_final_73.jpg"
        img = Image.FromFile(imageName)

        lblBeforeP.Image = img
    End Sub

    Private Sub lblAfterP_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblAfterP.MouseHover
        Dim img As Image
        Dim imageName As String
        imageName = System.AppDomain.CurrentDomain.BaseDirectory & "Image/Default/elroren_gui_finaloh_74.jpg"
        img = Image.FromFile(imageName)

        lblAfterP.Image = img
    End Sub

    Private Sub lblAfterP_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblAfterP.MouseLeave
        Dim img As Image
        Dim imageName As String
        imageName = System.AppDomain.CurrentDomain.BaseDirectory & "Image/Default/elroren_gui_final_74.jpg"
        img = Image.FromFile(imageName)

        lblAfterP.Image = img
    End Sub

    Private Sub lblCoverP_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblCoverP.MouseClick

    End Sub

    ''' <summary>
    ''' The cover page label uses embedded resources instead of files, so no file is read on hover
    ''' or leave.
    ''' </summary>
    Private Sub lblCoverP_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblCoverP.MouseHover
        lblCoverP.Image = My.Resources.cdgoh_57

    End Sub

    Private Sub lblCoverP_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblCoverP.MouseLeave
        lblCoverP.Image = My.Resources.elroren_57
    End Sub

    ''' <summary>
    ''' Click and hover set the same resource image on lblDelPage; leaving the label restores
    ''' cdgdelet_57.
    ''' </summary>
    Private Sub lblDelPage_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblDelPage.MouseClick
        lblDelPage.Image = My.Resources.cdgdeletoo_57

    End Sub

    ''' <summary>
    ''' Despite the lblNewP name, the Handles clause binds this to lblDelPage.
    ''' </summary>
    Private Sub lblNewP_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblDelPage.MouseHover
        lblDelPage.Image = My.Resources.cdgdeletoo_57
    End Sub

    Private Sub lblNewP_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblDelPage.MouseLeave
        lblDelPage.Image = My.Resources.cdgdelet_57
    End Sub

    ''' <summary>
    ''' Handles lblDelPage.Click despite its name. Any exception from DeletePage is discarded
    ''' without a message.
    ''' </summary>
    Private Sub lblNewP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblDelPage.Click
        Try
            dlgNewPage.DeletePage(sender, e)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Lets the user pick a CSV file and hands it to save_dialog. csvPath is assigned first, so
    ''' both save_dialog calls run with the new path already in the form field, and writeCSVXML runs
    ''' before DisplayGrid. Cancelling the dialog or getting an empty file name leaves csvPath
    ''' unchanged.
    ''' </summary>
    Private Sub lblMapcsv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblMapcsv.Click

        Dim dgr As DialogResult
        Dim openFiledia As New OpenFileDialog
        ' Windows matches the filter pattern without regard to case, so files ending in .csv are
        ' listed too.
        openFiledia.Filter = "CSV Files (*.CSV)|*.CSV"
        openFiledia.InitialDirectory = ("C:\")
        dgr = openFiledia.ShowDialog()
        If dgr = Windows.Forms.DialogResult.OK Then
            If openFiledia.FileName <> "" Then
                csvPath = openFiledia.FileName
                save_dialog.writeCSVXML()
                ' DisplayGrid receives only the base file name; for example, "C:\data\orders.csv"
                ' gives "orders".
                save_dialog.DisplayGrid(Path.GetFileNameWithoutExtension(csvPath))

            End If
        End If

    End Sub

    Private Sub lblMapcsv_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblMapcsv.MouseClick

    End Sub

    Private Sub lblMapcsv_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblMapcsv.MouseHover
        Dim img As Image
        Dim imageName As String
        imageName = System.AppDomain.CurrentDomain.BaseDirectory & "Image\Default\elroren_200oh.jpg"
        img = Image.FromFile(imageName)

        lblMapcsv.Image = img
    End Sub

    Private Sub lblMapcsv_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblMapcsv.MouseLeave
        Dim img As Image
        Dim imageName As String
        imageName = System.AppDomain.CurrentDomain.BaseDirectory & "Image\Default\elroren_gui_final_200.jpg"
        img = Image.FromFile(imageName)

        lblMapcsv.Image = img
    End Sub

    ''' <summary>
    ''' Superscript toggle for the lblA2 label, with the same logic as lblSuperScript_Click. For
    ''' example, 10pt at offset 0 becomes about 6.67pt at offset 6. Any failure, including a Nothing
    ''' SelectionFont, is discarded by the empty Catch.
    ''' </summary>
    Private Sub lblA2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblA2.Click

        Try
            Dim objrtf As Windows.Forms.RichTextBox = getActiveControlPanel()

            If (objrtf.SelectionCharOffset <> 0) Then
                Dim newFont As New Font(objrtf.SelectionFont.FontFamily, objrtf.SelectionFont.Size * 3 / 2, objrtf.SelectionFont.Style, GraphicsUnit.Point)
                objrtf.SelectionFont = newFont
                objrtf.SelectionCharOffset = 0
            Else
                Dim newFont As New Font(objrtf.SelectionFont.FontFamily, objrtf.SelectionFont.Size / 3 * 2, objrtf.SelectionFont.Style, GraphicsUnit.Point)
                objrtf.SelectionFont = newFont
                objrtf.SelectionCharOffset = (objrtf.SelectionCharOffset + 1) * 6
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Subscript toggle. A nonzero offset restores the size by 3/2 and sets the offset to 0;
    ''' otherwise the font shrinks to 2/3 and the offset becomes -5. Example: 12pt becomes 8pt at
    ''' -5. A superscripted selection is restored to normal rather than lowered.
    ''' </summary>
    Private Sub lblA2d_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblA2d.Click
        Try
            Dim objrtf As Windows.Forms.RichTextBox = getActiveControlPanel()

            If (objrtf.SelectionCharOffset <> 0) Then

                Dim newFont As New Font(objrtf.SelectionFont.FontFamily, objrtf.SelectionFont.Size * 3 / 2, objrtf.SelectionFont.Style, GraphicsUnit.Point)
                objrtf.SelectionFont = newFont

                objrtf.SelectionCharOffset = 0
            Else

                Dim newFont As New Font(objrtf.SelectionFont.FontFamily, objrtf.SelectionFont.Size / 3 * 2, objrtf.SelectionFont.Style, GraphicsUnit.Point)
                objrtf.SelectionFont = newFont
                ' This branch runs only at offset 0, so subtracting (0 + 1) * 5 always yields -5.
                objrtf.SelectionCharOffset -= (objrtf.SelectionCharOffset + 1) * 5
            End If
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Reads the text in column 1 of the clicked row, passes it with rowIndex to CheckControlExist,
    ''' and then resets rowIndex to 0. A header click gives RowIndex -1, and an empty cell gives a
    ''' Nothing Value. Either exception is passed to UpdateLogFile, and in that case rowIndex keeps
    ''' its old value.
    ''' </summary>
    Private Sub dgvCsvHeaders_CellMouseClick1(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvCsvHeaders.CellMouseClick
        Try
            CheckControlExist(Me.dgvCsvHeaders.Rows.Item(e.RowIndex).Cells(1).Value.ToString(), rowIndex)
            rowIndex = 0
        Catch ex As Exception
            UpdateLogFile("", "", ex.ToString())
        End Try
    End Sub

End Class
