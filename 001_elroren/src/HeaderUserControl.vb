''' <summary>
''' A designer band that the user can click to select, drag to move, and resize by its corners or
''' edges, while it keeps the designer form's height boxes and shared layout values in step.
''' MouseDown tests the press against eight grab rectangles, sets one selection flag, and records
''' the grab offset and, for most handles, the opposite corner in parent coordinates. MouseMove
''' reads that flag on each left-button move to work out a new location and size, and MouseUp clears
''' every flag. The parent's layout is suspended from press to release. The two Resize handlers keep
''' the inner panel inset and the width tied to the page panel, and a right-click menu or the Delete
''' key takes the control off the page.
''' </summary>
Public Class HeaderUserControl

    Dim pObject As System.Windows.Forms.PaintEventArgs
    ''' <summary>
    ''' A separate UserControl1 instance made with this control; the click handlers call
    ''' eraseInactiveBorder on it.
    ''' </summary>
    Dim userCon1 As New UserControl1
    ''' <summary>
    ''' Built lazily on the first right-click on Panel1, so it holds at most the one Delete item.
    ''' </summary>
    Dim conMenu As New ContextMenuStrip
    Dim setPanelsize As Boolean = True
    Dim PanelSize As Integer
    Public LocationX As Integer
    Dim gtFocus As Boolean = False
    ''' <summary>
    ''' Set to the control's width on every resize, so other code can read the width as a public
    ''' field.
    ''' </summary>
    Public ConWidth As Integer

#Region "Rectangles used for storing the checking points."
    ''' <summary>
    ''' Grab zones in this control's own client coordinates. MouseDown and MouseMove test them in
    ''' the same order: corners, then north, south, east, west. Where a corner and an edge overlap,
    ''' the corner wins.
    ''' </summary>
    Public mNWRect As Rectangle
    Public mNERect As Rectangle
    Public mSWRect As Rectangle
    Public mSERect As Rectangle
    Private nRect As Rectangle
    Private sRect As Rectangle
    Private eRect As Rectangle
    Private wRect As Rectangle

#Region "Booleans Declared for keeping track of which element is selected."
    ''' <summary>
    ''' MouseDown sets at most one of these per press, because its tests form one ElseIf chain.
    ''' MouseMove acts on the first that is true, and MouseUp clears them all.
    ''' </summary>
    Private mNWSelected As Boolean = False
    Private mNESelected As Boolean = False
    Private mSWSelected As Boolean = False
    Private mSESelected As Boolean = False
    Private nSelected As Boolean = False
    Private sSelected As Boolean = False
    Private eSelected As Boolean = False
    Private wSelected As Boolean = False

#End Region

    ''' <summary>
    ''' Distance from the grab point to the edge or edges that move, so the handle stays under the
    ''' cursor instead of jumping to it. The north handle reuses the mNW pair.
    ''' </summary>
    Private mNWxOffset As Integer
    Private mNWyOffset As Integer
    Private mNExOffset As Integer
    Private mNEyOffset As Integer
    Private mSExOffset As Integer
    Private mSEyOffset As Integer
    Private mSWxOffset As Integer
    Private mSWyOffset As Integer
    Private mCentralXOffset As Integer
    Private mCentralYOffset As Integer

    Private nxOffset As Integer
    Private nyOffset As Integer
    Private sxOffset As Integer
    Private syOffset As Integer
    Private exOffset As Integer
    Private eyOffset As Integer
    Private wxOffset As Integer
    Private wyOffset As Integer

    Private storedOpposite As Point
