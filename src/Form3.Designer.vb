<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Form3
    Inherits System.Windows.Forms.Form

    Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox1.Text = "COM"
        Me.GroupBox1.SetBounds(12, 12, 210, 140)
        Me.COM1 = New System.Windows.Forms.RadioButton()
        Me.COM1.Text = "COM1"
        Me.COM1.SetBounds(10, 20, 90, 24)
        Me.GroupBox1.Controls.Add(Me.COM1)
        Me.COM2 = New System.Windows.Forms.RadioButton()
        Me.COM2.Text = "COM2"
        Me.COM2.SetBounds(10, 48, 90, 24)
        Me.GroupBox1.Controls.Add(Me.COM2)
        Me.COM3 = New System.Windows.Forms.RadioButton()
        Me.COM3.Text = "COM3"
        Me.COM3.SetBounds(10, 76, 90, 24)
        Me.GroupBox1.Controls.Add(Me.COM3)
        Me.COM4 = New System.Windows.Forms.RadioButton()
        Me.COM4.Text = "COM4"
        Me.COM4.SetBounds(10, 104, 90, 24)
        Me.GroupBox1.Controls.Add(Me.COM4)
        Me.COM5 = New System.Windows.Forms.RadioButton()
        Me.COM5.Text = "COM5"
        Me.COM5.SetBounds(110, 20, 90, 24)
        Me.GroupBox1.Controls.Add(Me.COM5)
        Me.COM6 = New System.Windows.Forms.RadioButton()
        Me.COM6.Text = "COM6"
        Me.COM6.SetBounds(110, 48, 90, 24)
        Me.GroupBox1.Controls.Add(Me.COM6)
        Me.COM7 = New System.Windows.Forms.RadioButton()
        Me.COM7.Text = "COM7"
        Me.COM7.SetBounds(110, 76, 90, 24)
        Me.GroupBox1.Controls.Add(Me.COM7)
        Me.COM8 = New System.Windows.Forms.RadioButton()
        Me.COM8.Text = "COM8"
        Me.COM8.SetBounds(110, 104, 90, 24)
        Me.GroupBox1.Controls.Add(Me.COM8)
        Me.Controls.Add(Me.GroupBox1)
        Me.ClientSize = New System.Drawing.Size(234, 164)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Text = "Analog1"
    End Sub

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents COM1 As System.Windows.Forms.RadioButton
    Friend WithEvents COM2 As System.Windows.Forms.RadioButton
    Friend WithEvents COM3 As System.Windows.Forms.RadioButton
    Friend WithEvents COM4 As System.Windows.Forms.RadioButton
    Friend WithEvents COM5 As System.Windows.Forms.RadioButton
    Friend WithEvents COM6 As System.Windows.Forms.RadioButton
    Friend WithEvents COM7 As System.Windows.Forms.RadioButton
    Friend WithEvents COM8 As System.Windows.Forms.RadioButton
End Class
