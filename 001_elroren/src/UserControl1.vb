' A designer element that holds an inner control (Me.Control) and lets the user move and resize it
' with the mouse on a panel of frmDesigner. MouseDown finds which handle zone was pressed and
' records the grab offset and the edge or corner that stays fixed. MouseMove uses those values to
' compute a new location and size in the parent's coordinates, and MouseUp clears the drag flags
' and resumes the parent's layout. LocationChanged and Control_Resize then clamp the result, while
' Resize keeps the inner control 4 pixels smaller than the element. Most handlers catch and ignore
' every exception, so a failing step silently ends its handler.
Imports System.Drawing.Drawing2D
Imports System.DirectoryServices
Imports System.Data.SqlClient
Imports System.Object
Imports System.Windows.Forms
Imports System.Drawing
Partial Public Class UserControl1
    ''' <summary>
    ''' The eight handle rectangles are in this control's client coordinates. MouseDown and
    ''' MouseMove test them in the order NW, NE, SW, SE, n, s, e, w, and the first one that contains
    ''' the point wins, so where zones overlap the corner is chosen.
    ''' </summary>
    Private mNWRect As Rectangle
    Private mNERect As Rectangle
    Private mSWRect As Rectangle
    Private mSERect As Rectangle
    Private nRect As Rectangle
    Private sRect As Rectangle
    Private eRect As Rectangle
    Private wRect As Rectangle
    ''' <summary>
    ''' Drag mode flags. MouseDown sets at most one of them per press and MouseUp clears all of
    ''' them. MouseMove checks them in the same order and falls through to a plain move when none is
    ''' set.
    ''' </summary>
    Private mNWSelected As Boolean
    Private mNESelected As Boolean
    Private mSWSelected As Boolean
    Private mSESelected As Boolean
    Private nSelected As Boolean
    Private sSelected As Boolean
    Private eSelected As Boolean
    Private wSelected As Boolean
    ''' <summary>
    ''' Grab offsets are the distance from the pressed point to the edge being dragged, so that edge
    ''' keeps the same distance to the cursor instead of jumping to it. Offsets for a right or
    ''' bottom edge are Width - e.X or Height - e.Y; offsets for a left or top edge are e.X or e.Y.
    ''' </summary>
    Private mNWxOffset As Integer
    Private mNWyOffset As Integer
    Private mNExOffset As Integer
    Private mNEyOffset As Integer
    Private mSExOffset As Integer
    Private mSEyOffset As Integer
    Private mSWxOffset As Integer
    Private mSWyOffset As Integer
    ''' <summary>
    ''' Position of the press inside the control for a move. MouseMove subtracts it from the cursor
    ''' position, so the element does not jump to put its top-left corner under the cursor.
    ''' </summary>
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
    ''' <summary>
    ''' The edge or corner, in parent client coordinates, that stays fixed during a resize; it is
    ''' captured at press time. Sizes are computed as storedOpposite minus the new top-left. An SE
    ''' press leaves it as it was, because the SE branch never reads it.
    ''' </summary>
    Private storedOpposite As Point
    Private pObject As System.Windows.Forms.PaintEventArgs
    Private gtFocus As Boolean = False
    Private frmdesLoad As Boolean = False
    Private noOflines As Integer = 0
    Private noOflinesPrev As Integer = 0


    Private Sub UserControl1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        Try

            ' A click on the element itself covers the handle areas the same way a click on the
            ' inner control does, but it does not make this element current in frmDesigner.
            eraseInactiveBorder()
        Catch ex As Exception


        End Try
    End Sub

    Private Sub UserControl1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            Me.Control.AutoSize = True
            Dim arr As System.Array
            Me.noOflines = 2
            Me.Control.Size = Me.Size
            Dim text As String
            ' The inner control is kept 4 pixels narrower and shorter than the element, which
            ' Resize also enforces.
            Me.Control.Height = Me.Control.Height - 4
            Me.Control.Width = Me.Control.Width - 4
            ' textsize is split on "x" into width and height; for example "120x40" gives Width 120
            ' and Height 40 through implicit string-to-integer conversion. A value without "x"
            ' makes arr(1) throw, and the catch then skips the context menu assignment.
            text = frmDesigner.textsize
            arr = text.Split("x")
            ' Setting Width and Height raises Resize, which refits the inner control, and
            ' Control_Resize then caps the size.
            Me.Width = arr(0)
            Me.Height = arr(1)
          
            Me.Control.ContextMenuStrip = frmDesigner.designerContextMenuTxt


        Catch ex As Exception

        End Try
      
    End Sub


    Private Sub UserControl1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Try


        
            ' Runs on every resize; for example, an element of 120x40 gives an inner control of
            ' 116x36.
            Me.Control.Size = Me.Size
            Me.Control.Height = Me.Control.Height - 4
            Me.Control.Width = Me.Control.Width - 4
        Catch ex As Exception

        End Try
    End Sub

    Private Sub UserControl1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        Try
            ' The parent's layout stays suspended from the press until MouseUp resumes it, so the
            ' many Location and Size changes during a drag do not each trigger a layout pass.
            Me.Parent.SuspendLayout()
            If mNWRect.Contains(e.Location) Then
                mNWSelected = True
                mNWxOffset = e.X
                mNWyOffset = e.Y
                ' An NW drag keeps the bottom-right corner fixed, stored in the parent's
                ' coordinates.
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
                ' SE resizing works from e in this control's coordinates, which do not shift while
                ' only the size changes, so no opposite corner is stored.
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
                ' A press outside every zone starts a move.
                mCentralXOffset = e.X
                mCentralYOffset = e.Y
            End If

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Clearing every flag ends the resize, and ResumeLayout balances the SuspendLayout call made
    ''' in MouseDown.
    ''' </summary>
    Private Sub UserControl1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        Me.mNWSelected = False
        Me.mNESelected = False
        Me.mSWSelected = False
        Me.mSESelected = False
        Me.nSelected = False
        Me.sSelected = False
        Me.eSelected = False
        Me.wSelected = False
        Me.Parent.ResumeLayout()

    End Sub
    Private Sub UserControl1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        Try
            Dim newLocation As Point
            Dim absLocation As Point
            Dim newWidth As Integer
            Dim newHeight As Integer
            Dim newLeft As Integer
            Dim absNewLocation As Point
            Dim newBottom As Integer
            Dim absCursor As Point
            ' The cursor shape follows the same zone order and the same widened edge tests as
            ' MouseDown, so the cursor shown matches the drag that a press at that point would
            ' start.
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

            ' When the left button is not held, MouseMove only updates the cursor.
            If e.Button = System.Windows.Forms.MouseButtons.Left Then
                If mNWSelected Then
                    ' Cursor.Position is in screen coordinates; PointToClient converts it to the
                    ' parent's coordinates so it can be compared with Location and storedOpposite.
                    absLocation = Me.Parent.PointToClient(Cursor.Position)
                    ' Example: with storedOpposite at (200,150), a grab offset of (2,3) and the
                    ' cursor at (52,43) in the parent, the location becomes (50,40), the width 150
                    ' and the height 110.
                    newLocation = New Point(absLocation.X - mNWxOffset, absLocation.Y - mNWyOffset)
                    newWidth = storedOpposite.X - newLocation.X
                    newHeight = storedOpposite.Y - newLocation.Y
                    ' Both dimensions must stay above 25 pixels. A move that would make either
                    ' smaller is ignored as a whole, so the element stays at its last valid size.
                    If newWidth > 25 And newHeight > 25 Then
                        ' X and Y are clamped to 0 only after width and height were computed, so
                        ' the size applied is the one derived from the unclamped position.
                        If newLocation.X < 0 Then
                            newLocation.X = 0
                        End If
                        If newLocation.Y < 0 Then
                            newLocation.Y = 0
                        End If

                        Me.Location = newLocation
                        Me.Width = newWidth
                        Me.Height = newHeight

                        Me.Invalidate()
                    End If

                ElseIf mNESelected Then
                    absNewLocation = Me.Parent.PointToClient(Cursor.Position)
                    newLocation = New Point(Me.Location.X, absNewLocation.Y - mNEyOffset)
                    ' The width places the right edge at the cursor's X plus the gap the press had
                    ' to the right edge. Example: Location.X 50, a gap of 3 and a cursor X of 197
                    ' give a width of 150.
                    newWidth = absNewLocation.X + mNExOffset - Me.Location.X
                    newHeight = storedOpposite.Y - newLocation.Y
                    If newWidth > 25 And newHeight > 25 Then
                        ' The right edge is capped at the parent's client width.
                        If newLocation.X + newWidth > Me.Parent.ClientSize.Width Then
                            newWidth = Me.Parent.ClientSize.Width - newLocation.X
                        End If
                        If newLocation.Y < 0 Then
                            newLocation.Y = 0
                        End If
                        Me.Location = newLocation
                        Me.Width = newWidth
                        Me.Height = newHeight


                        
                        Me.Invalidate()
                    End If
                ElseIf mSWSelected Then
                    absCursor = Me.Parent.PointToClient(Cursor.Position)
                    newLeft = absCursor.X - mSWxOffset
                    newLocation = New Point(newLeft, Me.Location.Y)
                    ' absCursor holds the whole cursor point, not just an X offset. Width
                    ' grows as the cursor moves left of the stored right edge.
                    newWidth = storedOpposite.X + mSWxOffset - absCursor.X
                    newBottom = absCursor.Y + mSWyOffset
                    newHeight = newBottom - Me.Location.Y
                    If newWidth > 25 And newHeight > 25 Then
                        If newLocation.X < 0 Then
                            newLocation.X = 0
                        End If
                        Me.Location = newLocation
                        Me.Width = newWidth
                        Me.Height = newHeight


                        Me.Invalidate()
                    End If
                ElseIf mSESelected Then

                    ' Example: a press at (95,40) on a 100x45 element gives offsets of (5,5);
                    ' moving to (145,60) then gives a size of 150x65.
                    newWidth = e.X + mSExOffset
                    newHeight = e.Y + mSEyOffset
                    If newWidth > 25 And newHeight > 25 Then
                        Me.Width = newWidth
                        Me.Height = newHeight
                        Me.Invalidate()
                    End If
                ElseIf nSelected Then

                    ' This branch reads the mNW offsets, which the n press also fills. Only the
                    ' top follows the cursor; Location.X and Width are left as they are.
                    absLocation = Me.Parent.PointToClient(Cursor.Position)
                    newLocation = New Point(Me.Location.X, absLocation.Y - mNWyOffset)
                    newWidth = storedOpposite.X - newLocation.X
                    newHeight = storedOpposite.Y - newLocation.Y
                    If newWidth > 25 And newHeight > 25 Then
                        If newLocation.X < 0 Then
                            newLocation.X = 0
                        End If
                        If newLocation.Y < 0 Then
                            newLocation.Y = 0
                        End If

                        Me.Location = newLocation
                        Me.Height = newHeight

                        Me.Invalidate()
                    End If
                ElseIf sSelected Then

                    ' Only Height follows the cursor; Location and Width stay.
                    absCursor = Me.Parent.PointToClient(Cursor.Position)
                    newLocation = New Point(Me.Location.X, Me.Location.Y)
                    newWidth = storedOpposite.X - Me.Location.X
                    newBottom = absCursor.Y + syOffset
                    newHeight = newBottom - Me.Location.Y
                    If newWidth > 25 And newHeight > 25 Then
                        If newLocation.X < 0 Then
                            newLocation.X = 0
                        End If
                        Me.Location = newLocation
                        Me.Height = newHeight


                        Me.Invalidate()
                    End If
                ElseIf eSelected Then

                    ' Only Width follows the cursor; Location and Height stay.
                    absNewLocation = Me.Parent.PointToClient(Cursor.Position)
                    newLocation = New Point(Me.Location.X, Me.Location.Y)
                    newWidth = absNewLocation.X + exOffset - Me.Location.X
                    newHeight = storedOpposite.Y - newLocation.Y
                    If newWidth > 25 And newHeight > 25 Then
                        If newLocation.X + newWidth > Me.Parent.ClientSize.Width Then
                            newWidth = Me.Parent.ClientSize.Width - newLocation.X
                        End If
                        If newLocation.Y < 0 Then
                            newLocation.Y = 0
                        End If
                        Me.Location = newLocation
                        Me.Width = newWidth

                        Me.Invalidate()
                    End If
                ElseIf wSelected Then
                    ' A W drag moves the left edge with the cursor and keeps the right edge at
                    ' storedOpposite.X. Height is computed only for the 25-pixel check.
                    absNewLocation = Me.Parent.PointToClient(Cursor.Position)
                    newLocation = New Point(absNewLocation.X - wxOffset, Me.Location.Y)
                    newWidth = storedOpposite.X - newLocation.X
                    newHeight = storedOpposite.Y - newLocation.Y
                    If newWidth > 25 And newHeight > 25 Then

                        If newLocation.X < 0 Then
                            newLocation.X = 0
                        End If
                        If newLocation.Y < 0 Then
                            newLocation.Y = 0
                        End If


                        Me.Location = newLocation
                        Me.Width = newWidth

                        Me.Invalidate()
                    End If

                Else
                    ' A move applies no size check; LocationChanged afterwards pulls the element
                    ' back inside the panel's limits.
                    absNewLocation = Me.Parent.PointToClient(Cursor.Position)
                    newLocation = New Point(absNewLocation.X - mCentralXOffset, absNewLocation.Y - mCentralYOffset)


                    Me.Location = newLocation
                   
                End If

            End If
        Catch ex As Exception

        End Try

    End Sub


    Private Sub Control_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Control.Click
        ' Both eraseInactiveBorder and LocationChanged read currentPanel, so it is set here before
        ' either runs for this element.
        elroren.frmDesigner.currentPanel = Me.Parent
        frmDesigner.currentControl = Me
        ' An element named "date" shows the date property panel; any other name shows the text
        ' panel.
        If Me.Name = "date" Then
            frmDesigner.PanelVisibility(frmDesigner.pnlDate.Name)
        Else
            frmDesigner.PanelVisibility(frmDesigner.pnlText.Name)
        End If
        Me.eraseInactiveBorder()
    End Sub
    ''' <summary>
    ''' Repaints sibling elements of known types in the current panel. Unfocused ones are refreshed.
    ''' On the focused one, and on this control, 8-pixel black rectangles are drawn over the handle
    ''' areas. Types are matched by full name string, so renaming a class or the elroren namespace
    ''' silently drops it from these loops.
    ''' </summary>
    Public Sub eraseInactiveBorder()
        Try
            Dim grfxForEraseFrame As System.Drawing.Graphics
            Dim p As Pen
            grfxForEraseFrame = Me.CreateGraphics
            ' This 8-pixel black pen is drawn over each handle rectangle, covering the handle
            ' marks in black.
            p = New Pen(Color.Black, 8)
            For Each myControl As System.Windows.Forms.Control In frmDesigner.currentPanel.Controls
                If myControl.GetType.FullName = "elroren.imageUserControl" Then
                    Dim imageCon As imageUserControl
                    imageCon = myControl
                    If Not myControl.Focused Then
                        myControl.Refresh()
                    Else

                        Dim grfxForErase As System.Drawing.Graphics

                        grfxForErase = myControl.CreateGraphics
                        grfxForErase.DrawRectangle(p, imageCon.mNWRect)
                        grfxForErase.DrawRectangle(p, imageCon.mNERect)

                        grfxForErase.DrawRectangle(p, imageCon.mSWRect)
                        grfxForErase.DrawRectangle(p, imageCon.mSERect)

                        grfxForErase.DrawRectangle(p, imageCon.nRect)
                        grfxForErase.DrawRectangle(p, imageCon.sRect)

                        grfxForErase.DrawRectangle(p, imageCon.eRect)
                        grfxForErase.DrawRectangle(p, imageCon.wRect)
                        grfxForErase.Dispose()
                    End If
                End If

            Next
            For Each myControl As System.Windows.Forms.Control In frmDesigner.currentPanel.Controls
                If myControl.GetType.FullName = "elroren.HeaderUserControl" Then
                    Dim headerCon As New HeaderUserControl
                    headerCon = myControl
                    If Not myControl.Focused Then
                        myControl.Refresh()
                    Else

                        Dim grfxForErase As System.Drawing.Graphics

                        grfxForErase = myControl.CreateGraphics
                        ' Header handles use fixed coordinates: corners at x 0, 500 and 595, and y
                        ' 0 or around 40. The edge rectangles drawn next are this control's nRect,
                        ' sRect, eRect and wRect, not the header's.
                        grfxForErase.DrawRectangle(p, 0, 0, 10, 10)
                        grfxForErase.DrawRectangle(p, 500, 0, 10, 10)

                        grfxForErase.DrawRectangle(p, 0, 40, 10, 10)
                        grfxForErase.DrawRectangle(p, 596 - 1, 39, 10, 10)

                        grfxForErase.DrawRectangle(p, nRect)
                        grfxForErase.DrawRectangle(p, sRect)

                        grfxForErase.DrawRectangle(p, eRect)
                        grfxForErase.DrawRectangle(p, wRect)
                        grfxForErase.Dispose()
                    End If
                End If

            Next

            For Each myControl As System.Windows.Forms.Control In frmDesigner.currentPanel.Controls
                If myControl.GetType.FullName = "elroren.lineControl" Then
                    Dim lineCon As lineControl
                    lineCon = myControl
                    If Not myControl.Focused Then
                        myControl.Refresh()
                    Else

                        Dim grfxForErase As System.Drawing.Graphics

                        grfxForErase = myControl.CreateGraphics
                        grfxForErase.DrawRectangle(p, lineCon.mNWRect)
                        grfxForErase.DrawRectangle(p, lineCon.mNERect)

                        grfxForErase.DrawRectangle(p, lineCon.mSWRect)
                        grfxForErase.DrawRectangle(p, lineCon.mSERect)

                        grfxForErase.DrawRectangle(p, lineCon.nRect)
                        grfxForErase.DrawRectangle(p, lineCon.wRect)

                        grfxForErase.DrawRectangle(p, lineCon.sRect)
                        grfxForErase.DrawRectangle(p, lineCon.eRect)
                        grfxForErase.Dispose()
                    End If
                End If
            Next
            For Each myControl As System.Windows.Forms.Control In frmDesigner.currentPanel.Controls
                If myControl.GetType.FullName = "elroren.controlTable" Then
                    Dim tableCon As controlTable
                    tableCon = myControl
                    If Not myControl.Focused Then
                        myControl.Refresh()
                    Else

                        Dim grfxForErase As System.Drawing.Graphics

                        grfxForErase = myControl.CreateGraphics
                        grfxForErase.DrawRectangle(p, tableCon.mNWRect)
                        grfxForErase.DrawRectangle(p, tableCon.mNERect)

                        grfxForErase.DrawRectangle(p, tableCon.mSWRect)
                        grfxForErase.DrawRectangle(p, tableCon.mSERect)

                        grfxForErase.DrawRectangle(p, tableCon.nRect)
                        grfxForErase.DrawRectangle(p, tableCon.sRect)

                        grfxForErase.DrawRectangle(p, tableCon.eRect)
                        grfxForErase.DrawRectangle(p, tableCon.wRect)
                        grfxForErase.Dispose()
                    End If
                End If
            Next
            ' Finally, this element's own handle rectangles are drawn over on its own surface.
            grfxForEraseFrame.DrawRectangle(p, mNWRect)
            grfxForEraseFrame.DrawRectangle(p, mNERect)

            grfxForEraseFrame.DrawRectangle(p, mSWRect)
            grfxForEraseFrame.DrawRectangle(p, mSERect)

            grfxForEraseFrame.DrawRectangle(p, nRect)
            grfxForEraseFrame.DrawRectangle(p, sRect)

            grfxForEraseFrame.DrawRectangle(p, eRect)
            grfxForEraseFrame.DrawRectangle(p, wRect)
            grfxForEraseFrame.Dispose()
            p.Dispose()


            ' Every UserControl1 on the panel, this one included, is refreshed once for each child
            ' that is not focused. An element whose children all have focus is not refreshed and
            ' keeps what was just drawn on it.
            For Each myControl As System.Windows.Forms.Control In frmDesigner.currentPanel.Controls
                If myControl.GetType.FullName = "elroren.UserControl1" Then
                    For Each myChildControl As System.Windows.Forms.Control In myControl.Controls
                        If Not myChildControl.Focused Then
                            myControl.Refresh()
                        End If
                    Next
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Control_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Control.KeyPress
        
    End Sub

    Private Sub Control_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Control.KeyUp
        Try
            ' This check runs on KeyUp rather than KeyPress, because Delete produces no character
            ' and so never raises KeyPress.
            If e.KeyValue = Keys.Delete Then
                frm_mdides.deleteControl()
            End If


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Setting Location inside this handler raises LocationChanged again. Each clamp leaves the
    ''' edge inside its limit, so the second pass changes nothing. Example: panel width 600, width
    ''' 93 gives X 499, so Right is 592.
    ''' </summary>
    Private Sub UserControl1_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LocationChanged
        ' The limits come from frmDesigner.currentPanel. If it is Nothing, the access throws and
        ' the catch skips every clamp.
        Try
            ' An element that runs past the right edge is placed so its right edge sits 8 pixels
            ' inside the panel's client width.
            If Me.Right > elroren.frmDesigner.currentPanel.ClientSize.Width Then
                Me.Location = New Point(elroren.frmDesigner.currentPanel.ClientSize.Width - Me.Width - 8, Me.Location.Y)
            End If

            ' The left limit compares with currentPanel.Left, the panel's position in its own
            ' parent, not with 0. Example: with a panel Left of 20, an X of 5 is below 8, so X
            ' becomes 6.
            If Me.Left < elroren.frmDesigner.currentPanel.Left - 12 Then

                Me.Location = New Point(elroren.frmDesigner.currentPanel.Left - 14, Me.Location.Y)
            End If

            If Me.Top < 0 Then
                Me.Location = New Point(Me.Location.X, 0)
            End If

            ' Example: with a client height of 700 and a Height of 50, Y becomes 644, so the
            ' bottom sits 6 pixels inside.
            If Me.Bottom > elroren.frmDesigner.currentPanel.ClientSize.Height Then
                Me.Location = New Point(Me.Location.X, elroren.frmDesigner.currentPanel.ClientSize.Height - (Me.Height + 6))
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Control_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Control.MouseUp

    End Sub

    Private Sub Control_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Control.Resize
        ' Example: a width of 600 becomes 539. That raises Resize, the inner control is refitted,
        ' and this handler runs again; 539 is not above 559, so it stops there. Height works the
        ' same way with 704 and 684.
        If Me.Width > 559 Then
            Me.Width = 539
        End If
        If Me.Height > 704 Then
            Me.Height = 684
        End If
    End Sub

    Private Sub UserControl1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Leave

    End Sub

    Private Sub Control_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Control.TextChanged
        ' Update paints the inner control's invalidated area at once instead of waiting for the
        ' next paint message.
        Me.Control.Update()
    End Sub
End Class
