<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Form1
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.SerialPort1.PortName = "COM1"
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn() With {.HeaderText = "Channel"}
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn() With {.HeaderText = "RX Frequency"}
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn() With {.HeaderText = "RX Code"}
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn() With {.HeaderText = "TX Frequency"}
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn() With {.HeaderText = "TX Code"}
        Me.Column6 = New System.Windows.Forms.DataGridViewComboBoxColumn() With {.HeaderText = "Bit 4"}
        Me.Column6.Items.AddRange(New Object() {"OFF", "ON"})
        Me.Column7 = New System.Windows.Forms.DataGridViewComboBoxColumn() With {.HeaderText = "Bit 3"}
        Me.Column7.Items.AddRange(New Object() {"OFF", "ON"})
        Me.Column8 = New System.Windows.Forms.DataGridViewComboBoxColumn() With {.HeaderText = "Bit 2"}
        Me.Column8.Items.AddRange(New Object() {"OFF", "ON"})
        Me.Column9 = New System.Windows.Forms.DataGridViewComboBoxColumn() With {.HeaderText = "Bit 0"}
        Me.Column9.Items.AddRange(New Object() {"OFF", "ON"})
        Me.Column10 = New System.Windows.Forms.DataGridViewComboBoxColumn() With {.HeaderText = "Bit 5"}
        Me.Column10.Items.AddRange(New Object() {"OFF", "ON"})
        Me.Column11 = New System.Windows.Forms.DataGridViewComboBoxColumn() With {.HeaderText = "Bit 6"}
        Me.Column11.Items.AddRange(New Object() {"OFF", "ON"})
        Me.Column12 = New System.Windows.Forms.DataGridViewComboBoxColumn() With {.HeaderText = "Bit 7"}
        Me.Column12.Items.AddRange(New Object() {"OFF", "ON"})
        Me.Column13 = New System.Windows.Forms.DataGridViewComboBoxColumn() With {.HeaderText = "Bit 1"}
        Me.Column13.Items.AddRange(New Object() {"OFF", "ON"})
        Me.DGV.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3, Me.Column4, Me.Column5, Me.Column6, Me.Column7, Me.Column8, Me.Column9, Me.Column10, Me.Column11, Me.Column12, Me.Column13})
        Me.DGV.AllowUserToAddRows = False
        Me.DGV.RowHeadersVisible = False
        Me.DGV.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DGV.Location = New System.Drawing.Point(12, 12)
        Me.DGV.Size = New System.Drawing.Size(1000, 420)
        Me.Controls.Add(Me.DGV)
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.Items.AddRange(New Object() {"136-174", "400-480"})
        Me.ComboBox1.SetBounds(12, 445, 115, 21)
        Me.Controls.Add(Me.ComboBox1)
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9"})
        Me.ComboBox2.SetBounds(137, 445, 115, 21)
        Me.Controls.Add(Me.ComboBox2)
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.ComboBox3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox3.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9"})
        Me.ComboBox3.SetBounds(262, 445, 115, 21)
        Me.Controls.Add(Me.ComboBox3)
        Me.ComboBox4 = New System.Windows.Forms.ComboBox()
        Me.ComboBox4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox4.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9"})
        Me.ComboBox4.SetBounds(387, 445, 115, 21)
        Me.Controls.Add(Me.ComboBox4)
        Me.ComboBox5 = New System.Windows.Forms.ComboBox()
        Me.ComboBox5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox5.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9"})
        Me.ComboBox5.SetBounds(512, 445, 115, 21)
        Me.Controls.Add(Me.ComboBox5)
        Me.ComboBox7 = New System.Windows.Forms.ComboBox()
        Me.ComboBox7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox7.Items.AddRange(New Object() {"OFF", "ON"})
        Me.ComboBox7.SetBounds(637, 445, 115, 21)
        Me.Controls.Add(Me.ComboBox7)
        Me.ComboBox8 = New System.Windows.Forms.ComboBox()
        Me.ComboBox8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox8.Items.AddRange(New Object() {"0", "1", "2", "3"})
        Me.ComboBox8.SetBounds(762, 445, 115, 21)
        Me.Controls.Add(Me.ComboBox8)
        Me.ComboBox9 = New System.Windows.Forms.ComboBox()
        Me.ComboBox9.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox9.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9"})
        Me.ComboBox9.SetBounds(887, 445, 115, 21)
        Me.Controls.Add(Me.ComboBox9)
        Me.ComboBox10 = New System.Windows.Forms.ComboBox()
        Me.ComboBox10.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox10.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9"})
        Me.ComboBox10.SetBounds(12, 475, 115, 21)
        Me.Controls.Add(Me.ComboBox10)
        Me.ComboBox11 = New System.Windows.Forms.ComboBox()
        Me.ComboBox11.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox11.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9"})
        Me.ComboBox11.SetBounds(137, 475, 115, 21)
        Me.Controls.Add(Me.ComboBox11)
        Me.ComboBox12 = New System.Windows.Forms.ComboBox()
        Me.ComboBox12.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox12.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9"})
        Me.ComboBox12.SetBounds(262, 475, 115, 21)
        Me.Controls.Add(Me.ComboBox12)
        Me.ComboBox13 = New System.Windows.Forms.ComboBox()
        Me.ComboBox13.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox13.Items.AddRange(New Object() {"OFF", "ON"})
        Me.ComboBox13.SetBounds(387, 475, 115, 21)
        Me.Controls.Add(Me.ComboBox13)
        Me.ComboBox14 = New System.Windows.Forms.ComboBox()
        Me.ComboBox14.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox14.SetBounds(512, 475, 115, 21)
        Me.Controls.Add(Me.ComboBox14)
        Me.ComboBox15 = New System.Windows.Forms.ComboBox()
        Me.ComboBox15.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox15.Items.AddRange(New Object() {"OFF", "ON"})
        Me.ComboBox15.SetBounds(637, 475, 115, 21)
        Me.Controls.Add(Me.ComboBox15)
        Me.ComboBox16 = New System.Windows.Forms.ComboBox()
        Me.ComboBox16.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox16.Items.AddRange(New Object() {"0", "1", "2", "3"})
        Me.ComboBox16.SetBounds(762, 475, 115, 21)
        Me.Controls.Add(Me.ComboBox16)
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.CheckBox1.Text = "CheckBox1"
        Me.CheckBox1.SetBounds(12, 510, 100, 21)
        Me.Controls.Add(Me.CheckBox1)
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.CheckBox2.Text = "CheckBox2"
        Me.CheckBox2.SetBounds(137, 510, 100, 21)
        Me.Controls.Add(Me.CheckBox2)
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.CheckBox3.Text = "CheckBox3"
        Me.CheckBox3.SetBounds(262, 510, 100, 21)
        Me.Controls.Add(Me.CheckBox3)
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TextBox1.MaxLength = 6
        Me.TextBox1.SetBounds(387, 510, 115, 21)
        Me.Controls.Add(Me.TextBox1)
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox2.SetBounds(512, 510, 115, 21)
        Me.Controls.Add(Me.TextBox2)
        Me.COMStatus = New System.Windows.Forms.Label()
        Me.COMStatus.Text = ""
        Me.COMStatus.SetBounds(637, 510, 115, 21)
        Me.Controls.Add(Me.COMStatus)
        Me.ReadButton = New System.Windows.Forms.Button()
        Me.ReadButton.Text = "Read"
        Me.ReadButton.SetBounds(12, 545, 115, 28)
        Me.Controls.Add(Me.ReadButton)
        Me.WriteButton = New System.Windows.Forms.Button()
        Me.WriteButton.Text = "Write"
        Me.WriteButton.SetBounds(137, 545, 115, 28)
        Me.Controls.Add(Me.WriteButton)
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.SaveButton.Text = "Save"
        Me.SaveButton.SetBounds(262, 545, 115, 28)
        Me.Controls.Add(Me.SaveButton)
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.SaveFileDialog1.Filter = "*.dat|*.dat"
        Me.SaveFileDialog1.DefaultExt = "dat"
        Me.ClientSize = New System.Drawing.Size(1024, 585)
        Me.Text = "Analog1"
    End Sub

    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents DGV As System.Windows.Forms.DataGridView
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Column8 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Column9 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Column10 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Column11 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Column12 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Column13 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox5 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox7 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox8 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox9 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox10 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox11 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox12 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox13 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox14 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox15 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox16 As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents COMStatus As System.Windows.Forms.Label
    Friend WithEvents ReadButton As System.Windows.Forms.Button
    Friend WithEvents WriteButton As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
End Class
