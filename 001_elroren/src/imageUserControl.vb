''' <summary>
''' A movable, resizable image frame for a designer panel, driven entirely by mouse and key events.
''' MouseDown decides which of eight handle rectangles, or the body, was hit and records cursor
''' offsets plus the parent-coordinate corner that must stay fixed. MouseMove then recomputes
''' location and size from those values while the left button is held, and MouseUp clears the
''' selection and resumes the parent's layout. After moves and clicks, handles are repainted through
''' eraseInactiveBorder, and LocationChanged pulls the frame back inside the current panel.
''' </summary>
Public Class imageUserControl

    ' The Image Control has four selection Handles.  Depending on
    ' which handle is selected, different styles of resizing are enabled.
    Public mNWRect, mNERect, mSWRect, mSERect As Rectangle ' Corner resizing handles
    Public nRect, sRect, eRect, wRect As Rectangle '         Side resizing handles

    Dim mNWSelected As Boolean = False ' 
    Dim mNESelected As Boolean = False '         - is the corner selected.
    Dim mSWSelected As Boolean = False '         - for resizing.
    Dim mSESelected As Boolean = False

    Dim nSelected As Boolean = False   '
    Dim sSelected As Boolean = False   '
    Dim eSelected As Boolean = False   '         - is the Side handle selected.
    Dim wSelected As Boolean = False   '


    ''' <summary>
    ''' Distance from the cursor to the edge being dragged, so that edge keeps its grip point
    ''' instead of jumping to the cursor.
    ''' </summary>
    Dim mNWxOffset, mNWyOffset As Integer         ' For the corner
    Dim mNExOffset, mNEyOffset As Integer         ' resizing selected.
    Dim mSExOffset, mSEyOffset As Integer
    Dim mSWxOffset, mSWyOffset As Integer

    ''' <summary>
    ''' Cursor position inside the control at MouseDown, so a body drag keeps that point under the
    ''' cursor.
    ''' </summary>
    Dim mCentralXOffset, mCentralYOffset As Integer    ' for dragging


    ''' <summary>
    ''' The north handle reuses mNWxOffset and mNWyOffset in place of these.
    ''' </summary>
    Dim nxOffset, nyOffset, sxOffset, syOffset As Integer   ' For the sides
    Dim exOffset, eyOffset, wxOffset, wyOffset As Integer   ' resizing selected

    ''' <summary>
    ''' Parent-client coordinates of the corner or edges that must not move, captured at MouseDown;
    ''' the SE handle does not set it.
    ''' </summary>
    Dim storedOpposite As Point ' corner opposite the corner being selected.
    Dim pObject As PaintEventArgs
    ''' <summary>
    ''' The event handlers send their border redraws through this instance's eraseInactiveBorder.
    ''' </summary>
    Dim userCon1 As New UserControl1
    Dim head As HeaderUserControl ' used for test

    ' This can be used to process focus when tab key is used for paging.
    Dim gtFocus As Boolean = False



    ''' <summary>
    ''' A click on the uncovered frame area requests a handle redraw.
    ''' </summary>
    Private Sub imageUserControl_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        userCon1.eraseInactiveBorder()


    End Sub

    ''' <summary>
    ''' Walks the current panel's controls, matching by exact full type name. Each unfocused frame
    ''' is fully repainted, and the focused frame gets all eight handle rectangles overdrawn with an
    ''' 8-pixel black pen.
    ''' </summary>
    Public Sub eraseInactiveBorder()
        Dim imageCon As imageUserControl
        Dim gControls As System.Drawing.Graphics = Me.CreateGraphics

        Dim backColorPen As New Pen(Color.Black, 8)

        For Each child As control In frmDesigner.currentPanel.Controls
            If child.GetType.FullName = "elroren.imageUserControl" Then
                ' Implicit conversion from Control, needed to reach the public handle fields.
                imageCon = child

                If Not child.Focused Then
                    child.Refresh()
                Else

                    Dim sCanvas As System.Drawing.Graphics = child.CreateGraphics
                    sCanvas.DrawRectangle(backColorPen, imageCon.mNWRect)
                    sCanvas.DrawRectangle(backColorPen, imageCon.mNERect)
                    sCanvas.DrawRectangle(backColorPen, imageCon.mSWRect)
                    sCanvas.DrawRectangle(backColorPen, imageCon.mSERect)
                    sCanvas.DrawRectangle(backColorPen, imageCon.nRect)
                    sCanvas.DrawRectangle(backColorPen, imageCon.sRect)
                    sCanvas.DrawRectangle(backColorPen, imageCon.eRect)
                    sCanvas.DrawRectangle(backColorPen, imageCon.wRect)
                    sCanvas.Dispose()
                End If
            End If
        Next
        gControls.Dispose()
        backColorPen.Dispose()

    End Sub

    ''' <summary>
    ''' Fits the picture box inside the control, 6 px narrower and 4 px shorter; for example, a
    ''' 200x150 control gets a 194x146 box. The control's own mouse events fire only on the strip
    ''' the box leaves uncovered.
    ''' </summary>
    Private Sub imageUserControl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        pboxImage.Size = Me.Size
        pboxImage.Height -= 4
        pboxImage.Width -= 6
        pboxImage.ContextMenuStrip = frmDesigner.designerContextMenuImg

    End Sub

    ' <------------- Mouse Selection for the frame resizing ---------->

    Private Sub imageUserControl_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Keeps the same margins whenever the frame is resized.
        pboxImage.Size = Me.Size
        pboxImage.Height -= 4
        pboxImage.Width -= 6
    End Sub
    ' This is used when a user wants to resize the
    ' image control by dragging its selection handles
    ' on the corners.
    Private Sub imageUserControl_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown

        ' Paired with ResumeLayout in MouseUp, so the parent does not relayout while the frame is
        ' being dragged.
        Me.Parent.SuspendLayout()

        ' Corners are tested before sides, so a point inside both counts as a corner. The s, e and
        ' w tests also try points shifted 4 px diagonally, which widens their hit area to a cursor
        ' up to 4 px beside the rectangle.
        If mNWRect.Contains(e.Location) Then
            mNWSelected = True
            ' The NW offset is the cursor's position inside the control; the bottom-right corner
            ' is stored as the fixed point.
            mNWxOffset = e.X
            mNWyOffset = e.Y
            storedOpposite.X = Me.Location.X + Me.Width
            storedOpposite.Y = Me.Location.Y + Me.Height

        ElseIf mNERect.Contains(e.Location) Then
            mNESelected = True
            ' The X offset is the distance to the right edge and the Y offset the distance to the
            ' top; the bottom-left corner stays fixed.
            mNExOffset = Me.Width - e.X
            mNEyOffset = e.Y

            storedOpposite.X = Me.Location.X
            storedOpposite.Y = Me.Location.Y + Me.Height


        ElseIf mSWRect.Contains(e.Location) Then
            mSWSelected = True
            mSWxOffset = e.X
            ' The Y offset is the distance to the bottom edge; the top-right corner stays fixed.
            mSWyOffset = Me.Height - e.Y

            storedOpposite.X = Me.Location.X + Me.Width
            storedOpposite.Y = Me.Location.Y


        ElseIf mSERect.Contains(e.Location) Then
            ' MouseMove handles SE with control-local coordinates, because the top-left never
            ' moves, so no opposite corner is stored.
            mSESelected = True
            mSExOffset = Me.Width - e.X
            mSEyOffset = Me.Height - e.Y


            ' ------------------------ Side selection Box -------------------------
            ' Which side are you going to drag next........:-)
        ElseIf nRect.Contains(e.Location) Then
            ' Only the Y offset is used later; the bottom edge stays fixed.
            nSelected = True
            mNWxOffset = e.X
            mNWyOffset = e.Y

            storedOpposite.X = Me.Location.X + Me.Width
            storedOpposite.Y = Me.Location.Y + Me.Height

        ElseIf sRect.Contains(e.Location) Or sRect.Contains(New Point(e.X - 4, e.Y - 4)) Or sRect.Contains(New Point(e.X + 4, e.Y + 4)) Then
            sSelected = True
            sxOffset = e.X
            ' The Y offset is the distance from the cursor to the bottom edge.
            syOffset = Me.Height - e.Y

            storedOpposite.X = Me.Location.X + Me.Width
            storedOpposite.Y = Me.Location.Y
        ElseIf eRect.Contains(e.Location) Or eRect.Contains(New Point(e.X - 4, e.Y - 4)) Or eRect.Contains(New Point(e.X + 4, e.Y + 4)) Then
            eSelected = True
            ' The X offset is the distance from the cursor to the right edge.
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


        Else ' Drag frame around the page

            ' Any point outside every handle starts a body drag.
            mCentralXOffset = e.X
            mCentralYOffset = e.Y

        End If

    End Sub

    ''' <summary>
    ''' All flags are cleared because MouseMove checks them in a fixed order, and a stale flag would
    ''' override the next selection.
    ''' </summary>
    Private Sub imageUserControl_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp

        mNWSelected = False
        mNESelected = False
        mSWSelected = False
        mSESelected = False

        nSelected = False
        sSelected = False
        eSelected = False
        wSelected = False

        Me.Parent.ResumeLayout()
        userCon1.eraseInactiveBorder()
    End Sub

    ''' <summary>
    ''' Always updates the cursor shape for the handle under the pointer, and resizes or moves only
    ''' while the left button is down.
    ''' </summary>
    Private Sub imageUserControl_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove

        Dim newPoint As Point
        Dim newWidth, newHeight As Integer

        ' Changes the cursor image based on which selection point is hovered over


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

        ' Cursor.Position is converted into parent coordinates because the control moves under the
        ' pointer, which would make the local e coordinates drift.
        If e.Button = MouseButtons.Left Then
            If mNWSelected Then
                Dim pointInParCoords As Point = Me.Parent.PointToClient(Cursor.Position)
                ' With the stored corner at (300,250), offsets (3,4) and the cursor at (103,54) in
                ' parent coordinates, the new point is (100,50) and the new size is 200x200.
                newPoint = New Point(pointInParCoords.X - mNWxOffset, pointInParCoords.Y - mNWyOffset)
                newWidth = storedOpposite.X - newPoint.X
                newHeight = storedOpposite.Y - newPoint.Y

                ' Both dimensions must exceed 25 px; otherwise the whole update is skipped and the
                ' frame keeps its last size.
                If newWidth > 25 And newHeight > 25 Then
                    ' The position is clamped to the parent's top-left after the size was
                    ' computed, and the size is not adjusted.
                    If newPoint.X < 0 Then newPoint.X = 0
                    If newPoint.Y < 0 Then newPoint.Y = 0

                    Me.Location = newPoint
                    Me.Width = newWidth
                    Me.Height = newHeight
                    Me.Invalidate()
                End If

            ElseIf mNESelected Then
                Dim pointInParCoords As Point = Me.Parent.PointToClient(Cursor.Position)
                newPoint = New Point(Me.Location.X, pointInParCoords.Y - mNEyOffset)
                ' Width is the cursor X plus the distance to the right edge, minus the unchanged
                ' left edge.
                newWidth = pointInParCoords.X + mNExOffset - Me.Location.X
                newHeight = storedOpposite.Y - newPoint.Y
                If newWidth > 25 And newHeight > 25 Then
                    ' The right edge is capped at the parent's client width.
                    If newPoint.X + newWidth > Me.Parent.ClientSize.Width Then newWidth = Me.Parent.ClientSize.Width - newPoint.X
                    If newPoint.Y < 0 Then newPoint.Y = 0
                    Me.Location = newPoint
                    Me.Width = newWidth
                    Me.Height = newHeight
                    Me.Invalidate()
                End If


            ElseIf mSWSelected Then
                Dim pointInParCoords As Point = Me.Parent.PointToClient(Cursor.Position)
                newPoint = New Point(pointInParCoords.X - mSWxOffset, Me.Location.Y)
                ' This equals storedOpposite.X minus the new left edge; height adds the
                ' bottom-edge offset to the cursor Y.
                newWidth = storedOpposite.X + mSWxOffset - pointInParCoords.X
                newHeight = pointInParCoords.Y + mSWyOffset - Me.Location.Y
                If newWidth > 25 And newHeight > 25 Then
                    If newPoint.X < 0 Then newPoint.X = 0
                    Me.Location = newPoint
                    Me.Width = newWidth
                    Me.Height = newHeight
                    Me.Invalidate()
                End If

            ElseIf mSESelected Then
                ' Local coordinates are enough here; for example, e.X = 180 with an offset of 5
                ' gives a width of 185.
                newWidth = e.X + mSExOffset
                newHeight = e.Y + mSEyOffset
                If newWidth > 25 And newHeight > 25 Then
                    Me.Width = newWidth
                    Me.Height = newHeight
                    Me.Invalidate()
                End If

                ' North
            ElseIf nSelected Then '
                Dim pointInParCoords As Point = Me.Parent.PointToClient(Cursor.Position)
                ' Only the top edge follows the cursor, by the offset taken at MouseDown.
                newPoint = New Point(Me.Location.X, pointInParCoords.Y - mNWyOffset)
                newWidth = storedOpposite.X - newPoint.X
                newHeight = storedOpposite.Y - newPoint.Y

                If newWidth > 25 And newHeight > 25 Then
                    If newPoint.X < 0 Then newPoint.X = 0
                    If newPoint.Y < 0 Then newPoint.Y = 0

                    Me.Location = newPoint
                    ' Only the top follows the cursor; newWidth serves only the minimum-size test.
                    Me.Height = newHeight
                    Me.Invalidate()
                End If

                ' South
            ElseIf sSelected Then
                Dim pointInParCoords As Point = Me.Parent.PointToClient(Cursor.Position)
                ' The location is kept; only the bottom edge follows the cursor.
                newPoint = New Point(Me.Location.X, Me.Location.Y)
                newWidth = storedOpposite.X - Me.Location.X
                newHeight = pointInParCoords.Y + syOffset - Me.Location.Y
                If newWidth > 25 And newHeight > 25 Then
                    If newPoint.X < 0 Then newPoint.X = 0
                    Me.Location = newPoint
                    Me.Height = newHeight
                    Me.Invalidate()
                End If

            ElseIf eSelected Then
                Dim pointInParCoords As Point = Me.Parent.PointToClient(Cursor.Position)
                newPoint = New Point(Me.Location.X, Me.Location.Y)
                ' The left edge stays put; width runs from it to the cursor plus the right-edge
                ' offset.
                newWidth = pointInParCoords.X + exOffset - Me.Location.X
                newHeight = storedOpposite.Y - newPoint.Y

                If newWidth > 25 And newHeight > 25 Then
                    If newPoint.X + newWidth > Me.Parent.ClientSize.Width Then newWidth = Me.Parent.ClientSize.Width - newPoint.X
                    If newPoint.Y < 0 Then newPoint.Y = 0

                    Me.Location = newPoint
                    Me.Width = newWidth
                    Me.Invalidate()
                End If

            ElseIf wSelected Then
                Dim pointInParCoords As Point = Me.Parent.PointToClient(Cursor.Position)
                ' newHeight works out to the current height and serves only the minimum-size test.
                newPoint = New Point(pointInParCoords.X - wxOffset, Me.Location.Y)
                newWidth = storedOpposite.X - newPoint.X
                newHeight = storedOpposite.Y - newPoint.Y
                If newWidth > 25 And newHeight > 25 Then
                    If newPoint.X < 0 Then newPoint.X = 0
                    If newPoint.Y < 0 Then newPoint.Y = 0
                    Me.Location = newPoint
                    Me.Width = newWidth
                    Me.Invalidate()
                End If

            Else ' drag frame

                ' No clamping happens here; LocationChanged pulls the frame back into range.
                Dim pointInParCoords As Point = Me.Parent.PointToClient(Cursor.Position)
                newPoint = New Point(pointInParCoords.X - mCentralXOffset, pointInParCoords.Y - mCentralYOffset)
                Me.Location = newPoint
            End If
            ' Repaints the handles after every left-button move.
            userCon1.eraseInactiveBorder()
        End If


    End Sub

    Private Sub pboxImage_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pboxImage.MouseClick

    End Sub

    Private Sub pboxImage_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pboxImage.MouseDoubleClick
        openImage()
    End Sub

    ''' <summary>
    ''' Lets the user pick an image file, loads it into the picture box and publishes the result's
    ''' size to the designer.
    ''' </summary>
    Public Sub openImage()

        Dim aSource As String
        Dim openDocument As New OpenFileDialog
        openDocument.Title = "RTE - Insert Image File"
        openDocument.DefaultExt = "rtf"
        openDocument.Filter = "JPEG|*.jpg|Bitmap|*.bmp|GIF|*.gif|All Image Files|*.jpg;*.bmp;*.gif"
        openDocument.FilterIndex = 1
        openDocument.ShowDialog()

        ' An empty file name, as left by a cancelled dialog, only sets NoPicture.
        If openDocument.FileName = "" Then
            frmDesigner.NoPicture = True

        Else
            Try
                aSource = openDocument.FileName
                frmDesigner.NoPicture = False
                ' The path is kept on both ImageLocation and Tag, and Load reads the file
                ' synchronously, so a bad file throws inside the Try.
                pboxImage.ImageLocation = aSource
                pboxImage.Tag = aSource
                pboxImage.Load()
                ' Starts at the image's native size, then caps each axis separately at the page
                ' panel's size. For example, a 1200x800 image on an 800x1000 panel becomes
                ' 800x800, stretched.
                pboxImage.Size = pboxImage.Image.Size
                If frmDesigner.pnlPageDes.Height < pboxImage.Image.Height Then
                    pboxImage.Height = frmDesigner.pnlPageDes.Height

                End If
                If frmDesigner.pnlPageDes.Width < pboxImage.Image.Width Then
                    pboxImage.Width = frmDesigner.pnlPageDes.Width
                End If

                pboxImage.SizeMode = PictureBoxSizeMode.StretchImage
                ' Copies the final box size into the designer's size fields.
                frmDesigner.txtImageht.Text = CStr(pboxImage.Height)
                frmDesigner.txtImageWd.Text = CStr(pboxImage.Width)
                pboxImage.Update()


            Catch ex As Exception
                ' Any failure in loading or sizing ends here, with NoPicture already set to False.
                MessageBox.Show("Unable to insert image format selected.", "RTE-Paste", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        End If
    End Sub

    Private Sub imageUserControl_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

    End Sub

    ''' <summary>
    ''' Any character key asks before deleting; Delete produces no KeyPress and is handled in KeyUp
    ''' instead.
    ''' </summary>
    Private Sub imageUserControl_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If MsgBox("Do you wish to delete this image?", vbYesNo) = MsgBoxResult.Yes Then frm_mdides.deleteControl()
    End Sub

    Private Sub pboxImage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pboxImage.Click

        ' used to test subrutine to delete
        frmDesigner.currentControl = Me
        frmDesigner.PanelVisibility(frmDesigner.pnlImage.Name)
        Me.Focus()
        userCon1.eraseInactiveBorder()
    End Sub

    Private Sub imageUserControl_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        ' Keycode 46 = Delete key
        If e.KeyValue = Keys.Delete Then
            ' The Delete key removes the control with no confirmation.
            frm_mdides.deleteControl()
        End If
    End Sub

    ''' <summary>
    ''' Setting Location inside this handler raises it again, which repeats until the frame is
    ''' within range. With a header set, the top is held 5 px below ConHeight; otherwise each edge
    ''' gets a small tolerance before snapping back.
    ''' </summary>
    Private Sub imageUserControl_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.LocationChanged
        Try
            head = New HeaderUserControl
            If frmDesigner.setHeader Then
                If Me.Top < methodStore.ConHeight Then Me.Location = New Point(Me.Location.X, methodStore.ConHeight + 5)
            Else
                ' For example, with a client width of 600 and a width of 200, a Right of 620
                ' exceeds 615, so X becomes 600 - 200 - 8 = 392.
                If Me.Right > frmDesigner.currentPanel.ClientSize.Width + 15 Then Me.Location = New Point(frmDesigner.currentPanel.ClientSize.Width - Me.Width - 8, Me.Location.Y)
                If Me.Left < frmDesigner.currentPanel.Left - 18 Then Me.Location = New Point(frmDesigner.currentPanel.Left - 14, Me.Location.Y)
                If Me.Top < -15 Then Me.Location = New Point(Me.Location.X, 0)
                If Me.Bottom > frmDesigner.currentPanel.ClientSize.Height + 15 Then Me.Location = New Point(Me.Location.X, frmDesigner.currentPanel.ClientSize.Height - (Me.Height + 6))

            End If
            userCon1.eraseInactiveBorder()

        Catch e1 As Exception

        End Try
    End Sub

    Private Sub pboxImage_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pboxImage.SizeChanged
        ' Every size change of the picture box is reported to the designer.
        frmDesigner.SetSize()

    End Sub
End Class
