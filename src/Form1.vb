''' <summary>
''' Sets up the main window and starts each transfer or save. Loading fills the command table, loads
''' the message strings, gives the grid 16 numbered rows and selects the first band. A band's
''' "low-high" text sets RXFQMin and RXFQMax. Read and Write open Form2 modally, with RorW giving
''' the direction, and Save writes ReadData through File_Save.
''' </summary>
Public Class Form1
    Public CB1index As Integer

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim Mi As Integer
        CommandLoad()
        LangLoad()
        DGV.Rows.Add(16)
        For Mi = 0 To 15
            DGV(0, Mi).Value = Mi + 1
        Next
        Com1Max = ComboBox1.Items.Count
        ' Moving the index from -1 to 0 raises SelectedIndexChanged, so the band limits are set
        ' before the window first shows.
        ComboBox1.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' The band text "136-174" gives RXFQMin 136 and RXFQMax 174, in MHz.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        Dim Band() As String = Split(ComboBox1.Items(ComboBox1.SelectedIndex), "-")
        CB1index = ComboBox1.SelectedIndex
        RXFQMin = Val(Band(0))
        RXFQMax = Val(Band(1))
    End Sub

    Private Sub ReadButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ReadButton.Click
        Form2.RorW = True
        Form2.ShowDialog()
    End Sub

    Private Sub WriteButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles WriteButton.Click
        Form2.RorW = False
        Form2.ShowDialog()
    End Sub

    Private Sub SaveButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveButton.Click
        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then File_Save(SaveFileDialog1.FileName)
    End Sub
End Class
