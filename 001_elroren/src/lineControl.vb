''' <summary>
''' Line placed on a designer page. The panel named Control is the line itself, and its BackColor is
''' the line's colour. The panel sits 3 pixels inside this control, and the mouse events of that
''' margin move the line or, at its two ends, change its length.
''' </summary>
Public Class lineControl

    ' The handles are read by UserControl1.eraseInactiveBorder. Only the two end handles of the
    ' line's direction get a place (see setHandles); the others stay empty.
    Public mNWRect, mNERect, mSWRect, mSERect As Rectangle ' Corner resizing handles
    Public nRect, sRect, eRect, wRect As Rectangle '          Side resizing handles

    Dim nSelected As Boolean = False
    Dim sSelected As Boolean = False
    Dim eSelected As Boolean = False
    Dim wSelected As Boolean = False

    Dim nyOffset, syOffset, exOffset, wxOffset As Integer   ' For the ends being dragged
    Dim mCentralXOffset, mCentralYOffset As Integer    ' for dragging

    Dim storedOpposite As Point ' end opposite the end being dragged.
    Dim userCon1 As New UserControl1

    Private Sub lineControl_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' The line keeps a 3 pixel margin on every side, so a 150 x 8 control draws a 144 x 2
        ' line, and an 8 x 150 one a 2 x 144 line.
        Control.Location = New Point(3, 3)
        Control.Size = New Size(Me.Width - 6, Me.Height - 6)
        setHandles()
    End Sub

    ''' <summary>
    ''' The end handles are 8 pixel squares at the two ends of the longer side: west and east for
    ''' a horizontal line, north and south for a vertical one.
    ''' </summary>
    Private Sub setHandles()
        If Me.Width >= Me.Height Then
            wRect = New Rectangle(0, 0, 8, Me.Height)
            eRect = New Rectangle(Me.Width - 8, 0, 8, Me.Height)
            nRect = Rectangle.Empty
            sRect = Rectangle.Empty
        Else
            nRect = New Rectangle(0, 0, Me.Width, 8)
            sRect = New Rectangle(0, Me.Height - 8, Me.Width, 8)
            wRect = Rectangle.Empty
            eRect = Rectangle.Empty
        End If
    End Sub

    ''' <summary>
    ''' Lays the line out as frmDesigner's chkHor and chkVer say, keeping its length: a horizontal
    ''' 150 x 8 line becomes a vertical 8 x 150 one, and back.
    ''' </summary>
    Public Sub makeLine()
        Dim length As Integer = Math.Max(Me.Width, Me.Height)
        Dim thickness As Integer = Math.Min(Me.Width, Me.Height)
        If frmDesigner.chkVer.Checked Then
            Me.Size = New Size(thickness, length)
        ElseIf frmDesigner.chkHor.Checked Then
            Me.Size = New Size(length, thickness)
        End If
    End Sub

    Private Sub lineControl_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown

        ' Layout of the parent stays suspended for the whole gesture and is resumed in MouseUp.
        Me.Parent.SuspendLayout()

        ' The west and north ends keep the opposite end fixed in parent coordinates; the east and
        ' south ends move while the location stays put. A point in no handle drags the line.
        If wRect.Contains(e.Location) Then
            wSelected = True
            wxOffset = e.X
            storedOpposite.X = Me.Location.X + Me.Width
        ElseIf eRect.Contains(e.Location) Then
            eSelected = True
            exOffset = Me.Width - e.X
        ElseIf nRect.Contains(e.Location) Then
            nSelected = True
            nyOffset = e.Y
            storedOpposite.Y = Me.Location.Y + Me.Height
        ElseIf sRect.Contains(e.Location) Then
            sSelected = True
            syOffset = Me.Height - e.Y
        Else ' Drag the line around the page
            mCentralXOffset = e.X
            mCentralYOffset = e.Y
        End If

    End Sub

    Private Sub lineControl_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
        nSelected = False
        sSelected = False
        eSelected = False
        wSelected = False

        Me.Parent.ResumeLayout()
        userCon1.eraseInactiveBorder()
    End Sub

    Private Sub lineControl_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        Dim newLength As Integer

        If wRect.Contains(e.Location) Then
            Me.Cursor = Cursors.PanWest
        ElseIf eRect.Contains(e.Location) Then
            Me.Cursor = Cursors.PanEast
        ElseIf nRect.Contains(e.Location) Then
            Me.Cursor = Cursors.PanNorth
        ElseIf sRect.Contains(e.Location) Then
            Me.Cursor = Cursors.PanSouth
        Else
            Me.Cursor = Cursors.SizeAll
        End If

        If e.Button = MouseButtons.Left Then
            ' The screen cursor is mapped into parent coordinates, because e is relative to this
            ' control, which itself moves during the drag.
            Dim pointInParCoords As Point = Me.Parent.PointToClient(Cursor.Position)
            ' As on the other page elements, a step that would leave 25 pixels or less is dropped.
            If wSelected Then
                newLength = storedOpposite.X - (pointInParCoords.X - wxOffset)
                If newLength > 25 Then
                    Me.Location = New Point(pointInParCoords.X - wxOffset, Me.Location.Y)
                    Me.Width = newLength
                End If
            ElseIf eSelected Then
                newLength = pointInParCoords.X + exOffset - Me.Location.X
                If newLength > 25 Then Me.Width = newLength
            ElseIf nSelected Then
                newLength = storedOpposite.Y - (pointInParCoords.Y - nyOffset)
                If newLength > 25 Then
                    Me.Location = New Point(Me.Location.X, pointInParCoords.Y - nyOffset)
                    Me.Height = newLength
                End If
            ElseIf sSelected Then
                newLength = pointInParCoords.Y + syOffset - Me.Location.Y
                If newLength > 25 Then Me.Height = newLength
            Else ' drag the line
                Me.Location = New Point(pointInParCoords.X - mCentralXOffset, pointInParCoords.Y - mCentralYOffset)
            End If
            userCon1.eraseInactiveBorder()
        End If

    End Sub

    ''' <summary>
    ''' A click on the line or on its margin selects it and shows the line options. currentPanel is
    ''' set first, because eraseInactiveBorder walks currentPanel.Controls.
    ''' </summary>
    Private Sub Control_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Control.Click, MyBase.Click
        frmDesigner.currentPanel = Me.Parent
        frmDesigner.currentControl = Me
        frmDesigner.PanelVisibility(frmDesigner.pnlLine.Name)
        Me.Focus()
        userCon1.eraseInactiveBorder()
    End Sub

    Private Sub lineControl_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        ' Keycode 46 = Delete key
        If e.KeyValue = Keys.Delete Then
            frm_mdides.deleteControl()
        End If
    End Sub
End Class
