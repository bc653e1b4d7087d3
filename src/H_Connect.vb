Module H_Connect

    ''' <summary>
    ''' Makes up to four handshake attempts, stopping at the first success, and each failure
    ''' stores a message in ScState.Runss. The result comes from DataLayout.Runcode, not from
    ''' the loop outcome.
    ''' </summary>
    Public Function Connect1() As Boolean
        Dim DT As Long = 15, mi As Integer
        For mi = 0 To 3 '握手命令反复连
            If SC_Send.SCsend1(ScState.CommandHeader, ScState.CommandHeaderLength, DT, 300, 1, "06") = False Then ScState.Runss = "握手命令失败 <" & ScState.ReadHex Else Exit For
        Next
        Return DataLayout.Runcode
    End Function

    ''' <summary>
    ''' Sends the first 8 bytes of WriteBuf row 1 up to twice and returns True only when the
    ''' first reply byte is &amp;H6.
    ''' </summary>
    Public Function Connect() As Boolean
        Dim COUNTEX As Long
        Dim Mi As Integer, ti As Integer, num As Long
        Dim WordSend(7) As Byte
        Connect = True
        For ti = 0 To 1 '最多只握手2次
            For Mi = 0 To 7
                WordSend(Mi) = WriteBuf(1, Mi)
            Next Mi
            ' Clearing both buffers keeps a stale byte from being taken as the reply.
            Form1.SerialPort1.DiscardOutBuffer() '清空串口缓冲
            Form1.SerialPort1.DiscardInBuffer() '清空接收缓冲
            Form1.SerialPort1.Write(WordSend, 0, 8)

            num = 0
            Do
                num = num + 1
                COUNTEX = Form1.SerialPort1.BytesToRead
                Sleep(10)
            Loop Until num > TIMEREAD Or COUNTEX = 1 '读缓冲的数量
            If num > TIMEREAD Then
                If ti > 0 Then
                    Connect = False
                    Exit Function
                End If
            Else
                Erase RRW
                ' Reads every waiting byte, which may be more than one, but only the first is
                ' checked.
                ReDim RRW(0 To Form1.SerialPort1.BytesToRead - 1)
                Form1.SerialPort1.Read(RRW, 0, RRW.Length)
                If RRW(0) = &H6 Then
                    Connect = True 'OK
                    Exit For
                Else
                    If ti > 0 Then
                        Return False
                    End If
                End If
            End If

        Next

    End Function

    ''' <summary>
    ''' Sends StartByte and takes the radio's 8-byte answer: 2 model bytes, then its password as ASCII
    ''' in bytes 2 to 7, FF where it has none. PassWordFlag is True when that password equals the
    ''' text of Form1.TextBox1. Then sends AckByte and returns True when the radio answers 06.
    ''' </summary>
    Public Function SendStart1() As Boolean
        Dim Mi As Integer, RadioPass As String = ""
        PassWord = Form1.TextBox1.Text
        If SC_Send.SCsend1(ScState.StartByte, 1, 15, 300, 8, "") = False Then Return False
        For Mi = 2 To 7
            If ScState.ReadBuffer(Mi) <> &HFF Then RadioPass = RadioPass & Chr(ScState.ReadBuffer(Mi))
        Next
        PassWordFlag = (RadioPass = PassWord)
        Return SC_Send.SCsend1(ScState.AckByte, 1, 15, 300, 1, "06")
    End Function

    ''' <summary>
    ''' Sends the read command of each row A to B from WriteBuf and keeps the 12-byte answer,
    ''' 57 HH LL 08 and 8 data bytes, in CopyReadData. A row without a full answer ends it with False.
    ''' </summary>
    Public Function ReadFQData(ByVal A As Integer, ByVal B As Integer) As Boolean
        Dim WordSend(3) As Byte, Row, Mi As Integer
        For Row = A To B
            For Mi = 0 To 3
                WordSend(Mi) = WriteBuf(Row, Mi)
            Next Mi
            If SC_Send.SCsend1(WordSend, 4, 15, 300, 12, "57") = False Then Return False
            For Mi = 0 To 11
                CopyReadData(Row, Mi) = ScState.ReadBuffer(Mi)
            Next Mi
        Next Row
        Return True
    End Function

    ''' <summary>
    ''' Sends the 12 bytes of each ReadData row A to B as they stand; a row that the radio does not
    ''' answer with 06 ends it with False.
    ''' </summary>
    Public Function WriteData(ByVal A As Integer, ByVal B As Integer) As Boolean
        Dim WordSend(11) As Byte, Row, Mi As Integer
        For Row = A To B
            For Mi = 0 To 11
                WordSend(Mi) = ReadData(Row, Mi)
            Next Mi
            If SC_Send.SCsend1(WordSend, 12, 15, 300, 1, "06") = False Then Return False
        Next Row
        Return True
    End Function

End Module
