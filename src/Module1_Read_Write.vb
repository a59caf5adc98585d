''' <summary>
''' Fills Form1's channel grid and option controls from the ReadData table. Grid row i is read from
''' table row i + 5. Bytes 4-6 hold RX, bytes 7-9 hold TX, bytes 10-13 hold two tone codes, and byte
''' 14 holds flag bits. Bit &amp;H2 of byte 14 chooses between showing separate TX and tone values
''' or copying RX into TX and labelling the tones encrypted. Rows with no RX value skip the
''' per-channel settings and locking. Table row 27 then supplies the global settings. Each combo
''' index is guarded so that a bad value falls back to 0.
''' </summary>
Module Module1_Read_Write

    Public MIMACLEAR As Boolean = False

    ''' <summary>
    ''' Pads values 0-15 to two hex digits so that concatenated bytes keep their positions. For
    ''' example, 10 gives "0A" and 255 gives "FF".
    ''' </summary>
    Public Function NUMtoHEX(ByVal num As Integer) As String
        If num < 16 Then
            NUMtoHEX = Replace("0" & Hex(num), " ", "")
        Else
            NUMtoHEX = Replace(Hex(num), " ", "")
        End If
    End Function

    Public Sub ReadtoLoad()
        Dim RXFQStr, TXFQStr, RXCTSSStr, TXCTCSStr As String
        Dim i As Integer
        Dim RXFQ As Double

        For i = 0 To Form1.DGV.Rows.Count - 1

            ' The most significant byte comes last in the table, so it is read first. Bytes 6, 5,
            ' 4 holding &H12, &H34, &H56 give "123456".
            RXFQStr = NUMtoHEX(ReadData(i + 5, 6)) & NUMtoHEX(ReadData(i + 5, 5)) & NUMtoHEX(ReadData(i + 5, 4))
            TXFQStr = NUMtoHEX(ReadData(i + 5, 9)) & NUMtoHEX(ReadData(i + 5, 8)) & NUMtoHEX(ReadData(i + 5, 7))
            If (((ReadData(i + 5, 14) And &H2) \ &H2) <> 0) Then
                ' An RX field of all FF or all zero counts as an empty channel.
                If RXFQStr = "FFFFFF" Or RXFQStr = "000000" Then
                    Form1.DGV.Item(1, i).Value = Nothing
                Else
                    Dim RXFQMHz As Single
                    ' The "&H2"-prefixed string is converted as hex and then divided. For example,
                    ' "000010" becomes &H2000010 = 33554448, which gives 335.54448.
                    RXFQMHz = ("&H2" & RXFQStr) / 100000
                    ' The loop re-tests the same RXFQMHz against RXFQMin and RXFQMax after each
                    ' selection. It stops early only if selecting an index changes those bounds;
                    ' otherwise ComboBox1 is left on its last index.
                    If RXFQMin < RXFQMHz And RXFQMHz < RXFQMax Then
                    Else
                        For y As Integer = 0 To Com1Max - 1
                            Form1.ComboBox1.SelectedIndex = y
                            If RXFQMin < RXFQMHz And RXFQMHz < RXFQMax Then
                                Exit For
                            End If
                        Next
                    End If
                    RXFQ = Val(("&H2" & RXFQStr) / 100000)
                    Form1.DGV.Item(1, i).Value = Format(RXFQ, "000.00000")
                End If

                If TXFQStr = "FFFFFF" Then
                    Form1.DGV.Item(3, i).Value = Nothing
                Else
                    Form1.DGV.Item(3, i).Value = Format(("&H2" & TXFQStr) / 100000, "000.00000")
                End If
            Else

                If RXFQStr = "FFFFFF" Or RXFQStr = "000000" Then
                    Form1.DGV.Item(1, i).Value = Nothing
                Else
                    RXFQStr = "&H2" & RXFQStr
                    Try
                        ' If the conversion fails, the catch blanks the cell and sets the TX bytes
                        ' to FF. It then jumps to ReadTo_Next, so this row gets no tones, options,
                        ' colouring or locking.
                        Form1.DGV.Item(1, i).Value = Format(CInt(RXFQStr) / 100000, "000.00000")
                    Catch
                        Form1.DGV.Item(1, i).Value = ""
                        ReadData(i + 5, 7) = &HFF
                        ReadData(i + 5, 8) = &HFF
                        ReadData(i + 5, 9) = &HFF
                        GoTo ReadTo_Next
                    End Try
                End If
                ' With the flag clear, TX simply mirrors the RX value.
                Form1.DGV.Item(3, i).Value = Form1.DGV.Item(1, i).Value
            End If


            ' Only rows whose RX cell got a value receive tones, options and locking.
            If (Form1.DGV.Item(1, i).Value <> Nothing) Then
                If (((ReadData(i + 5, 14) And &H2) \ &H2) <> 0) Then
                    ' Each tone code is two bytes with the high byte taken first, giving four hex
                    ' digits.
                    RXCTSSStr = NUMtoHEX(ReadData(i + 5, 11)) & NUMtoHEX(ReadData(i + 5, 10))
                    TXCTCSStr = NUMtoHEX(ReadData(i + 5, 13)) & NUMtoHEX(ReadData(i + 5, 12))
                    If RXCTSSStr = "FFFF" Then
                        Form1.DGV.Item(2, i).Value = "OFF"
                    Else
                        If Left(RXCTSSStr, 1) = "0" Then
                            RXCTSSStr = Format(Val(RXCTSSStr) / 10, "0.0")
                        ElseIf Left(RXCTSSStr, 1) = "8" Then
                            RXCTSSStr = Replace("D" & TenToEight(Val("&H" & Mid(RXCTSSStr, 2, 3))) & "N", " ", "")
                        ElseIf Left(RXCTSSStr, 1) = "C" Then
                            RXCTSSStr = Replace("D" & TenToEight(Val("&H" & Mid(RXCTSSStr, 2, 3))) & "I", " ", "")
                        Else
                            RXCTSSStr = Format(Val(RXCTSSStr) / 10, "0.0")
                        End If
                        Form1.DGV.Item(2, i).Value = RXCTSSStr
                    End If
                    If TXCTCSStr = "FFFF" Then
                        Form1.DGV.Item(4, i).Value = "OFF"
                    Else
                        If Left(TXCTCSStr, 1) = "0" Then
                            TXCTCSStr = Format(Val(TXCTCSStr) / 10, "0.0")
                        ElseIf Left(TXCTCSStr, 1) = "8" Then
                            TXCTCSStr = Replace("D" & TenToEight(Val("&H" & Mid(TXCTCSStr, 2, 3))) & "N", " ", "")
                        ElseIf Left(TXCTCSStr, 1) = "C" Then
                            TXCTCSStr = Replace("D" & TenToEight(Val("&H" & Mid(TXCTCSStr, 2, 3))) & "I", " ", "")
                        Else
                            TXCTCSStr = Format(Val(TXCTCSStr) / 10, "0.0")
                        End If
                        Form1.DGV.Item(4, i).Value = TXCTCSStr
                    End If
                Else
                    ' With bit &H2 clear, both tone cells show an encrypted label in the language
                    ' chosen by LangFlag.
                    If LangFlag Then
                        Form1.DGV.Item(2, i).Value = "加密"
                        Form1.DGV.Item(4, i).Value = "加密"
                    Else
                        Form1.DGV.Item(2, i).Value = "Encrypted"
                        Form1.DGV.Item(4, i).Value = "Encrypted"
                    End If
                End If

                ' Each remaining bit is masked and then integer-divided by itself, which gives 0
                ' or 1 to pick an item from the column's list. For example, &H12 And &H10 is &H10,
                ' and &H10 \ &H10 = 1.
                Form1.DGV.Item(5, i).Value = Form1.Column6.Items(((ReadData(i + 5, 14) And &H10) \ &H10))
                Form1.DGV.Item(6, i).Value = Form1.Column7.Items(((ReadData(i + 5, 14) And &H8) \ &H8))
                Form1.DGV.Item(7, i).Value = Form1.Column8.Items(((ReadData(i + 5, 14) And &H4) \ &H4))
                Form1.DGV.Item(8, i).Value = Form1.Column9.Items(((ReadData(i + 5, 14) And &H1) \ &H1))
                Form1.DGV.Item(9, i).Value = Form1.Column10.Items(((ReadData(i + 5, 14) And &H20) \ &H20))
                Form1.DGV.Item(10, i).Value = Form1.Column11.Items(((ReadData(i + 5, 14) And &H40) \ &H40))
                Form1.DGV.Item(11, i).Value = Form1.Column12.Items(((ReadData(i + 5, 14) And &H80) \ &H80))

                ' Filled rows have columns 0, 1, 3 and 7 greyed out and made read-only.
                Form1.DGV.Rows.Item(i).Cells(0).Style.BackColor = Color.Gray
                Form1.DGV.Rows.Item(i).Cells(1).Style.BackColor = Color.Gray
                Form1.DGV.Rows.Item(i).Cells(3).Style.BackColor = Color.Gray
                Form1.DGV.Rows.Item(i).Cells(7).Style.BackColor = Color.Gray
                Form1.DGV.Item(0, i).ReadOnly = True
                Form1.DGV.Item(1, i).ReadOnly = True
                Form1.DGV.Item(3, i).ReadOnly = True
                Form1.DGV.Item(7, i).ReadOnly = True

            End If

