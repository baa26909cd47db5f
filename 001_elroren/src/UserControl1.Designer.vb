<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UserControl1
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
        Me.Control = New System.Windows.Forms.RichTextBox()
        Me.SuspendLayout()
        '
        'Control
        '
        Me.Control.AutoSize = My.MySettings.Default.autos
        Me.Control.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.Control.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Control.DataBindings.Add(New System.Windows.Forms.Binding("AutoSize", My.MySettings.Default, "autos", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.Control.Location = New System.Drawing.Point(1, 1)
        Me.Control.Name = "Control"
        Me.Control.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.Control.Size = New System.Drawing.Size(116, 34)
        Me.Control.TabIndex = 0
        Me.Control.Text = ""
        '
        'UserControl1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.Control)
        Me.DoubleBuffered = True
        Me.Name = "UserControl1"
        Me.Size = New System.Drawing.Size(93, 37)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Control As System.Windows.Forms.RichTextBox

End Class
