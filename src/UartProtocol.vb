' Configures and probes the serial port and builds the command table that transmissions use.
' CommandLoad fills WriteBuf and ComD through StrData: row 1 holds a start byte plus the ASCII
' codes of a fixed text, rows 2 to 4 hold single control bytes, and rows from 5 up hold four-byte
' read requests carrying a two-byte address. Get_PortName enables only port buttons whose port
' opens, UART_Init sets the line parameters, and COMopen and COMclose report success as Booleans.
Imports System
Imports System.IO.Ports


Module UartProtocol
    Public TIMEREAD As Long
    Public MSCOMMFlag As Boolean
    Public PassWord As String '输入密码框内的密码
    Public ActivePortButton As RadioButton
    Public Sub UART_Init()
        With Form1.SerialPort1
            .BaudRate = 9600  '波特率9600bps
            .Parity = Parity.None   '无奇偶校验
            .DataBits = 8    '8位数据位
            .StopBits = StopBits.One  '1位停止位
            .DtrEnable = True 'True（启用 DTR）
            .RtsEnable = True 'True（启用 RTS）
        End With
    End Sub
    ''' <summary>
    ''' Leaves SerialPort1.PortName set to the last port probed, with the port closed; every control
    ''' in GroupBox1 is assumed to be a RadioButton.
    ''' </summary>
    Public Sub Get_PortName()
        Dim myString() As String
        Dim BB As RadioButton
        For Each BB In Form3.GroupBox1.Controls
            BB.Enabled = False
        Next
        myString = SerialPort.GetPortNames
        Dim str As String
        For Each str In myString
            For Each rdo As RadioButton In Form3.GroupBox1.Controls
                If rdo.Text = str Then
                    With Form1
                        Try
                            If Form1.SerialPort1.IsOpen Then Form1.SerialPort1.Close()
                            Form1.SerialPort1.PortName = str
                            rdo.Enabled = True
                            Form1.SerialPort1.Open()
                            Form1.SerialPort1.Close()
                        Catch ex As Exception
                            rdo.Enabled = False
                        End Try
                    End With
                End If
            Next
        Next
    End Sub

    Public Sub CommandLoad()
        Dim Passs(6), p0, p1, p2, p3, p4, p5, p6, p7, S9 As String
        Dim I, S8 As Integer
        Dim m As String
        TIMEREAD = 50  '串口通讯的超时时间
        p0 = "S801RAD"
        For I = 0 To 6
            Passs(I) = Mid(p0, I + 1, 1)
        Next I

        ' Each character becomes its ASCII code in hex, e.g. "S" gives "53".
        p1 = Hex(Asc(Passs(0)))
        p2 = Hex(Asc(Passs(1)))
        p3 = Hex(Asc(Passs(2)))
        p4 = Hex(Asc(Passs(3)))
        p5 = Hex(Asc(Passs(4)))
        p6 = Hex(Asc(Passs(5)))
        p7 = Hex(Asc(Passs(6)))

        S9 = Trim("02" & Space(1) & p1 & Space(1) & p2 & Space(1) & p3 & Space(1) & p4 & Space(1) & p5 & Space(1) & p6 & Space(1) & p7)
        StrData(1, S9)
        StrData(2, "02")
        StrData(3, "06")
        StrData(4, "05")
        For I = 0 To 1584 Step 8
            m = "52 " & ToHexByte(I \ 256) & Space(1) & ToHexByte(I Mod 256) & Space(1) & "08"
            S8 = 5 + (I \ 8)
            StrData(S8, m)
        Next I
        ' Rows 205 to 212 follow the same pattern for addresses 0x07B0 to 0x07E8.
        StrData(205, "52 07 B0 08")
        StrData(206, "52 07 B8 08")
        StrData(207, "52 07 C0 08")
        StrData(208, "52 07 C8 08")
        StrData(209, "52 07 D0 08")
        StrData(210, "52 07 D8 08")
        StrData(211, "52 07 E0 08")
        StrData(212, "52 07 E8 08")
    End Sub
    ''' <summary>
    ''' Parses space-separated two-digit hex tokens into WriteBuf(P, 0..M) and stores the last index
    ''' in ComD(P), so "52 00 08 08" gives four bytes and ComD(P) = 3; a final token of another
    ''' length exits before ComD is set.
    ''' </summary>
    Public Sub StrData(ByVal P As Integer, ByVal S As String) '串口数据准备
        Dim S1 As String
        Dim L, L1, M As Integer
        S1 = Trim(S)
        M = -1
        Do
            L1 = InStr(S1, " ")
            Select Case L1
                Case 0
                    If Len(S1) = 2 Then
                        L = Val("&H" & S1)
                        M = M + 1
                        WriteBuf(P, M) = L
                    Else
                        Exit Sub
                    End If
                Case 3
                    L = Val("&H" & Mid(S1, 1, 2))
                    M = M + 1
                    WriteBuf(P, M) = L
                    ' Drops the consumed token and its space so the next token starts at position
                    ' 1.
                    S1 = Trim(Mid(S1, L1 + 1, Len(S1) - L1))
            End Select
        Loop While L1 <> 0
        ComD(P) = M
    End Sub
    Public Function ToHexByte(ByVal n As Byte) As String
        Dim r As String
        r = Hex(n)
        ' Pads to two digits, e.g. 10 gives "0A".
        If n < &H10 Then r = "0" & r
        ToHexByte = r
    End Function
    Public Sub Sleep(ByVal ms As Long)
        System.Threading.Thread.Sleep(ms)
    End Sub
    Public Function Array_string(ByVal A As Byte(), ByVal p1 As Integer, ByVal p2 As Integer) As String    '把队列给出的显示字符串
        Dim r As String
        Dim I As Integer
        r = ""
        ' Covers p1 to p2 inclusive, and Trim removes the leading space; p2 below p1 yields an
        ' empty string.
        For I = p1 To p2 : r = r + " " + ToHexByte(A(I)) : Next I
        Array_string = Trim(r)
    End Function

End Module
Module Uart
    Public Function COMopen(ByVal disp As Boolean) As Boolean '打开串口
        Dim port As System.IO.Ports.SerialPort
        port = Form1.SerialPort1
        Try
            ' Closing first makes a call on an open port reopen it instead of throwing.
            If port.IsOpen Then
                port.Close()
            End If
            port.Open()
            COMopen = True
            Exit Function
        Catch ex As Exception
        End Try
        port = Nothing
        COMopen = False
    End Function
    Public Function COMclose() As Boolean
        Dim port As System.IO.Ports.SerialPort
        port = Form1.SerialPort1
        Try
            If port.IsOpen Then port.Close()
        Catch ex As Exception
            COMclose = False
            Exit Function
        End Try
        port = Nothing
        COMclose = True
    End Function
End Module
