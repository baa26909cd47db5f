' Lets the user drag and resize a two-by-two table control inside its parent with the mouse, and
' opens one shared context menu when the control or one of its cells is right-clicked. MouseDown
' hit-tests the four corner handles, then the four edge handles, and sets one selection flag. It
' also records where the cursor sits relative to the grabbed edge and, for most handles, the fixed
' opposite corner in parent coordinates. MouseMove reads that state while the left button is held
' and recomputes Location, Width and Height. MouseUp clears every flag and resumes the parent
' layout that MouseDown suspended, and Resize caps the overall size.
Imports System.Drawing
Imports System.Windows.Forms

Partial Public Class tableUserControl
    ''' <summary>
    ''' *************************Selection Handles*****************************
    '''   ----NW/Row0Col0----N/Row0-----NE/Row0Col1---
    '''   |                             |
    '''   |                             |
    '''   |                             |
    '''   W/Col0                     E/Col1
    '''   |                             |
    '''   |                             |
    '''   |                             |
    '''   SW/Row1Col0---S/Row1----SE/Row1Col1--
    ''' **********************************************************************
    ''' </summary>
    Public mNWRect As System.Drawing.Rectangle
    ''' <summary>
    ''' The corner rectangles are tested first in both MouseDown and MouseMove (NW, NE, SW, SE), so
    ''' a point inside a corner and an edge rectangle at once counts as the corner.
    ''' </summary>
    Public mNERect As System.Drawing.Rectangle
    Public mSWRect As System.Drawing.Rectangle
    Public mSERect As System.Drawing.Rectangle
    ''' <summary>
    ''' Edge rectangles are tested only after the corners. The S, E and W tests also accept a hit
    ''' when the point 4 pixels up-left or down-right of the cursor falls inside, which widens thin
    ''' targets; N has no such slack.
    ''' </summary>
    Dim nRect As System.Drawing.Rectangle
    Dim sRect As System.Drawing.Rectangle
    Dim eRect As System.Drawing.Rectangle
    Dim wRect As System.Drawing.Rectangle
    'top left handle is selected
    Dim mNWSelected As Boolean = False
    'top right handle is selected
    Dim mNESelected As Boolean = False
    'bottom left handle is selected
    Dim mSWSelected As Boolean = False
    'bottom right handle is slected
    Dim mSESelected As Boolean = False
    ''' <summary>
    ''' Because MouseDown picks its handle through one ElseIf chain, a single press sets at most one
    ''' of the eight flags, and MouseUp clears them all together.
    ''' </summary>
    Dim nSelected As Boolean = False
    Dim sSelected As Boolean = False
    Dim eSelected As Boolean = False
    Dim wSelected As Boolean = False
    'xoffsets for the screen location of the cursor from the origin in the 
    'clicked topleft corner
    Dim mNWxOffset As Integer
    Dim mNWyOffset As Integer
    'xoffsets for the screen location of the cursor from the origin in the 
    'clicked topright corner
    Dim mNExOffset As Integer
    Dim mNEyOffset As Integer
    'xoffsets for the screen location of the cursor from the origin in the 
    'clicked bottom right corner
    Dim mSExOffset As Integer
    Dim mSEyOffset As Integer
    'xoffsets for the screen location of the cursor from the origin in the 
    'clicked bottom left corner
    Dim mSWxOffset As Integer
    Dim mSWyOffset As Integer
    'x and y offsets for the cursor when clicked in the center of the usercontrol
    Dim mCentralXOffset As Integer
    Dim mCentralYOffset As Integer

    ''' <summary>
    ''' The s, e and w offsets hold the cursor's distance from the edge being dragged, measured in
    ''' control coordinates at press time; the N handle reads the NW offsets instead.
    ''' </summary>
    Private nxOffset As Integer
    Private nyOffset As Integer
    Private sxOffset As Integer
    Private syOffset As Integer
    Private exOffset As Integer
    Private eyOffset As Integer
    Private wxOffset As Integer
    Private wyOffset As Integer
    'point at the opposite side of selected side to remain fixed during resizeing
    Dim storedOpposite As System.Drawing.Point
    'varible to hold the pobject of the paint eventhandeler
    Dim pObject As System.Windows.Forms.PaintEventArgs
    'user control to paint selection handles
    Dim userCon1 As New UserControl1
    'variable for the contextmeu associated to this table
    Dim contextMenuTable As New ContextMenuStrip
    'stores the focus state of the tlptable
    Dim gtFocus As Boolean = False
   


    '  Frame Selection Routine


    ''' <summary>
    ''' move the selection handles with the mouse in resize
    ''' </summary>
    Private Sub tableUserControl_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        ' Layout is suspended for the whole drag and resumed in MouseUp, so the two handlers must
        ' stay paired; Parent must be set or this line throws.
        Me.Parent.SuspendLayout()
        If (mNWRect.Contains(e.Location)) Then
            mNWSelected = True
            mNWxOffset = e.X
            mNWyOffset = e.Y
            ' The NW drag keeps the bottom-right corner fixed. For example, a control at (100,50)
            ' sized 200x150 stores (300,200). After a press at (5,5), moving the cursor to parent
            ' point (80,40) gives a new origin (75,35) and a size of 225x165.
            storedOpposite.X = Me.Location.X + Me.Width
            storedOpposite.Y = Me.Location.Y + Me.Height
        ElseIf (mNERect.Contains(e.Location)) Then
            mNESelected = True
            ' The x offset is measured from the right edge. With a width of 200 and a press at e.X
            ' 195 the offset is 5, so MouseMove can set width = cursor X + 5 - left.
            mNExOffset = Me.Width - e.X
            mNEyOffset = e.Y
            storedOpposite.X = Me.Location.X
            storedOpposite.Y = Me.Location.Y + Me.Height

        ElseIf (mSWRect.Contains(e.Location)) Then
            mSWSelected = True
            mSWxOffset = e.X
            mSWyOffset = Me.Height - e.Y
            storedOpposite.X = Me.Location.X + Me.Width
            storedOpposite.Y = Me.Location.Y
        ElseIf (mSERect.Contains(e.Location)) Then
            ' SE leaves storedOpposite unset because the top-left corner never moves; MouseMove
            ' sizes from the control-relative e.X and e.Y.
            mSESelected = True
            mSExOffset = Me.Width - e.X
            mSEyOffset = Me.Height - e.Y

        ElseIf (nRect.Contains(e.Location)) Then
            nSelected = True

            ' The N handle reuses the NW offsets. Its MouseMove branch reads mNWyOffset, so
            ' both places must change together.
            mNWxOffset = e.X
            mNWyOffset = e.Y
            storedOpposite.X = Me.Location.X + Me.Width
            storedOpposite.Y = Me.Location.Y + Me.Height
        ElseIf (sRect.Contains(e.Location) Or sRect.Contains(New System.Drawing.Point(e.X - 4, e.Y - 4)) Or sRect.Contains(New System.Drawing.Point(e.X + 4, e.Y + 4))) Then
            sSelected = True
            sxOffset = e.X
            syOffset = Me.Height - e.Y
            storedOpposite.X = Me.Location.X + Me.Width
            storedOpposite.Y = Me.Location.Y

        ElseIf (eRect.Contains(e.Location) Or eRect.Contains(New System.Drawing.Point(e.X - 4, e.Y - 4)) Or eRect.Contains(New System.Drawing.Point(e.X + 4, e.Y + 4))) Then
            eSelected = True
            exOffset = Me.Width - e.X
            eyOffset = e.Y
            storedOpposite.X = Me.Location.X
            storedOpposite.Y = Me.Location.Y + Me.Height

        ElseIf (wRect.Contains(e.Location) Or wRect.Contains(New System.Drawing.Point(e.X - 4, e.Y - 4)) Or wRect.Contains(New System.Drawing.Point(e.X + 4, e.Y + 4))) Then
            wSelected = True
            wxOffset = e.X
            wyOffset = e.Y
            storedOpposite.X = Me.Location.X + Me.Width
            storedOpposite.Y = Me.Location.Y + Me.Height
        Else
            ' When no handle is hit, the grab point is stored so that a later move keeps that same
            ' point of the control under the cursor.
            mCentralXOffset = e.X
            mCentralYOffset = e.Y
        End If

    End Sub


    ''' <summary>
    ''' Ends any drag by clearing every handle flag; MouseMove then falls back to moving the whole
    ''' control while the left button is down.
    ''' </summary>
    Private Sub tableUserControl_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        mNWSelected = False
        mNESelected = False
        mSWSelected = False
        mSESelected = False
        nSelected = False
        sSelected = False
        eSelected = False
        wSelected = False
        Me.Parent.ResumeLayout()

        If (e.Button = System.Windows.Forms.MouseButtons.Right) Then
            ' The menu point is e.X/e.Y, which are relative to sender, so the menu opens where the
            ' click happened.
            contextMenuTable.Show(sender, New System.Drawing.Point(e.X, e.Y))
        End If


    End Sub
    ''' <summary>
    ''' Shared by the cell boxes' MouseUp events. Since the coordinates are relative to the sender
    ''' cell, the menu appears at the click point inside that cell.
    ''' </summary>
    Public Sub showMenu(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If (e.Button = System.Windows.Forms.MouseButtons.Right) Then
            contextMenuTable.Show(sender, New System.Drawing.Point(e.X, e.Y))
        End If
    End Sub
    Private Sub tableUserControl_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        ' The cursor is chosen with the same hit-test order and the same 4-pixel slack as
        ' MouseDown, so the shape shown matches the handle a press would select.
        If (mNWRect.Contains(e.Location)) Then
            Me.Cursor = Cursors.PanNW
        ElseIf (mNERect.Contains(e.Location)) Then
            Me.Cursor = Cursors.PanNE
        ElseIf (mSWRect.Contains(e.Location)) Then
            Me.Cursor = Cursors.PanSW
        ElseIf (mSERect.Contains(e.Location)) Then
            Me.Cursor = Cursors.PanSE
        ElseIf (nRect.Contains(e.Location)) Then
            Me.Cursor = Cursors.PanNorth
        ElseIf (sRect.Contains(e.Location) Or sRect.Contains(New System.Drawing.Point(e.X - 4, e.Y - 4)) Or sRect.Contains(New System.Drawing.Point(e.X + 4, e.Y + 4))) Then
            Me.Cursor = Cursors.PanSouth
        ElseIf (eRect.Contains(e.Location) Or eRect.Contains(New System.Drawing.Point(e.X - 4, e.Y - 4)) Or eRect.Contains(New System.Drawing.Point(e.X + 4, e.Y + 4))) Then
            Me.Cursor = Cursors.PanEast
        ElseIf (wRect.Contains(e.Location) Or wRect.Contains(New System.Drawing.Point(e.X - 4, e.Y - 4)) Or wRect.Contains(New System.Drawing.Point(e.X + 4, e.Y + 4))) Then
            Me.Cursor = Cursors.PanWest
        Else
            Me.Cursor = Cursors.SizeAll

        End If


        ' Only a left-button drag changes geometry, and the branch is picked by the flag MouseDown
        ' set.
        If (e.Button = System.Windows.Forms.MouseButtons.Left) Then
            If (mNWSelected = True) Then

                ' Cursor.Position is in screen coordinates. Converting it to the parent's client
                ' space puts it in the same frame as Location.
                Dim parentCoords As System.Drawing.Point = Me.Parent.PointToClient(System.Windows.Forms.Cursor.Position)
                Dim newPoint As  _
                    New System.Drawing.Point((parentCoords.X - (mNWxOffset)), (parentCoords.Y - (mNWyOffset)))
                Dim newW As Integer = storedOpposite.X - newPoint.X
                Dim newH As Integer = storedOpposite.Y - newPoint.Y
                ' Both sides must stay above 25 pixels. Otherwise the whole update is skipped, so
                ' the control stops at its last valid size rather than being clamped to 26.
                If (newW > 25) And (newH > 25) Then
                    Me.Location = (newPoint)
                    Me.Width = (newW)
                    Me.Height = (newH)
                    Me.Invalidate()
                End If
            ElseIf (mNESelected = True) Then

                Dim parentCoords As System.Drawing.Point = Me.Parent.PointToClient(System.Windows.Forms.Cursor.Position)
                Dim newPoint As  _
                    New System.Drawing.Point(Me.Location.X, (parentCoords.Y - (mNEyOffset)))
                ' Width runs from the unchanged left edge to the cursor plus its offset from the
                ' right edge, while the top follows the cursor and the bottom stays at
                ' storedOpposite.Y.
                Dim newW As Integer = parentCoords.X + mNExOffset - Me.Location.X
                Dim newH As Integer = storedOpposite.Y - newPoint.Y
                If (newW > 25) And (newH > 25) Then
                    Me.Location = newPoint
                    Me.Width = newW
                    Me.Height = newH
                    Me.Invalidate()
                End If
            ElseIf (mSWSelected = True) Then

                Dim parentCoords As System.Drawing.Point = Me.Parent.PointToClient(System.Windows.Forms.Cursor.Position)
                Dim newPoint As  _
                    New System.Drawing.Point((parentCoords.X - mSWxOffset), Me.Location.Y)
                ' This equals storedOpposite.X - newPoint.X: the right edge stays put and the left
                ' edge follows the cursor. The height grows from the fixed top by the cursor's
                ' offset from the bottom edge.
                Dim newW As Integer = storedOpposite.X + mSWxOffset - parentCoords.X
                Dim newH As Integer = parentCoords.Y + mSWyOffset - Me.Location.Y
                If (newW > 25) And (newH > 25) Then
                    Me.Location = newPoint
                    Me.Width = newW
                    Me.Height = newH
                    Me.Invalidate()
                End If
            ElseIf (mSESelected = True) Then
                ' No screen conversion is needed because the top-left corner is fixed, so
                ' control-relative mouse coordinates plus the bottom-right offsets give the size
                ' directly.
                Dim newW As Integer = e.X + mSExOffset
                Dim newH As Integer = e.Y + mSEyOffset
                If (newW > 25) And (newH > 25) Then
                    Me.Width = newW
                    Me.Height = newH
                    Me.Invalidate()
                End If
            ElseIf (nSelected = True) Then

                Dim parentCoords As System.Drawing.Point = Me.Parent.PointToClient(System.Windows.Forms.Cursor.Position)
                ' Only the top edge moves; X is kept and the NW y offset stored at press time is
                ' reused.
                Dim newPoint As  _
                    New System.Drawing.Point(Me.Location.X, (parentCoords.Y - (mNWyOffset)))
                Dim newW As Integer = storedOpposite.X - newPoint.X
                Dim newH As Integer = storedOpposite.Y - newPoint.Y
                If (newW > 25) And (newH > 25) Then
                    ' These clamps keep the control's origin from going above or left of the
                    ' parent's client area.
                    If (newPoint.X < 0) Then
                        newPoint.X = 0
                    End If
                    If (newPoint.Y < 0) Then
                        newPoint.Y = 0
                    End If

                    Me.Location = newPoint
                    Me.Height = newH
                    Me.Invalidate()

                End If
            ElseIf (sSelected = True) Then

                Dim parentCoords As System.Drawing.Point = Me.Parent.PointToClient(System.Windows.Forms.Cursor.Position)
                Dim newPoint As  _
                    New System.Drawing.Point(Me.Location.X, Me.Location.Y)
                ' For the south edge only the height is applied; the width is computed just for
                ' the minimum-size check.
                Dim newW As Integer = storedOpposite.X - Me.Location.X
                Dim newH As Integer = parentCoords.Y + syOffset - Me.Location.Y
                If (newW > 25) And (newH > 25) Then
                    If (newPoint.X < 0) Then
                        newPoint.X = 0
                    End If

                    Me.Location = newPoint
                    Me.Height = newH
                    Me.Invalidate()
                End If
            ElseIf (eSelected = True) Then

                Dim parentCoords As System.Drawing.Point = Me.Parent.PointToClient(System.Windows.Forms.Cursor.Position)
                Dim newPoint As  _
                    New System.Drawing.Point(Me.Location.X, Me.Location.Y)
                ' The right edge follows the cursor plus its offset from the right edge, and the
                ' left edge stays at Location.X.
                Dim newW As Integer = parentCoords.X + exOffset - Me.Location.X
                Dim newH As Integer = storedOpposite.Y - newPoint.Y
                If (newW > 25) And (newH > 25) Then
                    ' The width is cut so the right edge stays inside the parent's client area.
                    If (newPoint.X + newW > Parent.ClientSize.Width) Then
                        newW = Parent.ClientSize.Width - newPoint.X
                    End If
                    If (newPoint.Y < 0) Then
                        newPoint.Y = 0
                    End If

                    Me.Location = newPoint
                    Me.Width = newW
                    Me.Invalidate()
                End If
            ElseIf (wSelected = True) Then

                ' The left edge follows the cursor and the right edge stays at storedOpposite.X,
                ' so the width changes while the top is unchanged.
                Dim parentCoords As System.Drawing.Point = Me.Parent.PointToClient(System.Windows.Forms.Cursor.Position)
                Dim newPoint As  _
                    New System.Drawing.Point((parentCoords.X - wxOffset), Me.Location.Y)
                Dim newW As Integer = storedOpposite.X - newPoint.X
                Dim newH As Integer = storedOpposite.Y - newPoint.Y
                If (newW > 25) And (newH > 25) Then
                    If (newPoint.X < 0) Then
                        newPoint.X = 0
                    End If
                    If (newPoint.Y < 0) Then
                        newPoint.Y = 0
                    End If

                    Me.Location = newPoint
                    Me.Width = newW
                    Me.Invalidate()
                End If
            Else

                ' A plain move applies no minimum size or bounds check; the control can be dragged
                ' partly outside the parent.
                Dim parentCoords As System.Drawing.Point = Me.Parent.PointToClient(System.Windows.Forms.Cursor.Position)
                Dim newPoint As  _
                    New System.Drawing.Point((parentCoords.X - mCentralXOffset), (parentCoords.Y - mCentralYOffset))
                Me.Location = newPoint

            End If
        End If


    End Sub


    ''' <summary>
    ''' shows the context menu when a cell is right-clicked
    ''' </summary>
    Private Sub AddEventHandlers()
        ' Routes each cell's MouseUp to showMenu, so a right-click on any of the four cells opens
        ' the same menu as a click on the frame.
        AddHandler rtbR0C0.MouseUp, AddressOf showMenu
        AddHandler rtbR0C1.MouseUp, AddressOf showMenu
        AddHandler rtbR1C0.MouseUp, AddressOf showMenu
        AddHandler rtbR1C1.MouseUp, AddressOf showMenu

    End Sub

    Private Sub rtbR1C1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles rtbR1C1.TextChanged

    End Sub
    Private Sub tableUserControl_RightToLeftChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.RightToLeftChanged

    End Sub
    ''' <summary>
    ''' Sizes above the limits snap back 20 pixels below them. For example, a width of 560 becomes
    ''' 539, while widths from 540 to 559 are kept. Setting Width raises Resize again, and that
    ''' second pass changes nothing.
    ''' </summary>
    Private Sub tableUserControl_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        If Me.Width > 559 Then
            Me.Width = 539
        End If
        If Me.Height > 704 Then
            Me.Height = 684
        End If
    End Sub

End Class
