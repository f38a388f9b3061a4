' Loads a line-based .ini file chosen by the user into the form's grids, reading the file twice.
' The first pass cuts each line at its first semicolon and checks it with KontrolaIni. It stops at
' the first rejected line, reporting the line number and position in Tstatus1, and no grid is
' touched. Only when every line passes does the second pass reset dgR1 to dgR4 to three fixed rows
' (PAU, PX1, PX2) and route each line by its first letter: r lines go to the grid returned by
' RozvrhZini, s lines to a row of dgSekv, b lines to a row of dgBloky. Afterwards it reports
' success and enables the save menu items.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Commits any edit still open in the grids and clears their selection before reading, so that
    ''' no cell is left in edit mode while its contents are replaced. File number 2 is used only for
    ''' checking and file number 3 only for loading.
    ''' </summary>
    Private Sub NačítaťiniSúborToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NačítaťiniSúborToolStripMenuItem.Click
        Dim Akcia, Dni As String
        Dim Pov As Boolean
        ' hodnota holds the current line, d the raw five-character field compared with "00:00",
        ' and LWord the file name without its folder, used in status messages.
        Dim Predv, Výstup, hodnota, d, b, LWord As String
        ' Declared as Object, so its Rows and Item members are reached by late binding; whatever
        ' RozvrhZini returns must offer them as a DataGridView does.
        Dim Rozvrh As Object
        Dim Riadok, Chyba As Integer

        ' Starts every string empty; LWord must be empty because it is built by prepending
        ' characters.
        Predv = ""
        d = ""
        Výstup = ""
        Akcia = ""
        Dni = ""
        LWord = ""
        b = ""

        If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then OpenFileDialog1.FileName = ""


        ' An empty name or the dialog's default name is treated as no file chosen. A cancelled
        ' dialog has cleared the name just above.
        If OpenFileDialog1.FileName = "" Or OpenFileDialog1.FileName = "OpenFileDialog1" Then Exit Sub
        'Kontrólovanie správnosti sintaxe v *.ini súbore

        If dgBloky.CurrentCell.IsInEditMode Then
            dgBloky.EndEdit()
        End If
        If dgSekv.CurrentCell.IsInEditMode Then
            dgSekv.EndEdit()
        End If
        ' Only the selection is removed; the current cell of dgBloky and dgSekv stays where it
        ' was.
        dgBloky.CurrentCell.Selected = False

        dgSekv.CurrentCell.Selected = False
        ' Any exception here, for example when a grid has no current cell, is swallowed so that
        ' loading still goes ahead; the same holds for the three blocks below.
        Try
            If dgR1.CurrentCell.IsInEditMode Then dgR1.EndEdit()
            dgR1.CurrentCell.Selected = False
        Catch : End Try
        Try
            If dgR2.CurrentCell.IsInEditMode Then dgR2.EndEdit()
            dgR2.CurrentCell.Selected = False
        Catch : End Try
        Try
            If dgR3.CurrentCell.IsInEditMode Then dgR3.EndEdit()
            dgR3.CurrentCell.Selected = False
        Catch : End Try
        Try
            If dgR4.CurrentCell.IsInEditMode Then dgR4.EndEdit()
            dgR4.CurrentCell.Selected = False
        Catch : End Try

        ' First pass: the file is only checked here, and nothing is stored.
        FileOpen(2, OpenFileDialog1.FileName, OpenMode.Input)
        Riadok = 0
        b = OpenFileDialog1.FileName
        ' Walks backwards from the last character and stops at the first backslash, so a path
        ' ending in \rozvrh.ini leaves LWord as rozvrh.ini. A name with no backslash is copied
        ' whole.
        For a = Len(b) To 1 Step -1
            If Mid(b, a, 1) = "\" Then Exit For

            LWord = Mid(b, a, 1) & LWord
        Next

        While Not EOF(2)
            hodnota = LineInput(2)
            Riadok += 1
            ' Everything from the first semicolon onward is treated as a comment and dropped, so a
            ' line that starts with ";" becomes empty before it is checked.
            If InStr(hodnota, ";", vbTextCompare) <> 0 Then hodnota = Mid(hodnota, 1, InStr(hodnota, ";", vbTextCompare) - 1)
            ' KontrolaIni returns 0 for a line it accepts and otherwise a position near the error,
            ' which the message below reports.
            Chyba = KontrolaIni(hodnota)

            If Chyba <> 0 Then
                ' Riadok counts every physical line, blank and comment-only lines included, so it
                ' matches the line number seen in an editor.
                Tstatus1.Text = LWord & " - chyba v riadku: " & Riadok & " v okolí pozície: " & Chyba & " ."
                ' v chybovom hlásení sa zoberá aj pozícia chyby

                FileClose(2)
                ' Leaving here, before file 3 is opened, keeps all grids exactly as they were when
                ' a bad file is chosen.
                Exit Sub
            End If
        End While

        FileClose(2)

        ' Second pass: the file is read again from its start, now known to pass KontrolaIni line
        ' by line.
        FileOpen(3, OpenFileDialog1.FileName, OpenMode.Input)

        ' Only the four schedule grids are emptied; dgSekv and dgBloky are not, so any of their
        ' rows the file does not mention keeps its current values.
        dgR1.Rows.Clear()
        dgR2.Rows.Clear()
        dgR3.Rows.Clear()
        dgR4.Rows.Clear()

        ' Each Rows.Add(1) call adds one row, so every grid ends with exactly three rows, which
        ' become the PAU, PX1 and PX2 rows filled below.
        For i1 = 1 To 3
            dgR1.Rows.Add(1)
        Next
        For i1 = 1 To 3
            dgR2.Rows.Add(1)
        Next
        For i1 = 1 To 3
            dgR3.Rows.Add(1)
        Next
        For i1 = 1 To 3
            dgR4.Rows.Add(1)
        Next

        ' Default row layout used in all four grids: column 0 label, 1 time, 2 output, 3 action, 4
        ' value, 5 the boolean checked as Pov, 6 days. Only the PAU row gets "-------" in column
        ' 6.
        dgR1.Item(0, 0).Value = "PAU"
        dgR1.Item(1, 0).Value = ""
        dgR1.Item(2, 0).Value = "R1  (relé 1)"
        dgR1.Item(3, 0).Value = "zapni (sec)"
        dgR1.Item(4, 0).Value = "00"
        dgR1.Item(5, 0).Value = False
        dgR1.Item(6, 0).Value = "-------"
        dgR1.Item(0, 1).Value = "PX1"
        dgR1.Item(1, 1).Value = ""
        dgR1.Item(2, 1).Value = "R1  (relé 1)"
        dgR1.Item(3, 1).Value = "zapni (sec)"
        dgR1.Item(4, 1).Value = "00"
        dgR1.Item(5, 1).Value = False
        dgR1.Item(6, 1).Value = ""
        dgR1.Item(0, 2).Value = "PX2"
        dgR1.Item(1, 2).Value = ""
        dgR1.Item(2, 2).Value = "R1  (relé 1)"
        dgR1.Item(3, 2).Value = "zapni (sec)"
        dgR1.Item(4, 2).Value = "00"
        dgR1.Item(5, 2).Value = False
        dgR1.Item(6, 2).Value = ""

        dgR2.Item(0, 0).Value = "PAU"
        dgR2.Item(1, 0).Value = ""
        dgR2.Item(2, 0).Value = "R1  (relé 1)"
        dgR2.Item(3, 0).Value = "zapni (sec)"
        dgR2.Item(4, 0).Value = "00"
        dgR2.Item(5, 0).Value = False
        dgR2.Item(6, 0).Value = "-------"
        dgR2.Item(0, 1).Value = "PX1"
        dgR2.Item(1, 1).Value = ""
        dgR2.Item(2, 1).Value = "R1  (relé 1)"
        dgR2.Item(3, 1).Value = "zapni (sec)"
        dgR2.Item(4, 1).Value = "00"
        dgR2.Item(5, 1).Value = False
        dgR2.Item(6, 1).Value = ""
        dgR2.Item(0, 2).Value = "PX2"
        dgR2.Item(1, 2).Value = ""
        dgR2.Item(2, 2).Value = "R1  (relé 1)"
        dgR2.Item(3, 2).Value = "zapni (sec)"
        dgR2.Item(4, 2).Value = "00"
        dgR2.Item(5, 2).Value = False
        dgR2.Item(6, 2).Value = ""

        dgR3.Item(0, 0).Value = "PAU"
        dgR3.Item(1, 0).Value = ""
        dgR3.Item(2, 0).Value = "R1  (relé 1)"
        dgR3.Item(3, 0).Value = "zapni (sec)"
        dgR3.Item(4, 0).Value = "00"
        dgR3.Item(5, 0).Value = False
        dgR3.Item(6, 0).Value = "-------"
        dgR3.Item(0, 1).Value = "PX1"
        dgR3.Item(1, 1).Value = ""
        dgR3.Item(2, 1).Value = "R1  (relé 1)"
        dgR3.Item(3, 1).Value = "zapni (sec)"
        dgR3.Item(4, 1).Value = "00"
        dgR3.Item(5, 1).Value = False
        dgR3.Item(6, 1).Value = ""
        dgR3.Item(0, 2).Value = "PX2"
        dgR3.Item(1, 2).Value = ""
        dgR3.Item(2, 2).Value = "R1  (relé 1)"
        dgR3.Item(3, 2).Value = "zapni (sec)"
        dgR3.Item(4, 2).Value = "00"
        dgR3.Item(5, 2).Value = False
        dgR3.Item(6, 2).Value = ""

        dgR4.Item(0, 0).Value = "PAU"
        dgR4.Item(1, 0).Value = ""
        dgR4.Item(2, 0).Value = "R1  (relé 1)"
        dgR4.Item(3, 0).Value = "zapni (sec)"
        dgR4.Item(4, 0).Value = "00"
        dgR4.Item(5, 0).Value = False
        dgR4.Item(6, 0).Value = "-------"
        dgR4.Item(0, 1).Value = "PX1"
        dgR4.Item(1, 1).Value = ""
        dgR4.Item(2, 1).Value = "R1  (relé 1)"
        dgR4.Item(3, 1).Value = "zapni (sec)"
        dgR4.Item(4, 1).Value = "00"
        dgR4.Item(5, 1).Value = False
        dgR4.Item(6, 1).Value = ""
        dgR4.Item(0, 2).Value = "PX2"
        dgR4.Item(1, 2).Value = ""
        dgR4.Item(2, 2).Value = "R1  (relé 1)"
        dgR4.Item(3, 2).Value = "zapni (sec)"
        dgR4.Item(4, 2).Value = "00"
        dgR4.Item(5, 2).Value = False
        dgR4.Item(6, 2).Value = ""

        ' Main loading loop; each line is handled on its own, and a later line for the same row
        ' overwrites an earlier one.
        Do While Not EOF(3)
            hodnota = LineInput(3)

            ' Same comment stripping as in the first pass, so both passes work on identical text.
            If InStr(hodnota, ";", vbTextCompare) <> 0 Then hodnota = Mid(hodnota, 1, InStr(hodnota, ";", vbTextCompare) - 1)


            ' Dispatch on the first character, case-insensitive; lines starting with any other
            ' character, and empty lines, are skipped.
            Select Case LCase(Mid(hodnota, 1, 1))
                Case "r"

                    ' r lines use fixed columns: characters 1-2 pick the grid, 4-6 the preset,
                    ' 8-12 the time, 14-15 the flag, 17-19 the output, 21-25 the action and 27-33
                    ' the days, with one separator character between fields.
                    Rozvrh = RozvrhZini(LCase(Mid(hodnota, 1, 2)))
                    Predv = PredvoľbaZini(LCase(Mid(hodnota, 4, 3)))
                    ' The time is kept as text, only lowercased, and written to the grid
                    ' unchanged.
                    d = LCase(Mid(hodnota, 8, 5))
                    Pov = PovolenieZini(LCase(Mid(hodnota, 14, 2)))
                    Výstup = VýstupZini(LCase(Mid(hodnota, 17, 3)))
                    Akcia = AkciaZini(LCase(Mid(hodnota, 21, 5)))
                    Dni = DniZini(LCase(Mid(hodnota, 27, 7)))

                    ' "xx" in characters 5-6 applies the line to every row of the grid instead of
                    ' to one preset.
                    Select Case LCase(Mid(hodnota, 5, 2))
                        Case "xx"
                            ' A line whose fields all equal the defaults changes nothing.
                            ' hodnotaZini is read here but never assigned in this method.
                            If d <> "00:00" Or Výstup <> "R1  (relé 1)" Or Akcia <> "zapni (sec)" Or Pov <> False Or Dni <> "-------" Or hodnotaZini <> "00" Then
                                ' Pads the grid to 102 rows (99 numbered rows plus the three
                                ' special ones); for a grid that already has 102 rows the loop
                                ' body does not run.
                                For i3 = 1 To 102 - Rozvrh.rows.count
                                    Rozvrh.rows.add(1)
                                Next
                                ' Rows 1 to 99 are labelled with two digits (7 gives "07", 42
                                ' stays "42"), and rows 100 to 102 get PAU, PX1 and PX2.
                                For i2 = 1 To 102
                                    If i2 < 100 Then
                                        If Len(CStr(i2)) = 1 Then
                                            Rozvrh.item(0, i2 - 1).value = "0" & i2
                                        ElseIf Len(CStr(i2)) = 2 Then
                                            Rozvrh.item(0, i2 - 1).value = CStr(i2)
                                        End If
                                    ElseIf i2 = 100 Then
                                        Rozvrh.item(0, i2 - 1).value = "PAU"
                                    ElseIf i2 = 101 Then
                                        Rozvrh.item(0, i2 - 1).value = "PX1"
                                    ElseIf i2 = 102 Then
                                        Rozvrh.item(0, i2 - 1).value = "PX2"
                                    End If

                                    ' Only the numbered rows take the time; the three special rows
                                    ' keep their current column 1.
                                    If i2 <> 100 And i2 <> 101 And i2 <> 102 Then Rozvrh.item(1, i2 - 1).value = d

                                    Rozvrh.item(2, i2 - 1).value = Výstup
                                    Rozvrh.item(3, i2 - 1).value = Akcia

                                    ' For the "stopa" action, values up to 9 get a leading zero,
                                    ' 10 to 90 stay as they are, and values above 90 become "B"
                                    ' plus the excess, so 93 gives "B3".
                                    If Rozvrh.item(3, i2 - 1).value = "stopa" Then
                                        If hodnotaZini <= 9 Then
                                            Rozvrh.item(4, i2 - 1).value = "0" & hodnotaZini
                                        ElseIf hodnotaZini > 9 And hodnotaZini <= 90 Then
                                            Rozvrh.item(4, i2 - 1).value = CStr(hodnotaZini)
                                        Else
                                            Rozvrh.item(4, i2 - 1).value = "B" & (hodnotaZini - 90)
                                        End If
                                    Else
                                        ' For other actions a value above 90 matches neither
                                        ' branch, and the cell keeps its previous content.
                                        If hodnotaZini <= 9 Then
                                            Rozvrh.item(4, i2 - 1).value = "0" & hodnotaZini
                                        ElseIf hodnotaZini > 9 And hodnotaZini <= 90 Then
                                            Rozvrh.item(4, i2 - 1).value = CStr(hodnotaZini)
                                        End If
                                    End If

                                    Rozvrh.item(5, i2 - 1).value = Pov
                                    ' Here the days are written to the special rows too; the
                                    ' single-preset branches below blank column 6 for PX1 and PX2.
                                    Rozvrh.item(6, i2 - 1).value = Dni
                                Next
                            End If
                        Case Else
                            ' While the grid has fewer than 102 rows, the three special rows are
                            ' always its last three, so they are addressed from the end.
                            If Rozvrh.rows.count < 102 Then

                                If d <> "00:00" Or Výstup <> "R1" Or Akcia <> "zapni (sec)" Or Pov <> False Or Dni <> "-------" Or hodnotaZini <> "00" Then
                                    ' Predv is a string compared with numbers, so "100", "101" and
                                    ' "102" match the special rows.
                                    Select Case Predv

                                        Case 100
                                            ' PAU is the third row from the end; its time cell is
                                            ' blanked, and the days are taken from the line.
                                            Rozvrh.item(1, Rozvrh.rows.count - 3).value = ""
                                            Rozvrh.item(2, Rozvrh.rows.count - 3).value = Výstup
                                            Rozvrh.item(3, Rozvrh.rows.count - 3).value = Akcia
                                            If Rozvrh.item(3, Rozvrh.rows.count - 3).value = "stopa" Then
                                                If hodnotaZini <= 9 Then
                                                    Rozvrh.item(4, Rozvrh.rows.count - 3).value = "0" & hodnotaZini
                                                ElseIf hodnotaZini > 9 And hodnotaZini <= 90 Then
                                                    Rozvrh.item(4, Rozvrh.rows.count - 3).value = CStr(hodnotaZini)
                                                Else
                                                    Rozvrh.item(4, Rozvrh.rows.count - 3).value = "B" & (hodnotaZini - 90)
                                                End If
                                            Else
                                                If hodnotaZini <= 9 Then
                                                    Rozvrh.item(4, Rozvrh.rows.count - 3).value = "0" & hodnotaZini
                                                ElseIf hodnotaZini > 9 And hodnotaZini <= 90 Then
                                                    Rozvrh.item(4, Rozvrh.rows.count - 3).value = CStr(hodnotaZini)
                                                End If
                                            End If
                                            Rozvrh.item(5, Rozvrh.rows.count - 3).value = Pov
                                            Rozvrh.item(6, Rozvrh.rows.count - 3).value = Dni
                                        Case 101
                                            ' PX1 is the second row from the end; both its time
                                            ' and days cells are blanked.
                                            Rozvrh.item(1, Rozvrh.rows.count - 2).value = ""
                                            Rozvrh.item(2, Rozvrh.rows.count - 2).value = Výstup
                                            Rozvrh.item(3, Rozvrh.rows.count - 2).value = Akcia
                                            If Rozvrh.item(3, Rozvrh.rows.count - 2).value = "stopa" Then
                                                If hodnotaZini <= 9 Then
                                                    Rozvrh.item(4, Rozvrh.rows.count - 2).value = "0" & hodnotaZini
                                                ElseIf hodnotaZini > 9 And hodnotaZini <= 90 Then
                                                    Rozvrh.item(4, Rozvrh.rows.count - 2).value = CStr(hodnotaZini)
                                                Else
                                                    Rozvrh.item(4, Rozvrh.rows.count - 2).value = "B" & (hodnotaZini - 90)
                                                End If
                                            Else
                                                If hodnotaZini <= 9 Then
                                                    Rozvrh.item(4, Rozvrh.rows.count - 2).value = "0" & hodnotaZini
                                                ElseIf hodnotaZini > 9 And hodnotaZini <= 90 Then
                                                    Rozvrh.item(4, Rozvrh.rows.count - 2).value = CStr(hodnotaZini)
                                                End If
                                            End If
                                            Rozvrh.item(5, Rozvrh.rows.count - 2).value = Pov
                                            Rozvrh.item(6, Rozvrh.rows.count - 2).value = ""
                                        Case 102
                                            ' PX2 is the last row, handled the same way as PX1.
                                            Rozvrh.item(1, Rozvrh.rows.count - 1).value = ""
                                            Rozvrh.item(2, Rozvrh.rows.count - 1).value = Výstup
                                            Rozvrh.item(3, Rozvrh.rows.count - 1).value = Akcia
                                            If Rozvrh.item(3, Rozvrh.rows.count - 1).value = "stopa" Then
                                                If hodnotaZini <= 9 Then
                                                    Rozvrh.item(4, Rozvrh.rows.count - 1).value = "0" & hodnotaZini
                                                ElseIf hodnotaZini > 9 And hodnotaZini <= 90 Then
                                                    Rozvrh.item(4, Rozvrh.rows.count - 1).value = CStr(hodnotaZini)
                                                Else
                                                    Rozvrh.item(4, Rozvrh.rows.count - 1).value = "B" & (hodnotaZini - 90)
                                                End If
                                            Else
                                                If hodnotaZini <= 9 Then
                                                    Rozvrh.item(4, Rozvrh.rows.count - 1).value = "0" & hodnotaZini
                                                ElseIf hodnotaZini > 9 And hodnotaZini <= 90 Then
                                                    Rozvrh.item(4, Rozvrh.rows.count - 1).value = CStr(hodnotaZini)
                                                End If
                                            End If
                                            Rozvrh.item(5, Rozvrh.rows.count - 1).value = Pov
                                            Rozvrh.item(6, Rozvrh.rows.count - 1).value = ""
                                        Case Else
                                            ' Any other preset inserts a new row just before PAU.
                                            ' Starting from the three default rows, the first such
                                            ' line inserts at index 0, so the count becomes 4 and
                                            ' the row is labelled "01"; the next inserts at index
                                            ' 1 and is labelled "02".
                                            Rozvrh.Rows.Insert(Rozvrh.rows.count - 3, 1)

                                            ' The label comes from the row's position, not from
                                            ' Predv, so the n-th numbered r line in the file fills
                                            ' row n whatever preset number it carries.
                                            If Len(CStr(Rozvrh.rows.count - 3)) = 1 Then
                                                Rozvrh.item(0, Rozvrh.rows.count - 4).value = "0" & Rozvrh.rows.count - 3
                                            ElseIf Len(CStr(Rozvrh.rows.count - 3)) = 2 Then
                                                Rozvrh.item(0, Rozvrh.rows.count - 4).value = CStr(Rozvrh.rows.count - 3)
                                            End If

                                            Rozvrh.item(1, Rozvrh.rows.count - 4).value = d
                                            Rozvrh.item(2, Rozvrh.rows.count - 4).value = Výstup
                                            Rozvrh.item(3, Rozvrh.rows.count - 4).value = Akcia
                                            If Rozvrh.item(3, Rozvrh.rows.count - 4).value = "stopa" Then
                                                If hodnotaZini <= 9 Then
                                                    Rozvrh.item(4, Rozvrh.rows.count - 4).value = "0" & hodnotaZini
                                                ElseIf hodnotaZini > 9 And hodnotaZini <= 90 Then
                                                    Rozvrh.item(4, Rozvrh.rows.count - 4).value = CStr(hodnotaZini)
                                                Else
                                                    Rozvrh.item(4, Rozvrh.rows.count - 4).value = "B" & (hodnotaZini - 90)
                                                End If
                                            Else
                                                If hodnotaZini <= 9 Then
                                                    Rozvrh.item(4, Rozvrh.rows.count - 4).value = "0" & hodnotaZini
                                                ElseIf hodnotaZini > 9 And hodnotaZini <= 90 Then
                                                    Rozvrh.item(4, Rozvrh.rows.count - 4).value = CStr(hodnotaZini)
                                                End If
                                            End If

                                            ' The new row is at count minus 4, one above PAU,
                                            ' after the insert has raised the count.
                                            Rozvrh.item(5, Rozvrh.rows.count - 4).value = Pov
                                            Rozvrh.item(6, Rozvrh.rows.count - 4).value = Dni
                                    End Select
                                End If
                            ElseIf Rozvrh.rows.count = 102 Then
                                ' Once the grid holds 102 rows, Predv addresses the row directly
                                ' as Predv - 1, so "101" writes row 100 (PX1). Unlike the branch
                                ' above, lines with all-default fields are also written here.
                                Select Case Predv
                                    Case 101, 102
                                        Rozvrh.Item(1, CInt(Predv - 1)).Value = ""
                                        Rozvrh.item(6, CInt(Predv - 1)).value = ""
                                    Case 100
                                        Rozvrh.Item(1, CInt(Predv - 1)).Value = ""
                                        Rozvrh.item(6, CInt(Predv - 1)).value = Dni
                                    Case Else
                                        Rozvrh.Item(1, CInt(Predv - 1)).Value = d
                                        Rozvrh.item(6, CInt(Predv - 1)).value = Dni
                                End Select

                                ' Columns 2 to 5 are filled identically for every preset; the
                                ' value rules are the same as in the branches above.
                                Rozvrh.item(2, CInt(Predv - 1)).value = Výstup
                                Rozvrh.item(3, CInt(Predv - 1)).value = Akcia
                                If Rozvrh.item(3, CInt(Predv - 1)).value = "stopa" Then
                                    If hodnotaZini <= 9 Then
                                        Rozvrh.item(4, CInt(Predv - 1)).value = "0" & hodnotaZini
                                    ElseIf hodnotaZini > 9 And hodnotaZini <= 90 Then
                                        Rozvrh.item(4, CInt(Predv - 1)).value = CStr(hodnotaZini)
                                    Else
                                        Rozvrh.item(4, CInt(Predv - 1)).value = "B" & (hodnotaZini - 90)
                                    End If
                                Else
                                    If hodnotaZini <= 9 Then
                                        Rozvrh.item(4, CInt(Predv - 1)).value = "0" & hodnotaZini
                                    ElseIf hodnotaZini > 9 And hodnotaZini <= 90 Then
                                        Rozvrh.item(4, CInt(Predv - 1)).value = CStr(hodnotaZini)
                                    End If
                                End If
                                Rozvrh.item(5, CInt(Predv - 1)).value = Pov
                            End If
                    End Select

                ' s lines are routed by the digit at character 5: 1 to 4 select dgSekv rows 0 to
                ' 3, and any other character is ignored.
                Case "s"
                    'Naplnenie sekvencií
                    Select Case Mid(hodnota, 5, 1)
                        Case "1"
                            ' Passes the row's cells in columns 1 to 3 together with the whole
                            ' line, leaving the parsing of its fields to NaplnenieSekvZini.
                            NaplnenieSekvZini(dgSekv.Item(1, 0), dgSekv.Item(2, 0), dgSekv.Item(3, 0), hodnota)
                        Case "2"
                            NaplnenieSekvZini(dgSekv.Item(1, 1), dgSekv.Item(2, 1), dgSekv.Item(3, 1), hodnota)
                        Case "3"
                            NaplnenieSekvZini(dgSekv.Item(1, 2), dgSekv.Item(2, 2), dgSekv.Item(3, 2), hodnota)
                        Case "4"
                            NaplnenieSekvZini(dgSekv.Item(1, 3), dgSekv.Item(2, 3), dgSekv.Item(3, 3), hodnota)
                    End Select

                Case "b"

                    ' b lines use the digit at character 5: 1 to 9 select dgBloky rows 0 to 8, and
                    ' NaplnenieBlokovZini fills columns 1 to 4 of that row. The character is
                    ' compared with numbers, not strings.
                    Select Case Mid(hodnota, 5, 1)
                        Case 1
                            NaplnenieBlokovZini(dgBloky.Item(1, 0), dgBloky.Item(2, 0), dgBloky.Item(3, 0), dgBloky.Item(4, 0), hodnota)
                        Case 2
                            NaplnenieBlokovZini(dgBloky.Item(1, 1), dgBloky.Item(2, 1), dgBloky.Item(3, 1), dgBloky.Item(4, 1), hodnota)
                        Case 3
                            NaplnenieBlokovZini(dgBloky.Item(1, 2), dgBloky.Item(2, 2), dgBloky.Item(3, 2), dgBloky.Item(4, 2), hodnota)
                        Case 4
                            NaplnenieBlokovZini(dgBloky.Item(1, 3), dgBloky.Item(2, 3), dgBloky.Item(3, 3), dgBloky.Item(4, 3), hodnota)
                        Case 5
                            NaplnenieBlokovZini(dgBloky.Item(1, 4), dgBloky.Item(2, 4), dgBloky.Item(3, 4), dgBloky.Item(4, 4), hodnota)
                        Case 6
                            NaplnenieBlokovZini(dgBloky.Item(1, 5), dgBloky.Item(2, 5), dgBloky.Item(3, 5), dgBloky.Item(4, 5), hodnota)
                        Case 7
                            NaplnenieBlokovZini(dgBloky.Item(1, 6), dgBloky.Item(2, 6), dgBloky.Item(3, 6), dgBloky.Item(4, 6), hodnota)
                        Case 8
                            NaplnenieBlokovZini(dgBloky.Item(1, 7), dgBloky.Item(2, 7), dgBloky.Item(3, 7), dgBloky.Item(4, 7), hodnota)
                        Case 9
                            NaplnenieBlokovZini(dgBloky.Item(1, 8), dgBloky.Item(2, 8), dgBloky.Item(3, 8), dgBloky.Item(4, 8), hodnota)
                    End Select

            End Select


        Loop

        ' The file is closed only here, after the last line has been read.
        FileClose(3)
        ' Clearing the name after a successful load means a leftover path is never mistaken for a
        ' new choice.
        OpenFileDialog1.FileName = ""

        Tstatus1.Text = LWord & " bol úspešne načítaný. "
        ' Both save menu items are enabled only after a file has passed the check and been loaded.
        UložiťiniSúborToolStripMenuItem.Enabled = True
        UložiťiniSúborToolStripMenuItem1.Enabled = True
        ' zobrazenieOdoslať(True) is called only when TSstatus contains "pripojené", compared
        ' without regard to case.
        If InStr(TSstatus.Text, "pripojené", vbTextCompare) <> 0 Then zobrazenieOdoslať(True)
        ' The same success message is also kept in Status.
        Status = LWord & " bol úspešne načítaný. "

        ' Selection is cleared again after loading, once more ignoring any exception from a grid
        ' with no current cell.
        Try
            dgR1.CurrentCell.Selected = False
        Catch : End Try
        Try
            dgR2.CurrentCell.Selected = False
        Catch : End Try
        Try
            dgR3.CurrentCell.Selected = False
        Catch : End Try
        Try
            dgR4.CurrentCell.Selected = False
        Catch : End Try


    End Sub


End Class
