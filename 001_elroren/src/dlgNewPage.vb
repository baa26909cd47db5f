''' <summary>
''' A dialog that adds, numbers, stacks and deletes the page panels held in frmDesigner.pagePanels.
''' Slot 0 of that list holds either a cover page or Nothing, and numbering, layout and deletion all
''' branch on which it is. Each new page gets the design page's handlers plus this dialog's mouse
''' handlers, so right-clicking any page opens the shared Delete menu and left-clicking makes it
''' current and refreshes the page label. After each insert or removal, resumeLocation restacks the
''' panels top to bottom inside pnlContainer.
''' </summary>
Public Class dlgNewPage

    ''' <summary>
    ''' Each call to addPage replaces this with the new panel, so it only ever holds the most
    ''' recently added page.
    ''' </summary>
    Dim pnlPage As New Panel
    ''' <summary>
    ''' One menu shared by every page; PageMouseUp and the Load handler add its Delete item only
    ''' when it is empty, so it never appears twice.
    ''' </summary>
    Dim conMenu As New ContextMenuStrip

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        ' Runs before Close so addPage can still read the radio buttons to choose where the page
        ' goes.
        addPage("")
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Public Sub DeletePage(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim ans As String = MessageBox.Show("Are you sure to delete selected Page", "ELROREN", MessageBoxButtons.YesNo)
        Dim index As Integer = -1
        If (ans = MsgBoxResult.Yes) Then
            index = getCurPanelIndex()
            ' A lone real page is never deleted: with Nothing in slot 0 that page is index 1, and
            ' with a cover it is index 0 in a one-item list.
            If (frmDesigner.pagePanels.Count < 3) Then
                If (frmDesigner.pagePanels(0) Is Nothing) Then
                    If (index = 1) Then
                        Exit Sub
                    End If
                Else
                    If (index = 0) Then
                        If (frmDesigner.pagePanels.Count = 1) Then
                            Exit Sub
                        End If
                    End If
                End If
            End If
            frmDesigner.pagePanels.RemoveAt(getCurPanelIndex())
            frmDesigner.pnlContainer.Controls.Remove(frmDesigner.currentPanel)
            ' Deleting the cover puts Nothing back in slot 0, so the next real page keeps its
            ' index and is numbered from 1.
            If (index = 0) Then
                frmDesigner.pagePanels.Insert(0, Nothing)
            End If
            resumeLocation()
            methodStore.setPageNo(index)
        End If
    End Sub

    Private Sub PageMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = Windows.Forms.MouseButtons.Right Then
            frmDesigner.currentPanel = sender
            ' The menu is built lazily on the first right-click; later clicks reuse it.
            If (conMenu.Items.Count <= 0) Then
                Dim delCMitem As New ToolStripMenuItem
                conMenu.BackColor = Color.LemonChiffon
                delCMitem.Text = "Delete"
                conMenu.Items.Add(delCMitem)

                AddHandler delCMitem.Click, AddressOf DeletePage
            End If
            ' The point is taken relative to the clicked panel, so the menu opens at the cursor.
            conMenu.Show(sender, New Point(e.X, e.Y))
        End If
    End Sub

    Private Sub PageMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        frmDesigner.currentPanel = sender
        frmDesigner.currentPanel.Focus()

    End Sub

    ''' <summary>
    ''' Finds currentPanel by reference, skipping an empty slot 0; returns -1 if the current panel
    ''' is not in the list.
    ''' </summary>
    Public Function getCurPanelIndex() As Integer
        For i As Integer = 0 To frmDesigner.pagePanels.Count - 1 Step 1
            If (Not frmDesigner.pagePanels(i) Is Nothing) Then
                If (frmDesigner.pagePanels(i).Equals(frmDesigner.currentPanel)) Then
                    Return i
                End If
            End If
        Next i
        Return -1
    End Function

    Private Sub pnlClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        frmDesigner.currentPanel = sender
        frmDesigner.currentPanel.Focus()
        ' With no cover the list index is already the page number and the empty slot is left out
        ' of the total: index 2 of 4 entries shows "Page 2 Of 3". With a cover, index 0 of 4 shows
        ' "Page 1 Of 4".
        If (frmDesigner.pagePanels(0) Is Nothing) Then
            frmDesigner.lblPageNo.Text = "Page   " & frmDesigner.pagePanels.IndexOf(frmDesigner.currentPanel) & "     Of " & (frmDesigner.pagePanels.Count - 1)
            frmDesigner.txtPageNo.Text = frmDesigner.pagePanels.IndexOf(frmDesigner.currentPanel)
        Else
            frmDesigner.lblPageNo.Text = "Page   " & frmDesigner.pagePanels.IndexOf(frmDesigner.currentPanel) + 1 & "   Of " & (frmDesigner.pagePanels.Count)
            frmDesigner.txtPageNo.Text = frmDesigner.pagePanels.IndexOf(frmDesigner.currentPanel) + 1
        End If
        frmDesigner.lblPageNo.Refresh()
    End Sub

    Public Sub resumeLocation()
        Dim pnl As Panel
        ' The first real page starts at lblLoc.Top and each later page sits 10 pixels under the
        ' one above: top 20 and height 500 put the next page at 530.
        If (frmDesigner.pagePanels(0) Is Nothing) Then
            frmDesigner.pagePanels(1).top = frmDesigner.lblLoc.Top
            For i As Integer = 2 To frmDesigner.pagePanels.Count - 1 Step 1
                pnl = frmDesigner.pagePanels(i)
                If (pnl Is Nothing) Then
                    ' Stacking stops at the first empty entry; panels after it keep their old
                    ' positions.
                    Exit Sub
                End If
                pnl.Top = (frmDesigner.pagePanels(i - 1).Bottom + 10)
            Next i
        Else
            frmDesigner.pagePanels(0).top = frmDesigner.lblLoc.Top
            For i As Integer = 1 To frmDesigner.pagePanels.Count - 1 Step 1
                pnl = frmDesigner.pagePanels(i)
                If (pnl Is Nothing) Then
                    Exit Sub
                End If
                pnl.Top = (frmDesigner.pagePanels(i - 1).Bottom + 10)
            Next i
        End If
    End Sub

    Public Sub resumeLocation2()
        ' Runs the restacking 11 times in a row (j from 0 to 10).
        For j As Integer = 0 To 10 Step 1
            resumeLocation()
        Next j
    End Sub

    ''' <summary>
    ''' Adds a new page, a Panel like pnlPageDes, and makes it the current page. "Cover" fills slot 0
    ''' of pagePanels, or goes in front of a cover already there; "Before" and "After" go before or
    ''' after the current page; "" (OK) goes where the radio buttons say, Main Page being the cover.
    ''' </summary>
    Public Sub addPage(ByVal str As String)
        Try
            If str = "" Then
                If rdBefore.Checked Then
                    str = "Before"
                ElseIf rdMain.Checked Then
                    str = "Cover"
                Else
                    str = "After"
                End If
            End If
            pnlPage = New Panel
            pnlPage.AllowDrop = True
            pnlPage.BackColor = frmDesigner.pnlPageDes.BackColor
            pnlPage.BorderStyle = BorderStyle.FixedSingle
            pnlPage.Left = frmDesigner.pnlPageDes.Left
            pnlPage.Size = frmDesigner.pnlPageDes.Size
            ' The same handlers as pnlPageDes let the new page take drops, clicks and painting
            ' just like the design page.
            AddHandler pnlPage.DragEnter, AddressOf frmDesigner.pnlPageDes_DragEnter
            AddHandler pnlPage.DragDrop, AddressOf frmDesigner.pnlPageDes_DragDrop
            AddHandler pnlPage.MouseClick, AddressOf frmDesigner.pnlPageDes_MouseClick
            AddHandler pnlPage.Click, AddressOf frmDesigner.pnlPageDes_Click
            AddHandler pnlPage.GotFocus, AddressOf frmDesigner.pnlPageDes_GotFocus
            AddHandler pnlPage.Paint, AddressOf frmDesigner.pnlPageDes_Paint
            AddHandler pnlPage.MouseUp, AddressOf PageMouseUp
            AddHandler pnlPage.MouseDown, AddressOf PageMouseDown
            AddHandler pnlPage.MouseClick, AddressOf pnlClick

            Dim index As Integer = getCurPanelIndex()
            If str = "Cover" Then
                If frmDesigner.pagePanels(0) Is Nothing Then
                    frmDesigner.pagePanels(0) = pnlPage
                Else
                    frmDesigner.pagePanels.Insert(0, pnlPage)
                End If
                ' A cover always ends up at slot 0 whether it filled the empty slot or pushed the
                ' old cover down.
                index = 0
            ElseIf str = "Before" Then
                frmDesigner.pagePanels.Insert(index, pnlPage)
            Else
                ' "After" inserts just past the current page; with no current page, index -1
                ' becomes 0 and the page goes first.
                index = index + 1
                frmDesigner.pagePanels.Insert(index, pnlPage)
            End If
            frmDesigner.pnlContainer.Controls.Add(pnlPage)
            resumeLocation()
            ' As in addHeaderAndFooter, slot 0 never gets a header or footer.
            If index > 0 Then
                If frmDesigner.setHeader Then frmDesigner.addHeaderFooterForPanel(index, "Header")
                If frmDesigner.setFooter Then frmDesigner.addHeaderFooterForPanel(index, "Footer")
            End If
            ' Calling the click handler directly makes the new page current and updates the page
            ' label; the event arguments are not read there, so Nothing is passed.
            pnlClick(pnlPage, Nothing)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub dlgNewPage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' After is the default placement each time the dialog loads.
        rdAfter.Checked = True
        If (conMenu.Items.Count <= 0) Then
            Dim delCMitem As New ToolStripMenuItem
            delCMitem.Text = "Delete"
            conMenu.Items.Add(delCMitem)

            AddHandler delCMitem.Click, AddressOf DeletePage
        End If
    End Sub
End Class
