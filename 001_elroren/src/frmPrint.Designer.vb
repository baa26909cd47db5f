<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrint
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
        Me.components = New System.ComponentModel.Container()
        Me.pnlGridDisplay = New System.Windows.Forms.Panel()
        Me.pnlProcess = New System.Windows.Forms.Panel()
        Me.pbar = New Progress_Bar_Trial.PercentProgressBar()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dgvCSVData = New System.Windows.Forms.DataGridView()
        Me.txt_csvpath = New System.Windows.Forms.TextBox()
        Me.btn_import = New System.Windows.Forms.Button()
        Me.chkAll = New System.Windows.Forms.CheckBox()
        Me.btn_select = New System.Windows.Forms.Button()
        Me.txt_documentpath = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ofd = New System.Windows.Forms.OpenFileDialog()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.lblPrinter = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnlGridDisplay.SuspendLayout()
        Me.pnlProcess.SuspendLayout()
        CType(Me.dgvCSVData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlGridDisplay
        '
        Me.pnlGridDisplay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlGridDisplay.Controls.Add(Me.pnlProcess)
        Me.pnlGridDisplay.Controls.Add(Me.Label2)
        Me.pnlGridDisplay.Controls.Add(Me.dgvCSVData)
        Me.pnlGridDisplay.Controls.Add(Me.txt_csvpath)
        Me.pnlGridDisplay.Controls.Add(Me.btn_import)
        Me.pnlGridDisplay.Controls.Add(Me.chkAll)
        Me.pnlGridDisplay.Location = New System.Drawing.Point(23, 76)
        Me.pnlGridDisplay.Name = "pnlGridDisplay"
        Me.pnlGridDisplay.Size = New System.Drawing.Size(313, 299)
        Me.pnlGridDisplay.TabIndex = 29
        Me.pnlGridDisplay.Visible = False
        '
        'pnlProcess
        '
        Me.pnlProcess.BackColor = System.Drawing.Color.Transparent
        Me.pnlProcess.BackgroundImage = My.Resources.Resources.sbar
        Me.pnlProcess.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlProcess.Controls.Add(Me.pbar)
        Me.pnlProcess.Location = New System.Drawing.Point(3, 65)
        Me.pnlProcess.Name = "pnlProcess"
        Me.pnlProcess.Size = New System.Drawing.Size(309, 65)
        Me.pnlProcess.TabIndex = 28
        Me.pnlProcess.Visible = False
        '
        'pbar
        '
        Me.pbar.BackColor = System.Drawing.Color.White
        Me.pbar.Location = New System.Drawing.Point(21, 14)
        Me.pbar.Maximum = 100
        Me.pbar.Minimum = 0
        Me.pbar.Name = "pbar"
        Me.pbar.PercentFontColor = System.Drawing.Color.Red
        Me.pbar.PercentFontName = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        Me.pbar.ProgressBarColor = System.Drawing.Color.Blue
        Me.pbar.Size = New System.Drawing.Size(256, 32)
        Me.pbar.TabIndex = 0
        Me.pbar.Text = "PercentProgressBar1"
        Me.pbar.Value = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(3, 6)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 13)
        Me.Label2.TabIndex = 24
        Me.Label2.Text = "Import CSV"
        '
        'dgvCSVData
        '
        Me.dgvCSVData.AllowUserToAddRows = False
        Me.dgvCSVData.AllowUserToDeleteRows = False
        Me.dgvCSVData.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvCSVData.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(249, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(189, Byte), Integer))
        Me.dgvCSVData.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvCSVData.Location = New System.Drawing.Point(4, 50)
        Me.dgvCSVData.Name = "dgvCSVData"
        Me.dgvCSVData.RowHeadersVisible = False
        Me.dgvCSVData.Size = New System.Drawing.Size(301, 236)
        Me.dgvCSVData.TabIndex = 27
        '
        'txt_csvpath
        '
        Me.txt_csvpath.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.txt_csvpath.Location = New System.Drawing.Point(79, 6)
        Me.txt_csvpath.Name = "txt_csvpath"
        Me.txt_csvpath.ReadOnly = True
        Me.txt_csvpath.Size = New System.Drawing.Size(147, 20)
        Me.txt_csvpath.TabIndex = 25
        '
        'btn_import
        '
        Me.btn_import.Location = New System.Drawing.Point(232, 3)
        Me.btn_import.Name = "btn_import"
        Me.btn_import.Size = New System.Drawing.Size(75, 23)
        Me.btn_import.TabIndex = 26
        Me.btn_import.Text = "Import"
        Me.btn_import.UseVisualStyleBackColor = True
        '
        'chkAll
        '
        Me.chkAll.AutoSize = True
        Me.chkAll.Location = New System.Drawing.Point(6, 31)
        Me.chkAll.Name = "chkAll"
        Me.chkAll.Size = New System.Drawing.Size(37, 17)
        Me.chkAll.TabIndex = 19
        Me.chkAll.Text = "All"
        Me.chkAll.UseVisualStyleBackColor = True
        '
        'btn_select
        '
        Me.btn_select.Location = New System.Drawing.Point(284, 9)
        Me.btn_select.Name = "btn_select"
        Me.btn_select.Size = New System.Drawing.Size(52, 23)
        Me.btn_select.TabIndex = 32
        Me.btn_select.Text = "Select"
        Me.btn_select.UseVisualStyleBackColor = True
        '
        'txt_documentpath
        '
        Me.txt_documentpath.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.txt_documentpath.Location = New System.Drawing.Point(128, 11)
        Me.txt_documentpath.Name = "txt_documentpath"
        Me.txt_documentpath.ReadOnly = True
        Me.txt_documentpath.Size = New System.Drawing.Size(147, 20)
        Me.txt_documentpath.TabIndex = 31
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(20, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(108, 13)
        Me.Label1.TabIndex = 30
        Me.Label1.Text = "Select documents"
        '
        'ofd
        '
        Me.ofd.FileName = "OpenFileDialog1"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(219, 391)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(117, 21)
        Me.btnCancel.TabIndex = 34
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(96, 391)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(117, 21)
        Me.btnOK.TabIndex = 33
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(128, 37)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(208, 21)
        Me.ComboBox1.TabIndex = 35
        Me.ComboBox1.Visible = False
        '
        'lblPrinter
        '
        Me.lblPrinter.AutoSize = True
        Me.lblPrinter.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrinter.Location = New System.Drawing.Point(20, 40)
        Me.lblPrinter.Name = "lblPrinter"
        Me.lblPrinter.Size = New System.Drawing.Size(83, 13)
        Me.lblPrinter.TabIndex = 36
        Me.lblPrinter.Text = "Select printer"
        Me.lblPrinter.Visible = False
        '
        'frmPrint
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(249, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(189, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(365, 423)
        Me.Controls.Add(Me.lblPrinter)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btn_select)
        Me.Controls.Add(Me.txt_documentpath)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.pnlGridDisplay)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPrint"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Print Document"
        Me.pnlGridDisplay.ResumeLayout(False)
        Me.pnlGridDisplay.PerformLayout()
        Me.pnlProcess.ResumeLayout(False)
        CType(Me.dgvCSVData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnlGridDisplay As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dgvCSVData As System.Windows.Forms.DataGridView
    Friend WithEvents txt_csvpath As System.Windows.Forms.TextBox
    Friend WithEvents btn_import As System.Windows.Forms.Button
    Friend WithEvents chkAll As System.Windows.Forms.CheckBox
    Friend WithEvents btn_select As System.Windows.Forms.Button
    Friend WithEvents txt_documentpath As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ofd As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents lblPrinter As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents pnlProcess As System.Windows.Forms.Panel
    Friend WithEvents pbar As Progress_Bar_Trial.PercentProgressBar
End Class
