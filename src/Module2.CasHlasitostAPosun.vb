' Packs a schedule entry's time, volume and shift choice into four consecutive elements of pole,
' and checks and repairs time text typed into a grid cell. NačítanieČasHlasPosun writes two values
' into pole. Each value is split into its low and high nibble, and each part is stored with 192 in
' its top bits. KontrolaČasu works on the grid's current cell. It empties the cell for three
' preset codes. Otherwise it rewrites loose entries such as "7", "7:5" or "0930" as HH:MM, and
' resets anything it cannot read, or anything past 23:59, to "00:00".
Partial Module Module2


    ''' <summary>
    ''' Writes pole(prvokpola) through pole(prvokpola+3), so pole must have room for all four. Each
    ''' byte holds one nibble of data in its low four bits, with 192 set above it.
    ''' </summary>
    Public Sub NačítanieČasHlasPosun(ByVal prvokpola As Integer, ByVal objČas As Object, ByVal objHlas As Object, ByVal objPosun As Object, ByVal objJednotka As Object)

        Dim p As Byte

        ' The time must fit a Byte. Bit 7 then serves as the unit flag, so only times up to 127
        ' stay separate from that flag.
        p = CInt(objČas)

        ' Any unit other than "min" sets bit 7. For example, 5 in minutes stays 5, while 5 in
        ' another unit becomes 133.
        If objJednotka = "min" Then
        Else
            p = p Or 128
        End If

        pole(prvokpola) = p

        ' Keeps the low nibble and adds 192, so both 5 and 133 give 197.
        pole(prvokpola) = pole(prvokpola) And 15 'O15 pointer vynulovanie horných 4 bitov
        pole(prvokpola) = pole(prvokpola) Or 192 'C

        pole(prvokpola + 1) = p
        ' Takes the high nibble, which includes the unit flag: 5 gives 192, while 133 gives 8 Or
        ' 192 = 200.
        pole(prvokpola + 1) = pole(prvokpola + 1) >> 4
        pole(prvokpola + 1) = pole(prvokpola + 1) Or 192

        p = -objHlas

        ' The shift choice sets the top two bits of the second value to 192, 128, nothing or 64.
        ' Text that matches no case leaves p unchanged, the same as "+0 (opakuj)".
        Select Case objPosun

            Case "01 (prvá)"
                p = 192 Or p

            Case "+F (pokračuj)"
                p = 128 Or p

            Case "+0 (opakuj)"


            Case "+1 (ďašia)"
                p = 64 Or p


        End Select

        ' Uses the same nibble split as the time, so the shift bits end up in pole(prvokpola+3).
        ' For example, "01 (prvá)" with volume 0 stores 192 and 204.
        pole(prvokpola + 2) = p
        pole(prvokpola + 2) = pole(prvokpola + 2) And 15 'O15 pointer vynulovanie horných 4 bitov
        pole(prvokpola + 2) = pole(prvokpola + 2) Or 192 'C

        pole(prvokpola + 3) = p
        pole(prvokpola + 3) = pole(prvokpola + 3) >> 4
        pole(prvokpola + 3) = pole(prvokpola + 3) Or 192

    End Sub

    ''' <summary>
    ''' Rozvrh is late-bound and must expose CurrentCell and Item like a grid. All checks and
    ''' rewrites act on the current cell only.
    ''' </summary>
    Public Sub KontrolaČasu(Rozvrh As Object, predvoľba As String)

        Dim správnyČas As Boolean
        Dim hodina As Integer
        Dim minúta As Integer

        Dim j(5) As String
        Dim d As Integer
        Dim i As Integer

        ' These three preset codes carry no time, so the cell is emptied and no check is made.
        If predvoľba = "PX1" Or predvoľba = "PX2" Or predvoľba = "PAU" Then
            Rozvrh.currentcell.value = ""
            Exit Sub
        End If

        ' Mid returns an empty string past the end of the text, so a short entry leaves "" in the
        ' trailing slots. The repair patterns below test for those empty slots.
        For d = 0 To 4
            j(d) = Mid(Rozvrh.CurrentCell.Value, d + 1, 1)
        Next

        '("If Numeric AND Numeric AND : AND Numeric AND Numeric")
        If IsNumeric(j(0)) And IsNumeric(j(1)) And j(2) = ":" And IsNumeric(j(3)) And IsNumeric(j(4)) Then
            správnyČas = True
        Else
            správnyČas = False
        End If

        ' Each pattern needs a specific mix of digits, spaces, colons and empty slots, and a
        ' leading space is dropped from the result.
        If správnyČas = False Then

            'Doplnenie Nieco00:00
            If IsNumeric(j(0)) And j(1) = "" And j(2) = "" And j(3) = "" And j(4) = "" Then
                Rozvrh.CurrentCell.Value = "0" + j(0) + ":00"
                správnyČas = True
            End If

            'Doplnenie (medzera)Nieco00:00
            If j(0) = " " And IsNumeric(j(1)) And j(2) = "" And j(3) = "" And j(4) = "" Then
                Rozvrh.CurrentCell.Value = "0" + j(1) + ":00"
                správnyČas = True
            End If

            'Riešia chybu v hesle sa nachadza : namiesto správnej
            If IsNumeric(j(0)) And j(1) = ":" And IsNumeric(j(2)) And IsNumeric(j(3)) And j(4) = "" Then
                ' For example, "7:45" becomes "07:45".
                Rozvrh.CurrentCell.Value = "0" + j(0) + j(1) + j(2) + j(3)
                správnyČas = True
            End If

            If j(0) = " " And IsNumeric(j(1)) And j(2) = ":" And IsNumeric(j(3)) And IsNumeric(j(4)) Then
                Rozvrh.CurrentCell.Value = "0" + j(1) + j(2) + j(3) + j(4)
                správnyČas = True
            End If

            'Doplnenie 0Nieco:00 a :00
            If IsNumeric(j(0)) And j(1) = ":" And IsNumeric(j(2)) And j(3) = "" And j(4) = "" Then
                ' The single minute digit is padded, so "7:5" becomes "07:05".
                Rozvrh.CurrentCell.Value = "0" + j(0) + j(1) + "0" + j(2)
                správnyČas = True
            End If

            'Doplnenie (medzera)0Nieco:00
            If j(0) = " " And IsNumeric(j(1)) And j(2) = ":" And IsNumeric(j(3)) And j(4) = "" Then
                Rozvrh.CurrentCell.Value = "0" + j(1) + j(2) + "0" + j(3)
                správnyČas = True
            End If

            'Doplnenie NiecoNieco00:00
            If IsNumeric(j(0)) And IsNumeric(j(1)) And j(2) = "" And j(3) = "" And j(4) = "" Then
                Rozvrh.CurrentCell.Value = j(0) + j(1) + ":00"
                správnyČas = True
            End If

            'Doplnenie (medzera)Nieco00:00
            If j(0) = " " And IsNumeric(j(1)) And IsNumeric(j(2)) And j(3) = "" And j(4) = "" Then
                Rozvrh.CurrentCell.Value = j(1) + j(2) + ":00"
                správnyČas = True
            End If

            'Doplnenie NiecoNieco:Nieco00
            If IsNumeric(j(0)) And IsNumeric(j(1)) And j(2) = ":" And IsNumeric(j(3)) And j(4) = "" Then
                Rozvrh.CurrentCell.Value = j(0) + j(1) + j(2) + "0" + j(3)
                správnyČas = True
            End If

            'Doplnenie (medzera)NiecoNieco:Nieco0Nieco
            If j(0) = " " And IsNumeric(j(1)) And IsNumeric(j(2)) And j(3) = ":" And IsNumeric(j(4)) Then
                Rozvrh.CurrentCell.Value = j(1) + j(2) + j(3) + "0" + j(4)
                správnyČas = True
            End If

            'Doplnenie 0Nieco medzera NiecoNieco
            If IsNumeric(j(0)) And j(1) = " " And IsNumeric(j(2)) And IsNumeric(j(3)) And j(4) = "" Then
                ' A space works as the separator, so "7 45" becomes "07:45".
                Rozvrh.CurrentCell.Value = "0" + j(0) + ":" + j(2) + j(3)
                správnyČas = True
            End If

            'Doplnenie (medzera)0Nieco medzera NiecoNieco
            If j(0) = " " And IsNumeric(j(1)) And j(2) = " " And IsNumeric(j(3)) And IsNumeric(j(4)) Then
                Rozvrh.CurrentCell.Value = "0" + j(1) + ":" + j(3) + j(4)
                správnyČas = True
            End If

            'Doplnenie 0Nieco medzera0Nieco
            If IsNumeric(j(0)) And j(1) = " " And IsNumeric(j(2)) And j(3) = "" And j(4) = "" Then
                Rozvrh.CurrentCell.Value = "0" + j(0) + ":0" + j(2)
                správnyČas = True
            End If

            'Doplnenie 0Nieco medzera0Nieco
            If j(0) = " " And IsNumeric(j(1)) And j(2) = " " And IsNumeric(j(3)) And j(4) = "" Then
                Rozvrh.CurrentCell.Value = "0" + j(1) + ":0" + j(3)
                správnyČas = True
            End If

            'Doplnenie NiecoNieco medzera0Nieco
            If IsNumeric(j(0)) And IsNumeric(j(1)) And j(2) = " " And IsNumeric(j(3)) And j(4) = "" Then
                Rozvrh.CurrentCell.Value = j(0) + j(1) + ":0" + j(3)
                správnyČas = True
            End If

            'Doplnenie (medzera)NiecoNieco medzera0Nieco
            If j(0) = " " And IsNumeric(j(1)) And IsNumeric(j(2)) And j(3) = " " And IsNumeric(j(4)) Then
                Rozvrh.CurrentCell.Value = j(1) + j(2) + ":0" + j(4)
                správnyČas = True
            End If

            'Doplnenie NiecoNieco medzera NiecoNieco
            If IsNumeric(j(0)) And IsNumeric(j(1)) And j(2) = " " And IsNumeric(j(3)) And IsNumeric(j(4)) Then
                Rozvrh.CurrentCell.Value = j(0) + j(1) + ":" + j(3) + j(4)
                správnyČas = True
            End If

            'Doplnenie NiecoNiecoNiecoNieco
            If IsNumeric(j(0)) And IsNumeric(j(1)) And IsNumeric(j(2)) And IsNumeric(j(3)) Then
                Rozvrh.CurrentCell.Value = j(0) + j(1) + ":" + j(2) + j(3)
                správnyČas = True
            End If
        End If

        ' An entry that no pattern could repair is replaced by "00:00", and the selection moves to
        ' column 1 of the same row.
        If správnyČas = False Then
            MsgBox("Bunka musí obsahovať čas vo formáte --:--")
            Rozvrh.CurrentCell.Value = "00:00"
            Rozvrh.Item(1, Rozvrh.CurrentCell.RowIndex).Selected = True
        Else

            ' The cell is read again because a repair may have rewritten it. The raw characters
            ' still in j would give wrong hours and minutes.
            For i = 0 To 4

                j(i) = Mid(Rozvrh.CurrentCell.Value, i + 1, 1)

            Next

            ' The two one-character strings are joined and then converted to a number. For
            ' example, "2" + "5" gives "25", so hodina is 25 and the check below rejects it.
            hodina = j(0) + j(1)
            minúta = j(3) + j(4)

            If hodina > 23 Or minúta > 59 Then
                MsgBox("Max 23:59", 0)
                Rozvrh.CurrentCell.Value = "00:00"
                Rozvrh.Item(1, Rozvrh.CurrentCell.RowIndex).Selected = True
                Exit Sub
            End If

        End If

    End Sub

End Module
