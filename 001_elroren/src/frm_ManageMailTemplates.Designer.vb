<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_ManageMailTemplates
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtNewTemplate = New System.Windows.Forms.TextBox
        Me.cmdSave = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbMailTemplates = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.grpAddTemplate = New System.Windows.Forms.GroupBox
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.grpEditTemplate = New System.Windows.Forms.GroupBox
        Me.cmdRenameCancel = New System.Windows.Forms.Button
        Me.txtRenameTemplate = New System.Windows.Forms.TextBox
        Me.cmdRename = New System.Windows.Forms.Button
        Me.cmdDelete = New System.Windows.Forms.Button
        Me.cmdCancelChanges = New System.Windows.Forms.Button
        Me.cmdUpdateChanges = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtTemplateContent = New System.Windows.Forms.TextBox
        Me.grpAddTemplate.SuspendLayout()
        Me.grpEditTemplate.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtNewTemplate
        '
        Me.txtNewTemplate.Location = New System.Drawing.Point(177, 42)
        Me.txtNewTemplate.MaxLength = 50
        Me.txtNewTemplate.Name = "txtNewTemplate"
        Me.txtNewTemplate.Size = New System.Drawing.Size(275, 20)
        Me.txtNewTemplate.TabIndex = 0
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(322, 79)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(62, 23)
        Me.cmdSave.TabIndex = 1
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(49, 44)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(103, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Template Name :"
        '
        'cmbMailTemplates
        '
        Me.cmbMailTemplates.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMailTemplates.FormattingEnabled = True
        Me.cmbMailTemplates.Location = New System.Drawing.Point(177, 45)
        Me.cmbMailTemplates.Name = "cmbMailTemplates"
        Me.cmbMailTemplates.Size = New System.Drawing.Size(275, 21)
        Me.cmbMailTemplates.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label2.Location = New System.Drawing.Point(49, 49)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(103, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Select Template:"
        '
        'grpAddTemplate
        '
        Me.grpAddTemplate.Controls.Add(Me.cmdCancel)
        Me.grpAddTemplate.Controls.Add(Me.cmdSave)
        Me.grpAddTemplate.Controls.Add(Me.txtNewTemplate)
        Me.grpAddTemplate.Controls.Add(Me.Label1)
        Me.grpAddTemplate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.grpAddTemplate.Location = New System.Drawing.Point(23, 22)
        Me.grpAddTemplate.Name = "grpAddTemplate"
        Me.grpAddTemplate.Size = New System.Drawing.Size(556, 132)
        Me.grpAddTemplate.TabIndex = 5
        Me.grpAddTemplate.TabStop = False
        Me.grpAddTemplate.Text = "Add New Template"
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(390, 79)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(62, 23)
        Me.cmdCancel.TabIndex = 4
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'grpEditTemplate
        '
        Me.grpEditTemplate.Controls.Add(Me.cmdRenameCancel)
        Me.grpEditTemplate.Controls.Add(Me.cmbMailTemplates)
        Me.grpEditTemplate.Controls.Add(Me.txtRenameTemplate)
        Me.grpEditTemplate.Controls.Add(Me.cmdRename)
        Me.grpEditTemplate.Controls.Add(Me.cmdDelete)
        Me.grpEditTemplate.Controls.Add(Me.cmdCancelChanges)
        Me.grpEditTemplate.Controls.Add(Me.cmdUpdateChanges)
        Me.grpEditTemplate.Controls.Add(Me.Label4)
        Me.grpEditTemplate.Controls.Add(Me.txtTemplateContent)
        Me.grpEditTemplate.Controls.Add(Me.Label2)
        Me.grpEditTemplate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.grpEditTemplate.Location = New System.Drawing.Point(23, 162)
        Me.grpEditTemplate.Name = "grpEditTemplate"
        Me.grpEditTemplate.Size = New System.Drawing.Size(556, 444)
        Me.grpEditTemplate.TabIndex = 6
        Me.grpEditTemplate.TabStop = False
        Me.grpEditTemplate.Text = "Edit Template"
        '
        'cmdRenameCancel
        '
        Me.cmdRenameCancel.Enabled = False
        Me.cmdRenameCancel.Location = New System.Drawing.Point(258, 80)
        Me.cmdRenameCancel.Name = "cmdRenameCancel"
        Me.cmdRenameCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdRenameCancel.TabIndex = 12
        Me.cmdRenameCancel.Text = "Cancel"
        Me.cmdRenameCancel.UseVisualStyleBackColor = True
        '
        'txtRenameTemplate
        '
        Me.txtRenameTemplate.Location = New System.Drawing.Point(177, 46)
        Me.txtRenameTemplate.Name = "txtRenameTemplate"
        Me.txtRenameTemplate.Size = New System.Drawing.Size(194, 20)
        Me.txtRenameTemplate.TabIndex = 11
        Me.txtRenameTemplate.Visible = False
        '
        'cmdRename
        '
        Me.cmdRename.Enabled = False
        Me.cmdRename.Location = New System.Drawing.Point(177, 79)
        Me.cmdRename.Name = "cmdRename"
        Me.cmdRename.Size = New System.Drawing.Size(75, 23)
        Me.cmdRename.TabIndex = 10
        Me.cmdRename.Text = "Rename"
        Me.cmdRename.UseVisualStyleBackColor = True
        '
        'cmdDelete
        '
        Me.cmdDelete.Enabled = False
        Me.cmdDelete.Location = New System.Drawing.Point(339, 80)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(113, 23)
        Me.cmdDelete.TabIndex = 9
        Me.cmdDelete.Text = "Delete Template"
        Me.cmdDelete.UseVisualStyleBackColor = True
        '
        'cmdCancelChanges
        '
        Me.cmdCancelChanges.Location = New System.Drawing.Point(390, 395)
        Me.cmdCancelChanges.Name = "cmdCancelChanges"
        Me.cmdCancelChanges.Size = New System.Drawing.Size(62, 23)
        Me.cmdCancelChanges.TabIndex = 8
        Me.cmdCancelChanges.Text = "Cancel"
        Me.cmdCancelChanges.UseVisualStyleBackColor = True
        '
        'cmdUpdateChanges
        '
        Me.cmdUpdateChanges.Location = New System.Drawing.Point(322, 395)
        Me.cmdUpdateChanges.Name = "cmdUpdateChanges"
        Me.cmdUpdateChanges.Size = New System.Drawing.Size(62, 23)
        Me.cmdUpdateChanges.TabIndex = 7
        Me.cmdUpdateChanges.Text = "Save"
        Me.cmdUpdateChanges.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label4.Location = New System.Drawing.Point(49, 122)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(59, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Content :"
        '
        'txtTemplateContent
        '
        Me.txtTemplateContent.Location = New System.Drawing.Point(177, 122)
        Me.txtTemplateContent.Multiline = True
        Me.txtTemplateContent.Name = "txtTemplateContent"
        Me.txtTemplateContent.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtTemplateContent.Size = New System.Drawing.Size(275, 254)
        Me.txtTemplateContent.TabIndex = 5
        Me.txtTemplateContent.WordWrap = False
        '
        'frm_ManageMailTemplates
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(249, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(189, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(606, 629)
        Me.Controls.Add(Me.grpAddTemplate)
        Me.Controls.Add(Me.grpEditTemplate)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_ManageMailTemplates"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Manage Mail Templates"
        Me.grpAddTemplate.ResumeLayout(False)
        Me.grpAddTemplate.PerformLayout()
        Me.grpEditTemplate.ResumeLayout(False)
        Me.grpEditTemplate.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtNewTemplate As System.Windows.Forms.TextBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbMailTemplates As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents grpAddTemplate As System.Windows.Forms.GroupBox
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents grpEditTemplate As System.Windows.Forms.GroupBox
    Friend WithEvents cmdCancelChanges As System.Windows.Forms.Button
    Friend WithEvents cmdUpdateChanges As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtTemplateContent As System.Windows.Forms.TextBox
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents cmdRename As System.Windows.Forms.Button
    Friend WithEvents txtRenameTemplate As System.Windows.Forms.TextBox
    Friend WithEvents cmdRenameCancel As System.Windows.Forms.Button
End Class
