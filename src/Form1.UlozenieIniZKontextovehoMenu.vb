' Saves the four schedule grids dgR1 to dgR4 to a text file chosen by the user, and for the "D201"
' value of TypÚstredne it also saves the block grid dgBloky and the sequence grid dgSekv. The save
' handler first commits pending cell edits, runs the completeness checks, clears old cell markings
' and then validates every grid, building two bit masks of what failed. If nothing failed it
' writes one header line per schedule followed by the data section. Otherwise it writes nothing
' and shows a message in Label64 that names the failing parts. The two fill handlers put default
' values into dgBloky and dgSekv, and the save then writes those values out.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'uloží rozvrhy do súboru, ktorý načíta program MON_Time. typ súboru by mal byť *.ini
    Private Sub UložiťiniSúborToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UložiťiniSúborToolStripMenuItem1.Click
        'každý blok súboru pojednáva o jednom rozvrhu. teda sú 4 bloky.
        'každý výstup pojednáva o jednom výstupe.teraz sú 4, v budúcnosti ich môže byť 8
        'v jednom riadku pojednáva o jednom nastavení
        'v jednom riadku datagridView je 10 priestorov. buď je prázdne, alebo nejaký arduino pin (10 = A0)
        Dim output(4) As Object
        Dim lines(4) As String
        ' moncisty collects one header line per schedule, and texty collects the data rows plus
        ' the block and sequence sections. moncisty is printed first, so every header line comes
        ' before all data rows.
        Dim moncisty As String = ""
        Dim texty As String = ""
        ' chyby is a bit mask: 1 means a schedule failed, 2 means blocks failed and 4 means
        ' sequences failed. chybyBlokov is a mask of the failing schedules, with 1, 2, 4 and 8
        ' standing for schedules 1 to 4.
        Dim chyby, chybyBlokov, chybySekv As Integer
        chyby = 0
        chybyBlokov = 0
        chybySekv = 0
        ' EndEdit commits the value being typed into the cell, so the checks and the writer read
        ' the edited value and not the value from before the edit.
        If dgBloky.CurrentCell.IsInEditMode = True Then 'znefunkčnenie vstupu do tabulky bloky
            dgBloky.EndEdit()   'pridané 20.7.2014 aj pre tabuľku premenných
        End If
        If dgSekv.CurrentCell.IsInEditMode = True Then 'znefunkčnenie vstupu do tabulky sekvencií
            dgSekv.EndEdit()    'pridané 20.7.2014 aj pre tabuľku premenných
        End If
        dgBloky.CurrentCell.Selected = False
        dgSekv.CurrentCell.Selected = False
        ' Each schedule grid is handled inside its own Try, so an exception from CurrentCell on
        ' one grid is swallowed and the save goes on with the other grids.
        Try
            If dgR1.CurrentCell.IsInEditMode = True Then 'znefunkčnenie vkladania do tabuľky
                dgR1.EndEdit()
            End If
            dgR1.CurrentCell.Selected = False
        Catch
        End Try
        Try
            If dgR2.CurrentCell.IsInEditMode = True Then 'znefunkčnenie vkladania do tabuľky "rozvrh 2"
                dgR2.EndEdit()
            End If
            dgR2.CurrentCell.Selected = False
        Catch
        End Try
        Try
            If dgR3.CurrentCell.IsInEditMode = True Then 'znefunkčnenie vkladania do tabuľky "rozvrh 3"
                dgR3.EndEdit()
            End If
            dgR3.CurrentCell.Selected = False
        Catch
        End Try
        Try
            If dgR4.CurrentCell.IsInEditMode = True Then 'znefunkčnenie vkladania do tabuľky "rozvrh 4"
                dgR4.EndEdit()
            End If
            dgR4.CurrentCell.Selected = False
        Catch
        End Try
        ' Lets the form process pending messages, such as repaints caused by the committed edits,
        ' before the checks run.
        Application.DoEvents()
        ' If a completeness check returns True, the whole save stops at once without a message
        ' here. The grids are checked in order from 1 to 4, and the first one that fails ends the
        ' handler.
        If KontrolaÚplnostiRozvrhov(dgR1) Then Exit Sub
        If KontrolaÚplnostiRozvrhov(dgR2) Then Exit Sub
        If KontrolaÚplnostiRozvrhov(dgR3) Then Exit Sub
        If KontrolaÚplnostiRozvrhov(dgR4) Then Exit Sub
        ' One style object is shared by every cell. The loops below reset the colours and clear
        ' the Tag of each cell, so the checks that follow start from unmarked cells and only mark
        ' problems found in this run.
        Dim defaultBunka As New DataGridViewCellStyle
        With defaultBunka
            .ForeColor = Color.Black
            .BackColor = Color.White
        End With
        ' Each schedule row is reset over columns 0 to 6, which are the same columns the row
        ' writer reads.
        For i = 0 To dgR1.Rows.Count - 1
            For j = 0 To 6
                dgR1(j, i).Tag = ""
                dgR1(j, i).Style = defaultBunka
            Next
        Next
        For i = 0 To dgR2.Rows.Count - 1
            For j = 0 To 6
                dgR2(j, i).Tag = ""
                dgR2(j, i).Style = defaultBunka
            Next
        Next
        For i = 0 To dgR3.Rows.Count - 1
            For j = 0 To 6
                dgR3(j, i).Tag = ""
                dgR3(j, i).Style = defaultBunka
            Next
        Next
        For i = 0 To dgR4.Rows.Count - 1
            For j = 0 To 6
                dgR4(j, i).Tag = ""
                dgR4(j, i).Style = defaultBunka
            Next
        Next
        ' dgBloky is reset as 9 rows by columns 0 to 4, and dgSekv below as 4 rows by columns 0 to
        ' 3, matching the ranges written later.
        For i = 0 To 8
            For j = 0 To 4
                dgBloky(j, i).Tag = ""
                dgBloky(j, i).Style = defaultBunka
            Next
        Next
        For i = 0 To 3
            For j = 0 To 3
                dgSekv(j, i).Tag = ""
                dgSekv(j, i).Style = defaultBunka
            Next
        Next
        ' chyby is set to 1 if any schedule fails, and each failing schedule adds its own bit to
        ' chybyBlokov. For example, if schedules 2 and 4 fail, chybyBlokov is 2 + 8 = 10 and chyby
        ' is 1.
        If KontrolaRozvrhu(dgR1) = True Then chyby = 1 : chybyBlokov = 1
        If KontrolaRozvrhu(dgR2) = True Then chyby = 1 : chybyBlokov = chybyBlokov + 2
        If KontrolaRozvrhu(dgR3) = True Then chyby = 1 : chybyBlokov = chybyBlokov + 4
        If KontrolaRozvrhu(dgR4) = True Then chyby = 1 : chybyBlokov = chybyBlokov + 8
        ' Blocks and sequences are checked, and later written, only for the D201 model, as in
        ' the main menu's save.
        If TypÚstredne = "D201" Then
            ' The block and sequence bits are added only for the "D201" type, so for any other
            ' type chyby is only ever 0 or 1. For example, a failing schedule plus failing
            ' sequences gives 1 + 4 = 5, which selects Case 5.
            If KontrolaBlokov() = True Then chyby = chyby + 2
            If kontrolaSekvencií() = True Then chyby = chyby + 4
        End If

        ' Case 0 writes the file. Cases 1 to 7 put a message into Label64 and re-enable the
        ' controls. Whenever bit 1 of chyby is set, chybyBlokov is between 1 and 15, so the inner
        ' selects always match one of their cases.
        Select Case chyby
            Case 0
                ' If the dialog is cancelled or returns an empty name, the handler leaves without
                ' writing anything and without changing the status text.
                If SaveFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
                If SaveFileDialog1.FileName = "" Then Exit Sub
                ' The grids are held in an Object array, so the later calls to rows.count and Item
                ' are resolved at run time.
                output(0) = dgR1
                lines(0) = "R1"
                output(1) = dgR2
                lines(1) = "R2"
                output(2) = dgR3
                lines(2) = "R3"
                output(3) = dgR4
                lines(3) = "R4"
                Dim riadok As String
                For i = 0 To 3
                    ' The header line is made of the schedule name from NázovRozvrhu(1..4)
                    ' followed by fixed field values. It is written once for each schedule,
                    ' whatever the rows contain.
                    riadok = NázovRozvrhu(i + 1) & "/Pxx/00:00/BL/R01/ZA00s/0000000"
                    moncisty = moncisty & riadok & vbNewLine
                    For j = 0 To output(i).rows.count - 1
                        ' A row whose every field from column 1 to column 6 still holds the
                        ' default values is skipped by the empty Then branch. If any one of those
                        ' fields differs, the row is written. Column 0 is not compared.
                        If output(i).Item(1, j).Value = "00:00" And
                            output(i).Item(2, j).Value = "R1  (relé 1)" And
                            output(i).Item(3, j).Value = "zapni (sec)" And
                            output(i).Item(4, j).Value = "0" And
                            output(i).Item(5, j).Value = False And
                            output(i).Item(6, j).Value = "-------" Then
                        Else
                            ' A data line has the form name/preset/time/enable/output/action/days.
                            ' Each field is produced by a helper that is given the grid and the
                            ' row index.
                            riadok = NázovRozvrhu(i + 1) & "/" & VráťPredvoľbu(output(i), j) & "/" & vráťČas(output(i), j) & "/" & _
                                     vráťPovolenie(output(i), j) & "/" & vráťVýstup(output(i), j) & "/" & _
                                     VráťAkciu(output(i), j) & "/" & Vráťdni(output(i), j) & vbNewLine
                            texty = texty & riadok
                        End If
                    Next
                    ' A blank line closes the rows of each schedule, even when none of its rows
                    ' were written.
                    texty = texty & vbNewLine
                Next
                If TypÚstredne = "D201" Then
                    texty = texty & (vbNewLine & vbNewLine)
                    ' Writes nine block lines, passing the cells in columns 1 to 4 of each row
                    ' together with the 1-based block number. The four sequence lines that follow
                    ' take columns 1 to 3 of each dgSekv row.
                    For i = 0 To 8
                        texty = texty & (blokDoSúboru(dgBloky(1, i), dgBloky(2, i), dgBloky(3, i), dgBloky(4, i), i + 1))
                    Next
                    texty = texty & (vbNewLine & vbNewLine)
                    texty = texty & (sekvDoSúboru(1, dgSekv(1, 0), dgSekv(2, 0), dgSekv(3, 0)))
                    texty = texty & (sekvDoSúboru(2, dgSekv(1, 1), dgSekv(2, 1), dgSekv(3, 1)))
                    texty = texty & (sekvDoSúboru(3, dgSekv(1, 2), dgSekv(2, 2), dgSekv(3, 2)))
                    texty = texty & (sekvDoSúboru(4, dgSekv(1, 3), dgSekv(2, 3), dgSekv(3, 3)))
                End If
                texty = texty & (vbNewLine & vbNewLine)

                ' OpenMode.Output creates the file, or truncates it if it already exists, under
                ' file number 1. PrintLine adds a line break after each of the two blocks of text.
                FileOpen(1, SaveFileDialog1.FileName, OpenMode.Output)

                PrintLine(1, moncisty)
                PrintLine(1, texty)
                FileClose(1)
                Dim meno, menec As String
                menec = ""
                meno = SaveFileDialog1.FileName
                ' Walks backwards from the end of the path and stops at the last backslash, so
                ' that only the file name is kept. For example, "D:\x\plan.ini" gives "plan.ini".
                ' A path with no backslash is kept whole.
                For i = Len(meno) To 1 Step -1
                    If Mid(meno, i, 1) = "\" Then Exit For
                    menec = Mid(meno, i, 1) & menec
                Next
                ' The same message goes into the Status field and into the status bar label.
                Status = "Uložený do súboru " & menec & "."
                Tstatus1.Text = "Uložený do súboru " & menec & "."
            Case 1
                ' Turns the schedule mask into a list of schedule numbers. For example, 10 is
                ' binary 1010, so the message names schedules 2 and 4.
                Select Case chybyBlokov
                    Case 1
                        Label64.Text = "V rozvrhu 1 sa nachádzajú chyby."
                    Case 2
                        Label64.Text = "V rozvrhu 2 sa nachádzajú chyby."
                    Case 3
                        Label64.Text = "V rozvrhoch 1 a 2 sa nachádzajú chyby."
                    Case 4
                        Label64.Text = "V rozvrhu 3 sa nachádzajú chyby."
                    Case 5
                        Label64.Text = "V rozvrhoch 1 a 3 sa nachádzajú chyby."
                    Case 6
                        Label64.Text = "V rozvrhoch 2 a 3 sa nachádzajú chyby."
                    Case 7
                        Label64.Text = "V rozvrhu 1, 2 a 3 sa nachádzajú chyby."
                    Case 8
                        Label64.Text = "V rozvrhu 4 sa nachádzajú chyby."
                    Case 9
                        Label64.Text = "V rozvrhoch 1 a 4 sa nachádzajú chyby."
                    Case 10
                        Label64.Text = "V rozvrhoch 2 a 4 sa nachádzajú chyby."
                    Case 11
                        Label64.Text = "V rozvrhoch 1, 2 a 4 sa nachádzajú chyby."
                    Case 12
                        Label64.Text = "V rozvrhoch 3 a 4 sa nachádzajú chyby."
                    Case 13
                        Label64.Text = "V rozvrhoch 1, 3 a 4 sa nachádzajú chyby."
                    Case 14
                        Label64.Text = "V rozvrhoch 2, 3 a 4 sa nachádzajú chyby."
                    Case 15
                        Label64.Text = "V rozvrhoch 1, 2, 3 a 4 sa nachádzajú chyby."
                End Select
                ' Every failure case runs these same steps: it re-enables the send and load
                ' controls and the load menu item, hides the progress bar and reports that the
                ' save failed.
                zobrazenieOdoslať(True)
                zobrazenieNačítať(True)
                NačítaťSToolStripMenuItem.Enabled = True
                tsProgressBar.Visible = False
                Tstatus1.Text = "Uloženie neúspešné."
            Case 2
                Label64.Text = "V nastaveniach blokov sa nachádzajú chyby."
                zobrazenieOdoslať(True)
                zobrazenieNačítať(True)
                NačítaťSToolStripMenuItem.Enabled = True
                tsProgressBar.Visible = False
                Tstatus1.Text = "Uloženie neúspešné."
            Case 3
                ' Case 3 means blocks plus schedules. The fixed prefix is then completed with the
                ' list of schedules decoded from chybyBlokov.
                Label64.Text = "V nastaveniach blokov a v"
                Select Case chybyBlokov
                    Case 1
                        Label64.Text = Label64.Text & " rozvrhu 1 sa nachádzajú chyby."
                    Case 2
                        Label64.Text = Label64.Text & " rozvrhu 2 sa nachádzajú chyby."
                    Case 3
                        Label64.Text = Label64.Text & " rozvrhoch 1 a 2 sa nachádzajú chyby."
                    Case 4
                        Label64.Text = Label64.Text & " rozvrhu 3 sa nachádzajú chyby."
                    Case 5
                        Label64.Text = Label64.Text & " rozvrhoch 1 a 3 sa nachádzajú chyby."
                    Case 6
                        Label64.Text = Label64.Text & " rozvrhoch 2 a 3 sa nachádzajú chyby."
                    Case 7
                        Label64.Text = Label64.Text & " rozvrhu 1, 2 a 3 sa nachádzajú chyby."
                    Case 8
                        Label64.Text = Label64.Text & " rozvrhu 4 sa nachádzajú chyby."
                    Case 9
                        Label64.Text = Label64.Text & " rozvrhoch 1 a 4 sa nachádzajú chyby."
                    Case 10
                        Label64.Text = Label64.Text & " rozvrhoch 2 a 4 sa nachádzajú chyby."
                    Case 11
                        Label64.Text = Label64.Text & " rozvrhoch 1, 2 a 4 sa nachádzajú chyby."
                    Case 12
                        Label64.Text = Label64.Text & " rozvrhoch 3 a 4 sa nachádzajú chyby."
                    Case 13
                        Label64.Text = Label64.Text & " rozvrhoch 1, 3 a 4 sa nachádzajú chyby."
                    Case 14
                        Label64.Text = Label64.Text & " rozvrhoch 2, 3 a 4 sa nachádzajú chyby."
                    Case 15
                        Label64.Text = Label64.Text & " rozvrhoch 1, 2, 3 a 4 sa nachádzajú chyby."
                End Select
                zobrazenieOdoslať(True)
                zobrazenieNačítať(True)
                NačítaťSToolStripMenuItem.Enabled = True
                tsProgressBar.Visible = False
                Tstatus1.Text = "Uloženie neúspešné."
            Case 4
                Label64.Text = "V nastaveniach sekvencií sa nachádzajú chyby."
                zobrazenieOdoslať(True)
                zobrazenieNačítať(True)
                NačítaťSToolStripMenuItem.Enabled = True
                tsProgressBar.Visible = False
                Tstatus1.Text = "Uloženie neúspešné."
            Case 5
                ' Case 5 means sequences plus schedules and builds its message the same way as
                ' Case 3.
                Label64.Text = "V nastaveniach sekvencií a v"
                Select Case chybyBlokov
                    Case 1
                        Label64.Text = Label64.Text & " rozvrhu 1 sa nachádzajú chyby."
                    Case 2
                        Label64.Text = Label64.Text & " rozvrhu 2 sa nachádzajú chyby."
                    Case 3
                        Label64.Text = Label64.Text & " rozvrhoch 1 a 2 sa nachádzajú chyby."
                    Case 4
                        Label64.Text = Label64.Text & " rozvrhu 3 sa nachádzajú chyby."
                    Case 5
                        Label64.Text = Label64.Text & " rozvrhoch 1 a 3 sa nachádzajú chyby."
                    Case 6
                        Label64.Text = Label64.Text & " rozvrhoch 2 a 3 sa nachádzajú chyby."
                    Case 7
                        Label64.Text = Label64.Text & " rozvrhu 1, 2 a 3 sa nachádzajú chyby."
                    Case 8
                        Label64.Text = Label64.Text & " rozvrhu 4 sa nachádzajú chyby."
                    Case 9
                        Label64.Text = Label64.Text & " rozvrhoch 1 a 4 sa nachádzajú chyby."
                    Case 10
                        Label64.Text = Label64.Text & " rozvrhoch 2 a 4 sa nachádzajú chyby."
                    Case 11
                        Label64.Text = Label64.Text & " rozvrhoch 1, 2 a 4 sa nachádzajú chyby."
                    Case 12
                        Label64.Text = Label64.Text & " rozvrhoch 3 a 4 sa nachádzajú chyby."
                    Case 13
                        Label64.Text = Label64.Text & " rozvrhoch 1, 3 a 4 sa nachádzajú chyby."
                    Case 14
                        Label64.Text = Label64.Text & " rozvrhoch 2, 3 a 4 sa nachádzajú chyby."
                    Case 15
                        Label64.Text = Label64.Text & " rozvrhoch 1, 2, 3 a 4 sa nachádzajú chyby."
                End Select
                zobrazenieOdoslať(True)
                zobrazenieNačítať(True)
                NačítaťSToolStripMenuItem.Enabled = True
                tsProgressBar.Visible = False
                Tstatus1.Text = "Uloženie neúspešné."
            Case 6
                ' Case 6 means both blocks and sequences failed while all four schedules passed,
                ' so there is no schedule list to add.
                Label64.Text = "V nastaveniach blokov i sekvencií sa nachádzajú chyby."
                zobrazenieOdoslať(True)
                zobrazenieNačítať(True)
                NačítaťSToolStripMenuItem.Enabled = True
                tsProgressBar.Visible = False
                Tstatus1.Text = "Uloženie neúspešné."
            Case 7
                ' Case 7 means all three kinds of check failed. The prefix names blocks and
                ' sequences, and the failing schedules are appended after it.
                Label64.Text = "V nastaveniach blokov, sekvencií a v"
                Select Case chybyBlokov
                    Case 1
                        Label64.Text = Label64.Text & " rozvrhu 1 sa nachádzajú chyby."
                    Case 2
                        Label64.Text = Label64.Text & " rozvrhu 2 sa nachádzajú chyby."
                    Case 3
                        Label64.Text = Label64.Text & " rozvrhoch 1 a 2 sa nachádzajú chyby."
                    Case 4
                        Label64.Text = Label64.Text & " rozvrhu 3 sa nachádzajú chyby."
                    Case 5
                        Label64.Text = Label64.Text & " rozvrhoch 1 a 3 sa nachádzajú chyby."
                    Case 6
                        Label64.Text = Label64.Text & " rozvrhoch 2 a 3 sa nachádzajú chyby."
                    Case 7
                        Label64.Text = Label64.Text & " rozvrhu 1, 2 a 3 sa nachádzajú chyby."
                    Case 8
                        Label64.Text = Label64.Text & " rozvrhu 4 sa nachádzajú chyby."
                    Case 9
                        Label64.Text = Label64.Text & " rozvrhoch 1 a 4 sa nachádzajú chyby."
                    Case 10
                        Label64.Text = Label64.Text & " rozvrhoch 2 a 4 sa nachádzajú chyby."
                    Case 11
                        Label64.Text = Label64.Text & " rozvrhoch 1, 2 a 4 sa nachádzajú chyby."
                    Case 12
                        Label64.Text = Label64.Text & " rozvrhoch 3 a 4 sa nachádzajú chyby."
                    Case 13
                        Label64.Text = Label64.Text & " rozvrhoch 1, 3 a 4 sa nachádzajú chyby."
                    Case 14
                        Label64.Text = Label64.Text & " rozvrhoch 2, 3 a 4 sa nachádzajú chyby."
                    Case 15
                        Label64.Text = Label64.Text & " rozvrhoch 1, 2, 3 a 4 sa nachádzajú chyby."
                End Select
                zobrazenieOdoslať(True)
                zobrazenieNačítať(True)
                NačítaťSToolStripMenuItem.Enabled = True
                tsProgressBar.Visible = False
                Tstatus1.Text = "Uloženie neúspešné."
        End Select
    End Sub
    ''' <summary>
    ''' Overwrites columns 1 to 4 of all nine block rows with fixed starting values, without asking
    ''' first. Column 0 is left as it is.
    ''' </summary>
    Private Sub VyplniťBlokyAutomatickyToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VyplniťBlokyAutomatickyToolStripMenuItem1.Click
        For i = 0 To 8
            dgBloky(1, i).Value = "0"
            dgBloky(2, i).Value = "min"
            dgBloky(3, i).Value = "01 (prvá)"
            dgBloky(4, i).Value = "0"

        Next
    End Sub

    ''' <summary>
    ''' In each of the four sequence rows, columns 1 and 2 get "--" and column 3 gets "0". Column 0
    ''' is not touched.
    ''' </summary>
    Private Sub VyplniťSekvencieAutomatickyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VyplniťSekvencieAutomatickyToolStripMenuItem.Click
        For i = 0 To 3
            For j = 1 To 3
                If j = 3 Then dgSekv(j, i).Value = "0" Else dgSekv(j, i).Value = "--"
            Next
        Next
    End Sub
End Class
