<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Form2
    Inherits System.Windows.Forms.Form

    Private Sub InitializeComponent()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button1.Text = "Start"
        Me.Button1.SetBounds(60, 20, 115, 28)
        Me.Controls.Add(Me.Button1)
        Me.ClientSize = New System.Drawing.Size(235, 70)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Text = "Analog1"
    End Sub

    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
