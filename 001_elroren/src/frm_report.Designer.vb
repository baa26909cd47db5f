<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_report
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
        Me.fbd = New System.Windows.Forms.FolderBrowserDialog
        Me.lbl_for = New System.Windows.Forms.Label
        Me.cmb_year = New System.Windows.Forms.ComboBox
        Me.cmb_month = New System.Windows.Forms.ComboBox
        Me.btn_delete = New System.Windows.Forms.Button
        Me.dgv_report = New System.Windows.Forms.DataGrid
        CType(Me.dgv_report, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lbl_for
        '
        Me.lbl_for.AutoSize = True
        Me.lbl_for.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_for.Location = New System.Drawing.Point(214, 90)
        Me.lbl_for.Name = "lbl_for"
        Me.lbl_for.Size = New System.Drawing.Size(22, 13)
        Me.lbl_for.TabIndex = 8
        Me.lbl_for.Text = "For"
        '
        'cmb_year
        '
        Me.cmb_year.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_year.FormattingEnabled = True
        Me.cmb_year.Location = New System.Drawing.Point(465, 90)
        Me.cmb_year.Name = "cmb_year"
        Me.cmb_year.Size = New System.Drawing.Size(142, 21)
        Me.cmb_year.TabIndex = 9
        '
        'cmb_month
        '
        Me.cmb_month.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_month.FormattingEnabled = True
        Me.cmb_month.Location = New System.Drawing.Point(276, 90)
        Me.cmb_month.Name = "cmb_month"
        Me.cmb_month.Size = New System.Drawing.Size(142, 21)
        Me.cmb_month.TabIndex = 10
        '
        'btn_delete
        '
        Me.btn_delete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_delete.Location = New System.Drawing.Point(650, 90)
        Me.btn_delete.Name = "btn_delete"
        Me.btn_delete.Size = New System.Drawing.Size(75, 23)
        Me.btn_delete.TabIndex = 17
        Me.btn_delete.Text = "Delete"
        Me.btn_delete.UseVisualStyleBackColor = True
        '
        'dgv_report
        '
        Me.dgv_report.AllowSorting = False
        Me.dgv_report.CaptionVisible = False
        Me.dgv_report.DataMember = ""
        Me.dgv_report.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgv_report.Location = New System.Drawing.Point(220, 175)
        Me.dgv_report.Name = "dgv_report"
        Me.dgv_report.PreferredColumnWidth = 160
        Me.dgv_report.ReadOnly = True
        Me.dgv_report.RowHeadersVisible = False
        Me.dgv_report.Size = New System.Drawing.Size(643, 284)
        Me.dgv_report.TabIndex = 18
        '
        'frm_report
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1028, 746)
        Me.Controls.Add(Me.dgv_report)
        Me.Controls.Add(Me.btn_delete)
        Me.Controls.Add(Me.cmb_month)
        Me.Controls.Add(Me.cmb_year)
        Me.Controls.Add(Me.lbl_for)
        Me.Name = "frm_report"
        Me.Text = "Customized Document Generator"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.dgv_report, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents fbd As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents lbl_for As System.Windows.Forms.Label
    Friend WithEvents cmb_year As System.Windows.Forms.ComboBox
    Friend WithEvents cmb_month As System.Windows.Forms.ComboBox
    Friend WithEvents btn_delete As System.Windows.Forms.Button
    Friend WithEvents dgv_report As System.Windows.Forms.DataGrid
End Class
