' Holds shared serial-link state and implements one send-and-wait exchange, plus saving read data
' to a text file. SCsend1 writes a frame to Form1.SerialPort1, then polls until enough reply bytes
' arrive or a tick limit passes. It leaves its results in Runss, WriteHex, ReadHex, ReadBuffer and
' ReadCount for callers to inspect. File_Save converts ReadData rows to hex text through
' SaveDataChange, then writes them after a header line.
Imports System
Imports System.IO.Ports

Module ScState
    Public Runss, ReadHex, WriteHex As String
    Public ReadBuffer() As Byte
    ''' <summary>
    ''' Start byte followed by seven command bytes; CommandHeaderLength must stay equal to this
    ''' element count.
    ''' </summary>
    Public CommandHeader As Byte() = {2, 83, 56, 48, 49, 82, 65, 68}
    Public CommandHeaderLength As Integer = 8
    Public StartByte As Byte() = {&H2}
    Public EnquiryByte As Byte() = {5}
    Public AckByte As Byte() = {6}
    Public ByteE As Byte() = {&H45}
    Public ByteB As Byte() = {&H62}
    Public ReadCommandPrefix As Byte() = {&H52, 0, 0, 8}
    Public ReadCount As Integer
    Public TickCounter As Integer
    Public TickStart As Long
End Module

Module SC_Send
    ''' <summary>
    ''' Returns True only after a read where Checkss is empty or the reply's hex text starts with
    ''' Checkss, e.g. Checkss "06" matches ReadHex "06 41"; Runss gets text only on exception or
    ''' timeout.
    ''' </summary>
    Public Function SCsend1(ByVal b() As Byte, ByVal N As Integer, ByVal DT As Long, ByVal TTN As Integer, ByVal RN As Integer, ByVal Checkss As String) As Boolean
        Dim port As System.IO.Ports.SerialPort
        '端口发送队列  延时时间   时间超过TTN   接受字符数小于  RN   返回正确            
        Runss = ""
        port = Form1.SerialPort1
        TickStart = My.Computer.Clock.TickCount
        Try
            WriteHex = Array_string(b, 0, N - 1)  '统一收发显示队列字符串
            port.DiscardOutBuffer()
            port.DiscardInBuffer()
            Sleep(2)
            port.Write(b, 0, N)
            Sleep(DT)
            TickCounter = 0
            ' Each pass sleeps at least 1 ms, so TTN roughly bounds the wait in milliseconds after
            ' the DT delay.
            Do
                TickCounter = TickCounter + 1
                Sleep(1)
                ReadCount = port.BytesToRead
            Loop Until ((TickCounter > TTN) Or (ReadCount >= RN))
        Catch ex As Exception
            Runss = WriteHex + " 异常 [" + CStr(TickCounter) + "]"
            Return False
        End Try

        ' Timeout wins even if RN bytes arrived on the same pass that pushed the counter past TTN.
        If TickCounter > TTN Then
            Runss = WriteHex + " 超时 [" + CStr(TickCounter) + "]"
            Return False
        End If
        ReadHex = ""
        ReadCount = port.BytesToRead '返回的字节数
        If ReadCount > 0 Then
            Try
                ReDim ReadBuffer(0 To ReadCount - 1)
                port.Read(ReadBuffer, 0, ReadCount)
                ReadHex = Array_string(ReadBuffer, 0, ReadCount - 1) '统一收发显示队列字符串
            Catch ex As Exception
            End Try

        End If
        ' With no expected prefix, any reply counts as success, even zero bytes.
        If Checkss = "" Then DataLayout.Runcode = True : Return True
        ' A short reply fails without updating DataLayout.Runcode.
        If ReadCount < RN Then Return False
        If Mid(ReadHex, 1, Checkss.Length) = Checkss Then DataLayout.Runcode = True : Return True '新添加判断收发的值
        port = Nothing
        DataLayout.Runcode = False
        Return False
    End Function
End Module

Module Y_File_Save

    Public Sub File_Save(ByVal FileName As String)
        Dim I As Integer
        Call SaveDataChange(5, DataLayout.RDstopline)
        Dim sw As New System.IO.StreamWriter(FileName)
        sw.WriteLine(DatFirstName)
        sw.Flush()
        For I = 5 To DataLayout.RDstopline
            sw.WriteLine(StrWrite(I))
            sw.Flush()
        Next I
        sw.Close()
    End Sub

    ''' <summary>
    ''' Each row from A to B becomes twelve hex bytes, each followed by a space, so a row starting
    ''' 0x52, 0x00 gives "52 00 ...".
    ''' </summary>
    Public Sub SaveDataChange(ByVal A As Integer, ByVal B As Integer)
        Dim A1 As String
        Dim I, J As Integer
        For I = A To B
            A1 = ""
            For J = 0 To 11
                A1 = A1 + ToHexByte(ReadData(I, J)) + Space(1)
            Next J
            StrWrite(I) = A1
        Next I
    End Sub

End Module
