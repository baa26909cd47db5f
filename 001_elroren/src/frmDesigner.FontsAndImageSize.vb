' Handles part of the designer form's input: page-number navigation, font changes on rich text
' selections, image size entry, starting a line drag, hover and click images for two labels, PDF
' output preparation, and building HTML table cells from a table's XML node. The handlers share
' form-wide state such as pagePanels, currentPanel, currentControl, rowIndex, imgCount and the
' addLine and lineAdded flags. Image sizing runs from the size boxes' TextChanged handlers through
' validatePicSize to setHtWdImage, but only while the resize option is checked. SetSize fills
' those boxes from the focused image control in aspect mode.
#Region "Imports"
Imports elroren.util
Imports VB = Microsoft.VisualBasic
Imports wrd = Microsoft.Office.Interop.Word
Imports System
Imports System.IO
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Collections
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Xml
#End Region

Partial Public Class frmDesigner
    Inherits System.Windows.Forms.Form

#Region "Private Members"

#End Region

#Region "Click Events"
    ''' <summary>
    ''' Only a press in the first column records the row, so rowIndex keeps its last first-column
    ''' value when other columns are clicked.
    ''' </summary>
    Private Sub dgvCsvHeaders_CellMouseDown(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles dgvCsvHeaders.CellMouseDown
        If e.ColumnIndex = 0 Then
            rowIndex = e.RowIndex
        End If
    End Sub

    Private Sub lblPicture_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblPicture.Click
        PanelVisibility(pnlImage.Name)
    End Sub
    Private Sub lblText_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblText.Click

    End Sub
    Private Sub lblDate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblDate.Click
    End Sub

    ''' <summary>
    ''' Moves focus to a page panel when Enter is pressed in the page box.
    ''' </summary>
    Private Sub txtPageNo_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtPageNo.KeyUp


        If e.KeyCode = Keys.Enter Then
            ' Val gives 0 for an empty or non-numeric box, which the bound checks below turn away.
            Dim Pageno As Integer = Val(sender.text)
            ' When slot 0 is empty, pages are numbered from 1 by list index, so with five slots
            ' pages 1 to 4 are valid. Otherwise page n is at index n - 1, so five slots allow
            ' pages 1 to 5.
            If pagePanels(0) Is Nothing Then
                If Pageno > (pagePanels.Count - 1) Or Pageno < 1 Then
                    Exit Sub
                End If
                currentPanel = pagePanels.Item(Pageno)
                currentPanel.Focus()

            Else
                ' The TextChanged warning does not stop Enter, so both bounds are checked here.
                If Pageno > pagePanels.Count Or Pageno < 1 Then
                    Exit Sub
                End If
                currentPanel = pagePanels.Item(Pageno - 1)
                currentPanel.Focus()
            End If

        End If

    End Sub

    ''' <summary>
    ''' An empty box is allowed so the user can clear it before typing. Non-numeric text makes CInt
    ''' throw, and out-of-range numbers are thrown on purpose, so both reach the same message. For
    ''' example, "1000" and "abc" both show it, while "999" passes.
    ''' </summary>
    Private Sub txtPageNo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPageNo.TextChanged
        Try

            If txtPageNo.Text = "" Then
                Exit Try
            Else
                If CInt(txtPageNo.Text) > 0 And CInt(txtPageNo.Text) < 1000 Then
                Else
                    Throw New Exception
                End If

            End If
        Catch ex As Exception

            MsgBox("Enter a Integer Less Than 1000")
            txtPageNo.Focus()

        End Try
    End Sub

    Private Sub lblLine_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLine.Click

    End Sub


    Private Sub pnlLine_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlLine.Paint
    End Sub
    Private Sub chkVer_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkVer.CheckedChanged
        callLine()
    End Sub
    Private Sub lblLinColour_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblLinColour.Click
        setLineColor()
    End Sub
    ''' <summary>
    ''' Both flags are set before DoDragDrop starts, so they are already in place while the drag of
    ''' the line label runs.
    ''' </summary>
    Private Sub lblLine_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblLine.MouseDown

        addLine = True
        lineAdded = False
        PanelVisibility("pnlLine")

        lblLine.DoDragDrop(lblLine, DragDropEffects.Copy)
    End Sub

    ''' <summary>
    ''' These three handlers pass a selector for strike-out, size or font face to Manipulation,
    ''' which applies the change.
    ''' </summary>
    Private Sub lblabc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblabc.Click
        Manipulation(RichTextBoxControl.StrikeOut)
    End Sub
    Private Sub cmbsize_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbsize.SelectedIndexChanged
        Manipulation(RichTextBoxControl.Size)
    End Sub


    Private Sub cmbstyle_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbstyle.SelectedIndexChanged
        Manipulation(RichTextBoxControl.style)

    End Sub

    ''' <summary>
    ''' SelectionFont is Nothing when the selection spans more than one font, and then nothing
    ''' changes. The new style is only Strikeout or Regular, so other style flags of the selection
    ''' are not carried over.
    ''' </summary>
    Public Sub SetStrikeOut(ByVal rtCon As RichTextBox)
        Dim CurrentFont As System.Drawing.Font
        Dim NewFontStyle As System.Drawing.FontStyle

        If rtCon.SelectionFont Is Nothing = False Then
            CurrentFont = rtCon.SelectionFont
            If rtCon.SelectionFont.Strikeout Then
                NewFontStyle = System.Drawing.FontStyle.Regular
            Else
                NewFontStyle = System.Drawing.FontStyle.Strikeout
            End If

            rtCon.SelectionFont = New Font(CurrentFont.FontFamily, CurrentFont.Size, NewFontStyle)
        End If

    End Sub


    ''' <summary>
    ''' Uses the chosen cmbstyle item as the font family name and keeps the current size and style.
    ''' </summary>
    Public Sub SetFontStyle(ByVal rtCon As RichTextBox)
        If rtCon.SelectionFont Is Nothing Then
            Exit Sub
        Else
            Dim fontSZ As Font = rtCon.SelectionFont
            rtCon.SelectionFont = New Font(CStr(cmbstyle.SelectedItem), fontSZ.Size, rtCon.SelectionFont.Style)
        End If
    End Sub

    ''' <summary>
    ''' Uses the chosen cmbsize item as the new size and keeps the font name and style.
    ''' </summary>
    Public Sub SetFontSize(ByVal rtCon As RichTextBox)
        If rtCon.SelectionFont Is Nothing = False Then
            Dim fontSZ As Font = rtCon.SelectionFont
            rtCon.SelectionFont = New Font(fontSZ.Name, cmbsize.SelectedItem, rtCon.SelectionFont.Style)

        End If

    End Sub
    ''' <summary>
    ''' Finds the image control that has focus by its type name and shows its size in the boxes, but
    ''' only in aspect mode. Setting these boxes raises their TextChanged handlers, which resize
    ''' only while rdResize is checked.
    ''' </summary>
    Public Sub SetSize()
        For Each ctrl As Control In currentPanel.Controls
            If ctrl.GetType.Name = "imageUserControl" Then

                If ctrl.Focused = True Then
                    If rdAspect.Checked = True Then

                        txtImageht.Text = ctrl.Height
                        txtImageWd.Text = ctrl.Width


                    End If

                End If
            End If

        Next
        Return
    End Sub
    ''' <summary>
    ''' The click, hover and leave handlers swap the label's picture for files under Image\Default
    ''' in the application folder. Image.FromFile throws if a file is missing.
    ''' </summary>
    Private Sub lblLinColour_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblLinColour.MouseClick
        Dim imgName As String
        imgName = AppDomain.CurrentDomain.BaseDirectory & "Image\Default\cdgtcoo_359.jpg"
        Dim img As System.Drawing.Image
        img = Image.FromFile(imgName)
        lblLinColour.Image = img
    End Sub
    Private Sub lblLinColour_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblLinColour.MouseHover
        Dim imgName As String
        imgName = AppDomain.CurrentDomain.BaseDirectory & "Image\Default\cdgtcoh_359.jpg"
        Dim img As System.Drawing.Image
        img = Image.FromFile(imgName)
        lblLinColour.Image = img
    End Sub
    Private Sub lblLinColour_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblLinColour.MouseLeave
        Dim imgName As String
        imgName = AppDomain.CurrentDomain.BaseDirectory & "Image\Default\cdgtc_359.jpg"
        Dim img As System.Drawing.Image
        img = Image.FromFile(imgName)
        lblLinColour.Image = img

    End Sub
    ''' <summary>
    ''' Height must be numeric, so an empty height fails, while width may be empty. Each must be at
    ''' most four characters. For example, height "120" with width "" passes, and height "12345"
    ''' fails the four-digit check. Each failure shows a message, puts focus on the box and returns
    ''' False. An exception is swallowed, and the function then returns its default False.
    ''' </summary>
    Protected Function validatePicSize() As Boolean
        Try
            Dim boolWidth As Boolean = True
            Dim boolHeight As Boolean = True
            Dim boolInputheight As Boolean = True
            Dim boolInputwidth As Boolean = True
            If IsNumeric(txtImageht.Text) = False Then
                MsgBox("Enter Numeric Values only")
                txtImageht.Focus()
                boolInputheight = False
                Return False
            ElseIf txtImageht.Text.Length > 4 Then
                MsgBox("Picture Height cannot exceed four Digit")
                txtImageht.Focus()
                boolInputwidth = False
                Return False
            ElseIf IsNumeric(txtImageWd.Text) = False And txtImageWd.Text <> "" Then
                MsgBox("Enter Numeric Values only")
                txtImageWd.Focus()
                boolWidth = False
                Return False
            ElseIf txtImageWd.Text.Length > 4 Then
                MsgBox("Picture Width cannot exceed four Digit")
                txtImageWd.Focus()
                boolWidth = False
                Return False
            Else
                If boolHeight = True And boolWidth = True Then
                    Return True

                End If

            End If
        Catch ex As Exception

        End Try
    End Function


    Public Sub ValidateHeightWidth()

    End Sub

    ''' <summary>
    ''' The result is not used and e.Cancel is never set, so focus can still leave the box after a
    ''' message.
    ''' </summary>
    Private Sub txtImageht_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtImageht.Validating
        validatePicSize()
    End Sub

    ''' <summary>
    ''' The type check is made against a fresh imageUserControl, so only an image control is
    ''' resized. The text is converted on assignment. An empty width passes validation, but its
    ''' conversion then throws after the height has been set, and the caller's Try absorbs it.
    ''' </summary>
    Public Sub setHtWdImage()
        Dim imgCUserCon As imageUserControl
        imgCUserCon = New imageUserControl
        If currentControl.GetType.Equals(imgCUserCon.GetType) Then
            imgCUserCon = currentControl
            imgCUserCon.Height = txtImageht.Text
            imgCUserCon.Width = txtImageWd.Text
        End If
    End Sub

    ''' <summary>
    ''' The form title is used as the file name, so an empty title means the design has no name yet.
    ''' </summary>
    Private Sub Label7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label7.Click
        If Me.Text = "" Then
            MsgBox("Please Save First")

        Else

            ' The CDGPDF folder is created under defaultDataPath if needed, and any PDF with the
            ' same name is deleted before Process.Start opens that path.
            If Directory.Exists(defaultDataPath & "\CDGPDF") = False Then
                Directory.CreateDirectory(defaultDataPath & "\CDGPDF")
            End If
            If File.Exists(defaultDataPath & "\CDGPDF\" & Me.Text & ".pdf") Then
                File.Delete(defaultDataPath & "\CDGPDF\" & Me.Text & ".pdf")
            End If

            Process.Start(defaultDataPath & "\CDGPDF\" & Me.Text & ".pdf")
        End If

    End Sub


    Private Sub txtImageWd_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtImageWd.Validating
        validatePicSize()
    End Sub

    ''' <summary>
    ''' The click, hover and leave handlers swap Label7's picture among three embedded resources.
    ''' </summary>
    Private Sub Label7_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label7.MouseClick

        Dim img As System.Drawing.Image
        img = My.Resources.cdgoo_196
        Label7.Image = img

    End Sub

    Private Sub Label7_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label7.MouseHover
        Dim img As System.Drawing.Image
        img = My.Resources.cdgoh_196
        Label7.Image = img
    End Sub
    Private Sub Label7_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label7.MouseLeave
        Dim img As System.Drawing.Image
        img = My.Resources.elroren_196
        Label7.Image = img
    End Sub

    ''' <summary>
    ''' Both size boxes follow the same path. In resize mode, each edit is checked and then applied
    ''' at once to the current image control.
    ''' </summary>
    Private Sub txtImageWd_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtImageWd.TextChanged
        Try
            If rdResize.Checked = True Then
                If validatePicSize() Then
                    setHtWdImage()
                End If

            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub txtImageht_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtImageht.TextChanged
        Try
            If rdResize.Checked = True Then
                If validatePicSize() Then
                    setHtWdImage()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Builds the td cells of one table row. For each column j, it scans the Cell children for the
    ''' first element whose row equals index and whose col equals j. A Value element becomes a text
    ''' cell, and any other element becomes an image cell. On any error, the exception is logged and
    ''' the function returns Nothing.
    ''' </summary>
    Public Function GetCellHtml(ByVal ctrlNode As XmlNode, ByVal index As Integer) As String
        Try
            Dim cellFound As Boolean = False
            Dim str As String = ""
            Dim xHeight As String = ""
            Dim xWidth As String = ""
            Dim cellNode As XmlNode
            cellNode = ctrlNode.SelectSingleNode("Cell")

            ' The Columns text is converted to a number for the loop bound, so a table with three
            ' columns gives j from 0 to 2.
            For j As Integer = 0 To ctrlNode.SelectSingleNode("Columns").InnerText - 1
                For Each cellElement As XmlNode In cellNode.ChildNodes
                    xHeight = 0
                    xWidth = 0

                    If index = (cellElement.Attributes("row").InnerText) And j = (cellElement.Attributes("col").InnerText) Then
                        cellFound = True

                        If cellElement.Name = "Value" Then


                            Dim cellText As String = ""
                            Dim cellSize As String
                            Dim cellFont As String
                            Dim cellStyle As String
                            cellFont = cellElement.Attributes("font").InnerText
                            cellStyle = cellElement.Attributes("style").InnerText.Replace(Chr(34), "")
                            cellSize = cellElement.Attributes("size").InnerText
                            cellText = cellElement.InnerText
                            ' An empty style or style "3" uses the table's own Font and Size, and an
                            ' empty style the table's Style too. Any other style uses the cell's own
                            ' font, size and style attributes.
                            If cellStyle = "" Or cellStyle = "3" Then
                                ' The HTML font size is the point size divided by 4.5 and rounded
                                ' by CInt. For example, 18 gives 4, 12 gives 3 and 9 gives 2.
                                str = str & "<td valign='middle' width='" & cellElement.Attributes("width").InnerText & "' height='" & cellElement.Attributes("height").InnerText & "'>" & "<font face='" & ctrlNode.SelectSingleNode("Font").InnerText & "' color='" & "#000000" & "' size='" & CInt(ctrlNode.SelectSingleNode("Size").InnerText / 4.5) & "'>" & Save_Dialog.GetFontStyle(IIf(cellStyle = "", Save_Dialog.GetFontValue(ctrlNode.SelectSingleNode("Style").InnerText), cellStyle), cellText) & "</font>" & "</td>"
                            Else
                                str = str & "<td valign='middle' width='" & cellElement.Attributes("width").InnerText & "' height='" & cellElement.Attributes("height").InnerText & "'>" & "<font face='" & cellFont & "' color='" & "#000000" & "' size='" & CInt(cellSize / 4.5) & "'>" & Save_Dialog.GetFontStyle(cellStyle, cellText) & "</font>" & "</td>"
                            End If



                        Else
                            xHeight = cellElement.Attributes("height").InnerText
                            xWidth = cellElement.Attributes("width").InnerText
                            ' The element's text is turned into bytes by
                            ' Save_Dialog.StringToByteArray and decoded as a bitmap. It is then
                            ' written to disk so the img tag can point to a file.
                            Dim memStream As New IO.MemoryStream(Save_Dialog.StringToByteArray(cellElement.InnerText))
                            Dim bmpImg As New Bitmap(memStream)
                            ' The imgCount counter is shared by all calls and goes up after each save.
                            ' This gives every image in the page its own file name, such as 0.jpg
                            ' and 1.jpg.
                            Dim fileName As String = defaultDataPath & imgCount & ".jpg"
                            bmpImg.Save(fileName)
                            str = str & "<td valign='middle'>" & "<img src='" & fileName & "' width=" & xWidth & " height=" & xHeight & ">" & "</td>"
                            imgCount = imgCount + 1
                        End If
                        Exit For
                    End If
                Next
                ' A column with no element gets an empty cell sized as an even share of the table.
                ' For example, Height 200 with 4 Rows gives 50, and Width 300 with 3 Columns gives
                ' 100. The division is not integer division, so Width 100 with 3 Columns gives a
                ' fractional width.
                If cellFound = False Then
                    xHeight = CInt(ctrlNode.SelectSingleNode("Height").InnerText) / CInt(ctrlNode.SelectSingleNode("Rows").InnerText)
                    xWidth = CInt(ctrlNode.SelectSingleNode("Width").InnerText) / CInt(ctrlNode.SelectSingleNode("Columns").InnerText)
                    str = str & "<td valign='middle' width='" & xWidth & "' height='" & xHeight & "'>" & "&nbsp;" & "</td>"
                End If
                ' Reset for each column so one match does not hide a missing cell in the next
                ' column.
                cellFound = False
            Next
            Return str

        Catch ex As Exception
            UpdateLogFile("", "", ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Calls dlgNewPage.resumeLocation. No Handles clause is given here.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        dlgNewPage.resumeLocation()
    End Sub
#End Region

End Class
