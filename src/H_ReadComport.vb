''' <summary>
''' Runs one read or write session with the radio over Form1.SerialPort1. Read_Comport uses the port
''' that Uart.COMopen opens, and shows Form3 when that fails. Read_Comport0 instead tries the name
''' of each enabled radio button in Form3.GroupBox1 until a port answers Connect1. Both routines
''' then call SendStart1 and stop if PassWordFlag is False. Otherwise they either send ReadData rows
''' 5 to RDstopline with WriteData, or read those rows into CopyReadData, copy them into ReadData
''' and call ReadToLoad.
''' </summary>
Module H_ReadComport

    ''' <summary>
    ''' RorW False writes buffer rows 5 to RDstopline to the radio, and True reads them.
    ''' </summary>
    Public Sub Read_Comport(ByVal RorW As Boolean)
        Dim Conchk As Boolean = False
        Get_PortName()
        If Uart.COMopen(True) = False Then
            Form3.ShowDialog()
        Else
            ' If Connect1 fails, Conchk stays False and control falls through to STOPOPEN, the
            ' same exit that a failed SendStart1 reaches by GoTo.
            If Connect1() Then
                '        握手
                Conchk = SendStart1()
                If Conchk Then
                Else
                    GoTo STOPOPEN
                End If
                ' A password mismatch ends the session before any data moves.
                Select Case PassWordFlag
                    Case False
                        MsgboxCH(LangStr(1422), 6)
                        Form2.Close()
                        Form1.SerialPort1.Close()
                        Form2.Button1.Enabled = True
                        Form2.Button1.Focus()
                        Exit Sub
                    Case True
                End Select
                Try
                    Select Case RorW
                        Case False
                            ' MIMACLEAR clears TextBox1, which SendStart1 reads as the password,
                            ' and TextBox2 only after every row was written.
                            If WriteData(5, DataLayout.RDstopline) Then
                                MsgboxCH(LangStr(1420), 6)
                                If MIMACLEAR Then
                                    Form1.TextBox1.Text = ""
                                    Form1.TextBox2.Text = ""
                                End If
                            Else
                                MsgboxCH(LangStr(1421), 6)
                            End If
                            Form2.Close()
                        Case True
                            '频率、功率
                            If ReadFQData(5, DataLayout.RDstopline) Then
                                ' Rows land in CopyReadData first and are copied into ReadData
                                ' only once every row has answered, so a failed read leaves
                                ' ReadData and the grid unchanged.
                                For PartChannel = 5 To DataLayout.RDstopline
                                    For MI = 0 To 11
                                        ReadData(PartChannel, MI) = CopyReadData(PartChannel, MI)
                                    Next
                                Next
                                MsgboxCH(LangStr(1418), 6)
                                ' ReadToLoad has to follow the copy, because it decodes ReadData
                                ' into the form.
                                ReadToLoad()
                                Form2.Close()
                            Else
                                MsgboxCH(LangStr(1419), 6)
                                Form2.Close()
                            End If

                    End Select
                    Form2.Button1.Enabled = True
                    Form2.Button1.Focus()
                    Form1.SerialPort1.Close()
                Catch ex As Exception
                    MsgboxCH(LangStr(1421), 6)
                    Form2.Button1.Enabled = True
                    Form1.SerialPort1.Close()
                    Exit Sub
                End Try
            End If
STOPOPEN:
            ' Conchk is False here only when Connect1 or SendStart1 failed; after a finished
            ' session it is True and this block is skipped.
            If Conchk = False Then
                MsgboxCH(LangStr(1417), 6)
                Form2.Button1.Enabled = True
                Form2.Button1.Focus()
                Form1.SerialPort1.Close()
                Exit Sub
            End If

        End If
    End Sub

    ''' <summary>
    ''' The first port that answers Connect1 carries the whole session, and no port after it is
    ''' tried.
    ''' </summary>
    Public Sub Read_Comport0(ByVal RorW As Boolean)  '主要是读频率与功率数据，同时加载缓存数组ReadData
        Dim Conchk As Boolean = False
        Get_PortName()
        For Each chkButton As System.Windows.Forms.RadioButton In Form3.GroupBox1.Controls
            ' PortName can only be changed while the port is closed, so the port opened for the
            ' previous button is closed first.
            If Form1.SerialPort1.IsOpen Then Form1.SerialPort1.Close()
            If chkButton.Enabled Then
                Form1.SerialPort1.PortName = chkButton.Text
                UART_Init()
                Form1.SerialPort1.Open()

                If Connect1() Then
                    ' Conchk turns True when a port answers Connect1, and False if its handshake fails.
                    Conchk = True
                    Form1.COMStatus.Text = chkButton.Text
                    chkButton.Checked = True
                    '                握手
                    If SendStart1() = False Then
                        Conchk = False
                        ' A failed handshake stops the scan at once, so later ports are not tried.
                        Exit For
                    End If
                    Select Case PassWordFlag
                        Case False
                            MsgboxCH(LangStr(1422), 6)
                            Form2.Close()
                            Form1.SerialPort1.Close()
                            Form2.Button1.Enabled = True
                            Form2.Button1.Focus()
                            Exit Sub
                        Case True
                    End Select
                    Select Case RorW
                        Case False
                            If WriteData(5, DataLayout.RDstopline) Then
                                MsgboxCH(LangStr(1420), 6)
                                If MIMACLEAR Then
                                    Form1.TextBox1.Text = ""
                                    Form1.TextBox2.Text = ""
                                End If
                            Else
                                MsgboxCH(LangStr(1421), 6)
                            End If
                            Form2.Close()
                        Case True
                            '频率、功率
                            If ReadFQData(5, DataLayout.RDstopline) Then
                                For PartChannel = 5 To DataLayout.RDstopline
                                    For MI = 0 To 11
                                        ReadData(PartChannel, MI) = CopyReadData(PartChannel, MI)
                                    Next
                                Next
                                MsgboxCH(LangStr(1418), 6)
                                ReadToLoad()
                                Form2.Close()
                            Else
                                MsgboxCH(LangStr(1419), 6)
                                Form2.Close()
                            End If

                    End Select
                    Form2.Button1.Enabled = True
                    Form2.Button1.Focus()
                    Form1.SerialPort1.Close()
                    ' Exit For leaves Conchk True, so the failure message below is skipped.
                    Exit For
                End If
            End If
        Next chkButton

        ' No enabled port answered Connect1, or the handshake failed.
        If Conchk = False Then  'Conchk为“握手是否成功”
            MsgboxCH(LangStr(1417), 6)
            Form2.Button1.Enabled = True
            Form2.Button1.Focus()
            Form1.SerialPort1.Close()
            Exit Sub
        End If

    End Sub

End Module