#End Region

    ''' <summary>
    ''' Makes this the designer's current control and echoes its height into the header box, the
    ''' footer box, or both, depending on which designer flags are set.
    ''' </summary>
    Private Sub HeaderUserControl_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click

        Me.Focus()
        frmDesigner.currentControl = Me

        userCon1.eraseInactiveBorder()
        If frmDesigner.SetHeaderCon = True Then
            frmDesigner.HeaderHgt.Text = Me.Height.ToString()
        End If

        If frmDesigner.SetFooterCon = True Then
            frmDesigner.FooterHgt.Text = Me.Height.ToString()
        End If

    End Sub

    ''' <summary>
    ''' The inner panel is inset from the control, 6 pixels narrower and 4 shorter. For example,
    ''' 600x100 gives a 594x96 panel, which leaves a strip at the right and bottom where the
    ''' control's own mouse events fire.
    ''' </summary>
    Private Sub HeaderUserControl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Panel1.BorderStyle = BorderStyle.None
        Panel1.Size = Me.Size
        Panel1.Height -= 4
        Panel1.Width -= 6

    End Sub

    Private Sub HeaderUserControl_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        ' The inset is reapplied on every resize because resetting the panel to the control's size
        ' undoes it. methodStore.ConHeight and LocationY get the new height and top.
        Panel1.Size = Me.Size

        methodStore.ConHeight = Me.Height


        Panel1.Height -= 4
        Panel1.Width -= 6

        If frmDesigner.SetHeaderCon = True Then
            frmDesigner.HeaderHgt.Text = Me.Height.ToString()
        End If

        If frmDesigner.SetFooterCon = True Then
            frmDesigner.FooterHgt.Text = Me.Height.ToString()
        End If

        LocationX = LocationX
        methodStore.LocationY = Me.Location.Y
        ConWidth = Me.Width

    End Sub

    Private Sub HeaderUserControl_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown

        ' SuspendLayout here is paired with ResumeLayout in MouseUp. If the control has no parent,
        ' the first line throws, the catch drops it, and no handle is selected.
        Try
            Me.Parent.SuspendLayout()

            If mNWRect.Contains(e.Location) Then
                mNWSelected = True
                mNWxOffset = e.X
                mNWyOffset = e.Y
                ' storedOpposite is the corner opposite the one grabbed, in parent coordinates. It
                ' stays fixed while the size is measured against it.
                storedOpposite.X = Me.Location.X + Me.Width
                storedOpposite.Y = Me.Location.Y + Me.Height
            ElseIf mNERect.Contains(e.Location) Then
                mNESelected = True
                ' For east-side handles the offset runs from the right edge. For example, width
                ' 200 and a press at x 195 give 5, added back to the cursor's X while dragging.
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
                ' No opposite corner is stored here. The south-east drag keeps the top-left fixed
                ' and measures size from this control's own mouse coordinates.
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
                ' A press outside every zone records the offset for a plain move.
                mCentralXOffset = e.X
                mCentralYOffset = e.Y
            End If
        Catch ex As Exception
        End Try
    End Sub 'MouseDown

    Private Sub HeaderUserControl_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        ' Clearing every flag ends any resize, so a later move without a new press falls through
        ' to the move branch.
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

    Private Sub HeaderUserControl_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        'Change the mouse cursor to a directional pointer when it's over a rectangle.
        Try
            ' The cursor shape is chosen on every move, pressed or not, in the same order as
            ' MouseDown's hit test, so the shape shown matches the handle a press would pick.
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

            'Resize the graphic being dragged.
            'Also determine which direction resizing should occur in.
            If e.Button = Windows.Forms.MouseButtons.Left Then

                If mNWSelected = True Then
                    ' The cursor is read in parent coordinates because Location is. Example:
                    ' stored opposite (300,150), offsets (3,2), cursor at (53,42) give a top-left
                    ' of (50,40) and a 250x110 size.
                    Dim newTopLeft As Point = Me.Parent.PointToClient(Cursor.Position)
                    newTopLeft = New Point(newTopLeft.X - mNWxOffset, newTopLeft.Y - mNWyOffset)

                    Dim newWidth As Integer = storedOpposite.X - newTopLeft.X
                    Dim newHeight As Integer = storedOpposite.Y - newTopLeft.Y

                    ' Both sides must stay over 25 pixels. A move that would make either side 25
                    ' or less is ignored, and the control keeps its last size.
                    If newWidth > 25 And newHeight > 25 Then
                        If newTopLeft.X < 0 Then newTopLeft.X = 0
                        If newTopLeft.Y < 0 Then newTopLeft.Y = 0


                        Me.Location = newTopLeft
                        ' Only this handle also copies the new top into methodStore.LocationY.
                        methodStore.LocationY = newTopLeft.Y

                        Me.Width = newWidth
                        Me.Height = newHeight
                        Me.Invalidate()
                    End If

                ElseIf mNESelected = True Then
                    Dim cursorPoint As Point = Me.Parent.PointToClient(Cursor.Position)
                    ' The left edge stays at Location.X, and only the top follows the cursor.
                    Dim newTopRight As Point = New Point(Me.Location.X, cursorPoint.Y - mNEyOffset)

                    ' Example: Location.X 100, cursor X 310 and offset 5 give a width of 215.
                    Dim newWidth As Integer = cursorPoint.X + mNExOffset - Me.Location.X
                    Dim newHeight As Integer = storedOpposite.Y - newTopRight.Y

                    If newWidth > 25 And newHeight > 25 Then
                        ' When the right edge would pass the parent's right, the width is cut to
                        ' end there.
                        If newTopRight.X + newWidth > Me.Parent.ClientSize.Width Then newWidth = Me.Parent.ClientSize.Width - newTopRight.X
                        If newTopRight.Y < 0 Then newTopRight.Y = 0


                        Me.Location = newTopRight
                        Me.Width = newWidth
                        Me.Height = newHeight
                        Me.Invalidate()
                    End If

                ElseIf mSWSelected = True Then
                    Dim cursorPoint As Point = Me.Parent.PointToClient(Cursor.Position)
                    Dim newLowerLeft As Point = New Point(cursorPoint.X - mSWxOffset, Me.Location.Y)

                    ' The left edge follows the cursor while the stored right edge holds still,
                    ' and the height grows down from the current top.
                    Dim newWidth As Integer = storedOpposite.X + mSWxOffset - cursorPoint.X
                    Dim newHeight As Integer = cursorPoint.Y + mSWyOffset - Me.Location.Y

                    If newWidth > 25 And newHeight > 25 Then
                        If newLowerLeft.X < 0 Then newLowerLeft.X = 0

                        Me.Location = newLowerLeft
                        Me.Width = newWidth
                        Me.Height = newHeight
                        Me.Invalidate()
                    End If

                ElseIf mSESelected = True Then

                    ' The top-left never moves here, so control-relative e.X and e.Y can be used
                    ' directly. For example, e.X 196 plus an offset of 4 gives a width of 200.
                    Dim newWidth As Integer = e.X + mSExOffset
                    Dim newHeight As Integer = e.Y + mSEyOffset
                    If newWidth > 25 And newHeight > 25 Then
                        Me.Width = newWidth
                        Me.Height = newHeight
                        Me.Invalidate()
                    End If


                ElseIf nSelected = True Then
                    Dim newTopLeft As Point = Me.Parent.PointToClient(Cursor.Position)
                    newTopLeft = New Point(Me.Location.X, newTopLeft.Y - mNWyOffset)

                    ' With the left edge unchanged, this equals the current width.
                    Dim newWidth As Integer = storedOpposite.X - newTopLeft.X
                    Dim newHeight As Integer = storedOpposite.Y - newTopLeft.Y

                    If newWidth > 25 And newHeight > 25 Then
                        If newTopLeft.X < 0 Then newTopLeft.X = 0
                        If newTopLeft.Y < 0 Then newTopLeft.Y = 0

                        Me.Location = newTopLeft
                        ' Only the top and height change; the width is used just for the size check.
                        Me.Height = newHeight
                        Me.Invalidate()
                    End If

                ElseIf sSelected = True Then
                    Dim cursorPoint As Point = Me.Parent.PointToClient(Cursor.Position)
                    Dim newLowerLeft As Point = New Point(Me.Location.X, Me.Location.Y)

                    Dim newWidth As Integer = storedOpposite.X - Me.Location.X
                    ' Example: top 40, cursor Y 135 and offset 5 give a height of 100. The top
                    ' stays put.
                    Dim newHeight As Integer = cursorPoint.Y + syOffset - Me.Location.Y

                    If newWidth > 25 And newHeight > 25 Then
                        If newLowerLeft.X < 0 Then newLowerLeft.X = 0

                        Me.Location = newLowerLeft
                        Me.Height = newHeight
                        Me.Invalidate()
                    End If

                ElseIf eSelected = True Then
                    Dim cursorPoint As Point = Me.Parent.PointToClient(Cursor.Position)
                    Dim newTopRight As Point = New Point(Me.Location.X, Me.Location.Y)

                    ' The right edge follows the cursor and the height does not change.
                    Dim newWidth As Integer = cursorPoint.X + exOffset - Me.Location.X
                    Dim newHeight As Integer = storedOpposite.Y - newTopRight.Y

                    If newWidth > 25 And newHeight > 25 Then
                        ' Example: parent width 800, left 100 and a requested width of 750 end 50
                        ' past the edge, so the width becomes 700.
                        If newTopRight.X + newWidth > Me.Parent.ClientSize.Width Then newWidth = Me.Parent.ClientSize.Width - newTopRight.X
                        If newTopRight.Y < 0 Then newTopRight.Y = 0


                        Me.Location = newTopRight
                        Me.Width = newWidth
                        Me.Invalidate()
                    End If

                ElseIf wSelected = True Then
                    Dim cursorPoint As Point = Me.Parent.PointToClient(Cursor.Position)
                    Dim newTopLeft As Point = New Point(cursorPoint.X - wxOffset, Me.Location.Y)

                    ' Width is measured from the stored right edge. Only the width is applied, and
                    ' the height serves just for the size check.
                    Dim newWidth As Integer = storedOpposite.X - newTopLeft.X
                    Dim newHeight As Integer = storedOpposite.Y - newTopLeft.Y

                    If newWidth > 25 And newHeight > 25 Then
                        If newTopLeft.X < 0 Then newTopLeft.X = 0
                        If newTopLeft.Y < 0 Then newTopLeft.Y = 0

                        Me.Location = newTopLeft
                        Me.Width = newWidth
                        Me.Invalidate()
                    End If

                Else
                    'Otherwise the user wants to reposition the control.
                    Dim newTopLeft As Point = Me.Parent.PointToClient(Cursor.Position)
                    ' The grab offset keeps the point under the cursor fixed. Unlike the resize
                    ' branches, no clamping is applied, so the control can be moved partly off the
                    ' parent.
                    newTopLeft = New Point(newTopLeft.X - mCentralXOffset, newTopLeft.Y - mCentralYOffset)
                    Me.Location = newTopLeft

                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub HeaderUserControl_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown


    End Sub

    Private Sub HeaderUserControl_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Any character key asks for confirmation before passing removal to
        ' frm_mdides.deleteControl.
        If MsgBox("Do you wish to delete this image?", vbYesNo) = MsgBoxResult.Yes Then frm_mdides.deleteControl()
    End Sub

    Private Sub Panel1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Panel1.Click
        Try
            ' Clicks on the inner panel select the control the same way a click on its border
            ' strip does.
            Me.Focus()
            frmDesigner.currentControl = Me
            userCon1.eraseInactiveBorder()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Panel1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Panel1.DragDrop

    End Sub

    ''' <summary>
    ''' A right-click makes the panel the designer's current panel and shows the menu at the click
    ''' point, relative to the panel.
    ''' </summary>
    Private Sub Panel1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel1.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Right Then

            frmDesigner.currentPanel = sender
            ' The item and its handler are added only when the menu is empty, so repeated
            ' right-clicks do not stack Delete entries or attach remove more than once.
            If conMenu.Items.Count <= 0 Then
                Dim item As New ToolStripMenuItem
                item.Text = "Delete"
                conMenu.Items.Add(item)

                AddHandler item.Click, AddressOf remove
            End If
            conMenu.Show(sender, New Point(e.X, e.Y))

        End If

    End Sub

    Private Sub HeaderUserControl_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp

        Try
            ' Only the Delete key triggers removal here, and any exception from it is dropped.
            If e.KeyValue = Keys.Delete Then
                frm_mdides.deleteControl()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Panel1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Panel1.Resize

        ' Taken together, the two checks pin the width to 10 pixels less than the page panel. A
        ' page of 800 gives 790, whatever width the drag asked for.
        If Me.Width > frmDesigner.pnlPageDes.Width - 10 Then
            Me.Width = frmDesigner.pnlPageDes.Width - 10
        End If

        If Me.Width < frmDesigner.pnlPageDes.Width - 10 Then
            Me.Width = frmDesigner.pnlPageDes.Width - 10
        End If
        ' Only a header being edited writes its height, the control's, to HeaderHgt.
        If frmDesigner.SetHeaderCon = True Then frmDesigner.HeaderHgt.Text = Me.Height.ToString()
    End Sub

    Private Sub remove(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The designer's header reference and flag are cleared before the control disposes itself.
        frmDesigner.pnlHeader = Nothing
        frmDesigner.setHeader = False
        Me.Dispose()
    End Sub

    Private Sub Panel1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint

    End Sub
End Class
