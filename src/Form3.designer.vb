<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form3
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Full_screen_Picture_Box = New System.Windows.Forms.PictureBox()
        CType(Me.Full_screen_Picture_Box, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Full_screen_Picture_Box
        '
        Me.Full_screen_Picture_Box.BackColor = System.Drawing.Color.Black
        Me.Full_screen_Picture_Box.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Full_screen_Picture_Box.Location = New System.Drawing.Point(0, 0)
        Me.Full_screen_Picture_Box.Name = "Full_screen_Picture_Box"
        Me.Full_screen_Picture_Box.Size = New System.Drawing.Size(784, 561)
        Me.Full_screen_Picture_Box.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Full_screen_Picture_Box.TabIndex = 0
        Me.Full_screen_Picture_Box.TabStop = False
        '
        'Form3
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 561)
        Me.Controls.Add(Me.Full_screen_Picture_Box)
        Me.Name = "Form3"
        Me.Text = "SkyEye Capture"
        CType(Me.Full_screen_Picture_Box, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Full_screen_Picture_Box As System.Windows.Forms.PictureBox
End Class
