<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class tableUserControl
    Inherits System.Windows.Forms.UserControl

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Dim components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tlpTable = New System.Windows.Forms.TableLayoutPanel()
        Me.rtbR1C1 = New System.Windows.Forms.RichTextBox()
        Me.rtbR1C0 = New System.Windows.Forms.RichTextBox()
        Me.rtbR0C1 = New System.Windows.Forms.RichTextBox()
        Me.rtbR0C0 = New System.Windows.Forms.RichTextBox()
        Me.tlpTable.SuspendLayout()
        Me.SuspendLayout()
        '
        'tlpTable
        '
        Me.tlpTable.AutoSize = True
        Me.tlpTable.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tlpTable.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tlpTable.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.tlpTable.ColumnCount = 2
        Me.tlpTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.tlpTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.tlpTable.Controls.Add(Me.rtbR1C1, 1, 1)
        Me.tlpTable.Controls.Add(Me.rtbR1C0, 0, 1)
        Me.tlpTable.Controls.Add(Me.rtbR0C1, 1, 0)
        Me.tlpTable.Controls.Add(Me.rtbR0C0, 0, 0)
        Me.tlpTable.Cursor = System.Windows.Forms.Cursors.Default
        Me.tlpTable.Location = New System.Drawing.Point(3, 3)
        Me.tlpTable.Name = "tlpTable"
        Me.tlpTable.RowCount = 2
        Me.tlpTable.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tlpTable.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tlpTable.Size = New System.Drawing.Size(203, 53)
        Me.tlpTable.TabIndex = 5
        '
        'rtbR1C1
        '
        Me.rtbR1C1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtbR1C1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtbR1C1.Location = New System.Drawing.Point(105, 30)
        Me.rtbR1C1.Name = "rtbR1C1"
        Me.rtbR1C1.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.rtbR1C1.Size = New System.Drawing.Size(94, 19)
        Me.rtbR1C1.TabIndex = 15
        Me.rtbR1C1.Text = ""
        '
        'rtbR1C0
        '
        Me.rtbR1C0.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtbR1C0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtbR1C0.Location = New System.Drawing.Point(4, 30)
        Me.rtbR1C0.Name = "rtbR1C0"
        Me.rtbR1C0.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.rtbR1C0.Size = New System.Drawing.Size(94, 19)
        Me.rtbR1C0.TabIndex = 14
        Me.rtbR1C0.Text = ""
        '
        'rtbR0C1
        '
        Me.rtbR0C1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtbR0C1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtbR0C1.Location = New System.Drawing.Point(105, 4)
        Me.rtbR0C1.Name = "rtbR0C1"
        Me.rtbR0C1.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.rtbR0C1.Size = New System.Drawing.Size(94, 19)
        Me.rtbR0C1.TabIndex = 13
        Me.rtbR0C1.Text = ""
        '
        'rtbR0C0
        '
        Me.rtbR0C0.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtbR0C0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtbR0C0.Location = New System.Drawing.Point(4, 4)
        Me.rtbR0C0.Name = "rtbR0C0"
        Me.rtbR0C0.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.rtbR0C0.Size = New System.Drawing.Size(94, 19)
        Me.rtbR0C0.TabIndex = 12
        Me.rtbR0C0.Text = ""
        '
        'tableUserControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Controls.Add(Me.tlpTable)
        Me.Name = "tableUserControl"
        Me.Size = New System.Drawing.Size(209, 59)
        Me.tlpTable.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tlpTable As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents rtbR1C1 As System.Windows.Forms.RichTextBox
    Friend WithEvents rtbR1C0 As System.Windows.Forms.RichTextBox
    Friend WithEvents rtbR0C1 As System.Windows.Forms.RichTextBox
    Friend WithEvents rtbR0C0 As System.Windows.Forms.RichTextBox

End Class
