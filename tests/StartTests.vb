''' <summary>
''' Showing the main window runs its load, which must fill command slot 38 and the 16 grid rows.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub LoadFillsTheCommandTableAndTheGrid()
        Dim Main As Form1 = Analog1.My.MyProject.Forms.Form1
        Main.Show()
        Assert.Equal({&H52, 1, 8, 8}, {WriteBuf(38, 0), WriteBuf(38, 1), WriteBuf(38, 2), WriteBuf(38, 3)})
        Assert.Equal(16, Main.DGV.Rows.Count)
    End Sub
End Class
