Partial Class frmDesigner
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDesigner))
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.pnlFooter1 = New System.Windows.Forms.Panel()
        Me.pnlImage = New System.Windows.Forms.Panel()
        Me.pnlHeadFoot = New System.Windows.Forms.Panel()
        Me.txtImageht = New System.Windows.Forms.TextBox()
        Me.txtImageWd = New System.Windows.Forms.TextBox()
        Me.rdResize = New System.Windows.Forms.RadioButton()
        Me.rdAspect = New System.Windows.Forms.RadioButton()
        Me.rdAuto = New System.Windows.Forms.RadioButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtPageNo = New System.Windows.Forms.TextBox()
        Me.lblPageNo = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblLast = New System.Windows.Forms.Label()
        Me.lblPrevious = New System.Windows.Forms.Label()
        Me.lblNext = New System.Windows.Forms.Label()
        Me.lblFirst = New System.Windows.Forms.Label()
        Me.lst_headers = New System.Windows.Forms.ListBox()
        Me.dgvCsvHeaders = New System.Windows.Forms.DataGridView()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.cmbFileName = New System.Windows.Forms.ComboBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblMapcsv = New System.Windows.Forms.Label()
        Me.lblFooter = New System.Windows.Forms.Label()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.lblHeader = New System.Windows.Forms.Label()
        Me.lblPicture = New System.Windows.Forms.Label()
        Me.lblTable = New System.Windows.Forms.Label()
        Me.lblLine = New System.Windows.Forms.Label()
        Me.lblText = New System.Windows.Forms.Label()
        Me.lblPointer = New System.Windows.Forms.Label()
        Me.pnlText = New System.Windows.Forms.Panel()
        Me.cmbstyle = New System.Windows.Forms.ComboBox()
        Me.cmbsize = New System.Windows.Forms.ComboBox()
        Me.lblSq = New System.Windows.Forms.Label()
        Me.lblAlignRight = New System.Windows.Forms.Label()
        Me.lblNum = New System.Windows.Forms.Label()
        Me.lblBullet = New System.Windows.Forms.Label()
        Me.lblAlignC = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblAlignL = New System.Windows.Forms.Label()
        Me.lblA = New System.Windows.Forms.Label()
        Me.lblA2d = New System.Windows.Forms.Label()
        Me.lblA2 = New System.Windows.Forms.Label()
        Me.lblabc = New System.Windows.Forms.Label()
        Me.lblUnderLine = New System.Windows.Forms.Label()
        Me.lblItalic = New System.Windows.Forms.Label()
        Me.lblBold = New System.Windows.Forms.Label()
        Me.pnlTable = New System.Windows.Forms.Panel()
        Me.cmbTableRow = New System.Windows.Forms.ComboBox()
        Me.cmbTablecolumn = New System.Windows.Forms.ComboBox()
        Me.pnlLine = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblLinColour = New System.Windows.Forms.Label()
        Me.chkHor = New System.Windows.Forms.RadioButton()
        Me.chkVer = New System.Windows.Forms.RadioButton()
        Me.pnlDate = New System.Windows.Forms.Panel()
        Me.pnlContainer = New System.Windows.Forms.Panel()
        Me.lblLoc = New System.Windows.Forms.Label()
        Me.pnlPageDes = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.lblDelPage = New System.Windows.Forms.Label()
        Me.lblBeforeP = New System.Windows.Forms.Label()
        Me.lblCoverP = New System.Windows.Forms.Label()
        Me.lblAfterP = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel2.SuspendLayout()
        Me.pnlImage.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.dgvCsvHeaders, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.pnlText.SuspendLayout()
        Me.pnlTable.SuspendLayout()
        Me.pnlLine.SuspendLayout()
        Me.pnlContainer.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Panel2.BackgroundImage = CType(resources.GetObject("Panel2.BackgroundImage"), System.Drawing.Image)
        Me.Panel2.Controls.Add(Me.pnlFooter1)
        Me.Panel2.Controls.Add(Me.pnlImage)
        Me.Panel2.Controls.Add(Me.Panel1)
        Me.Panel2.Controls.Add(Me.lst_headers)
        Me.Panel2.Controls.Add(Me.dgvCsvHeaders)
        Me.Panel2.Controls.Add(Me.ListBox1)
        Me.Panel2.Controls.Add(Me.DataGridView1)
        Me.Panel2.Controls.Add(Me.cmbFileName)
        Me.Panel2.Controls.Add(Me.Panel3)
        Me.Panel2.Controls.Add(Me.pnlText)
        Me.Panel2.Controls.Add(Me.pnlTable)
        Me.Panel2.Controls.Add(Me.pnlLine)
        Me.Panel2.Controls.Add(Me.pnlDate)
        Me.Panel2.Location = New System.Drawing.Point(717, -2)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(311, 713)
        Me.Panel2.TabIndex = 12
        '
        'pnlFooter1
        '
        Me.pnlFooter1.BackgroundImage = CType(resources.GetObject("pnlFooter1.BackgroundImage"), System.Drawing.Image)
        Me.pnlFooter1.Location = New System.Drawing.Point(7, 239)
        Me.pnlFooter1.Name = "pnlFooter1"
        Me.pnlFooter1.Size = New System.Drawing.Size(297, 94)
        Me.pnlFooter1.TabIndex = 2
        '
        'pnlImage
        '
        Me.pnlImage.BackgroundImage = CType(resources.GetObject("pnlImage.BackgroundImage"), System.Drawing.Image)
        Me.pnlImage.Controls.Add(Me.pnlHeadFoot)
        Me.pnlImage.Controls.Add(Me.txtImageht)
        Me.pnlImage.Controls.Add(Me.txtImageWd)
        Me.pnlImage.Controls.Add(Me.rdResize)
        Me.pnlImage.Controls.Add(Me.rdAspect)
        Me.pnlImage.Controls.Add(Me.rdAuto)
        Me.pnlImage.Location = New System.Drawing.Point(6, 237)
        Me.pnlImage.Name = "pnlImage"
        Me.pnlImage.Size = New System.Drawing.Size(301, 173)
        Me.pnlImage.TabIndex = 1
        '
        'pnlHeadFoot
        '
        Me.pnlHeadFoot.BackgroundImage = CType(resources.GetObject("pnlHeadFoot.BackgroundImage"), System.Drawing.Image)
        Me.pnlHeadFoot.Location = New System.Drawing.Point(1, 0)
        Me.pnlHeadFoot.Name = "pnlHeadFoot"
        Me.pnlHeadFoot.Size = New System.Drawing.Size(297, 93)
        Me.pnlHeadFoot.TabIndex = 0
        '
        'txtImageht
        '
        Me.txtImageht.Location = New System.Drawing.Point(122, 144)
        Me.txtImageht.Name = "txtImageht"
        Me.txtImageht.Size = New System.Drawing.Size(100, 20)
        Me.txtImageht.TabIndex = 4
        '
        'txtImageWd
        '
        Me.txtImageWd.Location = New System.Drawing.Point(122, 118)
        Me.txtImageWd.Name = "txtImageWd"
        Me.txtImageWd.Size = New System.Drawing.Size(100, 20)
        Me.txtImageWd.TabIndex = 3
        '
        'rdResize
        '
        Me.rdResize.AutoSize = True
        Me.rdResize.Location = New System.Drawing.Point(6, 92)
        Me.rdResize.Name = "rdResize"
        Me.rdResize.Size = New System.Drawing.Size(14, 13)
        Me.rdResize.TabIndex = 2
        Me.rdResize.TabStop = True
        Me.rdResize.UseVisualStyleBackColor = True
        '
        'rdAspect
        '
        Me.rdAspect.AutoSize = True
        Me.rdAspect.Location = New System.Drawing.Point(5, 34)
        Me.rdAspect.Name = "rdAspect"
        Me.rdAspect.Size = New System.Drawing.Size(14, 13)
        Me.rdAspect.TabIndex = 1
        Me.rdAspect.TabStop = True
        Me.rdAspect.UseVisualStyleBackColor = True
        '
        'rdAuto
        '
        Me.rdAuto.AutoSize = True
        Me.rdAuto.Location = New System.Drawing.Point(6, 62)
        Me.rdAuto.Name = "rdAuto"
        Me.rdAuto.Size = New System.Drawing.Size(14, 13)
        Me.rdAuto.TabIndex = 0
        Me.rdAuto.TabStop = True
        Me.rdAuto.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackgroundImage = CType(resources.GetObject("Panel1.BackgroundImage"), System.Drawing.Image)
        Me.Panel1.Controls.Add(Me.txtPageNo)
        Me.Panel1.Controls.Add(Me.lblPageNo)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.lblLast)
        Me.Panel1.Controls.Add(Me.lblPrevious)
        Me.Panel1.Controls.Add(Me.lblNext)
        Me.Panel1.Controls.Add(Me.lblFirst)
        Me.Panel1.Location = New System.Drawing.Point(0, 668)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(311, 38)
        Me.Panel1.TabIndex = 32
        '
        'txtPageNo
        '
        Me.txtPageNo.Location = New System.Drawing.Point(127, 9)
        Me.txtPageNo.Name = "txtPageNo"
        Me.txtPageNo.Size = New System.Drawing.Size(24, 20)
        Me.txtPageNo.TabIndex = 40
        '
        'lblPageNo
        '
        Me.lblPageNo.AutoSize = True
        Me.lblPageNo.BackColor = System.Drawing.Color.Transparent
        Me.lblPageNo.Location = New System.Drawing.Point(95, 13)
        Me.lblPageNo.Name = "lblPageNo"
        Me.lblPageNo.Size = New System.Drawing.Size(0, 13)
        Me.lblPageNo.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(104, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(0, 13)
        Me.Label1.TabIndex = 39
        '
        'lblLast
        '
        Me.lblLast.Image = CType(resources.GetObject("lblLast.Image"), System.Drawing.Image)
        Me.lblLast.Location = New System.Drawing.Point(210, 1)
        Me.lblLast.Name = "lblLast"
        Me.lblLast.Size = New System.Drawing.Size(20, 35)
        Me.lblLast.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.lblLast, "Last")
        '
        'lblPrevious
        '
        Me.lblPrevious.Image = CType(resources.GetObject("lblPrevious.Image"), System.Drawing.Image)
        Me.lblPrevious.Location = New System.Drawing.Point(50, 7)
        Me.lblPrevious.Name = "lblPrevious"
        Me.lblPrevious.Size = New System.Drawing.Size(16, 23)
        Me.lblPrevious.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.lblPrevious, "Previous")
        '
        'lblNext
        '
        Me.lblNext.Image = CType(resources.GetObject("lblNext.Image"), System.Drawing.Image)
        Me.lblNext.Location = New System.Drawing.Point(192, 7)
        Me.lblNext.Name = "lblNext"
        Me.lblNext.Size = New System.Drawing.Size(14, 23)
        Me.lblNext.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.lblNext, "Next")
        '
        'lblFirst
        '
        Me.lblFirst.Image = CType(resources.GetObject("lblFirst.Image"), System.Drawing.Image)
        Me.lblFirst.Location = New System.Drawing.Point(29, 1)
        Me.lblFirst.Name = "lblFirst"
        Me.lblFirst.Size = New System.Drawing.Size(20, 35)
        Me.lblFirst.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.lblFirst, "First")
        '
        'lst_headers
        '
        Me.lst_headers.FormattingEnabled = True
        Me.lst_headers.Location = New System.Drawing.Point(6, 586)
        Me.lst_headers.Name = "lst_headers"
        Me.lst_headers.Size = New System.Drawing.Size(290, 56)
        Me.lst_headers.TabIndex = 38
        Me.lst_headers.Visible = False
        '
        'dgvCsvHeaders
        '
        Me.dgvCsvHeaders.AllowUserToAddRows = False
        Me.dgvCsvHeaders.AllowUserToDeleteRows = False
        Me.dgvCsvHeaders.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvCsvHeaders.BackgroundColor = System.Drawing.SystemColors.ButtonFace
        Me.dgvCsvHeaders.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvCsvHeaders.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvCsvHeaders.Location = New System.Drawing.Point(5, 453)
        Me.dgvCsvHeaders.Name = "dgvCsvHeaders"
        Me.dgvCsvHeaders.RowHeadersVisible = False
        Me.dgvCsvHeaders.Size = New System.Drawing.Size(291, 129)
        Me.dgvCsvHeaders.TabIndex = 37
        Me.dgvCsvHeaders.Visible = False
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Location = New System.Drawing.Point(3, 601)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(291, 17)
        Me.ListBox1.TabIndex = 36
        Me.ListBox1.Visible = False
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridView1.BackgroundColor = System.Drawing.SystemColors.ButtonFace
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.DataGridView1.Location = New System.Drawing.Point(-1, 590)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.Size = New System.Drawing.Size(291, 10)
        Me.DataGridView1.TabIndex = 35
        Me.DataGridView1.Visible = False
        '
        'cmbFileName
        '
        Me.cmbFileName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFileName.FormattingEnabled = True
        Me.cmbFileName.Location = New System.Drawing.Point(-1, 624)
        Me.cmbFileName.Name = "cmbFileName"
        Me.cmbFileName.Size = New System.Drawing.Size(121, 21)
        Me.cmbFileName.TabIndex = 6
        Me.cmbFileName.Visible = False
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.SystemColors.GrayText
        Me.Panel3.BackgroundImage = CType(resources.GetObject("Panel3.BackgroundImage"), System.Drawing.Image)
        Me.Panel3.Controls.Add(Me.Label7)
        Me.Panel3.Controls.Add(Me.lblMapcsv)
        Me.Panel3.Controls.Add(Me.lblFooter)
        Me.Panel3.Controls.Add(Me.lblDate)
        Me.Panel3.Controls.Add(Me.lblHeader)
        Me.Panel3.Controls.Add(Me.lblPicture)
        Me.Panel3.Controls.Add(Me.lblTable)
        Me.Panel3.Controls.Add(Me.lblLine)
        Me.Panel3.Controls.Add(Me.lblText)
        Me.Panel3.Controls.Add(Me.lblPointer)
        Me.Panel3.Location = New System.Drawing.Point(6, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(297, 230)
        Me.Panel3.TabIndex = 0
        '
        'Label7
        '
        Me.Label7.Image = My.Resources.Resources.elroren_196
        Me.Label7.Location = New System.Drawing.Point(7, 148)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(142, 37)
        Me.Label7.TabIndex = 20
        '
        'lblMapcsv
        '
        Me.lblMapcsv.Image = CType(resources.GetObject("lblMapcsv.Image"), System.Drawing.Image)
        Me.lblMapcsv.Location = New System.Drawing.Point(157, 190)
        Me.lblMapcsv.Name = "lblMapcsv"
        Me.lblMapcsv.Size = New System.Drawing.Size(137, 38)
        Me.lblMapcsv.TabIndex = 19
        '
        'lblFooter
        '
        Me.lblFooter.Image = CType(resources.GetObject("lblFooter.Image"), System.Drawing.Image)
        Me.lblFooter.Location = New System.Drawing.Point(155, 148)
        Me.lblFooter.Name = "lblFooter"
        Me.lblFooter.Size = New System.Drawing.Size(137, 42)
        Me.lblFooter.TabIndex = 17
        '
        'lblDate
        '
        Me.lblDate.Image = CType(resources.GetObject("lblDate.Image"), System.Drawing.Image)
        Me.lblDate.Location = New System.Drawing.Point(8, 105)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(142, 42)
        Me.lblDate.TabIndex = 16
        '
        'lblHeader
        '
        Me.lblHeader.Image = CType(resources.GetObject("lblHeader.Image"), System.Drawing.Image)
        Me.lblHeader.Location = New System.Drawing.Point(156, 105)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(138, 42)
        Me.lblHeader.TabIndex = 15
        '
        'lblPicture
        '
        Me.lblPicture.Image = CType(resources.GetObject("lblPicture.Image"), System.Drawing.Image)
        Me.lblPicture.Location = New System.Drawing.Point(8, 63)
        Me.lblPicture.Name = "lblPicture"
        Me.lblPicture.Size = New System.Drawing.Size(142, 42)
        Me.lblPicture.TabIndex = 14
        '
        'lblTable
        '
        Me.lblTable.Image = CType(resources.GetObject("lblTable.Image"), System.Drawing.Image)
        Me.lblTable.Location = New System.Drawing.Point(154, 63)
        Me.lblTable.Name = "lblTable"
        Me.lblTable.Size = New System.Drawing.Size(137, 42)
        Me.lblTable.TabIndex = 13
        '
        'lblLine
        '
        Me.lblLine.Image = CType(resources.GetObject("lblLine.Image"), System.Drawing.Image)
        Me.lblLine.Location = New System.Drawing.Point(153, 22)
        Me.lblLine.Name = "lblLine"
        Me.lblLine.Size = New System.Drawing.Size(137, 41)
        Me.lblLine.TabIndex = 11
        '
        'lblText
        '
        Me.lblText.Image = CType(resources.GetObject("lblText.Image"), System.Drawing.Image)
        Me.lblText.Location = New System.Drawing.Point(9, 22)
        Me.lblText.Name = "lblText"
        Me.lblText.Size = New System.Drawing.Size(137, 41)
        Me.lblText.TabIndex = 10
        '
        'lblPointer
        '
        Me.lblPointer.Image = CType(resources.GetObject("lblPointer.Image"), System.Drawing.Image)
        Me.lblPointer.Location = New System.Drawing.Point(8, 63)
        Me.lblPointer.Name = "lblPointer"
        Me.lblPointer.Size = New System.Drawing.Size(142, 42)
        Me.lblPointer.TabIndex = 12
        Me.lblPointer.Visible = False
        '
        'pnlText
        '
        Me.pnlText.BackColor = System.Drawing.SystemColors.GrayText
        Me.pnlText.BackgroundImage = CType(resources.GetObject("pnlText.BackgroundImage"), System.Drawing.Image)
        Me.pnlText.Controls.Add(Me.cmbstyle)
        Me.pnlText.Controls.Add(Me.cmbsize)
        Me.pnlText.Controls.Add(Me.lblSq)
        Me.pnlText.Controls.Add(Me.lblAlignRight)
        Me.pnlText.Controls.Add(Me.lblNum)
        Me.pnlText.Controls.Add(Me.lblBullet)
        Me.pnlText.Controls.Add(Me.lblAlignC)
        Me.pnlText.Controls.Add(Me.Label2)
        Me.pnlText.Controls.Add(Me.lblAlignL)
        Me.pnlText.Controls.Add(Me.lblA)
        Me.pnlText.Controls.Add(Me.lblA2d)
        Me.pnlText.Controls.Add(Me.lblA2)
        Me.pnlText.Controls.Add(Me.lblabc)
        Me.pnlText.Controls.Add(Me.lblUnderLine)
        Me.pnlText.Controls.Add(Me.lblItalic)
        Me.pnlText.Controls.Add(Me.lblBold)
        Me.pnlText.Location = New System.Drawing.Point(6, 244)
        Me.pnlText.Name = "pnlText"
        Me.pnlText.Size = New System.Drawing.Size(297, 154)
        Me.pnlText.TabIndex = 1
        '
        'cmbstyle
        '
        Me.cmbstyle.FormattingEnabled = True
        Me.cmbstyle.Location = New System.Drawing.Point(142, 23)
        Me.cmbstyle.Name = "cmbstyle"
        Me.cmbstyle.Size = New System.Drawing.Size(117, 21)
        Me.cmbstyle.TabIndex = 16
        Me.cmbstyle.Visible = False
        '
        'cmbsize
        '
        Me.cmbsize.FormattingEnabled = True
        Me.cmbsize.Location = New System.Drawing.Point(8, 23)
        Me.cmbsize.Name = "cmbsize"
        Me.cmbsize.Size = New System.Drawing.Size(121, 21)
        Me.cmbsize.TabIndex = 15
        Me.cmbsize.Visible = False
        '
        'lblSq
        '
        Me.lblSq.Image = CType(resources.GetObject("lblSq.Image"), System.Drawing.Image)
        Me.lblSq.Location = New System.Drawing.Point(250, 88)
        Me.lblSq.Name = "lblSq"
        Me.lblSq.Size = New System.Drawing.Size(37, 39)
        Me.lblSq.TabIndex = 14
        '
        'lblAlignRight
        '
        Me.lblAlignRight.Image = CType(resources.GetObject("lblAlignRight.Image"), System.Drawing.Image)
        Me.lblAlignRight.Location = New System.Drawing.Point(81, 88)
        Me.lblAlignRight.Name = "lblAlignRight"
        Me.lblAlignRight.Size = New System.Drawing.Size(37, 39)
        Me.lblAlignRight.TabIndex = 12
        '
        'lblNum
        '
        Me.lblNum.Image = CType(resources.GetObject("lblNum.Image"), System.Drawing.Image)
        Me.lblNum.Location = New System.Drawing.Point(211, 88)
        Me.lblNum.Name = "lblNum"
        Me.lblNum.Size = New System.Drawing.Size(37, 39)
        Me.lblNum.TabIndex = 11
        Me.lblNum.Visible = False
        '
        'lblBullet
        '
        Me.lblBullet.Image = CType(resources.GetObject("lblBullet.Image"), System.Drawing.Image)
        Me.lblBullet.Location = New System.Drawing.Point(172, 88)
        Me.lblBullet.Name = "lblBullet"
        Me.lblBullet.Size = New System.Drawing.Size(37, 39)
        Me.lblBullet.TabIndex = 10
        '
        'lblAlignC
        '
        Me.lblAlignC.Image = CType(resources.GetObject("lblAlignC.Image"), System.Drawing.Image)
        Me.lblAlignC.Location = New System.Drawing.Point(43, 87)
        Me.lblAlignC.Name = "lblAlignC"
        Me.lblAlignC.Size = New System.Drawing.Size(37, 39)
        Me.lblAlignC.TabIndex = 9
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(75, 89)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(0, 13)
        Me.Label2.TabIndex = 8
        '
        'lblAlignL
        '
        Me.lblAlignL.Image = CType(resources.GetObject("lblAlignL.Image"), System.Drawing.Image)
        Me.lblAlignL.Location = New System.Drawing.Point(4, 87)
        Me.lblAlignL.Name = "lblAlignL"
        Me.lblAlignL.Size = New System.Drawing.Size(37, 39)
        Me.lblAlignL.TabIndex = 7
        '
        'lblA
        '
        Me.lblA.Image = CType(resources.GetObject("lblA.Image"), System.Drawing.Image)
        Me.lblA.Location = New System.Drawing.Point(249, 47)
        Me.lblA.Name = "lblA"
        Me.lblA.Size = New System.Drawing.Size(37, 39)
        Me.lblA.TabIndex = 6
        '
        'lblA2d
        '
        Me.lblA2d.Image = CType(resources.GetObject("lblA2d.Image"), System.Drawing.Image)
        Me.lblA2d.Location = New System.Drawing.Point(211, 47)
        Me.lblA2d.Name = "lblA2d"
        Me.lblA2d.Size = New System.Drawing.Size(37, 39)
        Me.lblA2d.TabIndex = 5
        '
        'lblA2
        '
        Me.lblA2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblA2.Image = CType(resources.GetObject("lblA2.Image"), System.Drawing.Image)
        Me.lblA2.Location = New System.Drawing.Point(172, 50)
        Me.lblA2.Name = "lblA2"
        Me.lblA2.Size = New System.Drawing.Size(40, 33)
        Me.lblA2.TabIndex = 4
        '
        'lblabc
        '
        Me.lblabc.Image = CType(resources.GetObject("lblabc.Image"), System.Drawing.Image)
        Me.lblabc.Location = New System.Drawing.Point(121, 46)
        Me.lblabc.Name = "lblabc"
        Me.lblabc.Size = New System.Drawing.Size(37, 39)
        Me.lblabc.TabIndex = 3
        Me.lblabc.Visible = False
        '
        'lblUnderLine
        '
        Me.lblUnderLine.Image = CType(resources.GetObject("lblUnderLine.Image"), System.Drawing.Image)
        Me.lblUnderLine.Location = New System.Drawing.Point(81, 46)
        Me.lblUnderLine.Name = "lblUnderLine"
        Me.lblUnderLine.Size = New System.Drawing.Size(37, 39)
        Me.lblUnderLine.TabIndex = 2
        '
        'lblItalic
        '
        Me.lblItalic.Image = CType(resources.GetObject("lblItalic.Image"), System.Drawing.Image)
        Me.lblItalic.Location = New System.Drawing.Point(42, 47)
        Me.lblItalic.Name = "lblItalic"
        Me.lblItalic.Size = New System.Drawing.Size(37, 39)
        Me.lblItalic.TabIndex = 1
        '
        'lblBold
        '
        Me.lblBold.Image = CType(resources.GetObject("lblBold.Image"), System.Drawing.Image)
        Me.lblBold.Location = New System.Drawing.Point(5, 46)
        Me.lblBold.Name = "lblBold"
        Me.lblBold.Size = New System.Drawing.Size(37, 39)
        Me.lblBold.TabIndex = 0
        '
        'pnlTable
        '
        Me.pnlTable.BackgroundImage = CType(resources.GetObject("pnlTable.BackgroundImage"), System.Drawing.Image)
        Me.pnlTable.Controls.Add(Me.cmbTableRow)
        Me.pnlTable.Controls.Add(Me.cmbTablecolumn)
        Me.pnlTable.Location = New System.Drawing.Point(6, 244)
        Me.pnlTable.Name = "pnlTable"
        Me.pnlTable.Size = New System.Drawing.Size(295, 93)
        Me.pnlTable.TabIndex = 34
        '
        'cmbTableRow
        '
        Me.cmbTableRow.FormattingEnabled = True
        Me.cmbTableRow.Location = New System.Drawing.Point(101, 60)
        Me.cmbTableRow.Name = "cmbTableRow"
        Me.cmbTableRow.Size = New System.Drawing.Size(90, 21)
        Me.cmbTableRow.TabIndex = 1
        '
        'cmbTablecolumn
        '
        Me.cmbTablecolumn.FormattingEnabled = True
        Me.cmbTablecolumn.Location = New System.Drawing.Point(102, 32)
        Me.cmbTablecolumn.Name = "cmbTablecolumn"
        Me.cmbTablecolumn.Size = New System.Drawing.Size(89, 21)
        Me.cmbTablecolumn.TabIndex = 0
        '
        'pnlLine
        '
        Me.pnlLine.BackgroundImage = My.Resources.Resources.linecontrol_131
        Me.pnlLine.Controls.Add(Me.Label6)
        Me.pnlLine.Controls.Add(Me.Label5)
        Me.pnlLine.Controls.Add(Me.Label4)
        Me.pnlLine.Controls.Add(Me.Label3)
        Me.pnlLine.Controls.Add(Me.lblLinColour)
        Me.pnlLine.Controls.Add(Me.chkHor)
        Me.pnlLine.Controls.Add(Me.chkVer)
        Me.pnlLine.Location = New System.Drawing.Point(6, 239)
        Me.pnlLine.Name = "pnlLine"
        Me.pnlLine.Size = New System.Drawing.Size(297, 174)
        Me.pnlLine.TabIndex = 13
        '
        'Label6
        '
        Me.Label6.Image = My.Resources.Resources.linecontrol_194
        Me.Label6.Location = New System.Drawing.Point(151, 68)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(37, 42)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = " "
        Me.Label6.Visible = False
        '
        'Label5
        '
        Me.Label5.Image = My.Resources.Resources.linecontrol_193
        Me.Label5.Location = New System.Drawing.Point(100, 71)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(37, 38)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = " "
        Me.Label5.Visible = False
        '
        'Label4
        '
        Me.Label4.Image = My.Resources.Resources.linecontrol_180
        Me.Label4.Location = New System.Drawing.Point(149, 28)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(37, 37)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = " "
        Me.Label4.Visible = False
        '
        'Label3
        '
        Me.Label3.Image = My.Resources.Resources.linecontrol_179
        Me.Label3.Location = New System.Drawing.Point(99, 31)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(37, 33)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = " "
        Me.Label3.Visible = False
        '
        'lblLinColour
        '
        Me.lblLinColour.Image = CType(resources.GetObject("lblLinColour.Image"), System.Drawing.Image)
        Me.lblLinColour.Location = New System.Drawing.Point(100, 114)
        Me.lblLinColour.Name = "lblLinColour"
        Me.lblLinColour.Size = New System.Drawing.Size(37, 42)
        Me.lblLinColour.TabIndex = 5
        Me.lblLinColour.Text = " "
        '
        'chkHor
        '
        Me.chkHor.AutoSize = True
        Me.chkHor.BackColor = System.Drawing.Color.Transparent
        Me.chkHor.Checked = True
        Me.chkHor.Location = New System.Drawing.Point(4, 45)
        Me.chkHor.Name = "chkHor"
        Me.chkHor.Size = New System.Drawing.Size(28, 17)
        Me.chkHor.TabIndex = 1
        Me.chkHor.TabStop = True
        Me.chkHor.Text = " "
        Me.chkHor.UseVisualStyleBackColor = False
        '
        'chkVer
        '
        Me.chkVer.AutoSize = True
        Me.chkVer.BackColor = System.Drawing.Color.Transparent
        Me.chkVer.Location = New System.Drawing.Point(4, 82)
        Me.chkVer.Name = "chkVer"
        Me.chkVer.Size = New System.Drawing.Size(28, 17)
        Me.chkVer.TabIndex = 0
        Me.chkVer.TabStop = True
        Me.chkVer.Text = " "
        Me.chkVer.UseVisualStyleBackColor = False
        '
        'pnlDate
        '
        Me.pnlDate.BackgroundImage = CType(resources.GetObject("pnlDate.BackgroundImage"), System.Drawing.Image)
        Me.pnlDate.Location = New System.Drawing.Point(7, 242)
        Me.pnlDate.Name = "pnlDate"
        Me.pnlDate.Size = New System.Drawing.Size(297, 212)
        Me.pnlDate.TabIndex = 33
        '
        'pnlContainer
        '
        Me.pnlContainer.AutoScroll = True
        Me.pnlContainer.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.pnlContainer.BackgroundImage = CType(resources.GetObject("pnlContainer.BackgroundImage"), System.Drawing.Image)
        Me.pnlContainer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlContainer.Controls.Add(Me.lblLoc)
        Me.pnlContainer.Controls.Add(Me.pnlPageDes)
        Me.pnlContainer.Location = New System.Drawing.Point(3, 28)
        Me.pnlContainer.Name = "pnlContainer"
        Me.pnlContainer.Size = New System.Drawing.Size(713, 676)
        Me.pnlContainer.TabIndex = 14
        '
        'lblLoc
        '
        Me.lblLoc.AutoSize = True
        Me.lblLoc.Location = New System.Drawing.Point(3, 5)
        Me.lblLoc.Name = "lblLoc"
        Me.lblLoc.Size = New System.Drawing.Size(39, 13)
        Me.lblLoc.TabIndex = 0
        Me.lblLoc.Text = "Label8"
        Me.lblLoc.Visible = False
        '
        'pnlPageDes
        '
        Me.pnlPageDes.AllowDrop = True
        Me.pnlPageDes.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.pnlPageDes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlPageDes.Location = New System.Drawing.Point(42, 5)
        Me.pnlPageDes.Name = "pnlPageDes"
        Me.pnlPageDes.Size = New System.Drawing.Size(612, 650)
        Me.pnlPageDes.TabIndex = 12
        '
        'Panel4
        '
        Me.Panel4.BackgroundImage = CType(resources.GetObject("Panel4.BackgroundImage"), System.Drawing.Image)
        Me.Panel4.Controls.Add(Me.lblDelPage)
        Me.Panel4.Controls.Add(Me.lblBeforeP)
        Me.Panel4.Controls.Add(Me.lblCoverP)
        Me.Panel4.Controls.Add(Me.lblAfterP)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(1028, 28)
        Me.Panel4.TabIndex = 35
        '
        'lblDelPage
        '
        Me.lblDelPage.Image = My.Resources.Resources.cdgdelet_57
        Me.lblDelPage.Location = New System.Drawing.Point(38, 1)
        Me.lblDelPage.Name = "lblDelPage"
        Me.lblDelPage.Size = New System.Drawing.Size(21, 24)
        Me.lblDelPage.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.lblDelPage, "Delete Page")
        '
        'lblBeforeP
        '
        Me.lblBeforeP.Image = CType(resources.GetObject("lblBeforeP.Image"), System.Drawing.Image)
        Me.lblBeforeP.Location = New System.Drawing.Point(90, 2)
        Me.lblBeforeP.Name = "lblBeforeP"
        Me.lblBeforeP.Size = New System.Drawing.Size(24, 24)
        Me.lblBeforeP.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.lblBeforeP, "Insert Before")
        '
        'lblCoverP
        '
        Me.lblCoverP.Image = My.Resources.Resources.elroren_57
        Me.lblCoverP.Location = New System.Drawing.Point(63, 2)
        Me.lblCoverP.Name = "lblCoverP"
        Me.lblCoverP.Size = New System.Drawing.Size(24, 24)
        Me.lblCoverP.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.lblCoverP, "Cover Page")
        '
        'lblAfterP
        '
        Me.lblAfterP.Image = CType(resources.GetObject("lblAfterP.Image"), System.Drawing.Image)
        Me.lblAfterP.Location = New System.Drawing.Point(117, 2)
        Me.lblAfterP.Name = "lblAfterP"
        Me.lblAfterP.Size = New System.Drawing.Size(27, 24)
        Me.lblAfterP.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.lblAfterP, "Insert After")
        '
        'frmDesigner
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.ClientSize = New System.Drawing.Size(1028, 746)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.pnlContainer)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmDesigner"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Panel2.ResumeLayout(False)
        Me.pnlImage.ResumeLayout(False)
        Me.pnlImage.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.dgvCsvHeaders, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.pnlText.ResumeLayout(False)
        Me.pnlText.PerformLayout()
        Me.pnlTable.ResumeLayout(False)
        Me.pnlLine.ResumeLayout(False)
        Me.pnlLine.PerformLayout()
        Me.pnlContainer.ResumeLayout(False)
        Me.pnlContainer.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
