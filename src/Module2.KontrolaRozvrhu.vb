' Checks a schedule grid row by row against rules that tie together the row name in column 0, the
' output in column 2, the action in column 3 and the value in column 4. Each broken rule adds a
' message to the Tag of the offending cells and gives them a blue-on-light-gray style. Any broken
' rule makes the result True. After the loop, a True from KontrolaÚplnostiRozvrhov also makes the
' result True.
Partial Module Module2
    'True znamena chybu A kontraroly zlyhala 

    Public Function KontrolaRozvrhu(Rozvrh) As Boolean
        Dim Chyba As Boolean
        Chyba = False
        ' One style object is created here and assigned to every flagged cell.
        Dim Preskrtnut As New System.Windows.Forms.DataGridViewCellStyle
        Preskrtnut.ForeColor = Color.Blue
        Preskrtnut.BackColor = Color.LightGray

        Dim rowcount As Object, i, j, k As Integer
        For rowcount = 0 To Rozvrh.rows.count - 1

            ' InStr with compare mode 1 ignores case and returns the match position, so "au1"
            ' gives 1 and "R3" gives 0. Unlike the other rules, this one replaces the cell's Tag
            ' instead of appending to it.
            If Rozvrh.item(0, rowcount).value = "PAU" And InStr(1, Rozvrh.Item(2, rowcount).value, "AU", 1) Then

                Rozvrh.Item(2, rowcount).tag = "Výstupom riadku PAU musí byť R1-R10 al. VSE. PAU slúži na spustenie vždy 15 sekúnd pred vyhrávaním. "
                Rozvrh.Item(2, rowcount).style = Preskrtnut
                Chyba = True
            End If

            ' An empty action is accepted for audio outputs. A broken rule flags the whole row,
            ' columns 0 to 6.
            If InStr(1, Rozvrh.Item(2, rowcount).value, "AU", 1) And Rozvrh.Item(3, rowcount).value <> "stopa" And Rozvrh.Item(3, rowcount).value <> "" Then

                For i = 0 To 6

                    Rozvrh.Item(i, rowcount).tag = Rozvrh.Item(i, rowcount).tag & "Ak Výstup je AU..(audio), Akcia musí byť stopa. "
                    Rozvrh.Item(i, rowcount).style = Preskrtnut
                    Chyba = True
                Next
            End If  'Toto je v poriadku

            ' A non-empty output without "AU" whose action is stopa flags the row.
            If InStr(1, Rozvrh.Item(2, rowcount).value, "AU", 1) = 0 And Rozvrh.Item(3, rowcount).value = "stopa" And Rozvrh.Item(2, rowcount).value <> "" Then

                For j = 0 To 6

                    Rozvrh.Item(j, rowcount).tag = Rozvrh.Item(j, rowcount).tag & "Ak Výstupom sú R1-R10 al. VSE (relátka), Akcia nemôže byť stopa. "
                    Rozvrh.Item(j, rowcount).style = Preskrtnut
                    Chyba = True
                Next
            End If

            If Rozvrh.Item(3, rowcount).value = "zapni (AUD)" And Rozvrh.Item(0, rowcount).value <> "PAU" Then

                For k = 0 To 6


                    Rozvrh.Item(k, rowcount).tag = Rozvrh.Item(k, rowcount).tag & "Akcia Zapni (AUD) (Zapni podľa audia - 15 sekúnd pred vyhrávaním) môže byť použitá len v riadku PAU. "
                    Rozvrh.Item(k, rowcount).style = Preskrtnut
                    Chyba = True
                Next

            End If


            ' The value in column 4 must be numeric when the output is not audio. A blank output
            ' or a blank value passes.
            If InStr(1, Rozvrh.Item(2, rowcount).value, "AU", 1) = 0 And Not IsNumeric(Rozvrh.Item(4, rowcount).value) And Rozvrh.Item(2, rowcount).value <> "" And Rozvrh.Item(4, rowcount).value <> "" Then

                Rozvrh.Item(4, rowcount).tag = Rozvrh.Item(4, rowcount).tag & "Hodnoty b1-b9 môžu byť použité jedine ak Výstupom je audio(AU0-AU4). "
                Rozvrh.Item(4, rowcount).style = Preskrtnut
                Chyba = True
            End If


        Next


        ' The result of this check is combined with the per-row result after every row has been
        ' checked.
        If KontrolaÚplnostiRozvrhov(Rozvrh) = True Then
            Chyba = True
        End If

        KontrolaRozvrhu = Chyba

    End Function

End Module
