<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_settings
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
        Me.txt_mailid = New System.Windows.Forms.TextBox
        Me.lbl_mailid = New System.Windows.Forms.Label
        Me.btn_save = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'txt_mailid
        '
        Me.txt_mailid.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_mailid.Location = New System.Drawing.Point(121, 55)
        Me.txt_mailid.Margin = New System.Windows.Forms.Padding(4)
        Me.txt_mailid.Name = "txt_mailid"
        Me.txt_mailid.Size = New System.Drawing.Size(224, 20)
        Me.txt_mailid.TabIndex = 1
        '
        'lbl_mailid
        '
        Me.lbl_mailid.AutoSize = True
        Me.lbl_mailid.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_mailid.Location = New System.Drawing.Point(13, 58)
        Me.lbl_mailid.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_mailid.Name = "lbl_mailid"
        Me.lbl_mailid.Size = New System.Drawing.Size(100, 13)
        Me.lbl_mailid.TabIndex = 3
        Me.lbl_mailid.Text = "Enter your E-mail ID"
        '
        'btn_save
        '
        Me.btn_save.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_save.Location = New System.Drawing.Point(353, 51)
        Me.btn_save.Margin = New System.Windows.Forms.Padding(4)
        Me.btn_save.Name = "btn_save"
        Me.btn_save.Size = New System.Drawing.Size(74, 27)
        Me.btn_save.TabIndex = 4
        Me.btn_save.Text = "Save"
        Me.btn_save.UseVisualStyleBackColor = True
        '
        'frm_settings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(435, 135)
        Me.Controls.Add(Me.btn_save)
        Me.Controls.Add(Me.lbl_mailid)
        Me.Controls.Add(Me.txt_mailid)
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.Name = "frm_settings"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Settings"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txt_mailid As System.Windows.Forms.TextBox
    Friend WithEvents lbl_mailid As System.Windows.Forms.Label
    Friend WithEvents btn_save As System.Windows.Forms.Button

End Class
