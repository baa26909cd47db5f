<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_mdides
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_mdides))
        Me.MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.HelpMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.GeneratePDFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MailToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SendMailsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CreateEditMailTemplateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContentsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CreateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PropertiesToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MailSendingReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CoverPageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BeforeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AfterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutUsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InsertToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblTextBox = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblImage = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblTable = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblHeader = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblFooter = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblDate = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.FolderBrowser = New System.Windows.Forms.FolderBrowserDialog()
        Me.MenuStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip
        '
        Me.MenuStrip.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.MenuStrip.BackColor = System.Drawing.Color.Yellow
        Me.MenuStrip.BackgroundImage = CType(resources.GetObject("MenuStrip.BackgroundImage"), System.Drawing.Image)
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpMenu, Me.ReportToolStripMenuItem, Me.FileMenu, Me.HelpToolStripMenuItem, Me.InsertToolStripMenuItem, Me.ExitToolStripMenuItem1})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(1030, 28)
        Me.MenuStrip.TabIndex = 5
        Me.MenuStrip.Text = "MenuStrip"
        '
        'HelpMenu
        '
        Me.HelpMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GeneratePDFToolStripMenuItem, Me.PrintToolStripMenuItem1, Me.MailToolStripMenuItem1, Me.ContentsToolStripMenuItem, Me.PropertiesToolStripMenuItem1})
        Me.HelpMenu.Image = CType(resources.GetObject("HelpMenu.Image"), System.Drawing.Image)
        Me.HelpMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.HelpMenu.Name = "HelpMenu"
        Me.HelpMenu.Padding = New System.Windows.Forms.Padding(0)
        Me.HelpMenu.Size = New System.Drawing.Size(50, 24)
        '
        'GeneratePDFToolStripMenuItem
        '
        Me.GeneratePDFToolStripMenuItem.BackColor = System.Drawing.Color.LemonChiffon
        Me.GeneratePDFToolStripMenuItem.Enabled = False
        Me.GeneratePDFToolStripMenuItem.Name = "GeneratePDFToolStripMenuItem"
        Me.GeneratePDFToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.GeneratePDFToolStripMenuItem.Text = "&GeneratePDF"
        '
        'PrintToolStripMenuItem1
        '
        Me.PrintToolStripMenuItem1.BackColor = System.Drawing.Color.LemonChiffon
        Me.PrintToolStripMenuItem1.Name = "PrintToolStripMenuItem1"
        Me.PrintToolStripMenuItem1.Size = New System.Drawing.Size(149, 22)
        Me.PrintToolStripMenuItem1.Text = "&Print"
        '
        'MailToolStripMenuItem1
        '
        Me.MailToolStripMenuItem1.BackColor = System.Drawing.Color.LemonChiffon
        Me.MailToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SendMailsToolStripMenuItem, Me.CreateEditMailTemplateToolStripMenuItem})
        Me.MailToolStripMenuItem1.Name = "MailToolStripMenuItem1"
        Me.MailToolStripMenuItem1.Size = New System.Drawing.Size(149, 22)
        Me.MailToolStripMenuItem1.Text = "&Mail"
        '
        'SendMailsToolStripMenuItem
        '
        Me.SendMailsToolStripMenuItem.BackColor = System.Drawing.Color.LemonChiffon
        Me.SendMailsToolStripMenuItem.Name = "SendMailsToolStripMenuItem"
        Me.SendMailsToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.SendMailsToolStripMenuItem.Text = "Send Mails"
        '
        'CreateEditMailTemplateToolStripMenuItem
        '
        Me.CreateEditMailTemplateToolStripMenuItem.BackColor = System.Drawing.Color.LemonChiffon
        Me.CreateEditMailTemplateToolStripMenuItem.Name = "CreateEditMailTemplateToolStripMenuItem"
        Me.CreateEditMailTemplateToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.CreateEditMailTemplateToolStripMenuItem.Text = "Create/Edit Mail Template"
        '
        'ContentsToolStripMenuItem
        '
        Me.ContentsToolStripMenuItem.BackColor = System.Drawing.Color.LemonChiffon
        Me.ContentsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CreateToolStripMenuItem, Me.OpenToolStripMenuItem1})
        Me.ContentsToolStripMenuItem.Name = "ContentsToolStripMenuItem"
        Me.ContentsToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F1), System.Windows.Forms.Keys)
        Me.ContentsToolStripMenuItem.ShowShortcutKeys = False
        Me.ContentsToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.ContentsToolStripMenuItem.Text = "&CSV Data"
        '
        'CreateToolStripMenuItem
        '
        Me.CreateToolStripMenuItem.BackColor = System.Drawing.Color.LemonChiffon
        Me.CreateToolStripMenuItem.Name = "CreateToolStripMenuItem"
        Me.CreateToolStripMenuItem.Size = New System.Drawing.Size(118, 22)
        Me.CreateToolStripMenuItem.Text = "&Create"
        '
        'OpenToolStripMenuItem1
        '
        Me.OpenToolStripMenuItem1.BackColor = System.Drawing.Color.LemonChiffon
        Me.OpenToolStripMenuItem1.Name = "OpenToolStripMenuItem1"
        Me.OpenToolStripMenuItem1.Size = New System.Drawing.Size(118, 22)
        Me.OpenToolStripMenuItem1.Text = "&Open"
        '
        'PropertiesToolStripMenuItem1
        '
        Me.PropertiesToolStripMenuItem1.BackColor = System.Drawing.Color.LemonChiffon
        Me.PropertiesToolStripMenuItem1.Name = "PropertiesToolStripMenuItem1"
        Me.PropertiesToolStripMenuItem1.Size = New System.Drawing.Size(149, 22)
        Me.PropertiesToolStripMenuItem1.Text = "&Properties"
        Me.PropertiesToolStripMenuItem1.Visible = False
        '
        'ReportToolStripMenuItem
        '
        Me.ReportToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileReportToolStripMenuItem, Me.MailSendingReportToolStripMenuItem})
        Me.ReportToolStripMenuItem.Image = My.Resources.Resources.elroren_gui_finaloo_41
        Me.ReportToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ReportToolStripMenuItem.Name = "ReportToolStripMenuItem"
        Me.ReportToolStripMenuItem.Size = New System.Drawing.Size(67, 24)
        '
        'FileReportToolStripMenuItem
        '
        Me.FileReportToolStripMenuItem.BackColor = System.Drawing.Color.LemonChiffon
        Me.FileReportToolStripMenuItem.Name = "FileReportToolStripMenuItem"
        Me.FileReportToolStripMenuItem.Size = New System.Drawing.Size(193, 22)
        Me.FileReportToolStripMenuItem.Text = "File Generation Report"
        '
        'MailSendingReportToolStripMenuItem
        '
        Me.MailSendingReportToolStripMenuItem.BackColor = System.Drawing.Color.LemonChiffon
        Me.MailSendingReportToolStripMenuItem.Name = "MailSendingReportToolStripMenuItem"
        Me.MailSendingReportToolStripMenuItem.Size = New System.Drawing.Size(193, 22)
        Me.MailSendingReportToolStripMenuItem.Text = "Mail Sending Report"
        '
        'FileMenu
        '
        Me.FileMenu.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.FileMenu.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.FileMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenToolStripMenuItem, Me.NewToolStripMenuItem, Me.SaveToolStripMenuItem, Me.SaveAsToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.FileMenu.Enabled = False
        Me.FileMenu.Image = CType(resources.GetObject("FileMenu.Image"), System.Drawing.Image)
        Me.FileMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.FileMenu.ImageTransparentColor = System.Drawing.SystemColors.ActiveBorder
        Me.FileMenu.Name = "FileMenu"
        Me.FileMenu.Padding = New System.Windows.Forms.Padding(0)
        Me.FileMenu.Size = New System.Drawing.Size(76, 24)
        Me.FileMenu.Visible = False
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.BackColor = System.Drawing.Color.LemonChiffon
        Me.OpenToolStripMenuItem.Image = CType(resources.GetObject("OpenToolStripMenuItem.Image"), System.Drawing.Image)
        Me.OpenToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.OpenToolStripMenuItem.ShowShortcutKeys = False
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
        Me.OpenToolStripMenuItem.Text = "&Open"
        Me.OpenToolStripMenuItem.Visible = False
        '
        'NewToolStripMenuItem
        '
        Me.NewToolStripMenuItem.BackColor = System.Drawing.Color.LemonChiffon
        Me.NewToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CoverPageToolStripMenuItem, Me.BeforeToolStripMenuItem, Me.AfterToolStripMenuItem, Me.DeleteToolStripMenuItem})
        Me.NewToolStripMenuItem.Image = CType(resources.GetObject("NewToolStripMenuItem.Image"), System.Drawing.Image)
        Me.NewToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.NewToolStripMenuItem.Name = "NewToolStripMenuItem"
        Me.NewToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.NewToolStripMenuItem.ShowShortcutKeys = False
        Me.NewToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
        Me.NewToolStripMenuItem.Text = "&Designer"
        Me.NewToolStripMenuItem.Visible = False
        '
        'CoverPageToolStripMenuItem
        '
        Me.CoverPageToolStripMenuItem.BackColor = System.Drawing.Color.LemonChiffon
        Me.CoverPageToolStripMenuItem.Name = "CoverPageToolStripMenuItem"
        Me.CoverPageToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        Me.CoverPageToolStripMenuItem.Text = "Cover Page"
        '
        'BeforeToolStripMenuItem
        '
        Me.BeforeToolStripMenuItem.BackColor = System.Drawing.Color.LemonChiffon
        Me.BeforeToolStripMenuItem.Name = "BeforeToolStripMenuItem"
        Me.BeforeToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        Me.BeforeToolStripMenuItem.Text = "Before"
        '
        'AfterToolStripMenuItem
        '
        Me.AfterToolStripMenuItem.BackColor = System.Drawing.Color.LemonChiffon
        Me.AfterToolStripMenuItem.Name = "AfterToolStripMenuItem"
        Me.AfterToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        Me.AfterToolStripMenuItem.Text = "After"
        '
        'DeleteToolStripMenuItem
        '
        Me.DeleteToolStripMenuItem.BackColor = System.Drawing.Color.LemonChiffon
        Me.DeleteToolStripMenuItem.Name = "DeleteToolStripMenuItem"
        Me.DeleteToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        Me.DeleteToolStripMenuItem.Text = "Delete"
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.BackColor = System.Drawing.Color.LemonChiffon
        Me.SaveToolStripMenuItem.Image = CType(resources.GetObject("SaveToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SaveToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.SaveToolStripMenuItem.ShowShortcutKeys = False
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
        Me.SaveToolStripMenuItem.Text = "&Save"
        Me.SaveToolStripMenuItem.Visible = False
        '
        'SaveAsToolStripMenuItem
        '
        Me.SaveAsToolStripMenuItem.BackColor = System.Drawing.Color.LemonChiffon
        Me.SaveAsToolStripMenuItem.Name = "SaveAsToolStripMenuItem"
        Me.SaveAsToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
        Me.SaveAsToolStripMenuItem.Text = "Save &As"
        Me.SaveAsToolStripMenuItem.Visible = False
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.BackColor = System.Drawing.Color.LemonChiffon
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
        Me.ExitToolStripMenuItem.Text = "E&xit"
        Me.ExitToolStripMenuItem.Visible = False
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutUsToolStripMenuItem})
        Me.HelpToolStripMenuItem.Image = CType(resources.GetObject("HelpToolStripMenuItem.Image"), System.Drawing.Image)
        Me.HelpToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Padding = New System.Windows.Forms.Padding(0)
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(76, 24)
        '
        'AboutUsToolStripMenuItem
        '
        Me.AboutUsToolStripMenuItem.BackColor = System.Drawing.Color.LemonChiffon
        Me.AboutUsToolStripMenuItem.Name = "AboutUsToolStripMenuItem"
        Me.AboutUsToolStripMenuItem.Size = New System.Drawing.Size(129, 22)
        Me.AboutUsToolStripMenuItem.Text = "&About Us"
        '
        'InsertToolStripMenuItem
        '
        Me.InsertToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblTextBox, Me.lblImage, Me.lblTable, Me.lblHeader, Me.lblFooter, Me.lblDate})
        Me.InsertToolStripMenuItem.Image = CType(resources.GetObject("InsertToolStripMenuItem.Image"), System.Drawing.Image)
        Me.InsertToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.InsertToolStripMenuItem.Name = "InsertToolStripMenuItem"
        Me.InsertToolStripMenuItem.Padding = New System.Windows.Forms.Padding(0)
        Me.InsertToolStripMenuItem.Size = New System.Drawing.Size(59, 24)
        Me.InsertToolStripMenuItem.Visible = False
        '
        'lblTextBox
        '
        Me.lblTextBox.BackColor = System.Drawing.Color.LemonChiffon
        Me.lblTextBox.Name = "lblTextBox"
        Me.lblTextBox.Size = New System.Drawing.Size(134, 22)
        Me.lblTextBox.Text = "&TextBox"
        '
        'lblImage
        '
        Me.lblImage.BackColor = System.Drawing.Color.LemonChiffon
        Me.lblImage.Name = "lblImage"
        Me.lblImage.Size = New System.Drawing.Size(134, 22)
        Me.lblImage.Text = "&Image"
        '
        'lblTable
        '
        Me.lblTable.BackColor = System.Drawing.Color.LemonChiffon
        Me.lblTable.Name = "lblTable"
        Me.lblTable.Size = New System.Drawing.Size(134, 22)
        Me.lblTable.Text = "&Table"
        '
        'lblHeader
        '
        Me.lblHeader.BackColor = System.Drawing.Color.LemonChiffon
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(134, 22)
        Me.lblHeader.Text = "&Header"
        '
        'lblFooter
        '
        Me.lblFooter.BackColor = System.Drawing.Color.LemonChiffon
        Me.lblFooter.Name = "lblFooter"
        Me.lblFooter.Size = New System.Drawing.Size(134, 22)
        Me.lblFooter.Text = "&Footer"
        '
        'lblDate
        '
        Me.lblDate.BackColor = System.Drawing.Color.LemonChiffon
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(134, 22)
        Me.lblDate.Text = "&Date/Time"
        '
        'ExitToolStripMenuItem1
        '
        Me.ExitToolStripMenuItem1.AutoSize = False
        Me.ExitToolStripMenuItem1.Image = My.Resources.Resources.elroren_gui_finaloo_42
        Me.ExitToolStripMenuItem1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ExitToolStripMenuItem1.Name = "ExitToolStripMenuItem1"
        Me.ExitToolStripMenuItem1.Size = New System.Drawing.Size(46, 24)
        '
        'frm_mdides
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1036, 780)
        Me.Controls.Add(Me.MenuStrip)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip
        Me.Name = "frm_mdides"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ELROREN"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ContentsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveAsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents FolderBrowser As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents CreateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InsertToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblTextBox As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblImage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblTable As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblHeader As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblFooter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblDate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutUsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MailToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GeneratePDFToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PropertiesToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CoverPageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BeforeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AfterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MailSendingReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SendMailsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CreateEditMailTemplateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
