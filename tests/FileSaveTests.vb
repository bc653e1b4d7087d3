''' <summary>
''' Fills each ReadData byte with (row * 12 + index) Mod 256, then checks that File_Save writes the
''' name line and rows 5 to 38, 35 lines in all.
''' </summary>
Public Class FileSaveTests
    <Fact>
    Public Sub FileHoldsTheFirstLineThenEachRowInHex()
        For Row = 0 To DataLayout.RDstopline
            For I = 0 To 11
                ReadData(Row, I) = (Row * 12 + I) Mod 256
            Next
        Next
        Dim Name As String = IO.Path.GetTempFileName()
        File_Save(Name)
        Dim Lines As String() = IO.File.ReadAllLines(Name)
        IO.File.Delete(Name)
        Assert.Equal(35, Lines.Length)
        Assert.Equal("Analog1", Lines(0))
        ' Row 5 starts at 5 * 12 = 60, which is 3C.
        Assert.Equal("3C 3D 3E 3F 40 41 42 43 44 45 46 47 ", Lines(1))
        ' Row 38 starts at 456 Mod 256 = 200, which is C8.
        Assert.Equal("C8 C9 CA CB CC CD CE CF D0 D1 D2 D3 ", Lines(34))
    End Sub
End Class
