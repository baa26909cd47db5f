Imports System.Drawing.Drawing2D
Imports System.Drawing
''' <summary>
''' method that hold the light weight forms methods
''' </summary>
Module methodStore

    Dim linCon As New lineControl()
    Public ConHeight As Integer
    Public LocationY As Integer

    ''' <summary>
    ''' Boolean value depicting if the A4 document is being constructed by the 'Print Preview' menu option. This variable is used in 'frmDesigner' and various controls.
    ''' </summary>
    Public isPdfGen As Boolean = False

    ''' <summary>
    ''' Boolean value indicating if the pdf generation has finished
    ''' </summary>
    Public isPdfGenFinished As Boolean = False

    ''' <summary>
    ''' Redraws the currently selected line control
    ''' </summary>
    Public Sub callLine()
        ' Exact type match, so subclasses of lineControl are skipped. The field's initial instance
        ' only supplies the type to compare.
        If frmDesigner.currentControl.GetType.Equals(linCon.GetType) Then
            linCon = DirectCast(frmDesigner.currentControl, lineControl)
            linCon.makeLine()
        End If
    End Sub
    Public Sub setLineColor()
        Dim colord As New ColorDialog()
        If frmDesigner.currentControl.GetType.Equals(linCon.GetType) Then
            If colord.ShowDialog = Windows.Forms.DialogResult.OK Then
                linCon = DirectCast(frmDesigner.currentControl, lineControl)

                linCon.Control.BackColor = colord.Color
            End If
        End If
    End Sub

    Public Sub setPageNo(ByVal delPage As Integer)
        ' Any failure, such as an index past the end, is swallowed before the label is updated.
        Try
            ' Page 0 focuses slot 1. Any other page focuses the previous slot, or the same slot if
            ' the previous one is Nothing.
            If (delPage = 0) Then
                elroren.frmDesigner.pagePanels.Item(1).focus()
            ElseIf (Not (elroren.frmDesigner.pagePanels.Item(delPage - 1) Is Nothing)) Then
                elroren.frmDesigner.pagePanels.Item(delPage - 1).focus()
            Else
                elroren.frmDesigner.pagePanels.Item(delPage).focus()
            End If

            ' When slot 0 holds Nothing the list counts pages from 1: with {Nothing, p1, p2} and
            ' p2 current, the label reads "Page 2 Of 2". Otherwise index and count are shifted by
            ' one.
            If (elroren.frmDesigner.pagePanels.Item(0) Is Nothing) Then
                elroren.frmDesigner.lblPageNo.Text = "Page   " & CStr(elroren.frmDesigner.pagePanels.IndexOf(elroren.frmDesigner.currentPanel)) & "     Of " & CStr(elroren.frmDesigner.pagePanels.Count - 1)
                elroren.frmDesigner.txtPageNo.Text = CStr(elroren.frmDesigner.pagePanels.IndexOf(elroren.frmDesigner.currentPanel))
            Else
                elroren.frmDesigner.lblPageNo.Text = "Page   " & CStr(elroren.frmDesigner.pagePanels.IndexOf(elroren.frmDesigner.currentPanel) + 1) & "     Of " & CStr(elroren.frmDesigner.pagePanels.Count)
                elroren.frmDesigner.txtPageNo.Text = CStr(elroren.frmDesigner.pagePanels.IndexOf(elroren.frmDesigner.currentPanel) + 1)
            End If
        Catch ex As Exception
        End Try
    End Sub

End Module