' Target of the conversion-failure jump; it skips straight to the next row.
ReadTo_Next:

        Next

        With Form1
            ' The masked value is nonzero when the bit is set, which converts to True.
            .CheckBox1.Checked = ReadData(27, 4) And &H2
            .CheckBox2.Checked = ReadData(27, 4) And &H1
            Try
                ' Bits 2-3 give an index from 0 to 3; for example, &HC gives 3. An index the combo
                ' can't accept throws and falls back to 0.
                .ComboBox8.SelectedIndex = (ReadData(27, 4) And &HC) \ 4
            Catch
                .ComboBox8.SelectedIndex = 0
            End Try
            Try
                .ComboBox7.SelectedIndex = (ReadData(27, 4) And &H40) \ &H40
            Catch
                .ComboBox7.SelectedIndex = 0
            End Try
            Try
                .ComboBox2.SelectedIndex = ReadData(27, 5)
            Catch
                .ComboBox2.SelectedIndex = 0
            End Try

            ' Forminit is True only while ComboBox3 and ComboBox5 are set. Because each Catch
            ' swallows its failure, the reset to False after them is still reached.
            Adim.Forminit = True

            ' The byte at KD2 is split into nibbles. &H35 gives 5 for ComboBox3 (the low nibble)
            ' and 3 for ComboBox5 (the high nibble).
            Dim bykd1 As Byte = ReadData(27, Adim.KD2) And 15

            Try : bykd1 = ReadData(27, Adim.KD2) And 15
                .ComboBox3.SelectedIndex = bykd1
            Catch
                .ComboBox3.SelectedIndex = 0
            End Try

            Try : bykd1 = ReadData(27, Adim.KD2) \ 16
                .ComboBox5.SelectedIndex = bykd1
            Catch
                .ComboBox5.SelectedIndex = 0
            End Try

            Adim.Forminit = False

            Try : .ComboBox4.SelectedIndex = ReadData(27, Adim.KD3)
            Catch ex As Exception
                .ComboBox4.SelectedIndex = 0
            End Try


            ' Bytes &HB and &HC are used directly as indices, without any masking.
            Try : .ComboBox9.SelectedIndex = ReadData(27, &HB)
            Catch ex As Exception
                .ComboBox9.SelectedIndex = 0
            End Try

            Try : .ComboBox11.SelectedIndex = ReadData(27, &HC)
            Catch ex As Exception
                .ComboBox11.SelectedIndex = 0
            End Try

            ' As with KD2, the byte at KD6 is split: the high nibble goes to ComboBox10 and the
            ' low nibble to ComboBox12.
            Try : bykd1 = ReadData(27, Adim.KD6) \ 16
                .ComboBox10.SelectedIndex = bykd1
            Catch ex As Exception
                .ComboBox10.SelectedIndex = 0
            End Try

            Try : bykd1 = ReadData(27, Adim.KD6) And 15
                .ComboBox12.SelectedIndex = bykd1
            Catch ex As Exception
                .ComboBox12.SelectedIndex = 0
            End Try

        End With

    End Sub

End Module
