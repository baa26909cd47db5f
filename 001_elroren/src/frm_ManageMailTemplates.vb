' Manages plain-text mail templates, stored as ".txt" files in a Mail folder under the
' application's base directory, through one form. loadTemplates fills the combo box with file
' names from that folder, and each handler that changes the folder calls it again. Picking a
' template loads its text for editing and enables the edit buttons. Save, update, rename and
' delete write to disk directly, then clear the editor and switch those buttons off again.
Imports System.IO
Imports System.Diagnostics.FileVersionInfo

Public Class frm_ManageMailTemplates

    ''' <summary>
    ''' Every template path is this folder, then the name, then ".txt". Some handlers add another
    ''' backslash before the name and some don't, so the same template can be reached through either
    ''' form.
    ''' </summary>
    Dim mailPath As String = System.AppDomain.CurrentDomain.BaseDirectory & "\Mail\"

    ''' <summary>
    ''' Creates an empty template file. Its text is written later through cmdUpdateChanges.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            Dim newFile As StreamWriter
            If Me.txtNewTemplate.Text <> "" Then
                If File.Exists(mailPath & "\" & Me.txtNewTemplate.Text & ".txt") Then
                    Dim answer As Integer = MsgBox("File Already exists. Do you wants to replace older file", MsgBoxStyle.YesNo, "File Already Exists")
                    If answer = vbNo Then Exit Sub
                End If
                ' CreateText truncates an existing file, so a confirmed replace leaves the old
                ' template empty.
                newFile = File.CreateText(mailPath & "\" & Me.txtNewTemplate.Text & ".txt")
                MsgBox("New Template Named " & Me.txtNewTemplate.Text & ".txt  Successfully Created")
                newFile.Close()
                Me.txtTemplateContent.Text = ""
                loadTemplates()
            Else
                MsgBox("Please Enter TemplateName!!!!!!!!!!!", MsgBoxStyle.Critical)
                Me.txtNewTemplate.Focus()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' This runs even after Exit Sub when the user answers No. Clearing the box also fires
            ' txtNewTemplate_TextChanged, which disables Save and Cancel.
            Me.txtNewTemplate.Text = ""
        End Try
    End Sub
    Public Sub loadTemplates()
        ' The COM FileSystemObject is used only to check that the folder exists. If the folder is
        ' missing, the combo box keeps its old items rather than being cleared.
        Dim fso = CreateObject("Scripting.FileSystemObject")
        If fso.FolderExists(mailPath) Then
            Dim di As New IO.DirectoryInfo(mailPath)
            Dim files As IO.FileInfo() = di.GetFiles()
            Dim fi As IO.FileInfo
            Me.cmbMailTemplates.Items.Clear()
            For Each fi In files
                ' The listed name is the name without its extension, so "Offer.v2.txt" is shown as
                ' "Offer.v2". Every file in the folder is listed, whatever its extension.
                Me.cmbMailTemplates.Items.Add(Path.GetFileNameWithoutExtension(fi.Name))
            Next
        End If
    End Sub

    Private Sub frm_ManageMailTemplates_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        loadTemplates()
        Me.cmdSave.Enabled = False
        Me.cmdCancel.Enabled = False
        Me.cmdCancelChanges.Enabled = False
        Me.cmdUpdateChanges.Enabled = False
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.txtNewTemplate.Text = ""
    End Sub

    Private Sub cmbMailTemplates_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMailTemplates.SelectedIndexChanged
        ' When the list is reloaded, SelectedItem can be Nothing and concatenates as an empty
        ' string. The Text check keeps a missing selection from enabling the edit buttons.
        If File.Exists(mailPath & Me.cmbMailTemplates.SelectedItem & ".txt") AndAlso Me.cmbMailTemplates.Text <> "" Then
            Me.cmdRename.Enabled = True
            Me.cmdRenameCancel.Enabled = True
            Me.cmdDelete.Enabled = True
            Me.cmdCancelChanges.Enabled = True
            Me.cmdUpdateChanges.Enabled = True
            Me.txtTemplateContent.Text = getMailContent(mailPath & Me.cmbMailTemplates.SelectedItem & ".txt")
        End If
    End Sub
    ''' <summary>
    ''' Returns the whole file as one string. On a read error it shows the message and returns
    ''' Nothing, which leaves the template box empty when assigned.
    ''' </summary>
    Function getMailContent(ByVal FullPath As String)
        Dim reader As StreamReader
        Dim content As String
        Try
            reader = New StreamReader(FullPath)
            content = reader.ReadToEnd()
            reader.Close()
            Return content
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
        End Try
    End Function

    Private Sub cmdUpdateChanges_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUpdateChanges.Click
        Try
            If Me.cmbMailTemplates.Text <> "" Then
                ' FileMode.Create truncates the file before writing, so the saved file holds
                ' exactly the box's current text.
                Dim fs As New FileStream(mailPath & Me.cmbMailTemplates.SelectedItem & ".txt", System.IO.FileMode.Create, System.IO.FileAccess.Write)
                Dim sw As New StreamWriter(fs)
                sw.Write(Me.txtTemplateContent.Text)
                sw.Close()
                MsgBox("File Successfully Updated.............")
                Me.cmdRename.Enabled = False
                Me.cmdRenameCancel.Enabled = False
                Me.cmdDelete.Enabled = False
                Me.cmdCancelChanges.Enabled = False
                Me.cmdUpdateChanges.Enabled = False
            Else
                MsgBox("Please Select the Template to Edit")
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Me.txtTemplateContent.Text = ""
            loadTemplates()
        End Try
    End Sub

    ''' <summary>
    ''' Works in two steps keyed on the button's caption. The first click swaps the combo box for an
    ''' edit box holding the current name. The second click, captioned "Save", renames the file.
    ''' </summary>
    Private Sub cmdRename_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRename.Click
        If Me.cmbMailTemplates.Text = "" Then
            MsgBox("Please select the template to rename!!!!!!")
            Exit Sub
        End If
        If Me.cmdRename.Text = "Rename" Then
            Me.cmdRename.Text = "Save"
            Me.txtRenameTemplate.Visible = True
            Me.txtRenameTemplate.Text = Me.cmbMailTemplates.Text
            Me.cmbMailTemplates.Visible = False
        Else
            Try
                ' Rename moves the file to the new name. For example, "Offer" becomes "Offer2" and
                ' Mail\Offer.txt becomes Mail\Offer2.txt. If the target already exists, the
                ' exception message is shown.
                Rename(mailPath & "\" & Me.cmbMailTemplates.Text & ".txt", mailPath & "\" & Me.txtRenameTemplate.Text & ".txt")
                loadTemplates()
                ' These lines sit inside Try, so after a failed rename the edit box stays visible.
                ' The Finally block still resets the caption to "Rename".
                Me.txtRenameTemplate.Visible = False
                Me.cmbMailTemplates.Visible = True
                MsgBox("File Successfully Renamed..........")
            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                Me.cmdRename.Text = "Rename"
                Me.cmbMailTemplates.Text = ""
                Me.txtTemplateContent.Text = ""
            End Try
        End If
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            ' The default answer is No, so only an explicit Yes deletes the file.
            Dim answer As Integer = MsgBox("Do you wants to Delete selected file!!!!!!!!!!!!!!!!!!!!", MsgBoxStyle.YesNo, "File Already Exists")
            If answer = vbYes Then
                ' File.Delete does not throw for a file that is already gone, so the success
                ' message appears in that case too.
                File.Delete(mailPath & "\" & Me.cmbMailTemplates.Text & ".txt")
                Me.cmbMailTemplates.Text = ""
                loadTemplates()
                Me.txtTemplateContent.Text = ""
                MsgBox("File Successfully Deleted")
                Me.cmdRename.Enabled = False
                Me.cmdRenameCancel.Enabled = False
                Me.cmdDelete.Enabled = False
                Me.cmdCancelChanges.Enabled = False
                Me.cmdUpdateChanges.Enabled = False
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Abandons a rename in progress. It restores the combo box and caption, clears the selection
    ''' and editor, and disables the edit buttons.
    ''' </summary>
    Private Sub cmdRenameCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRenameCancel.Click
        loadTemplates()
        Me.txtRenameTemplate.Visible = False
        Me.cmbMailTemplates.Visible = True
        Me.cmdRename.Text = "Rename"
        Me.cmbMailTemplates.Text = ""
        Me.txtTemplateContent.Text = ""
        Me.cmdRename.Enabled = False
        Me.cmdRenameCancel.Enabled = False
        Me.cmdDelete.Enabled = False
        Me.cmdCancelChanges.Enabled = False
        Me.cmdUpdateChanges.Enabled = False
    End Sub

    ''' <summary>
    ''' Discards unsaved edits by clearing the editor and reloading the list, without touching the
    ''' file.
    ''' </summary>
    Private Sub cmdCancelChanges_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancelChanges.Click
        Me.txtRenameTemplate.Visible = False
        Me.cmbMailTemplates.Visible = True
        Me.cmdRename.Text = "Rename"
        loadTemplates()
        Me.txtTemplateContent.Text = ""
        Me.cmdRename.Enabled = False
        Me.cmdRenameCancel.Enabled = False
        Me.cmdDelete.Enabled = False
        Me.cmdCancelChanges.Enabled = False
        Me.cmdUpdateChanges.Enabled = False
    End Sub

    ''' <summary>
    ''' Save and Cancel are enabled only while a new template name is typed, which matches the
    ''' empty-name check in cmdSave_Click.
    ''' </summary>
    Private Sub txtNewTemplate_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNewTemplate.TextChanged
        If Me.txtNewTemplate.Text.Length = 0 Then
            Me.cmdSave.Enabled = False
            Me.cmdCancel.Enabled = False
        Else
            Me.cmdSave.Enabled = True
            Me.cmdCancel.Enabled = True
        End If
    End Sub

End Class
