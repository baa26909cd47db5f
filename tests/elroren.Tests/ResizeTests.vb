Imports System.Drawing
Imports System.Reflection
Imports elroren

''' <summary>
''' Drives the designer's page elements through their protected mouse and key handlers, using the
''' designer window that WithDesigner provides as des.
''' </summary>
Public Class ResizeTests
    Inherits WithDesigner
    ''' <summary>
    ''' Covers both public and non-public instance members, since the handle fields and the raised
    ''' On… methods are looked up by name.
    ''' </summary>
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    ''' <summary>
    ''' Presses the left button on the given side's handle (n, s, e or w) of c, moves the pointer by
    ''' (dx, dy) and releases it.
    ''' </summary>
    Private Shared Sub DragSide(ByVal c As Control, ByVal side As String, ByVal dx As Integer, ByVal dy As Integer)
        ' The press point sits two pixels inside the chosen edge, at its middle; for a 150 by 80
        ' control, "e" is (148, 40).
        Dim p As Point = New Dictionary(Of String, Point) From {
            {"n", New Point(c.Width \ 2, 2)}, {"s", New Point(c.Width \ 2, c.Height - 2)},
            {"e", New Point(c.Width - 2, c.Height \ 2)}, {"w", New Point(2, c.Height \ 2)}}(side)
        Dim handle As FieldInfo = c.GetType().GetField(side & "Rect", Flags)
        ' An 8 by 8 square around the press point is set as that side's handle, so the mouse-down
        ' falls inside it; it is reset to Empty afterwards so a later drag meets no stale handle.
        handle.SetValue(c, New Rectangle(p.X - 4, p.Y - 4, 8, 8))
        Raise(c, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, p.X, p.Y, 0))
        Dim screen As Point = c.Parent.PointToScreen(New Point(c.Left + p.X, c.Top + p.Y))
        ' The cursor is placed at the handle's screen point plus (dx, dy), matching the move event
        ' raised next.
        Cursor.Position = New Point(screen.X + dx, screen.Y + dy)
        Raise(c, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, p.X + dx, p.Y + dy, 0))
        Raise(c, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, p.X + dx, p.Y + dy, 0))
        handle.SetValue(c, Rectangle.Empty)
    End Sub

    <Fact>
    Public Sub ASideHandleMovesOnlyItsOwnEdgeInsideThePage()
        Dim page As Panel = des.pnlPageDes
        Dim header As New HeaderUserControl
        Dim elements As Control() = {New UserControl1, New imageUserControl, New controlTable, New tableUserControl, header}
        For Each c As Control In elements
            page.Controls.Add(c)
            ' North, south and west near the page's left edge, east past its right edge.
            For Each side As String In If(c Is header, {"n", "s"}, {"n", "s", "w", "e"})
                ' East starts at left 300 so it can be dragged past the page; the others start at
                ' 35, or 5 for the header, which keeps its own width.
                c.Bounds = New Rectangle(If(side = "e", 300, If(c Is header, 5, 35)), 200, If(c Is header, c.Width, 150), 80)
                Dim before As Rectangle = c.Bounds
                ' East moves the pointer 60 past the page's right edge; every other side moves 6
                ' right, and all move 10 up.
                DragSide(c, side, If(side = "e", page.ClientSize.Width + 60 - before.Right, 6), -10)
                Dim want As Rectangle = before
                Select Case side
                    Case "n" : want = Rectangle.FromLTRB(before.Left, before.Top - 10, before.Right, before.Bottom)
                    Case "s" : want.Height -= 10
                    Case "w" : want = Rectangle.FromLTRB(before.Left + 6, before.Top, before.Right, before.Bottom)
                    ' The east edge stops at the page; with a client width of 800, a right edge of
                    ' 450 and dx = 410, want ends at 800.
                    Case "e" : want = Rectangle.FromLTRB(before.Left, before.Top, page.ClientSize.Width, before.Bottom)
                End Select
                ' The image box and tableUserControl size themselves (AutoSize): only their place counts.
                Dim got As Rectangle = c.Bounds
                If c.AutoSize Then got.Size = want.Size
                ' Type and side are put into both strings, so a failure names which element and
                ' handle moved wrongly.
                Assert.Equal(c.GetType().Name & " " & side & " " & want.ToString(), c.GetType().Name & " " & side & " " & got.ToString())
            Next
        Next
        ' The header's resize records its top for the designer.
        Assert.Equal(header.Top, GetType(frmDesigner).Assembly.GetType("elroren.methodStore").GetField("LocationY").GetValue(Nothing))
    End Sub

    <Fact>
    Public Sub TheHeaderKeepsItsHeightBoxAndAKeyAsksBeforeItDeletesIt()
        Ui.Fire(des, "lblHeader_Click")
        ' Clicking the header and then the footer both leave the height box showing headerHt.
        Assert.Equal(CStr(des.headerHt), des.HeaderHgt.Text)
        Ui.Fire(des, "lblFooter_Click")
        Assert.Equal(CStr(des.headerHt), des.HeaderHgt.Text)

        Dim header As HeaderUserControl = des.pnlPageDes.Controls.OfType(Of HeaderUserControl)().First(Function(h) h.Name = "Header")
        Raise(header, "OnClick", EventArgs.Empty)
        Ui.MessageButton = 0
        Ui.Messages.Clear()
        ' Driven, because the key press raises a confirmation box that Ui answers with
        ' MessageButton 0.
        Ui.Drive(Sub() Raise(header, "OnKeyPress", New KeyPressEventArgs("x"c)))
        Assert.Equal({"Do you wish to delete this image?"}, Ui.Messages.ToArray())
        Assert.DoesNotContain(header, des.pnlPageDes.Controls.Cast(Of Control)())
    End Sub
End Class
