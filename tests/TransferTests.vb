''' <summary>
''' Runs Read_Comport or Connect against the Radio program that WithRadio starts. Each test checks
''' the messages that Dialogs collects and what then lands in ReadData or CopyReadData.
''' </summary>
Public Class TransferTests
    <Fact>
    Public Sub ReadFillsReadDataAndTheGridFromTheRadio()
        Dim F As Form1 = Main()
        WithRadio(MemoryFile, Sub() Assert.Equal({LangStr(1418)}, Dialogs(Sub() Read_Comport(True))))
        Dim Rows As String() = IO.File.ReadAllLines(MemoryFile)
        For Row = 5 To DataLayout.RDstopline
            Dim R As Integer = Row
            Assert.Equal(Rows(R - 4), String.Concat(Enumerable.Range(0, 12).Select(Function(I) ReadData(R, I).ToString("X2") & " ")))
        Next
        Assert.Equal("146.52500", F.DGV(1, 0).Value)
    End Sub

    <Fact>
    Public Sub WrittenBytesAreHeldByTheRadio()
        Main()
        For Row = 5 To DataLayout.RDstopline
            ReadData(Row, 0) = &H57
            For I = 1 To 11
                ' Bytes 1 to 3 copy the read command's address, so each row carries the 57 HH LL
                ' 08 header for address (Row - 5) * 8.
                ReadData(Row, I) = If(I < 4, WriteBuf(Row, I), (Row * 3 + I) Mod 256)
            Next
        Next
        Dim Written As Byte(,) = ReadData.Clone()
        WithRadio("",
            Sub()
                Assert.Equal({LangStr(1420)}, Dialogs(Sub() Read_Comport(False)))
                ' This is cleared so that the final comparison passes only if the read refills it.
                Array.Clear(CopyReadData, 0, CopyReadData.Length)
                Assert.Equal({LangStr(1418)}, Dialogs(Sub() Read_Comport(True)))
            End Sub)
        Assert.Equal(Written, CopyReadData)
    End Sub

    <Fact>
    Public Sub PasswordMustMatchTheRadios()
        Dim F As Form1 = Main()
        Array.Clear(ReadData, 0, ReadData.Length)
        WithRadio(MemoryFile & " 1234",
            Sub()
                F.TextBox1.Text = "123"
                Assert.Equal({LangStr(1422)}, Dialogs(Sub() Read_Comport(True)))
                ' The wrong password leaves the ReadData that was cleared above untouched.
                Assert.Equal(0, ReadData(7, 7))
                F.TextBox1.Text = "1234"
                Assert.Equal({LangStr(1418)}, Dialogs(Sub() Read_Comport(True)))
                Assert.Equal(&H14, ReadData(7, 7))
            End Sub)
        F.TextBox1.Text = ""
    End Sub

    <Fact>
    Public Sub NoRadioAnsweringFailsTheHandshake()
        Main()
        ' Nothing listens on the port here.
        Assert.Equal({LangStr(1417)}, Dialogs(Sub() Read_Comport(True)))
    End Sub

    <Fact>
    Public Sub PortThatCannotBeOpenedShowsThePortList()
        Dim F As Form1 = Main()
        F.SerialPort1.PortName = "NOPORT"
        Try
            Assert.Equal({"Form3"}, Dialogs(Sub() Read_Comport(True)))
        Finally
            ' The port name is restored so that later tests can open the port.
            F.SerialPort1.PortName = "COM1"
        End Try
    End Sub

    <Fact>
    Public Sub TransferThatBreaksOffShowsItsMessage()
        Main()
        WithRadio("",
            Sub()
                ' With the first byte no longer 52, the Radio program ignores this command, so the
                ' read is expected to break off.
                WriteBuf(20, 0) = 0
                Assert.Equal({LangStr(1419)}, Dialogs(Sub() Read_Comport(True)))
                CommandLoad()
                ' CommandLoad restores the table. With the rows zeroed, they lack the 57 header
                ' that the Radio program accepts, so the write is expected to fail.
                Array.Clear(ReadData, 0, ReadData.Length)
                Assert.Equal({LangStr(1421)}, Dialogs(Sub() Read_Comport(False)))
            End Sub)
    End Sub

    <Fact>
    Public Sub ConnectGetsTheRadiosAnswer()
        Main()
        WithRadio("",
            Sub()
                Assert.True(COMopen(True))
                Assert.True(Connect())
                COMclose()
            End Sub)
    End Sub
End Class
