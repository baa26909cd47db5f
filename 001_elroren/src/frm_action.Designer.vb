<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_action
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
        Me.components = New System.ComponentModel.Container
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.ofd = New System.Windows.Forms.OpenFileDialog
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker
        Me.BackgroundWorker2 = New System.ComponentModel.BackgroundWorker
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.chkAll = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.pnlProcess = New System.Windows.Forms.Panel
        Me.pbar = New Progress_Bar_Trial.PercentProgressBar
        Me.txtFromName = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.pnlGridDisplay = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.dgvCSVData = New System.Windows.Forms.DataGridView
        Me.txt_csvpath = New System.Windows.Forms.TextBox
        Me.btn_import = New System.Windows.Forms.Button
        Me.btn_select = New System.Windows.Forms.Button
        Me.txt_documentpath = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbFileNames = New System.Windows.Forms.ComboBox
        Me.lblFrom = New System.Windows.Forms.Label
        Me.txtFrom = New System.Windows.Forms.TextBox
        Me.lblContent = New System.Windows.Forms.Label
        Me.lblSubject = New System.Windows.Forms.Label
        Me.txtMailContent = New System.Windows.Forms.TextBox
        Me.txtSubject = New System.Windows.Forms.TextBox
        Me.lblStatus = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.pnlProcess.SuspendLayout()
        Me.pnlGridDisplay.SuspendLayout()
        CType(Me.dgvCSVData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(521, 323)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(117, 21)
        Me.btnOK.TabIndex = 11
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(644, 323)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(117, 21)
        Me.btnCancel.TabIndex = 12
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'ofd
        '
        Me.ofd.FileName = "OpenFileDialog1"
        '
        'BackgroundWorker1
        '
        Me.BackgroundWorker1.WorkerReportsProgress = True
        Me.BackgroundWorker1.WorkerSupportsCancellation = True
        '
        'BackgroundWorker2
        '
        Me.BackgroundWorker2.WorkerReportsProgress = True
        Me.BackgroundWorker2.WorkerSupportsCancellation = True
        '
        'Timer1
        '
        Me.Timer1.Tag = ""
        '
        'chkAll
        '
        Me.chkAll.AutoSize = True
        Me.chkAll.Location = New System.Drawing.Point(6, 31)
        Me.chkAll.Name = "chkAll"
        Me.chkAll.Size = New System.Drawing.Size(37, 17)
        Me.chkAll.TabIndex = 5
        Me.chkAll.Text = "All"
        Me.chkAll.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.pnlProcess)
        Me.GroupBox1.Controls.Add(Me.txtFromName)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.pnlGridDisplay)
        Me.GroupBox1.Controls.Add(Me.btn_select)
        Me.GroupBox1.Controls.Add(Me.txt_documentpath)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cmbFileNames)
        Me.GroupBox1.Controls.Add(Me.lblFrom)
        Me.GroupBox1.Controls.Add(Me.txtFrom)
        Me.GroupBox1.Controls.Add(Me.lblContent)
        Me.GroupBox1.Controls.Add(Me.lblSubject)
        Me.GroupBox1.Controls.Add(Me.txtMailContent)
        Me.GroupBox1.Controls.Add(Me.txtSubject)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(759, 314)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'pnlProcess
        '
        Me.pnlProcess.BackColor = System.Drawing.Color.Transparent
        Me.pnlProcess.BackgroundImage = Global.elroren.My.Resources.Resources.sbar
        Me.pnlProcess.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlProcess.Controls.Add(Me.pbar)
        Me.pnlProcess.Location = New System.Drawing.Point(225, 89)
        Me.pnlProcess.Name = "pnlProcess"
        Me.pnlProcess.Size = New System.Drawing.Size(343, 69)
        Me.pnlProcess.TabIndex = 32
        Me.pnlProcess.Visible = False
        '
        'pbar
        '
        Me.pbar.BackColor = System.Drawing.Color.White
        Me.pbar.Location = New System.Drawing.Point(41, 15)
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
        'txtFromName
        '
        Me.txtFromName.Location = New System.Drawing.Point(151, 63)
        Me.txtFromName.Name = "txtFromName"
        Me.txtFromName.Size = New System.Drawing.Size(253, 20)
        Me.txtFromName.TabIndex = 6
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(18, 66)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(86, 13)
        Me.Label3.TabIndex = 31
        Me.Label3.Text = "From (Name) :"
        '
        'pnlGridDisplay
        '
        Me.pnlGridDisplay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlGridDisplay.Controls.Add(Me.Label2)
        Me.pnlGridDisplay.Controls.Add(Me.dgvCSVData)
        Me.pnlGridDisplay.Controls.Add(Me.txt_csvpath)
        Me.pnlGridDisplay.Controls.Add(Me.btn_import)
        Me.pnlGridDisplay.Controls.Add(Me.chkAll)
        Me.pnlGridDisplay.Location = New System.Drawing.Point(442, 9)
        Me.pnlGridDisplay.Name = "pnlGridDisplay"
        Me.pnlGridDisplay.Size = New System.Drawing.Size(313, 299)
        Me.pnlGridDisplay.TabIndex = 28
        Me.pnlGridDisplay.Visible = False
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
        Me.txt_csvpath.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.txt_csvpath.Location = New System.Drawing.Point(79, 6)
        Me.txt_csvpath.Name = "txt_csvpath"
        Me.txt_csvpath.ReadOnly = True
        Me.txt_csvpath.Size = New System.Drawing.Size(147, 20)
        Me.txt_csvpath.TabIndex = 3
        '
        'btn_import
        '
        Me.btn_import.Location = New System.Drawing.Point(232, 3)
        Me.btn_import.Name = "btn_import"
        Me.btn_import.Size = New System.Drawing.Size(75, 23)
        Me.btn_import.TabIndex = 4
        Me.btn_import.Text = "Import"
        Me.btn_import.UseVisualStyleBackColor = True
        '
        'btn_select
        '
        Me.btn_select.Location = New System.Drawing.Point(304, 13)
        Me.btn_select.Name = "btn_select"
        Me.btn_select.Size = New System.Drawing.Size(100, 23)
        Me.btn_select.TabIndex = 2
        Me.btn_select.Text = "Select"
        Me.btn_select.UseVisualStyleBackColor = True
        '
        'txt_documentpath
        '
        Me.txt_documentpath.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.txt_documentpath.Location = New System.Drawing.Point(151, 15)
        Me.txt_documentpath.Name = "txt_documentpath"
        Me.txt_documentpath.ReadOnly = True
        Me.txt_documentpath.Size = New System.Drawing.Size(147, 20)
        Me.txt_documentpath.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(18, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(108, 13)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "Select documents"
        '
        'cmbFileNames
        '
        Me.cmbFileNames.FormattingEnabled = True
        Me.cmbFileNames.Location = New System.Drawing.Point(151, 152)
        Me.cmbFileNames.Name = "cmbFileNames"
        Me.cmbFileNames.Size = New System.Drawing.Size(253, 21)
        Me.cmbFileNames.TabIndex = 9
        '
        'lblFrom
        '
        Me.lblFrom.AutoSize = True
        Me.lblFrom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFrom.Location = New System.Drawing.Point(18, 98)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.Size = New System.Drawing.Size(126, 13)
        Me.lblFrom.TabIndex = 17
        Me.lblFrom.Text = "From (Mail Address) :"
        '
        'txtFrom
        '
        Me.txtFrom.Location = New System.Drawing.Point(151, 95)
        Me.txtFrom.Name = "txtFrom"
        Me.txtFrom.Size = New System.Drawing.Size(253, 20)
        Me.txtFrom.TabIndex = 7
        '
        'lblContent
        '
        Me.lblContent.AutoSize = True
        Me.lblContent.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblContent.Location = New System.Drawing.Point(18, 157)
        Me.lblContent.Name = "lblContent"
        Me.lblContent.Size = New System.Drawing.Size(131, 13)
        Me.lblContent.TabIndex = 14
        Me.lblContent.Text = "Mail Body Content :"
        '
        'lblSubject
        '
        Me.lblSubject.AutoSize = True
        Me.lblSubject.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubject.Location = New System.Drawing.Point(18, 129)
        Me.lblSubject.Name = "lblSubject"
        Me.lblSubject.Size = New System.Drawing.Size(64, 13)
        Me.lblSubject.TabIndex = 13
        Me.lblSubject.Text = "Subject :"
        '
        'txtMailContent
        '
        Me.txtMailContent.Location = New System.Drawing.Point(151, 180)
        Me.txtMailContent.Multiline = True
        Me.txtMailContent.Name = "txtMailContent"
        Me.txtMailContent.Size = New System.Drawing.Size(253, 127)
        Me.txtMailContent.TabIndex = 10
        '
        'txtSubject
        '
        Me.txtSubject.Location = New System.Drawing.Point(151, 126)
        Me.txtSubject.Name = "txtSubject"
        Me.txtSubject.Size = New System.Drawing.Size(253, 20)
        Me.txtSubject.TabIndex = 8
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Location = New System.Drawing.Point(14, 327)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(0, 13)
        Me.lblStatus.TabIndex = 13
        '
        'frm_action
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(249, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(189, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(784, 354)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_action"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.pnlProcess.ResumeLayout(False)
        Me.pnlGridDisplay.ResumeLayout(False)
        Me.pnlGridDisplay.PerformLayout()
        CType(Me.dgvCSVData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents ofd As System.Windows.Forms.OpenFileDialog
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Protected WithEvents BackgroundWorker2 As System.ComponentModel.BackgroundWorker
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents chkAll As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbFileNames As System.Windows.Forms.ComboBox
    Friend WithEvents lblFrom As System.Windows.Forms.Label
    Friend WithEvents txtFrom As System.Windows.Forms.TextBox
    Friend WithEvents lblContent As System.Windows.Forms.Label
    Friend WithEvents lblSubject As System.Windows.Forms.Label
    Friend WithEvents txtMailContent As System.Windows.Forms.TextBox
    Friend WithEvents txtSubject As System.Windows.Forms.TextBox
    Friend WithEvents btn_import As System.Windows.Forms.Button
    Friend WithEvents txt_csvpath As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btn_select As System.Windows.Forms.Button
    Friend WithEvents txt_documentpath As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dgvCSVData As System.Windows.Forms.DataGridView
    Friend WithEvents pnlGridDisplay As System.Windows.Forms.Panel
    Friend WithEvents txtFromName As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents pnlProcess As System.Windows.Forms.Panel
    Friend WithEvents pbar As Progress_Bar_Trial.PercentProgressBar
End Class
