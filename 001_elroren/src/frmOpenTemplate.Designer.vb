<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOpenTemplate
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
        Me.rtfBox = New System.Windows.Forms.RichTextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.pnlProgress = New System.Windows.Forms.Panel()
        Me.lblPerc = New System.Windows.Forms.Label()
        Me.lblWordTmpl = New System.Windows.Forms.Label()
        Me.pgBar = New System.Windows.Forms.ProgressBar()
        Me.btnOpentemplate = New System.Windows.Forms.Button()
        Me.lblOpentemplate = New System.Windows.Forms.Label()
        Me.lblSelectData = New System.Windows.Forms.Label()
        Me.lblAttachString = New System.Windows.Forms.Label()
        Me.txtAddtoFile = New System.Windows.Forms.TextBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.DirectoryEntry1 = New System.DirectoryServices.DirectoryEntry()
        Me.Panel1.SuspendLayout()
        Me.pnlProgress.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'rtfBox
        '
        Me.rtfBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.rtfBox.BackColor = System.Drawing.Color.White
        Me.rtfBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtfBox.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Me.rtfBox.Location = New System.Drawing.Point(13, 12)
        Me.rtfBox.Name = "rtfBox"
        Me.rtfBox.ReadOnly = True
        Me.rtfBox.Size = New System.Drawing.Size(621, 665)
        Me.rtfBox.TabIndex = 2
        Me.rtfBox.Text = ""
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Panel1.AutoScroll = True
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(249, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(189, Byte), Integer))
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.pnlProgress)
        Me.Panel1.Controls.Add(Me.rtfBox)
        Me.Panel1.Controls.Add(Me.btnOpentemplate)
        Me.Panel1.Location = New System.Drawing.Point(50, 32)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(650, 697)
        Me.Panel1.TabIndex = 5
        '
        'pnlProgress
        '
        Me.pnlProgress.Controls.Add(Me.lblPerc)
        Me.pnlProgress.Controls.Add(Me.lblWordTmpl)
        Me.pnlProgress.Controls.Add(Me.pgBar)
        Me.pnlProgress.Location = New System.Drawing.Point(168, 338)
        Me.pnlProgress.Name = "pnlProgress"
        Me.pnlProgress.Size = New System.Drawing.Size(327, 81)
        Me.pnlProgress.TabIndex = 4
        '
        'lblPerc
        '
        Me.lblPerc.Location = New System.Drawing.Point(173, 55)
        Me.lblPerc.Name = "lblPerc"
        Me.lblPerc.Size = New System.Drawing.Size(111, 23)
        Me.lblPerc.TabIndex = 2
        Me.lblPerc.Text = " "
        '
        'lblWordTmpl
        '
        Me.lblWordTmpl.Location = New System.Drawing.Point(53, 55)
        Me.lblWordTmpl.Name = "lblWordTmpl"
        Me.lblWordTmpl.Size = New System.Drawing.Size(128, 23)
        Me.lblWordTmpl.TabIndex = 1
        '
        'pgBar
        '
        Me.pgBar.Location = New System.Drawing.Point(56, 25)
        Me.pgBar.Name = "pgBar"
        Me.pgBar.Size = New System.Drawing.Size(209, 23)
        Me.pgBar.TabIndex = 0
        '
        'btnOpentemplate
        '
        Me.btnOpentemplate.Location = New System.Drawing.Point(437, 51)
        Me.btnOpentemplate.Name = "btnOpentemplate"
        Me.btnOpentemplate.Size = New System.Drawing.Size(123, 46)
        Me.btnOpentemplate.TabIndex = 3
        Me.btnOpentemplate.Text = "Open Template"
        Me.btnOpentemplate.UseVisualStyleBackColor = True
        '
        'lblOpentemplate
        '
        Me.lblOpentemplate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblOpentemplate.Image = Global.elroren.My.Resources.Resources.cdgn_07
        Me.lblOpentemplate.Location = New System.Drawing.Point(8, 8)
        Me.lblOpentemplate.Name = "lblOpentemplate"
        Me.lblOpentemplate.Size = New System.Drawing.Size(165, 44)
        Me.lblOpentemplate.TabIndex = 0
        '
        'lblSelectData
        '
        Me.lblSelectData.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSelectData.Image = Global.elroren.My.Resources.Resources.cdgn_10
        Me.lblSelectData.Location = New System.Drawing.Point(8, 61)
        Me.lblSelectData.Name = "lblSelectData"
        Me.lblSelectData.Size = New System.Drawing.Size(165, 43)
        Me.lblSelectData.TabIndex = 1
        '
        'lblAttachString
        '
        Me.lblAttachString.AutoSize = True
        Me.lblAttachString.BackColor = System.Drawing.Color.Transparent
        Me.lblAttachString.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAttachString.Location = New System.Drawing.Point(8, 121)
        Me.lblAttachString.Name = "lblAttachString"
        Me.lblAttachString.Size = New System.Drawing.Size(83, 13)
        Me.lblAttachString.TabIndex = 9
        Me.lblAttachString.Text = "File Name Suffix"
        '
        'txtAddtoFile
        '
        Me.txtAddtoFile.Location = New System.Drawing.Point(8, 138)
        Me.txtAddtoFile.Name = "txtAddtoFile"
        Me.txtAddtoFile.Size = New System.Drawing.Size(165, 20)
        Me.txtAddtoFile.TabIndex = 8
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(115, Byte), Integer))
        Me.Panel2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Panel2.Controls.Add(Me.lblAttachString)
        Me.Panel2.Controls.Add(Me.txtAddtoFile)
        Me.Panel2.Controls.Add(Me.lblSelectData)
        Me.Panel2.Controls.Add(Me.lblOpentemplate)
        Me.Panel2.Location = New System.Drawing.Point(830, 32)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(196, 171)
        Me.Panel2.TabIndex = 6
        '
        'frmOpenTemplate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(249, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(189, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1028, 772)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmOpenTemplate"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.TopMost = True
        Me.Panel1.ResumeLayout(False)
        Me.pnlProgress.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents rtfBox As System.Windows.Forms.RichTextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnOpentemplate As System.Windows.Forms.Button
    Friend WithEvents lblOpentemplate As System.Windows.Forms.Label
    Friend WithEvents lblSelectData As System.Windows.Forms.Label
    Friend WithEvents lblAttachString As System.Windows.Forms.Label
    Friend WithEvents txtAddtoFile As System.Windows.Forms.TextBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents pnlProgress As System.Windows.Forms.Panel
    Friend WithEvents pgBar As System.Windows.Forms.ProgressBar
    Friend WithEvents lblWordTmpl As System.Windows.Forms.Label
    Friend WithEvents lblPerc As System.Windows.Forms.Label
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents DirectoryEntry1 As System.DirectoryServices.DirectoryEntry
End Class
