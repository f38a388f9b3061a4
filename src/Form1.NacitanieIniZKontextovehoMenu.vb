' Loads a schedule configuration text file, picked by the user, into the form's grids: the four
' schedule grids dgR1 to dgR4, the sequence grid dgSekv and the block grid dgBloky. The handler
' first commits pending edits and then reads the file twice. The first pass runs KontrolaIni on
' every line and stops at the first error with a status message, so the grids change only when the
' whole file passes. The second pass resets each schedule grid to its three fixed rows PAU, PX1
' and PX2 and sends each line by its first letter: r lines to schedule rows, s lines to sequence
' rows and b lines to block rows. Afterwards the save menu items are enabled, and the tool buttons
' are refreshed for the grid on the active tab.
Partial Public Class Form1
    Inherits Form

    ''' <summary>
    ''' Handles the menu item's Click. The toolbar refresh at the end also runs when the dialog is
    ''' cancelled; only a failed validation returns before reaching it.
    ''' </summary>
    Private Sub NačítaťiniSúborToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NačítaťiniSúborToolStripMenuItem1.Click

        ' kap collects the bare file name used in status texts, strpresto holds a sub-field that
        ' selects a branch, and strString holds the lowercased record-type letter.
        Dim kap, strcesta, strpresto As String, strString As String
        ' These hold the decoded fields of the current r line. Each r line overwrites all of them
        ' before they are used, so nothing carries over from one line to the next.
        Dim riadok2 As String = ""
        Dim zini As String = ""
        Dim časzini As String = ""
        Dim akciazini As String = ""
        Dim dnizini As String = ""
        Dim povoleniezini As Boolean
        ' Declared as Object, so every member access on it (rows, item) is late-bound. It receives
        ' whatever RozvrhZini returns for the first two characters of the line.
        Dim dgRozvrh As Object
        Dim strnaz As String
        ' One-based count of physical lines, including blank and comment-only lines, used only in
        ' the error message.
        Dim n As Integer = 0
        ' Result of KontrolaIni for one line: zero means the line passed, and any other value is
        ' reported as the position of the error.
        Dim nvrChyba As Integer = 0
        ' Receives the schedule grid of the selected tab for the final toolbar refresh.
        Dim dgZ As Object

        kap = ""
        strcesta = ""

        ' On cancel the name is cleared so the test below skips loading. Without this, a name left
        ' behind by an earlier failed load, which exits before the name is reset, would be read
        ' again.
        If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then OpenFileDialog1.FileName = ""
        ' Proceeds only with a real selection; the literal name OpenFileDialog1 is also treated as
        ' no selection.
        If OpenFileDialog1.FileName <> "" And OpenFileDialog1.FileName <> "OpenFileDialog1" Then

            ' Commits pending edits in the block and sequence grids, so that no cell is still
            ' being edited while loaded values are written into these grids.
            If dgBloky.CurrentCell.IsInEditMode = True Then
                dgBloky.EndEdit()
            End If
            If dgSekv.CurrentCell.IsInEditMode = True Then
                dgSekv.EndEdit()
            End If

            ' Removes the highlight from the current cell. The schedule grids get the same
            ' treatment again after loading.
            dgBloky.CurrentCell.Selected = False
            dgSekv.CurrentCell.Selected = False

            ' Each schedule grid has its own Try. An exception in one grid, for example when it
            ' has no current cell, is discarded without skipping the others.
            Try
                If dgR1.CurrentCell.IsInEditMode Then

                    dgR1.EndEdit()

                End If
                dgR1.CurrentCell.Selected = False
            Catch
            End Try
            Try
                If dgR2.CurrentCell.IsInEditMode Then

                    dgR2.EndEdit()

                End If
                dgR2.CurrentCell.Selected = False
            Catch
            End Try
            Try
                If dgR3.CurrentCell.IsInEditMode Then

                    dgR3.EndEdit()

                End If
                dgR3.CurrentCell.Selected = False
            Catch
            End Try
            Try
                If dgR4.CurrentCell.IsInEditMode Then

                    dgR4.EndEdit()

                End If
                dgR4.CurrentCell.Selected = False
            Catch
            End Try

            ' The validation pass uses file number 2 and closes it before the load pass opens the
            ' same file again as number 3.
            FileOpen(2, OpenFileDialog1.FileName, OpenMode.Input)

            n = 0 ' riadok v ini sub
            strcesta = OpenFileDialog1.FileName
            ' Scans from the end back to the last backslash, prepending each character. For
            ' example, C:\x\rozvrh.ini gives rozvrh.ini, and a name without a backslash is taken
            ' whole.
            For b As Integer = Len(strcesta) To 1 Step -1
                If Mid(strcesta, b, 1) = "\" Then Exit For
                kap = Mid(strcesta, b, 1) & kap

            Next b


            ' First pass: validation only, so no grid is touched until every line passes.
            While Not EOF(2)
                strnaz = LineInput(2)
                n = n + 1 ' riadok v ini sub
                'test na ; v riadku ini subor
                If InStr(strnaz, ";", CompareMethod.Text) <> 0 Then strnaz = Mid(strnaz, 1, InStr(strnaz, ";", CompareMethod.Text) - 1)
                ' test na chybu v subore ini
                nvrChyba = KontrolaIni(strnaz)
                ' The first bad line ends the load. An error at position 12 on the fifth line of
                ' rozvrh.ini shows "rozvrh.ini - chyba v riadku: 5 v okolí pozície: 12 ." and the
                ' grids keep their previous contents.
                If nvrChyba <> 0 Then
                    Tstatus1.Text = kap & " - chyba v riadku: " & n & " v okolí pozície: " & nvrChyba & " ."
                    ' The file is closed before the early exit, but the dialog's FileName stays
                    ' set here, unlike on the success path.
                    FileClose(2)
                    Exit Sub
                End If
            End While
            FileClose(2)


            ' Second pass: the whole file is known to be valid, so the grids are rebuilt from it.
            FileOpen(3, OpenFileDialog1.FileName, OpenMode.Input)

            ' j, l1, l2 and l3 are only loop counters, and iRiadok runs over row numbers 1 to 102.
            Dim j, l1, l2, l3, iRiadok As Integer
            Dim iPridaj As Object
            ' Clearing first means only what this file defines survives; each grid restarts from
            ' the three special rows.
            dgR1.Rows.Clear()
            dgR2.Rows.Clear()
            dgR3.Rows.Clear()
            dgR4.Rows.Clear()
            ' Rows.Add(1) adds one row per iteration, which gives three rows per grid: index 0
            ' PAU, 1 PX1 and 2 PX2. Numbered rows are later inserted in front of these three, so
            ' they always stay at the end.
            For j = 1 To 3
                dgR1.Rows.Add(1)
            Next j
            For l1 = 1 To 3
                dgR2.Rows.Add(1)
            Next l1
            For l2 = 1 To 3
                dgR3.Rows.Add(1)
            Next l2
            For l3 = 1 To 3
                dgR4.Rows.Add(1)
            Next l3
            ' okopirovanie nového verzia rozvrhu
            dgR1.Item(0, 0).Value = "PAU"
            ' Columns 1 to 6 later receive the raw characters 8 to 12, the results of VýstupZini
            ' and AkciaZini, the formatted hodnotaZini, and the results of PovolenieZini and
            ' DniZini. Only PAU starts with the placeholder in column 6.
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

            ' dgR2 to dgR4 get the same defaults, so every grid starts in the same state whether
            ' or not the file mentions it.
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

            ' Each line is dispatched on its lowercased first character.
            While Not EOF(3)
                strnaz = LineInput(3)

                'test na ; v riadku ini subor
                If InStr(strnaz, ";", CompareMethod.Text) <> 0 Then strnaz = Mid(strnaz, 1, InStr(strnaz, ";", CompareMethod.Text) - 1)

                ' Lines that are empty after comment stripping, or that start with any other
                ' letter, match no Case and are ignored.
                strString = LCase(Mid(strnaz, 1, 1))
                Select Case strString
                    Case "r"
                        ' Fixed-column record: characters 1–2 pick the grid, 4–6 pick the row
                        ' through PredvoľbaZini, 8–12 give the time text, and 14–15, 17–19, 21–25
                        ' and 27–33 give the other fields. Mid returns an empty slice past the end
                        ' of a short line instead of failing.
                        dgRozvrh = RozvrhZini(LCase(Mid(strnaz, 1, 2)))
                        zini = PredvoľbaZini(LCase(Mid(strnaz, 4, 3)))
                        časzini = LCase(Mid(strnaz, 8, 5))
                        povoleniezini = Module2.PovolenieZini(LCase(Mid(strnaz, 14, 2)))
                        akciazini = VýstupZini(LCase(Mid(strnaz, 17, 3)))
                        riadok2 = Module2.AkciaZini(LCase(Mid(strnaz, 21, 5)))
                        dnizini = Module2.DniZini(LCase(Mid(strnaz, 27, 7)))

                        ' Characters 5–6 are the last two characters of the row field already
                        ' passed to PredvoľbaZini.
                        strpresto = LCase(Mid(strnaz, 5, 2))

                        If strpresto = "xx" Then ' ak nie je zadaný reléčkový obvod R1 .. R4
                            ' A line whose fields all equal the defaults changes nothing. Any
                            ' difference fills all 102 rows with the same values. hodnotaZini is
                            ' not a local variable; this method only reads it.
                            If časzini <> "00:00" Or akciazini <> "R1  (relé 1)" Or _
                                riadok2 <> "zapni (sec)" Or povoleniezini <> False Or dnizini <> "-------" Or hodnotaZini <> "00" Then
                                ' dopln bunky na 102
                                For iPridaj = 1 To 102 - dgRozvrh.rows.count
                                    ' The upper bound is computed once, before the loop runs, so a
                                    ' 3-row grid gains 99 rows to reach 102 and a 102-row grid
                                    ' gains none.
                                    dgRozvrh.rows.add(1)
                                Next iPridaj
                                For iRiadok = 1 To 102
                                    ' Every label is rewritten by position: 1–9 become 01–09,
                                    ' 10–99 stay as they are, and rows 100–102 become PAU, PX1 and
                                    ' PX2. Numbered rows inserted earlier are therefore relabeled.
                                    If iRiadok < 100 Then
                                        If Len(CStr(iRiadok)) = 1 Then
                                            dgRozvrh.item(0, iRiadok - 1).value = "0" & iRiadok
                                        ElseIf Len(CStr(iRiadok)) = 2 Then
                                            dgRozvrh.item(0, iRiadok - 1).value = CStr(iRiadok)
                                        End If
                                    ElseIf iRiadok = 100 Then
                                        dgRozvrh.item(0, iRiadok - 1).value = "PAU"
                                    ElseIf iRiadok = 101 Then
                                        dgRozvrh.item(0, iRiadok - 1).value = "PX1"
                                    ElseIf iRiadok = 102 Then
                                        dgRozvrh.item(0, iRiadok - 1).value = "PX2"
                                    End If
                                    ' The three special rows keep their existing time column; only
                                    ' the numbered rows receive časzini.
                                    If iRiadok <> 100 And iRiadok <> 101 And iRiadok <> 102 Then
                                        dgRozvrh.item(1, iRiadok - 1).value = časzini
                                    End If

                                    dgRozvrh.item(2, iRiadok - 1).value = akciazini
                                    dgRozvrh.item(3, iRiadok - 1).value = riadok2
                                    ' Column 4 formatting, repeated in every branch below. With
                                    ' the action stopa, 0–9 get a leading zero (7 gives 07), 10–90
                                    ' stay as they are (45 gives 45), and values above 90 become B
                                    ' plus the excess (95 gives B5). With any other action, a
                                    ' value above 90 leaves the column unchanged.
                                    If dgRozvrh.item(3, iRiadok - 1).value = "stopa" Then
                                        If hodnotaZini <= 9 Then
                                            dgRozvrh.item(4, iRiadok - 1).value = "0" & hodnotaZini
                                        ElseIf hodnotaZini > 9 And hodnotaZini <= 90 Then
                                            dgRozvrh.item(4, iRiadok - 1).value = CStr(hodnotaZini)
                                        Else
                                            dgRozvrh.item(4, iRiadok - 1).value = "B" & (hodnotaZini - 90)
                                        End If
                                    ElseIf hodnotaZini <= 9 Then
                                        dgRozvrh.item(4, iRiadok - 1).value = "0" & hodnotaZini
                                    ElseIf hodnotaZini > 9 And hodnotaZini <= 90 Then
                                        dgRozvrh.item(4, iRiadok - 1).value = CStr(hodnotaZini)
                                    End If
                                    dgRozvrh.item(5, iRiadok - 1).value = povoleniezini
                                    dgRozvrh.item(6, iRiadok - 1).value = dnizini
                                Next iRiadok
                            End If

                        ElseIf dgRozvrh.rows.count < 102 Then
                            ' Building phase: the grid has fewer than 102 rows. A line with
                            ' all-default fields is skipped here, so it neither inserts a row nor
                            ' advances the numbering.
                            If časzini <> "00:00" Or akciazini <> "R1" Or _
                                riadok2 <> "zapni (sec)" Or povoleniezini <> False Or dnizini <> "-------" Or hodnotaZini <> "00" Then
                                Select Case zini
                                    ' Rows 100–102 are addressed by their offset from the end
                                    ' because the grid grows as numbered rows are inserted: PAU is
                                    ' count-3, PX1 is count-2 and PX2 is count-1.
                                    Case 100
                                        ' PAU always gets an empty time but keeps the decoded days
                                        ' in column 6.
                                        dgRozvrh.item(1, dgRozvrh.rows.count - 3).value = ""
                                        dgRozvrh.item(2, dgRozvrh.rows.count - 3).value = akciazini
                                        dgRozvrh.item(3, dgRozvrh.rows.count - 3).value = riadok2
                                        If dgRozvrh.item(3, dgRozvrh.rows.count - 3).value = "stopa" Then
                                            If hodnotaZini <= 9 Then
                                                dgRozvrh.item(4, dgRozvrh.rows.count - 3).value = "0" & hodnotaZini
                                            ElseIf hodnotaZini > 9 And hodnotaZini <= 90 Then
                                                dgRozvrh.item(4, dgRozvrh.rows.count - 3).value = CStr(hodnotaZini)
                                            Else
                                                dgRozvrh.item(4, dgRozvrh.rows.count - 3).value = "B" & (hodnotaZini - 90)
                                            End If
                                        ElseIf hodnotaZini <= 9 Then
                                            dgRozvrh.item(4, dgRozvrh.rows.count - 3).value = "0" & hodnotaZini
                                        ElseIf hodnotaZini > 9 And hodnotaZini <= 90 Then
                                            dgRozvrh.item(4, dgRozvrh.rows.count - 3).value = CStr(hodnotaZini)
                                        End If
                                        dgRozvrh.item(5, dgRozvrh.rows.count - 3).value = povoleniezini
                                        dgRozvrh.item(6, dgRozvrh.rows.count - 3).value = dnizini

                                    Case 101
                                        dgRozvrh.item(1, dgRozvrh.rows.count - 2).value = ""
                                        dgRozvrh.item(2, dgRozvrh.rows.count - 2).value = akciazini
                                        dgRozvrh.item(3, dgRozvrh.rows.count - 2).value = riadok2
                                        If dgRozvrh.item(3, dgRozvrh.rows.count - 2).value = "stopa" Then
                                            If hodnotaZini <= 9 Then
                                                dgRozvrh.item(4, dgRozvrh.rows.count - 2).value = "0" & hodnotaZini
                                            ElseIf hodnotaZini > 9 And hodnotaZini <= 90 Then
                                                dgRozvrh.item(4, dgRozvrh.rows.count - 2).value = CStr(hodnotaZini)
                                            Else
                                                dgRozvrh.item(4, dgRozvrh.rows.count - 2).value = "B" & (hodnotaZini - 90)
                                            End If
                                        ElseIf hodnotaZini <= 9 Then
                                            dgRozvrh.item(4, dgRozvrh.rows.count - 2).value = "0" & hodnotaZini
                                        ElseIf hodnotaZini > 9 And hodnotaZini <= 90 Then
                                            dgRozvrh.item(4, dgRozvrh.rows.count - 2).value = CStr(hodnotaZini)
                                        End If
                                        dgRozvrh.item(5, dgRozvrh.rows.count - 2).value = povoleniezini
                                        ' PX1 and PX2 always get an empty days column, whatever
                                        ' the line contains.
                                        dgRozvrh.item(6, dgRozvrh.rows.count - 2).value = ""

                                    Case 102
                                        dgRozvrh.item(1, dgRozvrh.rows.count - 1).value = ""
                                        dgRozvrh.item(2, dgRozvrh.rows.count - 1).value = akciazini
                                        dgRozvrh.item(3, dgRozvrh.rows.count - 1).value = riadok2
                                        If dgRozvrh.item(3, dgRozvrh.rows.count - 1).value = "stopa" Then
                                            If hodnotaZini <= 9 Then
                                                dgRozvrh.item(4, dgRozvrh.rows.count - 1).value = "0" & hodnotaZini
                                            ElseIf hodnotaZini > 9 And hodnotaZini <= 90 Then
                                                dgRozvrh.item(4, dgRozvrh.rows.count - 1).value = CStr(hodnotaZini)
                                            Else
                                                dgRozvrh.item(4, dgRozvrh.rows.count - 1).value = "B" & (hodnotaZini - 90)
                                            End If
                                        ElseIf hodnotaZini <= 9 Then
                                            dgRozvrh.item(4, dgRozvrh.rows.count - 1).value = "0" & hodnotaZini
                                        ElseIf hodnotaZini > 9 And hodnotaZini <= 90 Then
                                            dgRozvrh.item(4, dgRozvrh.rows.count - 1).value = CStr(hodnotaZini)
                                        End If
                                        dgRozvrh.item(5, dgRozvrh.rows.count - 1).value = povoleniezini
                                        dgRozvrh.item(6, dgRozvrh.rows.count - 1).value = ""

                                    Case Else
                                        ' doplnenie chybajúceho riadkov
                                        dgRozvrh.Rows.Insert(dgRozvrh.rows.count - 3, 1)
                                        ' After the insert the count has grown by one, so the new
                                        ' row sits at count-4 and is labeled count-3 in two
                                        ' digits. Starting from 3 rows, the first insert gives
                                        ' count 4, index 0 and label 01; the next gives index 1
                                        ' and label 02.
                                        If Len(CStr(dgRozvrh.rows.count - 3)) = 1 Then
                                            dgRozvrh.item(0, dgRozvrh.rows.count - 4).value = "0" & CStr(dgRozvrh.rows.count - 3)
                                        ElseIf Len(CStr(dgRozvrh.rows.count - 3)) = 2 Then
                                            dgRozvrh.item(0, dgRozvrh.rows.count - 4).value = CStr(dgRozvrh.rows.count - 3)
                                        End If
                                        dgRozvrh.item(1, dgRozvrh.rows.count - 4).value = časzini
                                        dgRozvrh.item(2, dgRozvrh.rows.count - 4).value = akciazini
                                        dgRozvrh.item(3, dgRozvrh.rows.count - 4).value = riadok2
                                        If dgRozvrh.item(3, dgRozvrh.rows.count - 4).value = "stopa" Then
                                            If hodnotaZini <= 9 Then
                                                dgRozvrh.item(4, dgRozvrh.rows.count - 4).value = "0" & hodnotaZini
                                            ElseIf hodnotaZini > 9 And hodnotaZini <= 90 Then
                                                dgRozvrh.item(4, dgRozvrh.rows.count - 4).value = CStr(hodnotaZini)
                                            Else
                                                dgRozvrh.item(4, dgRozvrh.rows.count - 4).value = "B" & (hodnotaZini - 90)
                                            End If
                                        ElseIf hodnotaZini <= 9 Then
                                            dgRozvrh.item(4, dgRozvrh.rows.count - 4).value = "0" & hodnotaZini
                                        ElseIf hodnotaZini > 9 And hodnotaZini <= 90 Then
                                            dgRozvrh.item(4, dgRozvrh.rows.count - 4).value = CStr(hodnotaZini)
                                        End If
                                        dgRozvrh.item(5, dgRozvrh.rows.count - 4).value = povoleniezini
                                        dgRozvrh.item(6, dgRozvrh.rows.count - 4).value = dnizini
                                End Select
                            End If

                        ElseIf dgRozvrh.rows.count = 102 Then
                            '  modifikovanie existujúcej tabuľky rozvrhu
                            Select Case zini
                                ' Once all 102 rows exist, the row is addressed directly as
                                ' CInt(zini) - 1; for example, 100 gives index 99, which is PAU.
                                ' Unlike the building branch, every line is applied here, default
                                ' or not. zini must convert to a number from 1 to 102 to give a
                                ' valid index.
                                Case 101, 102
                                    dgRozvrh.Item(1, CInt(zini - 1)).Value = ""
                                    dgRozvrh.item(6, CInt(zini - 1)).value = ""
                                ' PAU keeps the decoded days with an empty time, while 101 and 102
                                ' get both columns cleared.
                                Case 100
                                    dgRozvrh.Item(1, CInt(zini - 1)).Value = ""
                                    dgRozvrh.item(6, CInt(zini - 1)).value = dnizini
                                Case Else
                                    dgRozvrh.Item(1, CInt(zini - 1)).Value = časzini
                                    dgRozvrh.item(6, CInt(zini - 1)).value = dnizini
                            End Select

                            ' Columns 2 to 5 are written the same way whatever row is chosen.
                            dgRozvrh.item(2, CInt(zini - 1)).value = akciazini
                            dgRozvrh.item(3, CInt(zini - 1)).value = riadok2

                            If dgRozvrh.item(3, CInt(zini - 1)).value = "stopa" Then
                                If hodnotaZini <= 9 Then
                                    dgRozvrh.item(4, CInt(zini - 1)).value = "0" & hodnotaZini
                                ElseIf hodnotaZini > 9 And hodnotaZini <= 90 Then
                                    dgRozvrh.item(4, CInt(zini - 1)).value = CStr(hodnotaZini)
                                Else
                                    dgRozvrh.item(4, CInt(zini - 1)).value = "B" & (hodnotaZini - 90)
                                End If
                            ElseIf hodnotaZini <= 9 Then
                                dgRozvrh.item(4, CInt(zini - 1)).value = "0" & hodnotaZini
                            ElseIf hodnotaZini > 9 And hodnotaZini <= 90 Then
                                dgRozvrh.item(4, CInt(zini - 1)).value = CStr(hodnotaZini)
                            End If
                            dgRozvrh.item(5, CInt(zini - 1)).value = povoleniezini
                        End If

                    ' s lines: the fifth character picks one of four dgSekv rows, where 1 gives
                    ' row 0 and 4 gives row 3. Columns 1 to 3 of that row and the whole line go to
                    ' NaplnenieSekvZini, and any other character skips the line.
                    Case "s"
                        strpresto = Mid(strnaz, 5, 1)
                        Select Case strpresto
                            Case "1"
                                NaplnenieSekvZini(dgSekv(1, 0), dgSekv(2, 0), dgSekv(3, 0), strnaz)
                            Case "2"
                                NaplnenieSekvZini(dgSekv(1, 1), dgSekv(2, 1), dgSekv(3, 1), strnaz)
                            Case "3"
                                NaplnenieSekvZini(dgSekv(1, 2), dgSekv(2, 2), dgSekv(3, 2), strnaz)
                            Case "4"
                                NaplnenieSekvZini(dgSekv(1, 3), dgSekv(2, 3), dgSekv(3, 3), strnaz)
                        End Select

                    ' b lines: the same pattern for nine dgBloky rows and columns 1 to 4, but here
                    ' the character is matched against the numbers 1 to 9 instead of strings.
                    Case "b"
                        strpresto = Mid(strnaz, 5, 1)
                        Select Case strpresto
                            Case 1
                                NaplnenieBlokovZini(dgBloky(1, 0), dgBloky(2, 0), dgBloky(3, 0), dgBloky(4, 0), strnaz)
                            Case 2
                                NaplnenieBlokovZini(dgBloky(1, 1), dgBloky(2, 1), dgBloky(3, 1), dgBloky(4, 1), strnaz)
                            Case 3
                                NaplnenieBlokovZini(dgBloky(1, 2), dgBloky(2, 2), dgBloky(3, 2), dgBloky(4, 2), strnaz)
                            Case 4
                                NaplnenieBlokovZini(dgBloky(1, 3), dgBloky(2, 3), dgBloky(3, 3), dgBloky(4, 3), strnaz)
                            Case 5
                                NaplnenieBlokovZini(dgBloky(1, 4), dgBloky(2, 4), dgBloky(3, 4), dgBloky(4, 4), strnaz)
                            Case 6
                                NaplnenieBlokovZini(dgBloky(1, 5), dgBloky(2, 5), dgBloky(3, 5), dgBloky(4, 5), strnaz)
                            Case 7
                                NaplnenieBlokovZini(dgBloky(1, 6), dgBloky(2, 6), dgBloky(3, 6), dgBloky(4, 6), strnaz)
                            Case 8
                                NaplnenieBlokovZini(dgBloky(1, 7), dgBloky(2, 7), dgBloky(3, 7), dgBloky(4, 7), strnaz)
                            Case 9
                                NaplnenieBlokovZini(dgBloky(1, 8), dgBloky(2, 8), dgBloky(3, 8), dgBloky(4, 8), strnaz)
                        End Select
                End Select
            End While
            ' Load pass finished; resetting FileName below makes the next run depend on a fresh
            ' dialog choice.
            FileClose(3)
            OpenFileDialog1.FileName = ""
            Tstatus1.Text = kap & " bol úspešne načítaný. "

            ' Saving becomes possible only after a load has completed.
            UložiťiniSúborToolStripMenuItem.Enabled = True
            UložiťiniSúborToolStripMenuItem1.Enabled = True

            ' dopln menu
            If InStr(TSstatus.Text, "pripojené", CompareMethod.Text) <> 0 Then
                ' Called only when the TSstatus text contains pripojené, compared without regard
                ' to case.
                zobrazenieOdoslať(True)

            End If
            ' Status receives the same success text as the status strip.
            Status = kap & " bol úspešne načítaný. "
            ' The grids are deselected again after being repopulated, each in its own Try for the
            ' same reason as before loading.
            Try
                dgR1.CurrentCell.Selected = False
            Catch
            End Try
            Try
                dgR2.CurrentCell.Selected = False
            Catch
            End Try
            Try
                dgR3.CurrentCell.Selected = False
            Catch
            End Try
            Try
                dgR4.CurrentCell.Selected = False
            Catch
            End Try
        End If
        ' Also reached after a cancel. The grid on tpR1 to tpR4 is passed to
        ' PovolenieTlačidielNástrojovRozvrhu; any other tab shows an error message and exits
        ' without that call.
        Select Case Tab.SelectedTab.Name
            Case "tpR1"
                dgZ = dgR1

            Case "tpR2"
                dgZ = dgR2
            Case "tpR3"
                dgZ = dgR3
            Case "tpR4"
                dgZ = dgR4
            Case Else
                MsgBox("Nastala nečakaná chyba: načítať aktuálny rozvrh")
                Exit Sub
        End Select
        PovolenieTlačidielNástrojovRozvrhu(dgZ)
    End Sub

End Class
