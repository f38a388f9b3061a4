' Decodes up to 26 eight-byte records from the shared buffer pole and writes each as a readable
' row into one of four relay grids on Form1, picked by the command byte. Each record packs the low
' nibbles of byte pairs into four data bytes. Bit fields from those bytes give a time, a relay or
' sequence code, an action, a value, an AU flag and a seven-position status string. The shared row
' counter l gives the row being written. Rows that decode to the all-default pattern are removed
' again.
Partial Module Module2

    ''' <summary>
    ''' volanie both selects the target grid and must equal pole(0), or nothing is shown. The method
    ''' reads and overwrites the module-level buffer pole and advances the shared counters PrvokPoľa
    ''' and l.
    ''' </summary>
    Public Sub SpracujPrvých26(ByVal volanie As Byte)
        '##############################################################################################################################
        'príkaz zobrazuje v DataGridView zrozumetelný obsah prvých 26 byte - obsah je zhodný s obsluhou displeja terminálu
        '##############################################################################################################################

        Dim Rele As Byte
        Dim AU As Byte
        Dim StopaR5 As String
        Dim Odčítanie2dig As Byte
        Dim Minúty As Byte
        Dim Hodnota As Byte
        Dim i As Int32
        Dim piaty As Byte
        Dim šiesty As Byte
        Dim druhé As Byte
        Dim tretie As Byte
        Dim statusR1 As Byte
        Dim statusR2 As Byte
        Dim statusR3 As Byte
        Dim statusR4 As Byte
        Dim statusR5 As Byte
        Dim statusR6 As Byte
        Dim statusR7 As Byte

        ' Declared As Object, so Rows, Item and Value are resolved by late binding at run time,
        ' which is why mixed-case member names like .value and .item compile.
        Dim Datagridview As Object 'volanie

        ' Each grid owns a block of four consecutive command codes: EF–EC go to dgR1, EB–E8 to
        ' dgR2, E7–E4 to dgR3 and E3–E0 to dgR4.
        If volanie = &HEF Or volanie = &HEE Or volanie = &HED Or volanie = &HEC Then
            Datagridview = Form1.dgR1
        ElseIf volanie = &HEB Or volanie = &HEA Or volanie = &HE9 Or volanie = &HE8 Then
            Datagridview = Form1.dgR2
        ElseIf volanie = &HE7 Or volanie = &HE6 Or volanie = &HE5 Or volanie = &HE4 Then
            Datagridview = Form1.dgR3
        ElseIf volanie = &HE3 Or volanie = &HE2 Or volanie = &HE1 Or volanie = &HE0 Then
            Datagridview = Form1.dgR4
        Else
            ' Any other code shows a message and leaves the grids untouched.
            MsgBox("Nastala nečakaná chyba: spracuj prvých 26.")
            Exit Sub
        End If

        'spracovanie časti DataGridView je zhodné s obsluhou displeja v terminále
        If pole(0) = volanie Then   'testuje, či je na prvom byte príkazu
            ' Records start at index 1 and are 8 bytes long, so byte 0 holds only the command
            ' code.
            PrvokPoľa = 1
            ' Before decoding, any byte of the current record equal to 26 ends the whole method,
            ' so later records are not shown either.
            Do
                'zatial neviem, co znamena hodnota 26 - pre toto riešim
                If pole(PrvokPoľa) = 26 Or pole(PrvokPoľa + 1) = 26 Or pole(PrvokPoľa + 2) = 26 _
                    Or pole(PrvokPoľa + 3) = 26 Or pole(PrvokPoľa + 4) = 26 Or pole(PrvokPoľa + 5) = 26 _
                    Or pole(PrvokPoľa + 6) = 26 Or pole(PrvokPoľa + 7) = 26 Then Exit Sub

                ' Only records whose first byte has both bits 4 and 5 set (e.g. &H3x) give a row;
                ' any other record is skipped without touching l.
                Rele = pole(PrvokPoľa) And &H30
                Select Case Rele Xor &H30

                    Case 0

                        'konverzia spracúvaných byte na jeden byte, ktorý sa používa na zobrazenie dát
                        pole(PrvokPoľa) = pole(PrvokPoľa) And &HF
                        pole(PrvokPoľa + 1) = pole(PrvokPoľa + 1) And &HF
                        pole(PrvokPoľa + 1) = pole(PrvokPoľa + 1) << 4
                        druhé = pole(PrvokPoľa) Or pole(PrvokPoľa + 1)

                        pole(PrvokPoľa + 2) = pole(PrvokPoľa + 2) And &HF
                        pole(PrvokPoľa + 3) = pole(PrvokPoľa + 3) And &HF
                        pole(PrvokPoľa + 3) = pole(PrvokPoľa + 3) << 4
                        tretie = pole(PrvokPoľa + 2) Or pole(PrvokPoľa + 3)

                        pole(PrvokPoľa + 4) = pole(PrvokPoľa + 4) And &HF
                        pole(PrvokPoľa + 5) = pole(PrvokPoľa + 5) And &HF
                        pole(PrvokPoľa + 5) = pole(PrvokPoľa + 5) << 4
                        piaty = pole(PrvokPoľa + 4) Or pole(PrvokPoľa + 5)

                        pole(PrvokPoľa + 6) = pole(PrvokPoľa + 6) And &HF
                        pole(PrvokPoľa + 7) = pole(PrvokPoľa + 7) And &HF
                        pole(PrvokPoľa + 7) = pole(PrvokPoľa + 7) << 4
                        šiesty = pole(PrvokPoľa + 6) Or pole(PrvokPoľa + 7)

                        ' The hour part is bits 0–4 of druhé (0–31). The minutes are bits 0–5 of
                        ' tretie (0–63). The value is bits 0–6 of piaty (0–127).
                        Odčítanie2dig = druhé And &H1F
                        Minúty = tretie And &H3F
                        Hodnota = piaty And &H7F
                        ' The 4-bit target code is built from druhé bits 5,6 (code bits 0,1) and
                        ' tretie bits 6,7 (code bits 2,3). For example druhé=&H60, tretie=&H80
                        ' gives &H30 Or &H80 = &HB0, shifted to 11.
                        Dim Ovľavené As Byte = druhé >> 1
                        Ovľavené = Ovľavené And &H30
                        Dim Druhé67bit As Byte = tretie And &HC0
                        Ovľavené = Ovľavené Or Druhé67bit
                        Ovľavené = Ovľavené >> 4
                        ' Bit 7 of druhé, so AU is 0 or 1.
                        AU = druhé >> 7
                        ' The 2-bit action code takes piaty bit 7 as bit 0 and šiesty bit 7 as bit
                        ' 1, giving 0–3.
                        Dim Odľavené As Byte = piaty >> 1
                        Odľavené = Odľavené And &H40  'odstráni sedem bitov
                        Dim Prvá7bit As Byte = šiesty And &H80
                        Odľavené = Prvá7bit Or Odľavené
                        Odľavené = Odľavené >> 6
                        ' šiesty bits 0–6 become seven 0/1 flags, with bit 0 in statusR7 and bit 6
                        ' in statusR1.
                        statusR7 = šiesty And &H1
                        statusR6 = šiesty And &H2
                        statusR6 = statusR6 >> 1
                        statusR5 = šiesty And &H4
                        statusR5 = statusR5 >> 2
                        statusR4 = šiesty And &H8
                        statusR4 = statusR4 >> 3
                        statusR3 = šiesty And &H10
                        statusR3 = statusR3 >> 4
                        statusR2 = šiesty And &H20
                        statusR2 = statusR2 >> 5
                        statusR1 = šiesty And &H40
                        statusR1 = statusR1 >> 6

                        ' The new row is addressed as l, so l must equal the index of the row just
                        ' added.
                        Datagridview.Rows.Add()

                        Select Case volanie

                            ' For these three groups the first column is the two-digit record
                            ' number l+1, e.g. l=4 gives "05".
                            Case &HE3, &HE7, &HEB, &HEF

                                If Len(CStr(l + 1)) = 1 Then
                                    Datagridview.Item(0, l).Value = "0" & CStr(l + 1)     'vypisovanie čísla príkazu
                                Else
                                    Datagridview.Item(0, l).Value = CStr(l + 1)     'vypisovanie čísla príkazu
                                End If

                            Case &HE2, &HE6, &HEA, &HEE
                                If Len(CStr(l + 1)) = 1 Then
                                    Datagridview.Item(0, l).Value = "0" & CStr(l + 1)     'vypisovanie čísla príkazu
                                Else
                                    Datagridview.Item(0, l).Value = CStr(l + 1)     'vypisovanie čísla príkazu
                                End If

                            Case &HE1, &HE5, &HE9, &HED
                                If Len(CStr(l + 1)) = 1 Then
                                    Datagridview.Item(0, l).Value = "0" & CStr(l + 1)     'vypisovanie čísla príkazu
                                Else
                                    Datagridview.Item(0, l).Value = CStr(l + 1)     'vypisovanie čísla príkazu
                                End If

                            Case &HE0, &HE4, &HE8, &HEC
                                ' k-th record (PrvokPoľa = 8k−7) gives k+78. Records 22, 23 and 24
                                ' of an E0/E4/E8/EC block become PAU, PX1 and PX2; the rest are
                                ' numbered.
                                Select Case (PrvokPoľa + 7) / 8 + 78
                                    Case 100
                                        Datagridview.Item(0, l).Value = "PAU"
                                    Case 101
                                        Datagridview.Item(0, l).Value = "PX1"
                                    Case 102
                                        Datagridview.Item(0, l).value = "PX2"

                                    Case Else
                                        If Len(CStr(l + 1)) = 1 Then
                                            Datagridview.Item(0, l).Value = "0" & CStr(l + 1)     'vypisovanie čísla príkazu
                                        Else
                                            Datagridview.Item(0, l).Value = CStr(l + 1)     'vypisovanie čísla príkazu
                                        End If
                                End Select
                        End Select

                        ' The check box in column 5 is ticked when the AU bit is clear.
                        If AU <> 0 Then
                            Datagridview.Item(5, l).value = False
                        Else
                            Datagridview.Item(5, l).value = True
                        End If

                        ' The time is written as zero-padded "hh:mm", e.g. 7 and 5 give "07:05".
                        ' Rows labelled PX1, PX2 or PAU get no time.
                        If CStr(Datagridview.item(0, l).value) <> "PX1" And CStr(Datagridview.item(0, l).value) <> "PX2" And CStr(Datagridview.item(0, l).value) <> "PAU" Then
                            If Len(CStr(Odčítanie2dig)) = 1 Then
                                Datagridview.item(1, l).value = "0" & CStr(Odčítanie2dig)
                            Else
                                Datagridview.item(1, l).value = CStr(Odčítanie2dig)
                            End If
                            If Len(CStr(Minúty)) = 1 Then
                                Datagridview.item(1, l).value = Datagridview.item(1, l).value & ":0" & CStr(Minúty)
                            Else
                                Datagridview.item(1, l).value = Datagridview.item(1, l).value & ":" & CStr(Minúty)
                            End If
                        End If

                        ' Codes 0–10 (relays and VSE) take their action text from the 2-bit action
                        ' code. In the PAU row, code 2 reads "zapni (AUD)" instead of "vypni".
                        Select Case Ovľavené

                            Case 0 To 10
                                Select Case Odľavené
                                    Case 0
                                        Datagridview.Item(3, l).value = "zapni (sec)"
                                        ' 0 & CStr(...) concatenates as text, so 5 shows as "05".
                                        ' In this branch values 91–127 leave column 4 empty.
                                        If Hodnota <= 9 Then
                                            Datagridview.item(4, l).value = 0 & CStr(Hodnota)
                                        ElseIf Hodnota > 9 And Hodnota <= 90 Then
                                            Datagridview.item(4, l).value = CStr(Hodnota)
                                        End If

                                    Case 1
                                        Datagridview.Item(3, l).value = "zapni (min)"
                                        If Hodnota <= 9 Then
                                            Datagridview.item(4, l).value = 0 & CStr(Hodnota)
                                        ElseIf Hodnota > 9 And Hodnota <= 90 Then
                                            Datagridview.item(4, l).value = CStr(Hodnota)
                                        End If

                                    Case 2
                                        If CStr(Datagridview.Item(0, l).value) <> "PAU" Then
                                            Datagridview.Item(3, l).value = "vypni"
                                            If Hodnota <= 9 Then
                                                Datagridview.item(4, l).value = 0 & CStr(Hodnota)
                                            ElseIf Hodnota > 9 And Hodnota <= 90 Then
                                                Datagridview.item(4, l).value = CStr(Hodnota)
                                            End If
                                        Else
                                            Datagridview.Item(3, l).value = "zapni (AUD)"
                                            If Hodnota <= 9 Then
                                                Datagridview.item(4, l).value = 0 & CStr(Hodnota)
                                            ElseIf Hodnota > 9 And Hodnota <= 90 Then
                                                Datagridview.item(4, l).value = CStr(Hodnota)
                                            End If
                                        End If

                                    Case 3
                                        Datagridview.Item(3, l).value = "zapni"
                                        If Hodnota <= 9 Then
                                            Datagridview.item(4, l).value = 0 & CStr(Hodnota)
                                        ElseIf Hodnota > 9 And Hodnota <= 90 Then
                                            Datagridview.item(4, l).value = CStr(Hodnota)
                                        End If

                                End Select

                            ' For sequence codes 11–15 a value above 90 is shown with a B prefix
                            ' and offset, e.g. 95 becomes "B5".
                            Case 11 To 15
                                Datagridview.Item(3, l).value = "stopa"
                                If Hodnota <= 9 Then
                                    Datagridview.item(4, l).value = 0 & CStr(Hodnota)
                                ElseIf Hodnota > 9 And Hodnota <= 90 Then
                                    Datagridview.item(4, l).value = CStr(Hodnota)
                                Else
                                    Datagridview.item(4, l).value = "B" & CStr(Hodnota - 90)
                                End If
                        End Select

                        ' The string has one position per flag. Position n shows digit n when set,
                        ' else "-", e.g. šiesty=&H05 gives "1-3----".
                        If statusR7 <> 0 Then
                            StopaR5 = "1"
                        Else
                            StopaR5 = "-"
                        End If
                        If statusR6 <> 0 Then
                            StopaR5 &= "2"
                        Else
                            StopaR5 &= "-"
                        End If
                        If statusR5 <> 0 Then
                            StopaR5 &= "3"
                        Else
                            StopaR5 &= "-"
                        End If
                        If statusR4 <> 0 Then
                            StopaR5 &= "4"
                        Else
                            StopaR5 &= "-"
                        End If
                        If statusR3 <> 0 Then
                            StopaR5 &= "5"
                        Else
                            StopaR5 &= "-"
                        End If
                        If statusR2 <> 0 Then
                            StopaR5 &= "6"
                        Else
                            StopaR5 &= "-"
                        End If
                        If statusR1 <> 0 Then
                            StopaR5 &= "7"
                        Else
                            StopaR5 &= "-"
                        End If

                        ' PX1 and PX2 rows get no status string, but PAU rows do.
                        If CStr(Datagridview.item(0, l).value) <> "PX1" And CStr(Datagridview.item(0, l).value) <> "PX2" Then
                            Datagridview.Item(6, l).value = StopaR5
                        End If

                        ' Codes 0–9 map to relays R1–R10. R1–R9 get two spaces before the
                        ' parenthesis and R10 none, so the labels have equal length.
                        For i = 0 To 9
                            If Ovľavené = i And Ovľavené <> 9 Then
                                Datagridview.Item(2, l).value = "R" & CStr(i + 1) & "  (relé " & CStr(i + 1) & ")"
                                Exit For
                            ElseIf Ovľavené = i And Ovľavené = 9 Then
                                Datagridview.Item(2, l).value = "R" & CStr(i + 1) & "(relé " & CStr(i + 1) & ")"
                                Exit For
                            End If
                        Next i

                        ' Codes 10–15 name all relays or a sequence instead of a single relay.
                        If Ovľavené = 10 Then
                            Datagridview.Item(2, l).value = "VSE (všetky)"
                        ElseIf Ovľavené = 11 Then
                            Datagridview.Item(2, l).value = "AU0 (žiadna)"
                        ElseIf Ovľavené = 12 Then
                            Datagridview.Item(2, l).value = "AU1 (sekv 1)"
                        ElseIf Ovľavené = 13 Then
                            Datagridview.Item(2, l).value = "AU2 (sekv 2)"
                        ElseIf Ovľavené = 14 Then
                            Datagridview.Item(2, l).value = "AU3 (sekv 3)"
                        ElseIf Ovľavené = 15 Then
                            Datagridview.Item(2, l).value = "AU4 (sekv 4)"
                        End If

                        ' A row showing "00:00", R1, "zapni (sec)", "00", an unticked AU box (AU
                        ' bit set) and "-------" is removed unless it is PAU. l is stepped back so
                        ' the next row reuses that index.
                        If Datagridview.item(1, l).value = "00:00" And Datagridview.item(2, l).value = "R1  (relé 1)" And Datagridview.item(3, l).value = "zapni (sec)" And Datagridview.item(4, l).value = "00" And Datagridview.item(5, l).value = False And Datagridview.item(6, l).value = "-------" And (Datagridview.item(0, l).value <> "PAU") Then
                            Datagridview.Rows.RemoveAt(l)
                            l = l - 1
                        End If
                        ' l advances only for records that passed the bit 4/5 test.
                        l = l + 1
                End Select
                ' The loop runs for starts 1, 9, …, 201, which is 26 records, and its last byte
                ' read is pole(208).
                PrvokPoľa = PrvokPoľa + 8
            Loop While PrvokPoľa <= 208

        End If
    End Sub
End Module
