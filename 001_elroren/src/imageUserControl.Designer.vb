<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class imageUserControl
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.pboxImage = New System.Windows.Forms.PictureBox
        CType(Me.pboxImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pboxImage
        '
        Me.pboxImage.BackColor = System.Drawing.SystemColors.Control
        Me.pboxImage.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.pboxImage.Location = New System.Drawing.Point(3, 3)
        Me.pboxImage.Name = "pboxImage"
        Me.pboxImage.Size = New System.Drawing.Size(138, 123)
        Me.pboxImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pboxImage.TabIndex = 1
        Me.pboxImage.TabStop = False
        '
        'imageUserControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Controls.Add(Me.pboxImage)
        Me.Name = "imageUserControl"
        Me.Size = New System.Drawing.Size(144, 129)
        CType(Me.pboxImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pboxImage As System.Windows.Forms.PictureBox

End Class
