''' <summary>
''' The transfer dialog: Button1 reads from the radio when RorW is True and writes to it when
''' False.
''' </summary>
Public Class Form2
    Public RorW As Boolean

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        Button1.Enabled = False
        Read_Comport(RorW)
    End Sub
End Class
