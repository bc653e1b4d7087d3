''' <summary>
''' The stand-in radio, not the real device: a console program that answers the radio's serial
''' protocol from a 2 KiB memory, so that Analog1 can read and write with no radio here.
''' Usage: Radio PORT [MEMORYFILE] [PASSWORD]. PORT is its end of the stand-in cable (stubs/cable.sh);
''' MEMORYFILE, in File_Save's format, puts the 8 data bytes of each row 57 HH LL 08 at HHLL,
''' and the memory is FF elsewhere. It answers nothing to what it does not understand.
''' </summary>
Module Radio
    ReadOnly CommandHeader As Byte() = {2, &H53, &H38, &H30, &H31, &H52, &H41, &H44}
    ReadOnly Model As Byte() = {&H41, &H31}

    Sub Main(ByVal args As String())
        Dim Memory As Byte() = Enumerable.Repeat(CByte(&HFF), 2048).ToArray()
        Dim Password As String = If(args.Length > 2, args(2), "")
        If args.Length > 1 AndAlso args(1) <> "" Then
            For Each Line As String In IO.File.ReadAllLines(args(1))
                Dim Row As String() = Line.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
                If Row.Length = 12 AndAlso Row(0) = "57" AndAlso Row(3) = "08" Then
                    For I As Integer = 0 To 7
                        Memory(Convert.ToInt32(Row(1) & Row(2), 16) + I) = Convert.ToByte(Row(4 + I), 16)
                    Next
                End If
            Next
        End If
        Dim Port As New SerialPort(args(0), 9600, Parity.None, 8, StopBits.One)
        Port.Open()
        Port.DiscardInBuffer()
        Console.WriteLine("ready")
        Do
            ' A command is what arrives until the line is quiet for 20 ms.
            Dim Got As New List(Of Byte) From {CByte(Port.ReadByte())}
            Threading.Thread.Sleep(20)
            While Port.BytesToRead > 0
                Got.Add(CByte(Port.ReadByte()))
                If Port.BytesToRead = 0 Then Threading.Thread.Sleep(20)
            End While
            Dim Cmd As Byte() = Got.ToArray(), Answer As Byte() = Nothing
            Dim Address As Integer = If(Cmd.Length >= 3, Cmd(1) * 256 + Cmd(2), 0)
            If Cmd.SequenceEqual(CommandHeader) OrElse Cmd.SequenceEqual({CByte(6)}) Then
                Answer = {6}
            ElseIf Cmd.SequenceEqual({CByte(2)}) Then
                Answer = Model.Concat(Text.Encoding.ASCII.GetBytes(Password)).Concat(Enumerable.Repeat(CByte(&HFF), 6 - Password.Length)).ToArray()
            ElseIf Cmd.Length = 4 AndAlso Cmd(0) = &H52 AndAlso Cmd(3) = 8 AndAlso Address <= 2040 Then
                Answer = New Byte() {&H57, Cmd(1), Cmd(2), 8}.Concat(Memory.Skip(Address).Take(8)).ToArray()
            ElseIf Cmd.Length = 12 AndAlso Cmd(0) = &H57 AndAlso Cmd(3) = 8 AndAlso Address <= 2040 Then
                Array.Copy(Cmd, 4, Memory, Address, 8)
                Answer = {6}
            End If
            If Answer IsNot Nothing Then Port.Write(Answer, 0, Answer.Length)
        Loop
    End Sub
End Module
