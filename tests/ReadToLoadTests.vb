''' <summary>
''' Each test fills ReadData rows through Blank and Put, runs ReadToLoad, and checks what the main
''' window then shows: grid columns, setting boxes, the register list and the band choice. Blank
''' goes first, so any row that is not put reads as FF.
''' </summary>
Public Class ReadToLoadTests
    ''' <summary>Puts Bytes into ReadData row Row from byte 4 on.</summary>
    Private Sub Put(ByVal Row As Integer, ByVal ParamArray Bytes As Byte())
        For I = 0 To Bytes.Length - 1
            ReadData(Row, 4 + I) = Bytes(I)
        Next
    End Sub

    ''' <summary>Makes ReadData an empty radio's: every data byte FF.</summary>
    Private Sub Blank()
        For Row = 0 To DataLayout.RDstopline
            Put(Row, Enumerable.Repeat(CByte(&HFF), 8).ToArray())
        Next
    End Sub

    <Fact>
    Public Sub ChannelsShowTheirFrequenciesCodesAndFlags()
        Dim F As Form1 = Main()
        F.ComboBox1.SelectedIndex = 0
        Blank()
        ' Read from the last byte to the first, 14 65 25 00 gives the expected 146.52500.
        Put(7, &H0, &H25, &H65, &H14, &H0, &H50, &H65, &H14)
        Put(8, &H85, &H8, &H23, &H80, &H92)
        Put(9, &H0, &H25, &H65, &H14, &H0, &H25, &H65, &H14)
        Put(10, &H54, &HC1, &HFF, &HFF, &H2)
        ' As a little-endian number, 02 A8 8D 31 is 44600625, which gives the expected 446.00625.
        Put(11, &H31, &H8D, &HA8, &H2)
        Put(12, 0, 0, 0, 0, &H20)
        ReadToLoad()
        Assert.Equal({"146.52500", "88.5", "146.55000", "D023N", "ON", "OFF", "ON", "ON"}, {F.DGV(1, 0).Value, F.DGV(2, 0).Value, F.DGV(3, 0).Value, F.DGV(4, 0).Value, F.DGV(5, 0).Value, F.DGV(6, 0).Value, F.DGV(11, 0).Value, F.DGV(12, 0).Value})
        Assert.Equal({"D154I", "OFF"}, {F.DGV(2, 1).Value, F.DGV(4, 1).Value})
        Assert.Equal({"446.00625", "Encrypted", "446.00625", "ON", "OFF"}, {F.DGV(1, 2).Value, F.DGV(2, 2).Value, F.DGV(3, 2).Value, F.DGV(9, 2).Value, F.DGV(12, 2).Value})
        ' Rows 13 and up are still blank, so the fourth grid row is expected to stay empty.
        Assert.Null(F.DGV(1, 3).Value)
        ' LangFlag is set back afterwards, so later tests see English text.
        LangFlag = True
        ReadToLoad()
        LangFlag = False
        Assert.Equal("加密", F.DGV(4, 2).Value)
    End Sub

    <Fact>
    Public Sub SettingsShowTheirBitsAndFallBackWhenOutOfRange()
        Dim F As Form1 = Main()
        Blank()
        ' The test expects bytes that lie outside a box's range, such as 200 and FF here, to fall
        ' back to an in-range index.
        Put(5, &HCA, 3, 6, 200, 4, 1, &HFF, 2)
        Put(6, 50, 2)
        ReadToLoad()
        Assert.Equal({True, False, True}, {F.CheckBox1.Checked, F.CheckBox2.Checked, F.CheckBox3.Checked})
        Assert.Equal({2, 1, 1, 0, 0, 3, 5, 0, 4, 1, 2, 0, 2}, {F.ComboBox8.SelectedIndex, F.ComboBox7.SelectedIndex, F.ComboBox15.SelectedIndex, F.ComboBox13.SelectedIndex, F.ComboBox16.SelectedIndex, F.ComboBox2.SelectedIndex, F.ComboBox10.SelectedIndex, F.ComboBox3.SelectedIndex, F.ComboBox4.SelectedIndex, F.ComboBox9.SelectedIndex, F.ComboBox5.SelectedIndex, F.ComboBox12.SelectedIndex, F.ComboBox11.SelectedIndex})
    End Sub

    <Fact>
    Public Sub RegisterPicksItsChannelOrOff()
        Dim F As Form1 = Main()
        Blank()
        Put(7, &H31, &H8D, &HA8, &H2)
        Put(11, &H31, &H8D, &HA8, &H2)
        ' Byte 10 of row 5 is 2. Only channels 1 and 3 hold frequencies, so the list is expected
        ' to be OFF, 1, 3, with 3 selected.
        Put(5, 0, 0, 0, 0, 0, 0, 2)
        ReadToLoad()
        Assert.Equal({"OFF", 1, 3}, F.ComboBox14.Items.Cast(Of Object)())
        Assert.Equal(3, F.ComboBox14.SelectedItem)
        ' No channel has index 20, so the test expects OFF and expects the byte to be reset to FF.
        ReadData(5, 10) = 20
        ReadToLoad()
        Assert.Equal({0, &HFF}, {F.ComboBox14.SelectedIndex, ReadData(5, 10)})
    End Sub

    <Fact>
    Public Sub FrequencyOutsideTheBandSelectsTheBandThatHoldsIt()
        Dim F As Form1 = Main()
        ' Band 1 is chosen, but 146.525 MHz lies in band 0, so the test expects band 0 and its 136
        ' to 174 limits.
        F.ComboBox1.SelectedIndex = 1
        Blank()
        Put(7, &H0, &H25, &H65, &H14)
        Put(8, 0, 0, 0, 0, &H2)
        ReadToLoad()
        Assert.Equal({0, 0, 136, 174}, {F.ComboBox1.SelectedIndex, F.CB1index, RXFQMin, RXFQMax})
    End Sub
End Class
