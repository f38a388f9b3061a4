Partial Module Module2


    'Funkcia preveruje a kontroluje správne vyplnenie rozvrahov.
    '----------------------------------------------------------------------
    Public Function KontrolaÚplnostiRozvrhov(ByVal Rozvrh As Object) As Boolean

        'Premenne----
        Dim RiadokHe, StlpecHe As Integer
        Dim Chybné As Boolean
        Dim StylChyba As New DataGridViewCellStyle

        Chybné = False


        StylChyba.ForeColor = Color.Blue
        StylChyba.BackColor = Color.LightGray

        ' Goes over every grid row. item takes the column index first and the row index second, so
        ' StlpecHe is the row and RiadokHe the column. An empty grid returns False.
        For StlpecHe = 0 To Rozvrh.rowcount - 1

            'Vyber zaciatocneho riadku pre kontrolu v zavislosti na obsahu prvej bunky.
            If (IsNumeric(Rozvrh.item(0, StlpecHe).value)) Then

                'Priebezna kontrola vyplnenie bunky jedla
                For RiadokHe = 1 To 6



                    'Zaciatok riadok = 1
                    If (RiadokHe <> 5) Then
                        ' Numeric rows require columns 1 to 4 and 6, while column 5 may stay
                        ' empty. A Nothing value also counts as empty in this comparison.
                        If Rozvrh.item(RiadokHe, StlpecHe).value = "" Then
                            ' The note is appended to whatever the Tag already holds rather than
                            ' replacing it.
                            Rozvrh.Item(RiadokHe, StlpecHe).Tag = Rozvrh.Item(RiadokHe, StlpecHe).Tag & "Bunka nesmie ostať prázdna. Je potrebné zadať hodnotu " & "alebo celý riadok vymazať kliknutím naň pravým tlčidlom myši. "

                            ' Every flagged cell shares this one style object, so changing it
                            ' later restyles all of them.
                            Rozvrh.Item(RiadokHe, StlpecHe).Style = StylChyba
                            Chybné = True
                        End If
                    End If

                Next

                'Specialna kontrola pre dalsi riadok. V tomto riadku ak existuje PAU v prvej bunke .
                'potom tak ako pri jedle nesmie esistovat v bunke prazdno. Zaciatocny riadok = 2
                ElseIf (Rozvrh.item(0, StlpecHe).value = "PAU") Then

                    'Specialna kontrola hodnota v bunke podla aktulneho riadku. 
                    For RiadokHe = 2 To 6
                        ' Break rows require only columns 2, 3 and 6.
                        If (Not RiadokHe = 5) And (Not RiadokHe = 4) Then

                            If Rozvrh.item(RiadokHe, StlpecHe).value = "" Then

                                Rozvrh.Item(RiadokHe, StlpecHe).Tag = Rozvrh.Item(RiadokHe, StlpecHe).Tag & "Bunka nesmie ostať prázdna. Je potrebné zadať hodnotu " & "alebo celý riadok vymazať kliknutím naň pravým tlčidlom myši. "

                                Rozvrh.Item(RiadokHe, StlpecHe).Style = StylChyba
                                Chybné = True
                            End If
                        End If

                    Next

                  Else

                'Specialna kontrola hodnota v bunke podla aktulneho riadku. 
                'Zaciatocny riadok = 2
                If Rozvrh.item(2, StlpecHe).value = "" Then

                    ' Because of the ElseIf chain, other rows get only the first empty cell of
                    ' columns 2, 3 and 4 flagged per check.
                    Rozvrh.Item(2, StlpecHe).Tag = Rozvrh.Item(2, StlpecHe).Tag & "Bunka nesmie ostať prázdna. Je potrebné zadať hodnotu " & "alebo celý riadok vymazať kliknutím naň pravým tlčidlom myši. "

                    Rozvrh.Item(2, StlpecHe).Style = StylChyba
                    Chybné = True

                    'Kontroluje sa doplnenie udajov v FS alebo SEM.Zaciatocny riadok = 3
                ElseIf Rozvrh.item(3, StlpecHe).value = "" Then

                    Rozvrh.Item(3, StlpecHe).Tag = Rozvrh.Item(3, StlpecHe).Tag & "Bunka nesmie ostať prázdna. Je potrebné zadať hodnotu " & "alebo celý riadok vymazať kliknutím naň pravým tlčidlom myši. "

                    Rozvrh.Item(3, StlpecHe).Style = StylChyba
                    Chybné = True

                    'Kontroluje sa doplnenie udajov v FS alebo SEM.Zaciatocny riadok = 4
                ElseIf Rozvrh.item(4, StlpecHe).value = "" Then

                    Rozvrh.Item(4, StlpecHe).Tag = Rozvrh.Item(4, StlpecHe).Tag & "Bunka nesmie ostať prázdna. Je potrebné zadať hodnotu " & "alebo celý riadok vymazať kliknutím naň pravým tlčidlom myši. "

                    Rozvrh.Item(4, StlpecHe).Style = StylChyba
                    Chybné = True

                End If

            End If

        Next
        ' True means at least one empty required cell was found, not that the grid is complete.
        Return Chybné

    End Function

End Module
