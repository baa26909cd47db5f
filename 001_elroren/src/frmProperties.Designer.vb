<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProperties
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
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnResetToDefault = New System.Windows.Forms.Button
        Me.btnSaveProperties = New System.Windows.Forms.Button
        Me.chboxSetToDefaultSettings = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmbSkin = New System.Windows.Forms.ComboBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.tbTable2 = New System.Windows.Forms.TextBox
        Me.tbTextArea2 = New System.Windows.Forms.TextBox
        Me.cmbPage = New System.Windows.Forms.ComboBox
        Me.tbFooterHeight = New System.Windows.Forms.TextBox
        Me.tbHeaderHeight = New System.Windows.Forms.TextBox
        Me.tbTextArea1 = New System.Windows.Forms.TextBox
        Me.tbTable1 = New System.Windows.Forms.TextBox
        Me.tbLogs = New System.Windows.Forms.TextBox
        Me.cmbDateTime = New System.Windows.Forms.ComboBox
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(206, 287)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 3
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnResetToDefault
        '
        Me.btnResetToDefault.Location = New System.Drawing.Point(125, 287)
        Me.btnResetToDefault.Name = "btnResetToDefault"
        Me.btnResetToDefault.Size = New System.Drawing.Size(75, 23)
        Me.btnResetToDefault.TabIndex = 2
        Me.btnResetToDefault.Text = "Reset"
        Me.btnResetToDefault.UseVisualStyleBackColor = True
        '
        'btnSaveProperties
        '
        Me.btnSaveProperties.Location = New System.Drawing.Point(44, 287)
        Me.btnSaveProperties.Name = "btnSaveProperties"
        Me.btnSaveProperties.Size = New System.Drawing.Size(75, 23)
        Me.btnSaveProperties.TabIndex = 1
        Me.btnSaveProperties.Text = "Save"
        Me.btnSaveProperties.UseVisualStyleBackColor = True
        '
        'chboxSetToDefaultSettings
        '
        Me.chboxSetToDefaultSettings.AutoSize = True
        Me.chboxSetToDefaultSettings.Location = New System.Drawing.Point(15, 255)
        Me.chboxSetToDefaultSettings.Name = "chboxSetToDefaultSettings"
        Me.chboxSetToDefaultSettings.Size = New System.Drawing.Size(132, 17)
        Me.chboxSetToDefaultSettings.TabIndex = 12
        Me.chboxSetToDefaultSettings.Text = "Set to Default Settings"
        Me.chboxSetToDefaultSettings.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(58, 13)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Date/Time"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 52)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(28, 13)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "Skin"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 76)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(30, 13)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "Logs"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 104)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(32, 13)
        Me.Label4.TabIndex = 19
        Me.Label4.Text = "Page"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 133)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(34, 13)
        Me.Label5.TabIndex = 18
        Me.Label5.Text = "Table"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 160)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(53, 13)
        Me.Label6.TabIndex = 17
        Me.Label6.Text = "Text Area"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 186)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(76, 13)
        Me.Label7.TabIndex = 22
        Me.Label7.Text = "Header Height"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 213)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(71, 13)
        Me.Label8.TabIndex = 21
        Me.Label8.Text = "Footer Height"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmbSkin)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.tbTable2)
        Me.GroupBox1.Controls.Add(Me.tbTextArea2)
        Me.GroupBox1.Controls.Add(Me.cmbPage)
        Me.GroupBox1.Controls.Add(Me.tbFooterHeight)
        Me.GroupBox1.Controls.Add(Me.tbHeaderHeight)
        Me.GroupBox1.Controls.Add(Me.tbTextArea1)
        Me.GroupBox1.Controls.Add(Me.tbTable1)
        Me.GroupBox1.Controls.Add(Me.tbLogs)
        Me.GroupBox1.Controls.Add(Me.cmbDateTime)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(304, 245)
        Me.GroupBox1.TabIndex = 23
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Properties"
        '
        'cmbSkin
        '
        Me.cmbSkin.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSkin.FormattingEnabled = True
        Me.cmbSkin.Location = New System.Drawing.Point(104, 48)
        Me.cmbSkin.Name = "cmbSkin"
        Me.cmbSkin.Size = New System.Drawing.Size(121, 21)
        Me.cmbSkin.TabIndex = 37
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(142, 161)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(12, 13)
        Me.Label10.TabIndex = 35
        Me.Label10.Text = "x"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(128, 134)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(12, 13)
        Me.Label9.TabIndex = 34
        Me.Label9.Text = "x"
        '
        'tbTable2
        '
        Me.tbTable2.Location = New System.Drawing.Point(141, 131)
        Me.tbTable2.Name = "tbTable2"
        Me.tbTable2.Size = New System.Drawing.Size(24, 20)
        Me.tbTable2.TabIndex = 33
        '
        'tbTextArea2
        '
        Me.tbTextArea2.Location = New System.Drawing.Point(156, 158)
        Me.tbTextArea2.Name = "tbTextArea2"
        Me.tbTextArea2.Size = New System.Drawing.Size(37, 20)
        Me.tbTextArea2.TabIndex = 32
        '
        'cmbPage
        '
        Me.cmbPage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPage.FormattingEnabled = True
        Me.cmbPage.Location = New System.Drawing.Point(104, 101)
        Me.cmbPage.Name = "cmbPage"
        Me.cmbPage.Size = New System.Drawing.Size(121, 21)
        Me.cmbPage.TabIndex = 31
        '
        'tbFooterHeight
        '
        Me.tbFooterHeight.Location = New System.Drawing.Point(104, 212)
        Me.tbFooterHeight.Name = "tbFooterHeight"
        Me.tbFooterHeight.Size = New System.Drawing.Size(64, 20)
        Me.tbFooterHeight.TabIndex = 30
        '
        'tbHeaderHeight
        '
        Me.tbHeaderHeight.Location = New System.Drawing.Point(104, 186)
        Me.tbHeaderHeight.Name = "tbHeaderHeight"
        Me.tbHeaderHeight.Size = New System.Drawing.Size(64, 20)
        Me.tbHeaderHeight.TabIndex = 29
        '
        'tbTextArea1
        '
        Me.tbTextArea1.Location = New System.Drawing.Point(104, 158)
        Me.tbTextArea1.Name = "tbTextArea1"
        Me.tbTextArea1.Size = New System.Drawing.Size(37, 20)
        Me.tbTextArea1.TabIndex = 28
        '
        'tbTable1
        '
        Me.tbTable1.Location = New System.Drawing.Point(104, 131)
        Me.tbTable1.Name = "tbTable1"
        Me.tbTable1.Size = New System.Drawing.Size(24, 20)
        Me.tbTable1.TabIndex = 27
        '
        'tbLogs
        '
        Me.tbLogs.Location = New System.Drawing.Point(104, 76)
        Me.tbLogs.Name = "tbLogs"
        Me.tbLogs.Size = New System.Drawing.Size(64, 20)
        Me.tbLogs.TabIndex = 25
        '
        'cmbDateTime
        '
        Me.cmbDateTime.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDateTime.FormattingEnabled = True
        Me.cmbDateTime.Location = New System.Drawing.Point(104, 20)
        Me.cmbDateTime.Name = "cmbDateTime"
        Me.cmbDateTime.Size = New System.Drawing.Size(121, 21)
        Me.cmbDateTime.TabIndex = 23
        '
        'frmProperties
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(249, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(189, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(337, 325)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.chboxSetToDefaultSettings)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnResetToDefault)
        Me.Controls.Add(Me.btnSaveProperties)
        Me.MaximizeBox = False
        Me.Name = "frmProperties"
        Me.Text = "ELROREN Properties"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnResetToDefault As System.Windows.Forms.Button
    Friend WithEvents btnSaveProperties As System.Windows.Forms.Button
    Friend WithEvents chboxSetToDefaultSettings As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbDateTime As System.Windows.Forms.ComboBox
    Friend WithEvents cmbPage As System.Windows.Forms.ComboBox
    Friend WithEvents tbFooterHeight As System.Windows.Forms.TextBox
    Friend WithEvents tbHeaderHeight As System.Windows.Forms.TextBox
    Friend WithEvents tbTextArea1 As System.Windows.Forms.TextBox
    Friend WithEvents tbTable1 As System.Windows.Forms.TextBox
    Friend WithEvents tbLogs As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents tbTable2 As System.Windows.Forms.TextBox
    Friend WithEvents tbTextArea2 As System.Windows.Forms.TextBox
    Friend WithEvents cmbSkin As System.Windows.Forms.ComboBox
End Class
