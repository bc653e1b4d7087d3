''' <summary>
''' Fills Form1's channel grid DGV and its option controls from the ReadData buffer once a read has
''' filled it. Each grid row Mi is decoded from two buffer rows: frequencies from the first, and two
''' codes plus a flag byte from the second. Bit 1 of that flag byte chooses between two frequency
''' encodings. ComboBox14 is rebuilt along the way with the number of each row that holds a
''' frequency, and the last step picks its entry from byte 10 of row PPAddr. The option bytes of
''' rows PPAddr and PPAddr+1 are unpacked into check boxes and combo box indices.
''' </summary>
Module G_ReadToLoad
    '数据转换子程序
    '==============
    Public Sub ReadToLoad()
        Dim Mi As Integer
        Dim FQstr, PPstr, PCBstr, FQstr1 As String
        Dim PartChannel, FlagChannel As Integer
        ' ComboBox14 is rebuilt on every load: index 0 is "OFF" and the later entries are grid row
        ' numbers counted from 1, which the end of this routine matches against byte 10 of row
        ' PPAddr.
        Form1.ComboBox14.Items.Clear()
        Form1.ComboBox14.Items.Add("OFF")

        ' ReadBeginL is True only while the grid rows are written, and is set False again before
        ' the option controls are set.
        ReadBeginL = True


        For Mi = 0 To (Form1.DGV.Rows.Count - 1)
            ' Each grid row uses two buffer rows: frequencies at 2*(Mi+1)+5 and codes and
            ' flags at the next row, so grid row 0 uses rows 7 and 8.
            PartChannel = 2 * (Mi + 1) + 5
            FlagChannel = PartChannel + 1
            ' Each frequency is joined from four bytes with the highest byte index first: bytes 7
            ' to 4 for column 1, and bytes 11 to 8 for column 3.
            FQstr = ToHexByte(ReadData(PartChannel, 7)) & ToHexByte(ReadData(PartChannel, 6)) & ToHexByte(ReadData(PartChannel, 5)) & ToHexByte(ReadData(PartChannel, 4))
            FQstr1 = ToHexByte(ReadData(PartChannel, 11)) & ToHexByte(ReadData(PartChannel, 10)) & ToHexByte(ReadData(PartChannel, 9)) & ToHexByte(ReadData(PartChannel, 8))

            ' When bit 1 of flag byte 8 is set, both frequencies are read as decimal digits and
            ' the two codes are decoded. When it is clear, the frequency is read as hexadecimal,
            ' copied to column 3, and the code columns show the encrypted text.
            If (ReadData(FlagChannel, 8) And 2) \ 2 Then
                '接发频率
                If FQstr = "FFFFFFFF" Or FQstr = "00000000" Then
                    ' An all-FF or all-zero frequency marks an unused row: its cell is cleared,
                    ' its number is not offered in ComboBox14, and the check at the end of the
                    ' loop leaves its other columns as they were.
                    Form1.DGV(1, Mi).Value = Nothing
                Else
                    Form1.ComboBox14.Items.Add(Mi + 1)
                    ' Val reads the hex text as a decimal number, so "43812500" gives 43812500 /
                    ' 100000 = 438.125, shown as "438.12500". Val stops at the first letter, so a
                    ' digit A to F cuts the number short.
                    Dim FQ As Single = Val(FQstr) / 100000
                    If RXFQMin <= FQ And FQ <= RXFQMax Then
                    Else

                        ' If FQ lies outside RXFQMin to RXFQMax, ComboBox1 and CB1index are
                        ' stepped from 0 to Com1Max - 1. The loop leaves early only if the limits
                        ' change with the selection; otherwise it ends on the last index.
                        For CB1CH = 0 To Com1Max - 1
                            Form1.CB1index = CB1CH
                            Form1.ComboBox1.SelectedIndex = CB1CH
                            If RXFQMin <= FQ And FQ <= RXFQMax Then
                                Exit For
                            End If
                        Next
                    End If
                    Form1.DGV(1, Mi).Value = Format(Val(FQstr) / 100000, "000.00000")

                End If
                '发射频率
                If FQstr1 = "FFFFFFFF" Or FQstr1 = "00000000" Then
                    Form1.DGV(3, Mi).Value = Nothing
                Else
                    Form1.DGV(3, Mi).Value = Format(Val(FQstr1) / 100000, "000.00000")
                End If

            Else
                '锁相频率
                If FQstr = "FFFFFFFF" Or FQstr = "00000000" Then
                    Form1.DGV(1, Mi).Value = Nothing
                Else
                    Form1.ComboBox14.Items.Add(Mi + 1)
                    ' Here the same four bytes are parsed as hexadecimal: "&H0042D8B4" converts to
                    ' 4380852, shown as "043.80852".
                    FQstr = "&H" & FQstr
                    Try
                        Form1.DGV(1, Mi).Value = Format(CInt(FQstr) / 100000, "000.00000")
                    Catch
                        Form1.DGV(1, Mi).Value = ""
                        ReadData(PartChannel, 7) = &HFF
                        ReadData(PartChannel, 8) = &HFF
                        ReadData(PartChannel, 9) = &HFF
                        ReadData(PartChannel, 10) = &HFF
                        Continue For
                    End Try
                End If
                Form1.DGV(3, Mi).Value = Form1.DGV(1, Mi).Value
            End If
            ' An empty string compares equal to Nothing here, so a cell cleared either way skips
            ' the rest of the row.
            If Form1.DGV(1, Mi).Value <> Nothing Then
                If (ReadData(FlagChannel, 8) And 2) \ 2 Then
                    ' Each code is two bytes of the flag row, high byte first: bytes 5 and 4 feed
                    ' column 2, and bytes 7 and 6 feed column 4.
                    PPstr = ToHexByte(ReadData(FlagChannel, 5)) & ToHexByte(ReadData(FlagChannel, 4))
                    PCBstr = ToHexByte(ReadData(FlagChannel, 7)) & ToHexByte(ReadData(FlagChannel, 6))

                    If PPstr = "FFFF" Then
                        Form1.DGV(2, Mi).Value = "OFF"
                    Else
                        ' The first hex digit picks the format. For 8, the result is "D" plus the
                        ' next three digits plus "N", so "8023" shows "D023N". C gives the same
                        ' with "I". Any other digit gives Val / 10, so "0885" shows 88.5.
                        If Left(PPstr, 1) = "0" Then
                            PPstr = Format(Val(PPstr) / 10, "0.0")
                        ElseIf Left(PPstr, 1) = "8" Then
                            PPstr = Replace("D" & Mid(PPstr, 2, 3) & "N", " ", "")
                        ElseIf Left(PPstr, 1) = "C" Then
                            PPstr = Replace("D" & Mid(PPstr, 2, 3) & "I", " ", "")
                        Else
                            PPstr = Format(Val(PPstr) / 10, "0.0")
                        End If
                        Form1.DGV(2, Mi).Value = PPstr
                    End If
                    If PCBstr = "FFFF" Then
                        Form1.DGV(4, Mi).Value = "OFF"
                    Else
                        If Left(PCBstr, 1) = "0" Then
                            PCBstr = Format(Val(PCBstr) / 10, "0.0")
                        ElseIf Left(PCBstr, 1) = "8" Then
                            PCBstr = Replace("D" & Mid(PCBstr, 2, 3) & "N", " ", "")
                        ElseIf Left(PCBstr, 1) = "C" Then
                            PCBstr = Replace("D" & Mid(PCBstr, 2, 3) & "I", " ", "")
                        Else
                            PCBstr = Format(Val(PCBstr) / 10, "0.0")
                        End If
                        Form1.DGV(4, Mi).Value = PCBstr
                    End If
                Else
                    If LangFlag Then
                        Form1.DGV(2, Mi).Value = "加密"
                        Form1.DGV(4, Mi).Value = "加密"
                    Else
                        Form1.DGV(2, Mi).Value = "Encrypted"
                        Form1.DGV(4, Mi).Value = "Encrypted"
                    End If

                End If
                ' Each column takes item 0 or 1 of its own item list from one bit of flag byte 8.
                ' Dividing the masked value by its mask yields 0 or 1. Column 12 uses bit 1, the
                ' same bit that chose the encoding.
                Form1.DGV(5, Mi).Value = Form1.Column6.Items((ReadData(FlagChannel, 8) And &H10) \ &H10)
                Form1.DGV(6, Mi).Value = Form1.Column7.Items((ReadData(FlagChannel, 8) And &H8) \ &H8)
                Form1.DGV(7, Mi).Value = Form1.Column8.Items((ReadData(FlagChannel, 8) And &H4) \ &H4)
                Form1.DGV(8, Mi).Value = Form1.Column9.Items((ReadData(FlagChannel, 8) And &H1) \ &H1)

                '        发射状态
                Form1.DGV(9, Mi).Value = Form1.Column10.Items((ReadData(FlagChannel, 8) And &H20) \ &H20)
                '        功率类型
                Form1.DGV(10, Mi).Value = Form1.Column11.Items((ReadData(FlagChannel, 8) And &H40) \ &H40)
                '        加扰寄存器 disable
                Form1.DGV(11, Mi).Value = Form1.Column12.Items((ReadData(FlagChannel, 8) And &H80) \ &H80)
                Form1.DGV(12, Mi).Value = Form1.Column13.Items((ReadData(FlagChannel, 8) And &H2) \ &H2)
            End If
        Next

        ReadBeginL = False
        With Form1

            ' In byte 4, bits 1 and 0 set the first two check boxes. Bits 2 to 3 give ComboBox8 an
            ' index of 0 to 3, and bits 6, 4 and 7 each select 0 or 1 in ComboBox7, 13 and 15.
            .CheckBox1.Checked = (ReadData(DataLayout.PPAddr, 4) And &H2) <> 0
            .CheckBox2.Checked = (ReadData(DataLayout.PPAddr, 4) And &H1) <> 0
            .CheckBox3.Checked = (ReadData(DataLayout.PPAddr, 9) And &H1) <> 0
            ' Setting an index beyond a combo box's items throws, so each Try falls back to index
            ' 0.
            Try
                .ComboBox8.SelectedIndex = (ReadData(DataLayout.PPAddr, 4) And &HC) \ &H4 '<---------无效的过程或数组下标
            Catch
                .ComboBox8.SelectedIndex = 0
            End Try
            Try
                .ComboBox7.SelectedIndex = (ReadData(DataLayout.PPAddr, 4) And &H40) \ &H40
            Catch
                .ComboBox7.SelectedIndex = 0
            End Try

            Try
                Select Case (ReadData(DataLayout.PPAddr, 4) And &H10) \ &H10
                    Case 0
                        .ComboBox13.SelectedIndex = 0
                    Case 1
                        .ComboBox13.SelectedIndex = 1
                End Select

            Catch ex As Exception
                .ComboBox13.SelectedIndex = 0
            End Try

            Try
                .ComboBox2.SelectedIndex = ReadData(DataLayout.PPAddr, 5)
            Catch
                .ComboBox2.SelectedIndex = 0
            End Try
            Try
                .ComboBox3.SelectedIndex = ReadData(DataLayout.PPAddr, 7)
            Catch
                .ComboBox3.SelectedIndex = 0
            End Try

            Try
                .ComboBox4.SelectedIndex = ReadData(DataLayout.PPAddr, 8)
            Catch
                .ComboBox4.SelectedIndex = 0
            End Try

            Try
                .ComboBox5.SelectedIndex = ReadData(DataLayout.PPAddr, 11)
            Catch
                .ComboBox5.SelectedIndex = 0
            End Try

            Try
                .ComboBox15.SelectedIndex = (ReadData(DataLayout.PPAddr, 4) And &H80) \ &H80
            Catch
                .ComboBox15.SelectedIndex = 0
            End Try

            Try
                ' Bits 4 and 5 together give 0 to 3, so &H20 selects index 2; bit 4 is also read
                ' by ComboBox13.
                .ComboBox16.SelectedIndex = (ReadData(DataLayout.PPAddr, 4) And &H30) \ &H10
            Catch
                .ComboBox16.SelectedIndex = 0
            End Try
            Try
                ' Values above 4 are lowered by one, so a stored 5 and a stored 4 both select
                ' index 4. On failure, the buffer byte itself is reset to 0.
                If ReadData(DataLayout.PPAddr, 6) > 4 Then
                    .ComboBox10.SelectedIndex = ReadData(DataLayout.PPAddr, 6) - 1 '<---------无效的过程或数组下标
                Else
                    .ComboBox10.SelectedIndex = ReadData(DataLayout.PPAddr, 6)
                End If
            Catch ex As Exception
                ReadData(DataLayout.PPAddr, 6) = 0
                .ComboBox10.SelectedIndex = ReadData(DataLayout.PPAddr, 6)  '<---------无效的过程或数组下标
            End Try
            Try
                ' Byte 9 maps like byte 6, but a failure leaves the buffer byte unchanged. Bit 0
                ' of the same byte also sets CheckBox3.
                If ReadData(DataLayout.PPAddr, 9) > 4 Then
                    .ComboBox9.SelectedIndex = ReadData(DataLayout.PPAddr, 9) - 1 '<---------无效的过程或数组下标
                Else
                    .ComboBox9.SelectedIndex = ReadData(DataLayout.PPAddr, 9)
                End If

            Catch ex As Exception
                .ComboBox9.SelectedIndex = 0
            End Try
            Try
                .ComboBox12.SelectedIndex = ReadData(DataLayout.PPAddr + 1, 4)
            Catch ex As Exception
                .ComboBox12.SelectedIndex = 0
            End Try

            Try
                .ComboBox11.SelectedIndex = ReadData(DataLayout.PPAddr + 1, 5)
            Catch ex As Exception
                .ComboBox11.SelectedIndex = 0
            End Try

            '        字节10是寄存器
            Dim Reg10 As Byte = ReadData(DataLayout.PPAddr, 10)
            ' A register above 15 is written back as FF and shows "OFF". Otherwise the entry equal
            ' to the register plus one is chosen, so a register of 2 selects entry "3". Val("OFF")
            ' is 0 and never matches. If that row had no frequency, nothing matches and the
            ' selection stays as it was.
            If Reg10 > 15 Then
                ReadData(DataLayout.PPAddr, 10) = &HFF
                .ComboBox14.SelectedIndex = 0
            Else
                For Mi = 0 To .ComboBox14.Items.Count - 1
                    If Val(.ComboBox14.Items(Mi)) = ReadData(DataLayout.PPAddr, 10) + 1 Then
                        .ComboBox14.SelectedIndex = Mi
                        Exit For
                    End If
                Next
            End If
        End With
    End Sub
End Module
