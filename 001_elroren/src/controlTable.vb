''' <summary>
''' Wraps a data grid named control in a designer item that the user can move and resize with the
''' mouse. MouseDown checks the press point against eight handle rectangles, four corners and four
''' edges. It records which handle was grabbed, the cursor offset and the parent-coordinate corner
''' that must stay fixed. MouseMove turns later cursor positions into a new Location and size, then
''' calls resizeGrid; MouseUp clears the drag state. Load sets the row count from
''' frmDesigner.tablesize and builds the right-click menu for editing columns, rows, fonts, images
''' and z-order. Row events keep the item's height equal to the sum of its row heights, and
''' LocationChanged keeps it inside frmDesigner.currentPanel.
''' </summary>
Public Class controlTable
    ''' <summary>
    ''' Corner handle rectangles, in this control's client coordinates, because MouseDown and
    ''' MouseMove test them against e.Location; eraseInactiveBorder also outlines them.
    ''' </summary>
    Public mNWRect As Rectangle
    Public mNERect As Rectangle
    Public mSWRect As Rectangle
    Public mSERect As Rectangle
    ''' <summary>
    ''' Edge handle rectangles; nRect is tested at the exact point, while sRect, eRect and wRect
    ''' also accept a point shifted 4 px diagonally either way.
    ''' </summary>
    Public nRect, sRect, eRect, wRect As Rectangle
    ''' <summary>
    ''' Drag-mode flags: MouseDown sets at most one per press because it uses a single ElseIf chain,
    ''' and MouseUp clears them all; when none is set, a left-button MouseMove moves the control
    ''' instead of resizing it.
    ''' </summary>
    Dim mNWSelected As Boolean = False
    Dim mNESelected As Boolean = False
    Dim mSWSelected As Boolean = False
    Dim mSESelected As Boolean = False
    Dim nSelected, sSelected, eSelected, wSelected As Boolean
    ''' <summary>
    ''' Grab offsets, each the distance from the press point to the edge being dragged; for example,
    ''' an NE press at e.X = 195 on a 200 px wide control stores mNExOffset = 5, so the right edge
    ''' stays at cursor X + 5.
    ''' </summary>
    Dim mNWxOffset, mNWyOffset, mNExOffset, mNEyOffset, mSExOffset, mSEyOffset As Integer
    Dim mSWxOffset, mSWyOffset, mCentralXOffset, mCentralYOffset As Integer
    Dim nxOffset, nyOffset, sxOffset, syOffset, exOffset, eyOffset, wxOffset, wyOffset As Integer
    ''' <summary>
    ''' Parent-coordinate corner that stays fixed while dragging, captured at MouseDown; for
    ''' Location (10,20) and size 200x100, an NW press stores (210,120).
    ''' </summary>
    Dim storedOpposite As Point
    Dim pObject As PaintEventArgs
    ''' <summary>
    ''' Filled once by initTblContextMenu during Load and shown when the right button is released
    ''' over the grid.
    ''' </summary>
    Dim contextMenuTable As New ContextMenuStrip
    Dim gtFocus As Boolean = False

    
