<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class lineControl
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
        Me.Control = New System.Windows.Forms.Panel()
        Me.SuspendLayout()
        '
        'Control
        '
        Me.Control.BackColor = System.Drawing.Color.Black
        Me.Control.Location = New System.Drawing.Point(3, 3)
        Me.Control.Name = "Control"
        Me.Control.Size = New System.Drawing.Size(144, 2)
        Me.Control.TabIndex = 0
        '
        'lineControl
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.Control)
        Me.Name = "lineControl"
        Me.Size = New System.Drawing.Size(150, 8)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Control As System.Windows.Forms.Panel

End Class
