<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_createcsv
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
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblRemoveRow = New System.Windows.Forms.Label
        Me.lblAddRow = New System.Windows.Forms.Label
        Me.lblRemoveColumn = New System.Windows.Forms.Label
        Me.lblAddColumn = New System.Windows.Forms.Label
        Me.lblSaveCSv = New System.Windows.Forms.Label
        Me.lblLoadCSv = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGridView1
        '
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(249, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(189, Byte), Integer))
        Me.DataGridView1.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.ColumnHeadersVisible = False
        Me.DataGridView1.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.DataGridView1.Location = New System.Drawing.Point(2, 27)
        Me.DataGridView1.Name = "DataGridView1"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DataGridView1.Size = New System.Drawing.Size(619, 429)
        Me.DataGridView1.TabIndex = 11
        '
        'Panel1
        '
        Me.Panel1.BackgroundImage = Global.elroren.My.Resources.Resources.csv
        Me.Panel1.Location = New System.Drawing.Point(309, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(310, 26)
        Me.Panel1.TabIndex = 17
        '
        'lblRemoveRow
        '
        Me.lblRemoveRow.Image = Global.elroren.My.Resources.Resources.csv_33
        Me.lblRemoveRow.Location = New System.Drawing.Point(258, 0)
        Me.lblRemoveRow.Name = "lblRemoveRow"
        Me.lblRemoveRow.Size = New System.Drawing.Size(29, 26)
        Me.lblRemoveRow.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.lblRemoveRow, "Remove Row")
        '
        'lblAddRow
        '
        Me.lblAddRow.Image = Global.elroren.My.Resources.Resources.csv_32
        Me.lblAddRow.Location = New System.Drawing.Point(208, 0)
        Me.lblAddRow.Name = "lblAddRow"
        Me.lblAddRow.Size = New System.Drawing.Size(29, 26)
        Me.lblAddRow.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.lblAddRow, "Add Row")
        '
        'lblRemoveColumn
        '
        Me.lblRemoveColumn.Image = Global.elroren.My.Resources.Resources.csv_31
        Me.lblRemoveColumn.Location = New System.Drawing.Point(160, 0)
        Me.lblRemoveColumn.Name = "lblRemoveColumn"
        Me.lblRemoveColumn.Size = New System.Drawing.Size(29, 26)
        Me.lblRemoveColumn.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.lblRemoveColumn, "Remove Column")
        '
        'lblAddColumn
        '
        Me.lblAddColumn.Image = Global.elroren.My.Resources.Resources.csv_30
        Me.lblAddColumn.Location = New System.Drawing.Point(112, 0)
        Me.lblAddColumn.Name = "lblAddColumn"
        Me.lblAddColumn.Size = New System.Drawing.Size(29, 26)
        Me.lblAddColumn.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.lblAddColumn, "Add Column")
        '
        'lblSaveCSv
        '
        Me.lblSaveCSv.Image = Global.elroren.My.Resources.Resources.csv_29
        Me.lblSaveCSv.Location = New System.Drawing.Point(65, 0)
        Me.lblSaveCSv.Name = "lblSaveCSv"
        Me.lblSaveCSv.Size = New System.Drawing.Size(29, 26)
        Me.lblSaveCSv.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.lblSaveCSv, "Save")
        '
        'lblLoadCSv
        '
        Me.lblLoadCSv.Image = Global.elroren.My.Resources.Resources.csv_28
        Me.lblLoadCSv.Location = New System.Drawing.Point(21, 0)
        Me.lblLoadCSv.Name = "lblLoadCSv"
        Me.lblLoadCSv.Size = New System.Drawing.Size(29, 26)
        Me.lblLoadCSv.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.lblLoadCSv, "Load")
        '
        'Label1
        '
        Me.Label1.Image = Global.elroren.My.Resources.Resources.elroren_27
        Me.Label1.Location = New System.Drawing.Point(-1, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(21, 26)
        Me.Label1.TabIndex = 18
        '
        'Label2
        '
        Me.Label2.Image = Global.elroren.My.Resources.Resources.elroren_27
        Me.Label2.Location = New System.Drawing.Point(43, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(21, 26)
        Me.Label2.TabIndex = 19
        '
        'Label3
        '
        Me.Label3.Image = Global.elroren.My.Resources.Resources.elroren_27
        Me.Label3.Location = New System.Drawing.Point(91, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(21, 26)
        Me.Label3.TabIndex = 20
        '
        'Label5
        '
        Me.Label5.Image = Global.elroren.My.Resources.Resources.elroren_27
        Me.Label5.Location = New System.Drawing.Point(140, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(21, 26)
        Me.Label5.TabIndex = 22
        '
        'Label6
        '
        Me.Label6.Image = Global.elroren.My.Resources.Resources.elroren_27
        Me.Label6.Location = New System.Drawing.Point(188, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(21, 26)
        Me.Label6.TabIndex = 23
        '
        'Label7
        '
        Me.Label7.Image = Global.elroren.My.Resources.Resources.elroren_27
        Me.Label7.Location = New System.Drawing.Point(237, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(21, 26)
        Me.Label7.TabIndex = 24
        '
        'Label4
        '
        Me.Label4.Image = Global.elroren.My.Resources.Resources.elroren_27
        Me.Label4.Location = New System.Drawing.Point(288, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(21, 26)
        Me.Label4.TabIndex = 25
        '
        'frm_createcsv
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(620, 457)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblRemoveRow)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lblAddRow)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.lblRemoveColumn)
        Me.Controls.Add(Me.lblLoadCSv)
        Me.Controls.Add(Me.lblAddColumn)
        Me.Controls.Add(Me.lblSaveCSv)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_createcsv"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblRemoveRow As System.Windows.Forms.Label
    Friend WithEvents lblAddRow As System.Windows.Forms.Label
    Friend WithEvents lblRemoveColumn As System.Windows.Forms.Label
    Friend WithEvents lblAddColumn As System.Windows.Forms.Label
    Friend WithEvents lblSaveCSv As System.Windows.Forms.Label
    Friend WithEvents lblLoadCSv As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents OpenFileDialog1 As New System.Windows.Forms.OpenFileDialog
End Class
