' A dialog around a ThumbnailViewer. OK and Cancel set DialogResult, and the delete button removes
' the selected template's files after a Yes/No confirmation.
Imports System.Windows.Forms

Namespace ThumbnailViewer
Public Class ThumbnailDialog

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = DialogResult.OK

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If Me.ThumbnailViewer1.SelectedItems.Count > 0 Then
            Dim return_value As String = MessageBox.Show("Are you sure to delete selected Template", "Message", MessageBoxButtons.YesNo)
            If return_value = DialogResult.Yes Then
                ' This path ends in .xml, taken from the item's Tag. The second delete removes the
                ' .png that has the same base name.
                Dim path As String = Me.ThumbnailViewer1.FolderName & Me.ThumbnailViewer1.SelectedItems(0).Tag
                If path <> "" Then
                    System.IO.File.Delete(path)
                    System.IO.File.Delete(path.Replace(".xml", ".png"))
                End If
            End If
        End If
        ' This runs whether or not the user confirmed, so the dialog always closes after the
        ' delete button is pressed.
        Me.btnDelete.Visible = False
        Me.OK_Button.Visible = True
        Me.Close()
    End Sub

End Class
End Namespace
