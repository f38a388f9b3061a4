' Decodes a record tagged with 249 into two on-screen tables: nine rows of the block grid on Form1
' and four rows of the sequence grid. Each value is rebuilt from two consecutive bytes, and each
' byte contributes only its low nibble. The value is then split into bit fields or range-tested to
' produce display text. The procedure writes straight into the grid cells, so the grids are its
' only output, and the value cells are read back before the unit column is filled. Records with
' any other leading byte leave both grids unchanged.
Partial Module Module2

    ''' <summary>
    ''' Needs an array of at least 97 bytes when the first byte is 249, because the highest index
    ''' read is 96. Every read comes before the first grid write, so a shorter array fails before
    ''' any cell changes. Arrays are reference types, so the masking and shifting below overwrite
    ''' the caller's bytes at indexes 13–24 and 49–96. A caller that reuses the buffer will see
    ''' those cleaned and shifted values.
    ''' </summary>
    Public Sub spracujFlagy(ByVal PoleFlag() As Byte)
        Dim p1, p2, p3, p4, p5, p6 As Byte
        Dim i1, i2, i3, i4, i5, i6, i7, i8, i9, i10, i11, i12, i13, i14, i15, i16, i17, i18 As Byte
        Dim s1, s2, s3, s4, s5, s6 As Byte
        p1 = 0 : p2 = 0 : p3 = 0 : p4 = 0 : p5 = 0 : p6 = 0
        s1 = 0 : s2 = 0 : s3 = 0 : s4 = 0 : s5 = 0 : s6 = 0
        i1 = 0 : i2 = 0 : i3 = 0 : i4 = 0 : i5 = 0 : i6 = 0 : i7 = 0 : i8 = 0 : i9 = 0
        i10 = 0 : i11 = 0 : i12 = 0 : i13 = 0 : i14 = 0 : i15 = 0 : i16 = 0 : i17 = 0 : i18 = 0
        ' The End If that closes this test sits just before End Sub. Everything below, including
        ' the less-indented blocks, belongs to this branch and runs only for a 249 record.
        If PoleFlag(0) = &HF9 Then  'len v pripade 249
            ' Each pair (n, n+1) yields one byte. The low nibble of byte n becomes the low four
            ' bits, and the low nibble of byte n+1 becomes the high four bits. For example, 0x3A
            ' at 13 and 0x05 at 14 give 0x0A Or 0x50 = 0x5A, so p1 = 90. The high nibbles of the
            ' source bytes are discarded, and the result ranges over 0–255.
            PoleFlag(13) = PoleFlag(13) And &HF
            PoleFlag(14) = PoleFlag(14) And &HF
            PoleFlag(14) = PoleFlag(14) << 4
            p1 = PoleFlag(13) Or PoleFlag(14)
            PoleFlag(15) = PoleFlag(15) And &HF
            PoleFlag(16) = PoleFlag(16) And &HF
            PoleFlag(16) = PoleFlag(16) << 4
            p2 = PoleFlag(15) Or PoleFlag(16)
            PoleFlag(17) = PoleFlag(17) And &HF
            PoleFlag(18) = PoleFlag(18) And &HF
            PoleFlag(18) = PoleFlag(18) << 4
            p3 = PoleFlag(17) Or PoleFlag(18)
            PoleFlag(19) = PoleFlag(19) And &HF
            PoleFlag(20) = PoleFlag(20) And &HF
            PoleFlag(20) = PoleFlag(20) << 4
            p4 = PoleFlag(19) Or PoleFlag(20)
            PoleFlag(21) = PoleFlag(21) And &HF
            PoleFlag(22) = PoleFlag(22) And &HF
            PoleFlag(22) = PoleFlag(22) << 4
            p5 = PoleFlag(21) Or PoleFlag(22)
            PoleFlag(23) = PoleFlag(23) And &HF
            PoleFlag(24) = PoleFlag(24) And &HF
            PoleFlag(24) = PoleFlag(24) << 4
            p6 = PoleFlag(23) Or PoleFlag(24)

            ' The same pairing over bytes 85–96 gives s1 to s6. These feed rows 2 and 3 of the
            ' sequence grid, just as p1 to p6 feed rows 0 and 1.
            PoleFlag(85) = PoleFlag(85) And &HF
            PoleFlag(86) = PoleFlag(86) And &HF
            PoleFlag(86) = PoleFlag(86) << 4
            s1 = PoleFlag(85) Or PoleFlag(86)
            PoleFlag(87) = PoleFlag(87) And &HF
            PoleFlag(88) = PoleFlag(88) And &HF
            PoleFlag(88) = PoleFlag(88) << 4
            s2 = PoleFlag(87) Or PoleFlag(88)
            PoleFlag(89) = PoleFlag(89) And &HF
            PoleFlag(90) = PoleFlag(90) And &HF
            PoleFlag(90) = PoleFlag(90) << 4
            s3 = PoleFlag(89) Or PoleFlag(90)
            PoleFlag(91) = PoleFlag(91) And &HF
            PoleFlag(92) = PoleFlag(92) And &HF
            PoleFlag(92) = PoleFlag(92) << 4
            s4 = PoleFlag(91) Or PoleFlag(92)
            PoleFlag(93) = PoleFlag(93) And &HF
            PoleFlag(94) = PoleFlag(94) And &HF
            PoleFlag(94) = PoleFlag(94) << 4
            s5 = PoleFlag(93) Or PoleFlag(94)
            PoleFlag(95) = PoleFlag(95) And &HF
            PoleFlag(96) = PoleFlag(96) And &HF
            PoleFlag(96) = PoleFlag(96) << 4
            s6 = PoleFlag(95) Or PoleFlag(96)

            ' Bytes 49–84 give eighteen values, two per block-grid row, so row r uses i(2r+1) and
            ' i(2r+2). The odd-numbered values carry a 7-bit amount plus a flag bit. The
            ' even-numbered values carry a 6-bit offset plus a 2-bit mode.
            PoleFlag(49) = PoleFlag(49) And &HF
            PoleFlag(50) = PoleFlag(50) And &HF : PoleFlag(50) = PoleFlag(50) << 4 : i1 = PoleFlag(49) Or PoleFlag(50)
            PoleFlag(51) = PoleFlag(51) And &HF
            PoleFlag(52) = PoleFlag(52) And &HF : PoleFlag(52) = PoleFlag(52) << 4 : i2 = PoleFlag(51) Or PoleFlag(52)
            PoleFlag(53) = PoleFlag(53) And &HF
            PoleFlag(54) = PoleFlag(54) And &HF : PoleFlag(54) = PoleFlag(54) << 4 : i3 = PoleFlag(53) Or PoleFlag(54)
            PoleFlag(55) = PoleFlag(55) And &HF
            PoleFlag(56) = PoleFlag(56) And &HF : PoleFlag(56) = PoleFlag(56) << 4 : i4 = PoleFlag(55) Or PoleFlag(56)
            PoleFlag(57) = PoleFlag(57) And &HF
            PoleFlag(58) = PoleFlag(58) And &HF : PoleFlag(58) = PoleFlag(58) << 4 : i5 = PoleFlag(57) Or PoleFlag(58)
            PoleFlag(59) = PoleFlag(59) And &HF
            PoleFlag(60) = PoleFlag(60) And &HF : PoleFlag(60) = PoleFlag(60) << 4 : i6 = PoleFlag(59) Or PoleFlag(60)
            PoleFlag(61) = PoleFlag(61) And &HF
            PoleFlag(62) = PoleFlag(62) And &HF : PoleFlag(62) = PoleFlag(62) << 4 : i7 = PoleFlag(61) Or PoleFlag(62)
            PoleFlag(63) = PoleFlag(63) And &HF
            PoleFlag(64) = PoleFlag(64) And &HF : PoleFlag(64) = PoleFlag(64) << 4 : i8 = PoleFlag(63) Or PoleFlag(64)
            PoleFlag(65) = PoleFlag(65) And &HF
            PoleFlag(66) = PoleFlag(66) And &HF : PoleFlag(66) = PoleFlag(66) << 4 : i9 = PoleFlag(65) Or PoleFlag(66)
            PoleFlag(67) = PoleFlag(67) And &HF
            PoleFlag(68) = PoleFlag(68) And &HF : PoleFlag(68) = PoleFlag(68) << 4 : i10 = PoleFlag(67) Or PoleFlag(68)
            PoleFlag(69) = PoleFlag(69) And &HF
            PoleFlag(70) = PoleFlag(70) And &HF : PoleFlag(70) = PoleFlag(70) << 4 : i11 = PoleFlag(69) Or PoleFlag(70)
            PoleFlag(71) = PoleFlag(71) And &HF
            PoleFlag(72) = PoleFlag(72) And &HF : PoleFlag(72) = PoleFlag(72) << 4 : i12 = PoleFlag(71) Or PoleFlag(72)
            PoleFlag(73) = PoleFlag(73) And &HF
            PoleFlag(74) = PoleFlag(74) And &HF : PoleFlag(74) = PoleFlag(74) << 4 : i13 = PoleFlag(73) Or PoleFlag(74)
            PoleFlag(75) = PoleFlag(75) And &HF
            PoleFlag(76) = PoleFlag(76) And &HF : PoleFlag(76) = PoleFlag(76) << 4 : i14 = PoleFlag(75) Or PoleFlag(76)
            PoleFlag(77) = PoleFlag(77) And &HF
            PoleFlag(78) = PoleFlag(78) And &HF : PoleFlag(78) = PoleFlag(78) << 4 : i15 = PoleFlag(77) Or PoleFlag(78)
            PoleFlag(79) = PoleFlag(79) And &HF
            PoleFlag(80) = PoleFlag(80) And &HF : PoleFlag(80) = PoleFlag(80) << 4 : i16 = PoleFlag(79) Or PoleFlag(80)
            PoleFlag(81) = PoleFlag(81) And &HF
            PoleFlag(82) = PoleFlag(82) And &HF : PoleFlag(82) = PoleFlag(82) << 4 : i17 = PoleFlag(81) Or PoleFlag(82)
            PoleFlag(83) = PoleFlag(83) And &HF
            PoleFlag(84) = PoleFlag(84) And &HF : PoleFlag(84) = PoleFlag(84) << 4 : i18 = PoleFlag(83) Or PoleFlag(84)

            ' Column 1 shows the low seven bits of the odd value as a decimal number, without the
            ' flag bit tested further down. For example, 0x85 displays as 5.
            Form1.dgBloky(1, 0).Value = CStr(i1 And &H7F)

            Form1.dgBloky(1, 1).Value = CStr(i3 And &H7F)

            Form1.dgBloky(1, 2).Value = CStr(i5 And &H7F)

            Form1.dgBloky(1, 3).Value = CStr(i7 And &H7F)

            Form1.dgBloky(1, 4).Value = CStr(i9 And &H7F)

            Form1.dgBloky(1, 5).Value = CStr(i11 And &H7F)

            Form1.dgBloky(1, 6).Value = CStr(i13 And &H7F)

            Form1.dgBloky(1, 7).Value = CStr(i15 And &H7F)

            Form1.dgBloky(1, 8).Value = CStr(i17 And &H7F)

            ' The unit depends on bit 7 and on the number just written to column 1, so these tests
            ' must run after the column-1 assignments. With bit 7 set, values 0–9 read "skladba/y"
            ' and values 10–127 read "sec". With bit 7 clear, the unit is always "min". Examples:
            ' 0x85 gives 5 and "skladba/y", 0x9E gives 30 and "sec", and 0x1E gives 30 and "min".
            If (i1 And &H80) <> 0 Then
                If (CInt(Form1.dgBloky(1, 0).Value) < 10) Then
                    Form1.dgBloky(2, 0).Value = "skladba/y"
                Else
                    Form1.dgBloky(2, 0).Value = "sec"
                End If
            Else
                Form1.dgBloky(2, 0).Value = "min"
            End If

            If (i3 And &H80) <> 0 Then
                If (CInt(Form1.dgBloky(1, 1).Value) < 10) Then
                    Form1.dgBloky(2, 1).Value = "skladba/y"
                Else
                    Form1.dgBloky(2, 1).Value = "sec"
                End If
            Else
                Form1.dgBloky(2, 1).Value = "min"
            End If

            If (i5 And &H80) <> 0 Then
                If (CInt(Form1.dgBloky(1, 2).Value) < 10) Then
                    Form1.dgBloky(2, 2).Value = "skladba/y"
                Else
                    Form1.dgBloky(2, 2).Value = "sec"
                End If
            Else
                Form1.dgBloky(2, 2).Value = "min"
            End If

            If (i7 And &H80) <> 0 Then
                If (CInt(Form1.dgBloky(1, 3).Value) < 10) Then
                    Form1.dgBloky(2, 3).Value = "skladba/y"
                Else
                    Form1.dgBloky(2, 3).Value = "sec"
                End If
            Else
                Form1.dgBloky(2, 3).Value = "min"
            End If

            If (i9 And &H80) <> 0 Then
                If (CInt(Form1.dgBloky(1, 4).Value) < 10) Then
                    Form1.dgBloky(2, 4).Value = "skladba/y"
                Else
                    Form1.dgBloky(2, 4).Value = "sec"
                End If
            Else
                Form1.dgBloky(2, 4).Value = "min"
            End If

            If (i11 And &H80) <> 0 Then
                If (CInt(Form1.dgBloky(1, 5).Value) < 10) Then
                    Form1.dgBloky(2, 5).Value = "skladba/y"
                Else
                    Form1.dgBloky(2, 5).Value = "sec"
                End If
            Else
                Form1.dgBloky(2, 5).Value = "min"
            End If

            If (i13 And &H80) <> 0 Then
                If (CInt(Form1.dgBloky(1, 6).Value) < 10) Then
                    Form1.dgBloky(2, 6).Value = "skladba/y"
                Else
                    Form1.dgBloky(2, 6).Value = "sec"
                End If
            Else
                Form1.dgBloky(2, 6).Value = "min"
            End If

            If (i15 And &H80) <> 0 Then
                If (CInt(Form1.dgBloky(1, 7).Value) < 10) Then
                    Form1.dgBloky(2, 7).Value = "skladba/y"
                Else
                    Form1.dgBloky(2, 7).Value = "sec"
                End If
            Else
                Form1.dgBloky(2, 7).Value = "min"
            End If

            If (i17 And &H80) <> 0 Then
                If (CInt(Form1.dgBloky(1, 8).Value) < 10) Then
                    Form1.dgBloky(2, 8).Value = "skladba/y"
                Else
                    Form1.dgBloky(2, 8).Value = "sec"
                End If
            Else
                Form1.dgBloky(2, 8).Value = "min"
            End If

        ' Column 4 shows the low six bits of the even value as a negative number. The text "-"
        ' plus the digits is parsed back to an integer, so 0x45 (low bits 5) shows "-5". A zero
        ' field yields "0" rather than "-0".
        Form1.dgBloky(4, 0).Value = CStr(CInt("-" + CStr(i2 And &H3F)))

        ' The top two bits (the value shifted right by six, giving 0–3) pick one of four mode
        ' labels for column 3. For example, 0x45 >> 6 = 1 selects "+1 (ďašia)". All four results
        ' have a case, so the cell is always overwritten.
        Select Case i2 >> 6
            Case 0
                Form1.dgBloky(3, 0).Value = "+0 (opakuj)"
            Case 1
                Form1.dgBloky(3, 0).Value = "+1 (ďašia)"
            Case 2
                Form1.dgBloky(3, 0).Value = "+F (pokračuj)"
            Case 3
                Form1.dgBloky(3, 0).Value = "01 (prvá)"
        End Select

        Form1.dgBloky(4, 1).Value = CStr(CInt("-" + CStr(i4 And &H3F)))

        Select Case i4 >> 6
            Case 0
                Form1.dgBloky(3, 1).Value = "+0 (opakuj)"
            Case 1
                Form1.dgBloky(3, 1).Value = "+1 (ďašia)"
            Case 2
                Form1.dgBloky(3, 1).Value = "+F (pokračuj)"
            Case 3
                Form1.dgBloky(3, 1).Value = "01 (prvá)"
        End Select

        Form1.dgBloky(4, 2).Value = CStr(CInt("-" + CStr(i6 And &H3F)))

        Select Case i6 >> 6
            Case 0
                Form1.dgBloky(3, 2).Value = "+0 (opakuj)"
            Case 1
                Form1.dgBloky(3, 2).Value = "+1 (ďašia)"
            Case 2
                Form1.dgBloky(3, 2).Value = "+F (pokračuj)"
            Case 3
                Form1.dgBloky(3, 2).Value = "01 (prvá)"
        End Select

        Form1.dgBloky(4, 3).Value = CStr(CInt("-" + CStr(i8 And &H3F)))

        Select Case i8 >> 6
            Case 0
                Form1.dgBloky(3, 3).Value = "+0 (opakuj)"
            Case 1
                Form1.dgBloky(3, 3).Value = "+1 (ďašia)"
            Case 2
                Form1.dgBloky(3, 3).Value = "+F (pokračuj)"
            Case 3
                Form1.dgBloky(3, 3).Value = "01 (prvá)"
        End Select

        Form1.dgBloky(4, 4).Value = CStr(CInt("-" + CStr(i10 And &H3F)))

        Select Case i10 >> 6
            Case 0
                Form1.dgBloky(3, 4).Value = "+0 (opakuj)"
            Case 1
                Form1.dgBloky(3, 4).Value = "+1 (ďašia)"
            Case 2
                Form1.dgBloky(3, 4).Value = "+F (pokračuj)"
            Case 3
                Form1.dgBloky(3, 4).Value = "01 (prvá)"
        End Select

        Form1.dgBloky(4, 5).Value = CStr(CInt("-" + CStr(i12 And &H3F)))

        Select Case i12 >> 6
            Case 0
                Form1.dgBloky(3, 5).Value = "+0 (opakuj)"
            Case 1
                Form1.dgBloky(3, 5).Value = "+1 (ďašia)"
            Case 2
                Form1.dgBloky(3, 5).Value = "+F (pokračuj)"
            Case 3
                Form1.dgBloky(3, 5).Value = "01 (prvá)"
        End Select

        Form1.dgBloky(4, 6).Value = CStr(CInt("-" + CStr(i14 And &H3F)))

        Select Case i14 >> 6
            Case 0
                Form1.dgBloky(3, 6).Value = "+0 (opakuj)"
            Case 1
                Form1.dgBloky(3, 6).Value = "+1 (ďašia)"
            Case 2
                Form1.dgBloky(3, 6).Value = "+F (pokračuj)"
            Case 3
                Form1.dgBloky(3, 6).Value = "01 (prvá)"
        End Select

        Form1.dgBloky(4, 7).Value = CStr(CInt("-" + CStr(i16 And &H3F)))

        Select Case i16 >> 6
            Case 0
                Form1.dgBloky(3, 7).Value = "+0 (opakuj)"
            Case 1
                Form1.dgBloky(3, 7).Value = "+1 (ďašia)"
            Case 2
                Form1.dgBloky(3, 7).Value = "+F (pokračuj)"
            Case 3
                Form1.dgBloky(3, 7).Value = "01 (prvá)"
        End Select

        ' Row 8, built from i17 and i18, completes the nine block rows. The grid must have at
        ' least nine rows and five columns for these writes to succeed.
        Form1.dgBloky(4, 8).Value = CStr(CInt("-" + CStr(i18 And &H3F)))

        Select Case i18 >> 6
            Case 0
                Form1.dgBloky(3, 8).Value = "+0 (opakuj)"
            Case 1
                Form1.dgBloky(3, 8).Value = "+1 (ďašia)"
            Case 2
                Form1.dgBloky(3, 8).Value = "+F (pokračuj)"
            Case 3
                Form1.dgBloky(3, 8).Value = "01 (prvá)"
        End Select

            ' Each sequence row shows two entries in columns 1 and 2. An entry above 90 is shown
            ' as a block number after subtracting 90, so 93 becomes "3. blok (B3)". Zero shows
            ' "--", and values 1–9 get a leading zero ("07. stopa"). Values 10–90 print unchanged,
            ' so 90 itself is a "stopa", not a block.
            If p3 > 90 Then
                Form1.dgSekv(1, 0).Value = CStr(p3 - 90) & ". blok (B" & CStr(p3 - 90) & ")"
            ElseIf p3 = 0 Then
                Form1.dgSekv(1, 0).Value = "--"
            ElseIf Len(CStr(p3)) = 1 Then
                Form1.dgSekv(1, 0).Value = "0" & CStr(p3) & ". stopa"
            Else
                Form1.dgSekv(1, 0).Value = CStr(p3) & ". stopa"
            End If

            If p4 > 90 Then
                Form1.dgSekv(2, 0).Value = CStr(p4 - 90) & ". blok (B" & CStr(p4 - 90) & ")"
            ElseIf p4 = 0 Then
                Form1.dgSekv(2, 0).Value = "--"
            ElseIf Len(CStr(p4)) = 1 Then
                Form1.dgSekv(2, 0).Value = "0" & CStr(p4) & ". stopa"
            Else
                Form1.dgSekv(2, 0).Value = CStr(p4) & ". stopa"
            End If

            ' Column 3 of row 0 shows p1, negated the same way as the block offsets: 12 becomes
            ' "-12" and 0 becomes "0". Unlike those offsets, the whole byte is used here, so the
            ' value can reach -255.
            Form1.dgSekv(3, 0).Value = CStr(CInt("-" + CStr(p1)))

            ' Row 1 repeats the pattern, with p5 and p6 as entries and p2 as the negated value.
            ' The p values are therefore used in the order 3, 4, 1, then 5, 6, 2.
            If p5 > 90 Then
                Form1.dgSekv(1, 1).Value = CStr(p5 - 90) & ". blok (B" & CStr(p5 - 90) & ")"
            ElseIf p5 = 0 Then
                Form1.dgSekv(1, 1).Value = "--"
            ElseIf Len(CStr(p5)) = 1 Then
                Form1.dgSekv(1, 1).Value = "0" & CStr(p5) & ". stopa"
            Else
                Form1.dgSekv(1, 1).Value = CStr(p5) & ". stopa"
            End If

            If p6 > 90 Then
                Form1.dgSekv(2, 1).Value = CStr(p6 - 90) & ". blok (B" & CStr(p6 - 90) & ")"
            ElseIf p6 = 0 Then
                Form1.dgSekv(2, 1).Value = "--"
            ElseIf Len(CStr(p6)) = 1 Then
                Form1.dgSekv(2, 1).Value = "0" & CStr(p6) & ". stopa"
            Else
                Form1.dgSekv(2, 1).Value = CStr(p6) & ". stopa"
            End If

            Form1.dgSekv(3, 1).Value = CStr(CInt("-" + CStr(p2)))

            ' Rows 2 and 3 arrange the s values the same way: s3, s4 and s1 for row 2, then s5, s6
            ' and s2 for row 3.
            If s3 > 90 Then
                Form1.dgSekv(1, 2).Value = CStr(s3 - 90) & ". blok (B" & CStr(s3 - 90) & ")"
            ElseIf s3 = 0 Then
                Form1.dgSekv(1, 2).Value = "--"
            ElseIf Len(CStr(s3)) = 1 Then
                Form1.dgSekv(1, 2).Value = "0" & CStr(s3) & ". stopa"
            Else
                Form1.dgSekv(1, 2).Value = CStr(s3) & ". stopa"
            End If

            If s4 > 90 Then
                Form1.dgSekv(2, 2).Value = CStr(s4 - 90) & ". blok (B" & CStr(s4 - 90) & ")"
            ElseIf s4 = 0 Then
                Form1.dgSekv(2, 2).Value = "--"
            ElseIf Len(CStr(s4)) = 1 Then
                Form1.dgSekv(2, 2).Value = "0" & CStr(s4) & ". stopa"
            Else
                Form1.dgSekv(2, 2).Value = CStr(s4) & ". stopa"
            End If

            Form1.dgSekv(3, 2).Value = CStr(CInt("-" + CStr(s1)))

            If s5 > 90 Then
                Form1.dgSekv(1, 3).Value = CStr(s5 - 90) & ". blok (B" & CStr(s5 - 90) & ")"
            ElseIf s5 = 0 Then
                Form1.dgSekv(1, 3).Value = "--"
            ElseIf Len(CStr(s5)) = 1 Then
                Form1.dgSekv(1, 3).Value = "0" & CStr(s5) & ". stopa"
            Else
                Form1.dgSekv(1, 3).Value = CStr(s5) & ". stopa"
            End If

            ' The test only requires a value above 90, so the largest possible byte, 255, shows as
            ' "165. blok (B165)".
            If s6 > 90 Then
                Form1.dgSekv(2, 3).Value = CStr(s6 - 90) & ". blok (B" & CStr(s6 - 90) & ")"
            ElseIf s6 = 0 Then
                Form1.dgSekv(2, 3).Value = "--"
            ElseIf Len(CStr(s6)) = 1 Then
                Form1.dgSekv(2, 3).Value = "0" & CStr(s6) & ". stopa"
            Else
                Form1.dgSekv(2, 3).Value = CStr(s6) & ". stopa"
            End If

            ' This is the routine's last write. Filling row 3 requires the sequence grid to have
            ' at least four rows and four columns (indexes 0–3).
            Form1.dgSekv(3, 3).Value = CStr(CInt("-" + CStr(s2)))
        End If

    End Sub

End Module
