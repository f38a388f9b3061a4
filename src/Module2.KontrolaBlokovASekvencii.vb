' Checks the block and sequence settings grids on Form1 and fixes up a schedule row after an edit.
' The two check functions give every faulty cell a blue-on-gray style and an explanatory Tag, and
' return True if any cell failed. Kontrolavýstupu looks at the edited cell of the schedule grid.
' Text containing "AU" marks column 3 as "stopa" and turns column-4 numbers above 90 into "B" plus
' the excess; otherwise a leftover "stopa" is cleared.
Partial Module Module2

    'Kontrola against invalid inputs for Blocks
    Public Function KontrolaBlokov() As Boolean

        ' Once set, Ch stays True for the rest of the loop, so a single bad cell makes the whole
        ' check return True.
        Dim Ch As Boolean = False
        ' Every cell flagged in this call shares this one style object.
        Dim chybnyStyl As DataGridViewCellStyle = New DataGridViewCellStyle()

        chybnyStyl.ForeColor = Color.Blue
        chybnyStyl.BackColor = Color.LightGray

        For i = 0 To 8
            For j = 1 To 3
                If Form1.dgBloky(j, i).Value = "" Then
                    Form1.dgBloky(j, i).Tag = "Žiadna bunka v nastaveniach blokov nesmie ostať prázdna."
                    Form1.dgBloky(j, i).Style = chybnyStyl
                    Ch = True
                End If
            Next

            ' The unit rules run only when the amount in column 1 is numeric.
            If IsNumeric(Form1.dgBloky.Item(1, i).Value) Then

                ' For example, 5 with "sec" is flagged, while 10 with "sec" passes.
                If CInt(Form1.dgBloky.Item(1, i).Value) < 10 And Form1.dgBloky(2, i).Value = "sec" Then
                    For j = 1 To 2
                        Form1.dgBloky(j, i).Tag = "Ak je hodnota od 0 po 9, jednotky musia byť minúty alebo skladby." &
                            "V prípade sekúnd by šlo o veľmi krátky časový úsek."
                        Form1.dgBloky(j, i).Style = chybnyStyl
                    Next
                    Ch = True
                End If

                ' For example, 12 with "skladba/y" is flagged, while 9 passes.
                If CInt(Form1.dgBloky.Item(1, i).Value) > 9 And Form1.dgBloky(2, i).Value = "skladba/y" Then
                    For j = 1 To 2
                        Form1.dgBloky(j, i).Tag = "Max. počet za sebou nasledujúcich skladieb je 9."
                        Form1.dgBloky(j, i).Style = chybnyStyl
                    Next
                    Ch = True
                End If
            End If
        Next
        Return Ch

    End Function

    'Kontrola against invalid inputs for Sequences
    Function kontrolaSekvencií() As Boolean

        Dim Ch As Boolean = False
        Dim chybnyStyl As DataGridViewCellStyle = New DataGridViewCellStyle()

        chybnyStyl.ForeColor = Color.Blue
        chybnyStyl.BackColor = Color.LightGray

        ' Covers four sequence rows, columns 1 and 2.
        For i = 0 To 3
            For j = 1 To 2
                If Form1.dgSekv(j, i).Value = "" Then
                    Form1.dgSekv(j, i).Tag = "Žiadna bunka v nastaveniach sekvencií nesmie ostať prázdna."
                    Form1.dgSekv(j, i).Style = chybnyStyl
                    Ch = True
                End If
            Next
        Next
        Return Ch

    End Function

    ''' <summary>
    ''' Rozvrh is untyped, so all member calls are late-bound, and only the current cell's row is
    ''' touched.
    ''' </summary>
    Public Sub Kontrolavýstupu(Rozvrh)

        'problém PAU
        If Rozvrh.item(0, Rozvrh.currentcell.rowindex).value = "PAU" And InStr(1, (Rozvrh.currentcell.value), "AU", CompareMethod.Text) Then
            Rozvrh.currentcell.value = ""
            Exit Sub
        End If

        'problém PAU
        If InStr(1, Rozvrh.currentcell.value, "AU", CompareMethod.Text) Then

            Rozvrh.item(3, Rozvrh.currentcell.rowindex).value = "stopa"

            If IsNumeric(Rozvrh.item(4, Rozvrh.currentcell.rowindex).value) Then
                If CInt(Rozvrh.item(4, Rozvrh.currentcell.rowindex).value) > 90 Then
                    ' For example, 95 becomes "B5", while 90 or less stays unchanged.
                    Rozvrh.item(4, Rozvrh.currentcell.rowindex).value = "B" & CInt(Rozvrh.item(4, Rozvrh.currentcell.rowindex).value) - 90
                End If
            End If
        Else
            If Rozvrh.item(3, Rozvrh.currentcell.rowindex).value = "stopa" Then
                Rozvrh.item(3, Rozvrh.currentcell.rowindex).value = ""
            End If
        End If


    End Sub

End Module