#Region "Initilization"
    ''' <summary>
    ''' One menuItem variable is reused and set to a new item before each entry, so each menu entry
    ''' is its own object; an exception is swallowed and leaves the items added so far, and another
    ''' call would append a second set.
    ''' </summary>
    Private Sub initTblContextMenu()
        Try
            Dim menuItem As New ToolStripMenuItem
            contextMenuTable.BackColor = System.Drawing.Color.LemonChiffon

            'Add column insertion items
            menuItem.Text = "Add Column"
            contextMenuTable.Items.Add(menuItem)
            ' Items.Add(text, image, handler) creates a submenu item wired to the handler; the
            ' parent "Add Column" item has no Click handler of its own.
            menuItem.DropDown.Items.Add("Left", Nothing, AddressOf insertColLeft)
            menuItem.DropDown.Items.Add("Right", Nothing, AddressOf insertColRight)

            'Add row insertion items
            menuItem = New ToolStripMenuItem
            menuItem.Text = "Add Row"
            contextMenuTable.Items.Add(menuItem)
            menuItem.DropDown.Items.Add("Above", Nothing, AddressOf insertRowAbove)
            menuItem.DropDown.Items.Add("Below", Nothing, AddressOf insertRowBelow)

            'Delete column
            menuItem = New ToolStripMenuItem
            menuItem.Text = "Delete Column"
            AddHandler menuItem.Click, AddressOf deleteColumn
            contextMenuTable.Items.Add(menuItem)

            'Delete row
            menuItem = New ToolStripMenuItem
            menuItem.Text = "Delete Row"
            AddHandler menuItem.Click, AddressOf deleteRow
            contextMenuTable.Items.Add(menuItem)

            'Set table font
            menuItem = New ToolStripMenuItem
            menuItem.Text = "Font"
            AddHandler menuItem.Click, AddressOf setFontTbl
            contextMenuTable.Items.Add(menuItem)

            'Set Cell Font
            menuItem = New ToolStripMenuItem
            menuItem.Text = "Cell Font"
            AddHandler menuItem.Click, AddressOf setCellFontTbl
            contextMenuTable.Items.Add(menuItem)

            'Set Cell Image
            menuItem = New ToolStripMenuItem
            menuItem.Text = "Cell Image"
            AddHandler menuItem.Click, AddressOf cellImg
            contextMenuTable.Items.Add(menuItem)

            'Send To back
            menuItem = New ToolStripMenuItem
            menuItem.Text = "Send To Back"
            AddHandler menuItem.Click, AddressOf sendToBck
            contextMenuTable.Items.Add(menuItem)

            'Send to front
            menuItem = New ToolStripMenuItem
            menuItem.Text = "Bring To Front"
            AddHandler menuItem.Click, AddressOf bringFront
            contextMenuTable.Items.Add(menuItem)

            menuItem = New ToolStripMenuItem
            menuItem.Text = "Delete Table"
            AddHandler menuItem.Click, AddressOf delTbl
            contextMenuTable.Items.Add(menuItem)
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "Contextmenu Events"
    ''' <summary>
    ''' Inserts the new column at the column index of the first entry in SelectedCells, shifting
    ''' that column and the ones after it right; with no selection the index access throws, the
    ''' exception is swallowed and nothing changes.
    ''' </summary>
    Sub insertColLeft(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Dim tmpColumn As New DataGridViewTextBoxColumn
            control.Columns.Insert((control.SelectedCells(0).ColumnIndex), tmpColumn)

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Index + 1 puts the column after the selected one; on the last column it equals
    ''' Columns.Count, which Insert treats as appending.
    ''' </summary>
    Sub insertColRight(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Dim tmpColumn As New DataGridViewTextBoxColumn
            control.Columns.Insert((control.SelectedCells(0).ColumnIndex + 1), tmpColumn)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Inserting a row fires RowsAdded, whose handler grows the item to the new total row height.
    ''' </summary>
    Sub insertRowAbove(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Dim tmpRow As New DataGridViewRow
            control.Rows.Insert((control.SelectedCells(0).RowIndex), tmpRow)
        Catch ex As Exception

        End Try
    End Sub
    Sub insertRowBelow(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Dim tmpRow As New DataGridViewRow
            control.Rows.Insert((control.SelectedCells(0).RowIndex + 1), tmpRow)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Removes only the column of the first selected cell, even when the selection spans several
    ''' columns.
    ''' </summary>
    Private Sub deleteColumn(ByVal sender As Object, ByVal e As EventArgs)
        Try
            control.Columns.RemoveAt(control.SelectedCells(0).ColumnIndex)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Removing the row fires RowsRemoved, which shrinks the item to the remaining row heights.
    ''' </summary>
    Private Sub deleteRow(ByVal sender As Object, ByVal e As EventArgs)
        Try
            control.Rows.RemoveAt(control.SelectedCells(0).RowIndex)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The dialog opens with the grid's current font, and Cancel leaves the grid unchanged; the
    ''' font chosen applies to the whole grid.
    ''' </summary>
    Private Sub setFontTbl(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Dim fDialog As New FontDialog
            fDialog.Font = control.Font
            If fDialog.ShowDialog() = DialogResult.OK Then
                control.Font = fDialog.Font
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Applies the chosen font to each selected cell's Style; the dialog starts from the grid font,
    ''' not from a cell's own font.
    ''' </summary>
    Private Sub setCellFontTbl(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Dim fDialog As New FontDialog
            fDialog.Font = control.Font
            If fDialog.ShowDialog() = DialogResult.OK Then
                For i = 0 To control.SelectedCells.Count - 1
                    control.SelectedCells(i).Style.Font = fDialog.Font
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Disposing removes the whole table from its parent at once, with no confirmation step.
    ''' </summary>
    Private Sub delTbl(ByVal sender As Object, ByVal e As EventArgs)
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Loads the chosen file into a Bitmap and puts it in a new stretched image cell; if the file
    ''' can't be read, the exception is swallowed and the cell stays as it was.
    ''' </summary>
    Private Sub cellImg(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Dim tmpCell As New DataGridViewImageCell
            Dim tmpDialog As New OpenFileDialog
            tmpDialog.Filter = "Image Files(*.jpg;*.jpeg;*.bmp;*.gif;*.tiff)|*.jpg;*.jpeg;*.bmp;*.gif;*.tiff"
            tmpCell.ImageLayout = DataGridViewImageCellLayout.Stretch
            If tmpDialog.ShowDialog() = DialogResult.OK Then
                tmpCell.Value = New Bitmap(tmpDialog.FileName)
                ' Assigning a cell object through Item(column, row) replaces only that cell, so
                ' the column keeps its type while this one cell shows the image.
                control.Item(control.SelectedCells(0).ColumnIndex, control.SelectedCells(0).RowIndex) = tmpCell
            End If


        Catch ex As Exception

        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Changes z-order only among the sibling controls of the same parent.
    ''' </summary>
    Private Sub sendToBck(ByVal sender As Object, ByVal e As EventArgs)
        Me.SendToBack()
    End Sub

    Private Sub bringFront(ByVal sender As Object, ByVal e As EventArgs)
        Me.BringToFront()
    End Sub

    ''' <summary>
    ''' A click on the part of this control that the grid doesn't cover redraws the handle outlines
    ''' the same way a grid click does.
    ''' </summary>
    Private Sub controlTable_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Click
        eraseInactiveBorder()
    End Sub

    ''' <summary>
    ''' The grid is made slightly smaller than the control, so some of the control's own surface can
    ''' stay uncovered and receive the MouseDown and MouseMove handlers that drive dragging.
    ''' </summary>
    Private Sub controlTable_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Control size and scaling
        control.Size = Me.Size
        control.Height -= 4
        control.Width -= 5
        ' Turned off before adding rows so that no blank new-row is added to the row-height sums
        ' used below.
        control.AllowUserToAddRows = False

        'init Last row
        Dim sizeParts As Array = frmDesigner.tablesize.Split("x"c)

        'create initial table size
        For x As Integer = 0 To (sizeParts(0) - 1)
            ' Each Add fires RowsAdded, which sets the item's height to the running total of row
            ' heights.
            control.Rows.Add()
        Next

        'stop adding new rows
        control.AllowUserToAddRows = False

        'init context menu for tables
        initTblContextMenu()
    End Sub

    ''' <summary>
    ''' Keeps the grid matched to the control after every resize, with a margin of 5 px on both
    ''' axes.
    ''' </summary>
    Private Sub controlTable_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize
        'Size and scale when resized
        control.Size = Me.Size
        control.Height -= 5
        control.Width -= 5
    End Sub

    ''' <summary>
    ''' The ElseIf order sets priority: corners are tested before edges, so a point inside both a
    ''' corner and an edge rectangle counts as the corner. The parent's layout stays suspended until
    ''' MouseUp resumes it.
    ''' </summary>
    Private Sub controlTable_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        Try
            ' Store the location of the mouse  
            ' And temporarily disable the parent's design panel.
            Me.Parent.SuspendLayout()

            If mNWRect.Contains(e.Location) Then
                mNWSelected = True
                mNWxOffset = e.X
                mNWyOffset = e.Y
                ' Grabbing NW fixes the bottom-right corner in parent coordinates.
                storedOpposite.X = Me.Location.X + Me.Width
                storedOpposite.Y = Me.Location.Y + Me.Height
            ElseIf mNERect.Contains(e.Location) Then
                mNESelected = True
                mNExOffset = Me.Width - e.X
                mNEyOffset = e.Y
                storedOpposite.X = Me.Location.X
                storedOpposite.Y = Me.Location.Y + Me.Height
            ElseIf mSWRect.Contains(e.Location) Then
                mSWSelected = True
                mSWxOffset = e.X
                mSWyOffset = Me.Height - e.Y
                storedOpposite.X = Me.Location.X + Me.Width
                storedOpposite.Y = Me.Location.Y
            ElseIf mSERect.Contains(e.Location) Then
                ' SE stores no opposite corner, because MouseMove grows width and height from the
                ' unchanged Location using e.X and e.Y directly.
                mSESelected = True
                mSExOffset = Me.Width - e.X
                mSEyOffset = Me.Height - e.Y
            ElseIf nRect.Contains(e.Location) Then
                nSelected = True
                mNWxOffset = e.X
                mNWyOffset = e.Y
                storedOpposite.X = Me.Location.X + Me.Width
                storedOpposite.Y = Me.Location.Y + Me.Height
            ElseIf sRect.Contains(e.Location) Or sRect.Contains(New Point(e.X - 4, e.Y - 4)) Or sRect.Contains(New Point(e.X + 4, e.Y + 4)) Then
                sSelected = True
                sxOffset = e.X
                syOffset = Me.Height - e.Y
                storedOpposite.X = Me.Location.X + Me.Width
                storedOpposite.Y = Me.Location.Y
            ElseIf eRect.Contains(e.Location) Or eRect.Contains(New Point(e.X - 4, e.Y - 4)) Or eRect.Contains(New Point(e.X + 4, e.Y + 4)) Then
                eSelected = True
                exOffset = Me.Width - e.X
                eyOffset = e.Y
                storedOpposite.X = Me.Location.X
                storedOpposite.Y = Me.Location.Y + Me.Height
            ElseIf wRect.Contains(e.Location) Or wRect.Contains(New Point(e.X - 4, e.Y - 4)) Or wRect.Contains(New Point(e.X + 4, e.Y + 4)) Then
                wSelected = True
                wxOffset = e.X
                wyOffset = e.Y
                storedOpposite.X = Me.Location.X + Me.Width
                storedOpposite.Y = Me.Location.Y + Me.Height
            Else
                ' For a move, store the grab point inside the control so that it stays under the
                ' cursor while dragging.
                mCentralXOffset = e.X
                mCentralYOffset = e.Y
            End If


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Clears every drag flag, so a later left-button move with no new MouseDown falls through to
    ''' the move branch. ResumeLayout matches the SuspendLayout in MouseDown.
    ''' </summary>
    Private Sub controlTable_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
        mNWSelected = False
        mNESelected = False
        mSWSelected = False
        mSESelected = False
        nSelected = False
        sSelected = False
        eSelected = False
        wSelected = False

        Me.Parent.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Sets the cursor with the same hit tests, in the same order, as MouseDown, so the cursor
    ''' shape shows what a press will do; resizing or moving happens only while the left button is
    ''' held.
    ''' </summary>
    Private Sub controlTable_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        Try
            If mNWRect.Contains(e.Location) Then
                Me.Cursor = Cursors.PanNW
            ElseIf mNERect.Contains(e.Location) Then
                Me.Cursor = Cursors.PanNE
            ElseIf mSWRect.Contains(e.Location) Then
                Me.Cursor = Cursors.PanSW
            ElseIf mSERect.Contains(e.Location) Then
                Me.Cursor = Cursors.PanSE
            ElseIf nRect.Contains(e.Location) Then
                Me.Cursor = Cursors.PanNorth
            ElseIf sRect.Contains(e.Location) Or sRect.Contains(New Point(e.X - 4, e.Y - 4)) Or sRect.Contains(New Point(e.X + 4, e.Y + 4)) Then
                Me.Cursor = Cursors.PanSouth
            ElseIf eRect.Contains(e.Location) Or eRect.Contains(New Point(e.X - 4, e.Y - 4)) Or eRect.Contains(New Point(e.X + 4, e.Y + 4)) Then
                Me.Cursor = Cursors.PanEast
            ElseIf wRect.Contains(e.Location) Or wRect.Contains(New Point(e.X - 4, e.Y - 4)) Or wRect.Contains(New Point(e.X + 4, e.Y + 4)) Then
                Me.Cursor = Cursors.PanWest
            Else
                Me.Cursor = Cursors.SizeAll
            End If

            If e.Button = Windows.Forms.MouseButtons.Left Then
                Dim newPosition As Point
                Dim cursorPoint As Point
                Dim newHeight As Integer, newWidth As Integer

                If mNWSelected Then
                    ' The cursor is read in parent coordinates because Location is a parent
                    ' coordinate, and e.Location shifts as the control itself moves during the
                    ' drag.
                    cursorPoint = Me.Parent.PointToClient(System.Windows.Forms.Cursor.Position)
                    ' With opposite (210,120), offsets (3,4) and the cursor at (50,60), the new
                    ' position is (47,56), the width 163 and the height 64.
                    newPosition = New Point(cursorPoint.X - mNWxOffset, cursorPoint.Y - mNWyOffset)
                    newWidth = storedOpposite.X - newPosition.X
                    newHeight = storedOpposite.Y - newPosition.Y

                    ' Both sides must stay above 25 px; if either would not, the whole update is
                    ' skipped, so the control keeps its last valid size instead of being clamped.
                    If newWidth > 25 And newHeight > 25 Then
                        Me.Location = newPosition
                        Me.Width = newWidth
                        Me.Height = newHeight
                        Me.Invalidate()
                    End If

                ElseIf mNESelected Then
                    cursorPoint = Me.Parent.PointToClient(System.Windows.Forms.Cursor.Position)
                    ' NE keeps the left edge; the width runs from Location.X to cursor X plus the
                    ' grab offset.
                    newPosition = New Point(Me.Location.X, cursorPoint.Y - mNEyOffset)
                    newWidth = cursorPoint.X + mNExOffset - Me.Location.X
                    newHeight = storedOpposite.Y - newPosition.Y

                    If newWidth > 25 And newHeight > 25 Then
                        Me.Location = newPosition
                        Me.Width = newWidth
                        Me.Height = newHeight
                        Me.Invalidate()
                    End If

                ElseIf mSWSelected Then
                    cursorPoint = Me.Parent.PointToClient(System.Windows.Forms.Cursor.Position)
                    newPosition = New Point(cursorPoint.X - mSWxOffset, Me.Location.Y)
                    ' SW width = stored right edge + grab offset - cursor X, which equals the
                    ' stored right edge minus the new left edge.
                    newWidth = storedOpposite.X + mSWxOffset - cursorPoint.X
                    newHeight = cursorPoint.Y + mSWyOffset - Me.Location.Y

                    If newWidth > 25 And newHeight > 25 Then
                        Me.Location = newPosition
                        Me.Width = newWidth
                        Me.Height = newHeight
                        Me.Invalidate()
                    End If

                ElseIf mSESelected Then
                    ' Since Location does not change here, client coordinates work directly: a 200
                    ' px wide control grabbed at e.X = 195 has offset 5, and moving to e.X = 250
                    ' gives width 255.
                    newWidth = e.X + mSExOffset
                    newHeight = e.Y + mSEyOffset


                    If newWidth > 25 And newHeight > 25 Then
                        Me.Width = newWidth
                        Me.Height = newHeight
                        Me.Invalidate()
                    End If

                ElseIf nSelected Then
                    ' The north edge reuses the NW y offset that MouseDown stored for it; the left
                    ' edge stays.
                    cursorPoint = Me.Parent.PointToClient(System.Windows.Forms.Cursor.Position)
                    newPosition = New Point(Me.Location.X, cursorPoint.Y - mNWyOffset)
                    newWidth = storedOpposite.X - newPosition.X
                    newHeight = storedOpposite.Y - newPosition.Y

                    If newWidth > 25 And newHeight > 25 Then
                        ' Clamping stops the top-left from going above or left of the parent's
                        ' origin; only Location and Height are applied in this branch.
                        If newPosition.X < 0 Then
                            newPosition.X = 0
                        End If

                        If newPosition.Y < 0 Then
                            newPosition.Y = 0
                        End If

                        Me.Location = newPosition
                        Me.Height = newHeight
                        Me.Invalidate()

                    End If

                ElseIf sSelected Then
                    cursorPoint = Me.Parent.PointToClient(System.Windows.Forms.Cursor.Position)
                    newPosition = New Point(Me.Location.X, Me.Location.Y)
                    newWidth = storedOpposite.X - Me.Location.X
                    ' The new height runs from the current top to cursor Y plus the distance
                    ' between the grab point and the bottom edge; only Height changes.
                    newHeight = cursorPoint.Y + syOffset - Me.Location.Y

                    If newWidth > 25 And newHeight > 25 Then
                        If newPosition.X < 0 Then
                            newPosition.X = 0
                        End If

                        Me.Location = newPosition
                        Me.Height = newHeight
                        Me.Invalidate()

                    End If
                ElseIf eSelected Then
                    cursorPoint = Me.Parent.PointToClient(System.Windows.Forms.Cursor.Position)
                    newPosition = New Point(Me.Location.X, Me.Location.Y)
                    newWidth = cursorPoint.X + exOffset - Me.Location.X
                    newHeight = storedOpposite.Y - newPosition.Y

                    If newWidth > 25 And newHeight > 25 Then
                        ' Trims the width so the right edge does not pass the parent's client
                        ' width.
                        If newPosition.X + newWidth > Me.Parent.ClientSize.Width Then
                            newWidth = Me.Parent.ClientSize.Width - newPosition.X
                        End If
                        If newPosition.Y < 0 Then
                            newPosition.Y = 0
                        End If

                        Me.Location = newPosition
                        Me.Width = newWidth
                        Me.Invalidate()

                    End If
                ElseIf wSelected Then
                    cursorPoint = Me.Parent.PointToClient(System.Windows.Forms.Cursor.Position)
                    ' The left edge follows the cursor and the right edge stays at
                    ' storedOpposite.X, so only Location and Width are applied.
                    newPosition = New Point(cursorPoint.X - wxOffset, Me.Location.Y)
                    newWidth = storedOpposite.X - newPosition.X
                    newHeight = storedOpposite.Y - newPosition.Y

                    If newWidth > 25 And newHeight > 25 Then
                        If newPosition.X < 0 Then
                            newPosition.X = 0
                        End If
                        If newPosition.Y < 0 Then
                            newPosition.Y = 0
                        End If

                        Me.Location = newPosition
                        Me.Width = newWidth
                        Me.Invalidate()

                    End If
                Else
                    cursorPoint = Me.Parent.PointToClient(System.Windows.Forms.Cursor.Position)
                    ' Places the control so the original grab point sits under the cursor;
                    ' LocationChanged then pulls it back inside the panel.
                    newPosition = New Point(cursorPoint.X - mCentralXOffset, cursorPoint.Y - mCentralYOffset)
                    Me.Location = newPosition
                End If
                'Actually resize and handle grid resize as well
                resizeGrid()
            End If


        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Adds up the row heights and changes the last row by the difference from Me.Height, so the
    ''' rows fill the control. With a height of 120 and rows of 22+22+22 = 66, the last row grows by
    ''' 54 to 76. With no rows, Rows(-1) throws and is swallowed.
    ''' </summary>
    Private Sub resizeGrid()
        Try

            Dim rowheight As Integer = 0
            Dim remainingHeight As Integer = 0

            For i = 0 To control.Rows.Count - 1
                rowheight += control.Rows(i).Height
            Next
            remainingHeight = Me.Height - rowheight

            If remainingHeight > 0 Then
                control.Rows(control.Rows.Count - 1).Height += remainingHeight
            Else
                control.Rows(control.Rows.Count - 1).Height += remainingHeight
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' While the left button is held over the grid, such as when dragging a row border, the item
    ''' takes the summed row height; otherwise it only shrinks when the rows are shorter than the
    ''' item.
    ''' </summary>
    Private Sub control_CellMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles control.CellMouseMove
        Try
            Dim sizeHeight As Integer = 0
            For i = 0 To control.Rows.Count - 1
                sizeHeight += control.Rows(i).Height
            Next

            If e.Button = Windows.Forms.MouseButtons.Left Then
                Me.Height = sizeHeight
                Me.Refresh()
            End If
            If sizeHeight < Me.Height Then
                Me.Height = sizeHeight
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' currentPanel must be set before eraseInactiveBorder, which loops over currentPanel.Controls;
    ''' the table panel is chosen by its Name string.
    ''' </summary>
    Private Sub Control_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles control.Click
        frmDesigner.currentPanel = Me.Parent
        frmDesigner.currentControl = Me
        frmDesigner.PanelVisibility(frmDesigner.pnlTable.Name)
        eraseInactiveBorder()
    End Sub

    ''' <summary>
    ''' Draws with CreateGraphics, so the outlines are not kept and the next Paint of a control can
    ''' cover them. Siblings are matched by the full type-name string, so renaming a namespace or
    ''' class silently stops the match.
    ''' </summary>
    Public Sub eraseInactiveBorder()
        Try
            Dim grfx As Graphics = Me.CreateGraphics

            'set the pen to white breaks child objects   
            Dim pen As New Pen(Color.Black, 8)

            For Each objChild As Control In frmDesigner.currentPanel.Controls
                If objChild.GetType.FullName = "elroren.imageUserControl" Then
                    Dim img As imageUserControl
                    ' Implicit narrowing from Control to imageUserControl; the type-name check
                    ' above guards it.
                    img = objChild
                    ' Unfocused image items are repainted to remove old outlines; the focused one
                    ' gets its four corner handles drawn.
                    If objChild.Focused = False Then
                        objChild.Refresh()
                    Else
                        Dim grfx2 As Graphics = objChild.CreateGraphics
                        grfx2.DrawRectangle(pen, img.mNWRect)
                        grfx2.DrawRectangle(pen, img.mNERect)
                        grfx2.DrawRectangle(pen, img.mSWRect)
                        grfx2.DrawRectangle(pen, img.mSERect)
                        grfx2.Dispose()
                    End If
                End If
            Next

            grfx.DrawRectangle(pen, mNWRect)
            grfx.DrawRectangle(pen, mNERect)
            grfx.DrawRectangle(pen, mSWRect)
            grfx.DrawRectangle(pen, mSERect)
            grfx.DrawRectangle(pen, nRect)
            grfx.DrawRectangle(pen, sRect)
            grfx.DrawRectangle(pen, eRect)
            grfx.DrawRectangle(pen, wRect)
            grfx.Dispose()
            pen.Dispose()

            'Redraw other controls
            For Each objChild As Control In frmDesigner.currentPanel.Controls
                ' Refreshes a UserControl1 sibling once for each of its child controls that is not
                ' focused.
                If objChild.GetType.FullName = "elroren.UserControl1" Then
                    For Each grandchild As Control In objChild.Controls
                        If grandchild.Focused = False Then
                            objChild.Refresh()
                        End If
                    Next
                End If
            Next

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' A left-button drag over the grid's own surface also sets the item's height to the total row
    ''' height.
    ''' </summary>
    Private Sub control_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles control.MouseMove
        Try
            If e.Button = Windows.Forms.MouseButtons.Left Then
                Dim sizeHeight As Integer = 0
                For i = 0 To control.Rows.Count - 1
                    sizeHeight += control.Rows(i).Height
                Next
                Me.Height = sizeHeight
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' sender is the grid, so the menu opens at the pointer position relative to the grid.
    ''' </summary>
    Private Sub control_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles control.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Right Then
            contextMenuTable.Show(sender, New Point(e.X, e.Y))
        End If
    End Sub

    ''' <summary>
    ''' Caps the item at 539 x 684 once it grows past 559 x 704, 20 px under each limit. The change
    ''' fires controlTable_Resize, which resizes the grid and fires this handler again, and that
    ''' second pass is already under both limits.
    ''' </summary>
    Private Sub control_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles control.Resize

        Try
            If Me.Width > 559 Then
                Me.Width = 539
            End If
            If Me.Height > 704 Then
                Me.Height = 684
            End If
        Catch ex As StackOverflowException

        End Try
    End Sub

    ''' <summary>
    ''' Sets the height to the total row height after each addition; three rows of 22 px give 66.
    ''' </summary>
    Private Sub control_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles control.RowsAdded
        Try
            Dim rowheight As Integer = 0
            Dim remainingHeight As Integer = 0

            For i = 0 To control.Rows.Count - 1
                rowheight += control.Rows(i).Height
            Next
            Me.Height = rowheight
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The same total after removal, so deleting a row shrinks the item by that row's height.
    ''' </summary>
    Private Sub control_RowsRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles control.RowsRemoved
        Try
            Dim sizeHeight As Integer = 0
            For i = 0 To control.Rows.Count - 1
                sizeHeight += control.Rows(i).Height
            Next

            Me.Height = sizeHeight
        Catch ex As Exception

        End Try
    End Sub

    Private Sub control_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles control.CellContentClick

    End Sub

    Private Sub controlTable_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp

    End Sub

    ''' <summary>
    ''' The Delete key on the grid hands removal to frm_mdides.deleteControl instead of deleting
    ''' cells.
    ''' </summary>
    Private Sub control_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles control.KeyUp
        If e.KeyValue = Keys.Delete Then 'if the delete key is pressed
            frm_mdides.deleteControl()
        End If
    End Sub


    ''' <summary>
    ''' The bounds come from frmDesigner.currentPanel, not from Me.Parent. Each Location assignment
    ''' fires this handler again, and that second pass finds the control already in range. The right
    ''' edge is pulled 8 px inside the panel and the bottom 6 px.
    ''' </summary>
    Private Sub controlTable_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LocationChanged
        'Handles constrainining the control to the panel
        Try
            If Me.Right > frmDesigner.currentPanel.ClientSize.Width Then
                Me.Location = New Point(frmDesigner.currentPanel.ClientSize.Width - Me.Width - 8, Me.Location.Y)
            End If
            ' The left limit compares Me.Left with the panel's own Left position, offset by 12,
            ' and snaps the control to that position minus 14.
            If Me.Left < frmDesigner.currentPanel.Left - 12 Then
                Me.Location = New Point(frmDesigner.currentPanel.Left - 14, Me.Location.Y)
            End If
            If Me.Top < 0 Then
                Me.Location = New Point(Me.Location.X, 0)
            End If
            If Me.Bottom > frmDesigner.currentPanel.ClientSize.Height Then
                Me.Location = New Point(Me.Location.X, frmDesigner.currentPanel.ClientSize.Height - (Me.Height + 6))
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
