' Keeps one mail address in DataFiles\setting.xml under the application's base directory. On load
' the form reads the file through readXml and, if it holds a non-empty address, shows it and
' relabels the button "Update". Saving checks the text, writes it back to the same file, clears
' the box and closes the form. readXml returns Nothing on any read failure, so each caller tests
' for Nothing first.
Imports System.Data

Public Class frm_settings

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_save.Click
        If txt_mailid.Text = "" Then
            MsgBox("Fill mail ID")
        ElseIf validateSetting(txt_mailid.Text) = False Then
            MsgBox("Fill proper values")
        Else
            Dim ds As DataSet = readXml()
            ' The address is kept in the first column of the first row of the first table; a
            ' missing or unreadable file starts a new one.
            If ds Is Nothing Then ds = New DataSet
            If ds.Tables.Count = 0 Then ds.Tables.Add().Columns.Add()
            If ds.Tables(0).Rows.Count = 0 Then ds.Tables(0).Rows.Add()
            ds.Tables(0).Rows(0)(0) = txt_mailid.Text
            ds.WriteXml(AppDomain.CurrentDomain.BaseDirectory & "DataFiles\setting.xml")
            eraseText()
            If btn_save.Text = "Update" Then
                btn_save.Text = "Save"
            End If
            ds.Dispose()
            Me.Close()
        End If
    End Sub

    Private Sub frm_settings_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Unless showMdi is True, closing this form ends the whole program with End.
        If util.controlManipulation.showMdi = False Then
            End
        End If
    End Sub

    Private Sub frm_settings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ds As DataSet = readXml()
        If ds Is Nothing Then
            Exit Sub
        End If
        If ds.Tables(0).Rows.Count > 0 Then
            If ds.Tables(0).Rows(0)(0) <> "" Then
                txt_mailid.Text = ds.Tables(0).Rows(0)(0)
                btn_save.Text = "Update"
            End If
        End If
        ds.Dispose()
    End Sub

    Public Function validateSetting(ByVal mailId As String) As Boolean
        ' The only check is for an "@" sign, so "a@" returns True and "abc" returns False.
        If mailId.Contains("@") = False Then
            Return False
        Else
            Return True
        End If
    End Function

    Public Function readXml() As DataSet
        Try
            Dim ds As DataSet = New DataSet
            ds.ReadXml(AppDomain.CurrentDomain.BaseDirectory & "DataFiles\setting.xml")
            Return ds
        Catch ex As Exception
            ' The exception text is logged before returning Nothing.
            util.controlManipulation.UpdateLogFile("", "", ex.ToString)
            Return Nothing
        End Try
    End Function

    Public Sub eraseText()
        txt_mailid.Text = ""
    End Sub

End Class
