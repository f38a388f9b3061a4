' Sends all four schedule grids and reloads the one on the current tab, both as menu handlers on
' the main form. The send handler resets cell styling, runs the schedule checks, plus the block
' and sequence checks when TypÚstredne is "D201", and clears the four in-memory schedules. It then
' either refills those schedules from the grids and starts bwOdoslať with "Všetky", or writes the
' failed parts into Label64 and re-enables the send and load views. The reload handler stops
' Timer1, empties the grid of the selected tab and calls znovuNačítanie with that schedule's
' number. It then restarts the timer and enables the related menu items. Both handlers share the
' grids, TypÚstredne, Label64, the status strip and the progress bar.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Validation result decides everything: no data reaches the in-memory schedules or the worker
    ''' unless every check passes, and the in-memory schedules are cleared either way.
    ''' </summary>
    Private Sub VšetkoToolStripMenuItem3_Click(sender As System.Object, _
                                               e As System.EventArgs) _
                                               Handles VšetkoToolStripMenuItem3.Click
        ' Cleared first and set to "Všetky" only just before the worker starts, so the early
        ' return and every failed check leave it empty.
        názovAktRozvrhu = ""
        '-----------------------------------------------------------------------
        Dim sp As Integer
        Dim riadok As Integer
        Dim stĺpec1 As DataGridViewCellStyle
        ' Bit mask of failed check kinds: 1 for any schedule, 2 for blocks, 4 for sequences, so
        ' its value is always 0 to 7 and each value has its own Case below.
        Dim kontrolaUloženia As Integer
        Dim chybnéRozvrhy As Integer

        kontrolaUloženia = 0
        chybnéRozvrhy = 0

        ' Or evaluates all four counts, and any empty grid ends the handler here before any style,
        ' in-memory schedule or control has been changed.
        If dgR1.Rows.Count = 0 Or _
           dgR2.Rows.Count = 0 Or _
           dgR3.Rows.Count = 0 Or _
           dgR4.Rows.Count = 0 Then
            MsgBox("Niektorí z rozvrhov neobsahuje žiadne dáta a preto neprebehne odosielanie.", _
                   MsgBoxStyle.Information, _
                   "Rozvrh je prázdny.")
            Return
        End If

        'Ukončenie editácie výberu
        If dgBloky.CurrentCell.IsInEditMode = True Then
            ' EndEdit commits the value still being typed into the cell, so the checks and the
            ' copy below see it rather than the old value.
            dgBloky.EndEdit()
        End If
        If dgSekv.CurrentCell.IsInEditMode = True Then
            dgSekv.EndEdit()
        End If

        dgBloky.CurrentCell.Selected = False
        dgSekv.CurrentCell.Selected = False

        ' Each schedule grid is wrapped separately, so an exception from one grid, for example
        ' when it has no current cell, is swallowed and does not stop the others or the send.
        Try
            If dgR1.CurrentCell.IsInEditMode = True Then
                dgR1.EndEdit()
            End If
            dgR1.CurrentCell.Selected = False
        Catch
        End Try
        Try
            If dgR2.CurrentCell.IsInEditMode = True Then
                dgR2.EndEdit()
            End If
            dgR2.CurrentCell.Selected = False
        Catch
        End Try
        Try
            If dgR3.CurrentCell.IsInEditMode = True Then
                dgR3.EndEdit()
            End If
            dgR3.CurrentCell.Selected = False
        Catch
        End Try
        Try
            If dgR4.CurrentCell.IsInEditMode = True Then
                dgR4.EndEdit()
            End If
            dgR4.CurrentCell.Selected = False
        Catch
        End Try

        'Zobrazenie progress baru
        tsProgressBar.Visible = True
        ' Shown here, but hidden again only in the failure branches; on success it stays visible
        ' after the worker starts.
        tsProgressBar.Maximum = 102

        Tstatus1.Text = "Prebieha ukladanie rozvrhov."

        ' Forces an immediate repaint so the status text and progress bar appear before the
        ' synchronous styling and checks below occupy the UI thread.
        Me.Refresh()

        ' One shared style object is assigned to every reset cell, so all of them end up black on
        ' white with an empty Tag before the checks run.
        stĺpec1 = New DataGridViewCellStyle()
        stĺpec1.ForeColor = Color.Black
        stĺpec1.BackColor = Color.White

        'dorobenie farieb na farebnom pokryti bunky
        'pre rozvrh 1   ---------------------------------------------------
        For riadok = 0 To dgR1.Rows.Count - 1
            ' Columns 0 to 6 are fixed, so each schedule grid needs at least seven columns; these
            ' are the same seven columns that Case 0 copies into memory.
            For sp = 0 To 6
                dgR1.Item(sp, riadok).Tag = ""
                dgR1.Item(sp, riadok).Style = stĺpec1
            Next
        Next
        'pre rozvrh 2   ---------------------------------------------------
        For riadok = 0 To dgR2.Rows.Count - 1
            For sp = 0 To 6
                dgR2.Item(sp, riadok).Tag = ""
                dgR2.Item(sp, riadok).Style = stĺpec1
            Next
        Next
        'pre rozvrh 3   ---------------------------------------------------
        For riadok = 0 To dgR3.Rows.Count - 1
            For sp = 0 To 6
                dgR3.Item(sp, riadok).Tag = ""
                dgR3.Item(sp, riadok).Style = stĺpec1
            Next
        Next
        'pre rozvrh 4   ---------------------------------------------------
        For riadok = 0 To dgR4.Rows.Count - 1
            For sp = 0 To 6
                dgR4.Item(sp, riadok).Tag = ""
                dgR4.Item(sp, riadok).Style = stĺpec1
            Next
        Next

        'Pre Blok
        If TypÚstredne = "D201" Then
            ' Fixed sizes of 9 rows by 5 columns for dgBloky and 4 by 4 for dgSekv; the grids must
            ' have at least that many rows and columns or Item throws. The reset runs only for
            ' "D201", the same condition as the block and sequence checks.
            For riadok = 0 To 8
                For sp = 0 To 4
                    dgBloky.Item(sp, riadok).Tag = ""
                    dgBloky.Item(sp, riadok).Style = stĺpec1
                Next
            Next
            For riadok = 0 To 3
                For sp = 0 To 3
                    dgSekv.Item(sp, riadok).Tag = ""
                    dgSekv.Item(sp, riadok).Style = stĺpec1
                Next
            Next
        End If

        'Kontrola či je v niektorom rozvrhu chyba.
        If Module2.KontrolaRozvrhu(dgR1) Then
            ' The schedule checks must run before the block and sequence checks. This branch
            ' assigns 1 rather than adding, so running it after them would overwrite their +2 or
            ' +4. chybnéRozvrhy can use = here only because it is still 0.
            kontrolaUloženia = 1
            ' chybnéRozvrhy is a bit mask of the schedules with errors: schedule 1 adds 1, 2 adds 2,
            ' 3 adds 4 and 4 adds 8. For example, errors in schedules 2 and 4 give 10.
            chybnéRozvrhy = 1
        End If
        If Module2.KontrolaRozvrhu(dgR2) Then
            kontrolaUloženia = 1
            chybnéRozvrhy += 2
        End If
        If Module2.KontrolaRozvrhu(dgR3) Then
            kontrolaUloženia = 1
            chybnéRozvrhy += 4
        End If
        If Module2.KontrolaRozvrhu(dgR4) Then
            kontrolaUloženia = 1
            chybnéRozvrhy += 8
        End If
        If TypÚstredne = "D201" Then
            ' The block and sequence checks add to the schedule result, which gives combined
            ' cases. For example, errors in schedule 3 and in the sequences give 1 + 4 = 5, with
            ' chybnéRozvrhy at 4, so Case 5 shows the sequence text followed by the schedule 3
            ' text.
            If Module2.KontrolaBlokov() Then
                kontrolaUloženia += 2
            End If
            If Module2.kontrolaSekvencií Then
                kontrolaUloženia += 4
            End If
        End If

        'vynulovanie aktuálnych rozvrhov v pamäti
        PrvýRozvrh.VynulujRozvrhvPamati()
        ' These resets run before the Select, whatever the checks returned, so after a failed
        ' check all four in-memory schedules stay empty; only Case 0 refills them.
        DruhýRozvrh.VynulujRozvrhvPamati()
        TretiRozvrh.VynulujRozvrhvPamati()
        ŠtvrtýRozvrh.VynulujRozvrhvPamati()

        'vydanie varovnia pri chybne nastavených rozvrhoch
        Select Case kontrolaUloženia
            'Ak je všetko v poriadku:
            Case 0
                'naplnenie aktuálneho rozvrhu v pamäti
                For riadok = 0 To dgR1.Rows.Count - 1
                    ' One call per grid row in display order, so the in-memory schedule keeps the
                    ' grid's row order. Column 5 is converted with CBool and the other six with
                    ' CStr.
                    PrvýRozvrh.vytvoriťRiadok(CStr(dgR1.Item(0, riadok).Value), _
                                              CStr(dgR1.Item(1, riadok).Value), _
                                              CStr(dgR1.Item(2, riadok).Value), _
                                              CStr(dgR1.Item(3, riadok).Value), _
                                              CStr(dgR1.Item(4, riadok).Value), _
                                              CBool(dgR1.Item(5, riadok).Value), _
                                              CStr(dgR1.Item(6, riadok).Value))
                Next
                For riadok = 0 To dgR2.Rows.Count - 1
                    DruhýRozvrh.vytvoriťRiadok(CStr(dgR2.Item(0, riadok).Value), _
                                               CStr(dgR2.Item(1, riadok).Value), _
                                               CStr(dgR2.Item(2, riadok).Value), _
                                               CStr(dgR2.Item(3, riadok).Value), _
                                               CStr(dgR2.Item(4, riadok).Value), _
                                               CBool(dgR2.Item(5, riadok).Value), _
                                               CStr(dgR2.Item(6, riadok).Value))
                Next
                For riadok = 0 To dgR3.Rows.Count - 1
                    TretiRozvrh.vytvoriťRiadok(CStr(dgR3.Item(0, riadok).Value), _
                                               CStr(dgR3.Item(1, riadok).Value), _
                                               CStr(dgR3.Item(2, riadok).Value), _
                                               CStr(dgR3.Item(3, riadok).Value), _
                                               CStr(dgR3.Item(4, riadok).Value), _
                                               CBool(dgR3.Item(5, riadok).Value), _
                                               CStr(dgR3.Item(6, riadok).Value))
                Next
                For riadok = 0 To dgR4.Rows.Count - 1
                    ŠtvrtýRozvrh.vytvoriťRiadok(CStr(dgR4.Item(0, riadok).Value), _
                                                CStr(dgR4.Item(1, riadok).Value), _
                                                CStr(dgR4.Item(2, riadok).Value), _
                                                CStr(dgR4.Item(3, riadok).Value), _
                                                CStr(dgR4.Item(4, riadok).Value), _
                                                CBool(dgR4.Item(5, riadok).Value), _
                                                CStr(dgR4.Item(6, riadok).Value))
                Next

                ' Blocks and sequences are filled only for "D201", matching the checks above, so
                ' other types send just the four schedules.
                If Module1.TypÚstredne = "D201" Then
                    Module1.NaplnenieBlokovASekv()
                End If
                ' The rows are already copied into memory at this point, which is why edits made
                ' after this moment are announced as not being sent.
                Label64.Text = "Dodatočné zmeny prevedené v rozvrhoch, blokoch a sekvenciách už nebudú odoslané!"

                ' Same string as the argument passed to the worker below.
                názovAktRozvrhu = "Všetky"

                ' Send, load, settings and Button9 are disabled for the duration of the send, and
                ' this branch does not re-enable them. It also keeps a second click from calling
                ' RunWorkerAsync while the worker is busy, which would throw
                ' InvalidOperationException.
                zobrazenieOdoslať(False)
                zobrazenieNačítať(False)
                NačítaťSToolStripMenuItem.Enabled = False
                NastaveniaToolStripMenuItem.Enabled = False
                Button9.Enabled = False

                bwOdoslať.RunWorkerAsync("Všetky")

            ' Only schedules failed, so the message lists them from the chybnéRozvrhy mask, for
            ' example 6 = 2 + 4 gives schedules 2 and 3.
            Case 1
                ' chybnéRozvrhy is between 1 and 15 in every case that reaches this kind of Select,
                ' because kontrolaUloženia has bit 1 only when at least one schedule failed. Cases
                ' 2, 4 and 6 never read chybnéRozvrhy.
                Select Case chybnéRozvrhy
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

                ' Every failure branch ends the same way: the send and load views and the load
                ' menu item come back, the progress bar is hidden and the status reports failure.
                ' NastaveniaToolStripMenuItem and Button9 are not touched, because they were never
                ' disabled on this path.
                zobrazenieOdoslať(True)
                zobrazenieNačítať(True)
                NačítaťSToolStripMenuItem.Enabled = True
                tsProgressBar.Visible = False
                Tstatus1.Text = "Odoslanie neúspešné."
            ' Blocks only; this value can occur only when TypÚstredne is "D201".
            Case 2
                Label64.Text = "V nastaveniach blokov sa nachádzajú chyby."
                zobrazenieOdoslať(True)
                zobrazenieNačítať(True)
                NačítaťSToolStripMenuItem.Enabled = True
                tsProgressBar.Visible = False
                Tstatus1.Text = "Odoslanie neúspešné."
            ' The message is built as a fixed prefix plus a suffix chosen from chybnéRozvrhy; each
            ' suffix starts with a space. For example, 5 gives "V nastaveniach blokov a v
            ' rozvrhoch 1 a 3 sa nachádzajú chyby."
            Case 3
                Label64.Text = "V nastaveniach blokov a v"
                Select Case chybnéRozvrhy
                    Case 1
                        Label64.Text &= " rozvrhu 1 sa nachádzajú chyby."
                    Case 2
                        Label64.Text &= " rozvrhu 2 sa nachádzajú chyby."
                    Case 3
                        Label64.Text &= " rozvrhoch 1 a 2 sa nachádzajú chyby."
                    Case 4
                        Label64.Text &= " rozvrhu 3 sa nachádzajú chyby."
                    Case 5
                        Label64.Text &= " rozvrhoch 1 a 3 sa nachádzajú chyby."
                    Case 6
                        Label64.Text &= " rozvrhoch 2 a 3 sa nachádzajú chyby."
                    Case 7
                        Label64.Text &= " rozvrhu 1, 2 a 3 sa nachádzajú chyby."
                    Case 8
                        Label64.Text &= " rozvrhu 4 sa nachádzajú chyby."
                    Case 9
                        Label64.Text &= " rozvrhoch 1 a 4 sa nachádzajú chyby."
                    Case 10
                        Label64.Text &= " rozvrhoch 2 a 4 sa nachádzajú chyby."
                    Case 11
                        Label64.Text &= " rozvrhoch 1, 2 a 4 sa nachádzajú chyby."
                    Case 12
                        Label64.Text &= " rozvrhoch 3 a 4 sa nachádzajú chyby."
                    Case 13
                        Label64.Text &= " rozvrhoch 1, 3 a 4 sa nachádzajú chyby."
                    Case 14
                        Label64.Text &= " rozvrhoch 2, 3 a 4 sa nachádzajú chyby."
                    Case 15
                        Label64.Text &= " rozvrhoch 1, 2, 3 a 4 sa nachádzajú chyby."
                End Select

                zobrazenieOdoslať(True)
                zobrazenieNačítať(True)
                NačítaťSToolStripMenuItem.Enabled = True
                tsProgressBar.Visible = False
                Tstatus1.Text = "Odoslanie neúspešné."
            ' Sequences only, again possible only for "D201".
            Case 4
                Label64.Text = "V nastaveniach sekvencií sa nachádzajú chyby."
                zobrazenieOdoslať(True)
                zobrazenieNačítať(True)
                NačítaťSToolStripMenuItem.Enabled = True
                tsProgressBar.Visible = False
                Tstatus1.Text = "Odoslanie neúspešné."
            ' Same prefix-plus-suffix building as Case 3, with the sequence prefix.
            Case 5
                Label64.Text = "V nastaveniach sekvencií a v"
                Select Case chybnéRozvrhy
                    Case 1
                        Label64.Text &= " rozvrhu 1 sa nachádzajú chyby."
                    Case 2
                        Label64.Text &= " rozvrhu 2 sa nachádzajú chyby."
                    Case 3
                        Label64.Text &= " rozvrhoch 1 a 2 sa nachádzajú chyby."
                    Case 4
                        Label64.Text &= " rozvrhu 3 sa nachádzajú chyby."
                    Case 5
                        Label64.Text &= " rozvrhoch 1 a 3 sa nachádzajú chyby."
                    Case 6
                        Label64.Text &= " rozvrhoch 2 a 3 sa nachádzajú chyby."
                    Case 7
                        Label64.Text &= " rozvrhu 1, 2 a 3 sa nachádzajú chyby."
                    Case 8
                        Label64.Text &= " rozvrhu 4 sa nachádzajú chyby."
                    Case 9
                        Label64.Text &= " rozvrhoch 1 a 4 sa nachádzajú chyby."
                    Case 10
                        Label64.Text &= " rozvrhoch 2 a 4 sa nachádzajú chyby."
                    Case 11
                        Label64.Text &= " rozvrhoch 1, 2 a 4 sa nachádzajú chyby."
                    Case 12
                        Label64.Text &= " rozvrhoch 3 a 4 sa nachádzajú chyby."
                    Case 13
                        Label64.Text &= " rozvrhoch 1, 3 a 4 sa nachádzajú chyby."
                    Case 14
                        Label64.Text &= " rozvrhoch 2, 3 a 4 sa nachádzajú chyby."
                    Case 15
                        Label64.Text &= " rozvrhoch 1, 2, 3 a 4 sa nachádzajú chyby."
                End Select

                zobrazenieOdoslať(True)
                zobrazenieNačítať(True)
                NačítaťSToolStripMenuItem.Enabled = True
                tsProgressBar.Visible = False
                Tstatus1.Text = "Odoslanie neúspešné."
            ' Blocks and sequences failed while all four schedules passed, so chybnéRozvrhy is not
            ' needed.
            Case 6
                Label64.Text = "V nastaveniach blokov i sekvencií sa nachádzajú chyby."
                zobrazenieOdoslať(True)
                zobrazenieNačítať(True)
                NačítaťSToolStripMenuItem.Enabled = True
                tsProgressBar.Visible = False
                Tstatus1.Text = "Odoslanie neúspešné."
            ' Highest possible value, 1 + 2 + 4, so with Cases 0 to 7 every outcome of the checks
            ' is handled.
            Case 7
                Label64.Text = "V nastaveniach blokov, sekvencií a v"
                Select Case chybnéRozvrhy
                    Case 1
                        Label64.Text &= " rozvrhu 1 sa nachádzajú chyby."
                    Case 2
                        Label64.Text &= " rozvrhu 2 sa nachádzajú chyby."
                    Case 3
                        Label64.Text &= " rozvrhoch 1 a 2 sa nachádzajú chyby."
                    Case 4
                        Label64.Text &= " rozvrhu 3 sa nachádzajú chyby."
                    Case 5
                        Label64.Text &= " rozvrhoch 1 a 3 sa nachádzajú chyby."
                    Case 6
                        Label64.Text &= " rozvrhoch 2 a 3 sa nachádzajú chyby."
                    Case 7
                        Label64.Text &= " rozvrhu 1, 2 a 3 sa nachádzajú chyby."
                    Case 8
                        Label64.Text &= " rozvrhu 4 sa nachádzajú chyby."
                    Case 9
                        Label64.Text &= " rozvrhoch 1 a 4 sa nachádzajú chyby."
                    Case 10
                        Label64.Text &= " rozvrhoch 2 a 4 sa nachádzajú chyby."
                    Case 11
                        Label64.Text &= " rozvrhoch 1, 2 a 4 sa nachádzajú chyby."
                    Case 12
                        Label64.Text &= " rozvrhoch 3 a 4 sa nachádzajú chyby."
                    Case 13
                        Label64.Text &= " rozvrhoch 1, 3 a 4 sa nachádzajú chyby."
                    Case 14
                        Label64.Text &= " rozvrhoch 2, 3 a 4 sa nachádzajú chyby."
                    Case 15
                        Label64.Text &= " rozvrhoch 1, 2, 3 a 4 sa nachádzajú chyby."
                End Select

                zobrazenieOdoslať(True)
                zobrazenieNačítať(True)
                NačítaťSToolStripMenuItem.Enabled = True
                tsProgressBar.Visible = False
                Tstatus1.Text = "Odoslanie neúspešné."
        End Select

    End Sub
    ''' <summary>
    ''' Reloads only the schedule on the selected tab; the other grids and the in-memory schedules
    ''' are not touched here.
    ''' </summary>
    Private Sub NačítaťZÚstredneToolStripMenuItem3_Click(sender As System.Object, _
                                                           e As System.EventArgs) _
                                                           Handles NačítaťZÚstredneToolStripMenuItem3.Click


        ' Reset before loading and read at the end, so the warning reflects only this load.
        NačítanýRozvrhPreInúÚstredňu = False
        Dim riadok As Integer
        ' Declared As Object, so members such as CurrentCell and Rows are resolved late at run
        ' time, which is why the lower-case currentcell.selected below still binds.
        Dim data As Object
        Dim behRozvrhu As Integer
        Dim aktuálnaTabStránka As String


        'Vypnutie timera
        Try
            ' Timer1 stays off while the grid is emptied and reloaded, and it is turned back on
            ' only after znovuNačítanie returns.
            Timer1.Enabled = False
        Catch

        End Try

        'Ukončenie editácie výberu
        If dgBloky.CurrentCell.IsInEditMode = True Then
            dgBloky.EndEdit()
        End If
        If dgSekv.CurrentCell.IsInEditMode = True Then
            dgSekv.EndEdit()
        End If

        dgBloky.CurrentCell.Selected = False
        dgSekv.CurrentCell.Selected = False

        ' The tab page name picks both the grid and the schedule number 1 to 4 passed to
        ' znovuNačítanie. Any other page shows a message and returns with Timer1 still disabled
        ' and the grid untouched.
        aktuálnaTabStránka = Tab.SelectedTab.Name
        Select Case aktuálnaTabStránka
            Case "tpR1"
                data = dgR1
                behRozvrhu = 1
            Case "tpR2"
                data = dgR2
                behRozvrhu = 2
            Case "tpR3"
                data = dgR3
                behRozvrhu = 3
            Case "tpR4"
                data = dgR4
                behRozvrhu = 4
            Case Else
                MsgBox("Nastala nečakaná chyba: načítať aktuálny rozvrh")
                Exit Sub
        End Select

        Try

            If data.CurrentCell.IsInEditMode Then
                data.EndEdit()
            End If
            data.currentcell.selected = False

        Catch
        End Try

        riadok = 0
        ' Count is read once when the loop starts, so row 0 is removed that many times. For
        ' example, 3 rows give three RemoveAt(0) calls and leave the grid empty.
        For riadok = 1 To data.Rows.Count
            data.Rows.RemoveAt(0)
        Next
        Tstatus1.Text = "Načítavam dáta."
        ' Repaints so "Načítavam dáta." is visible before the blocking load.
        Me.Refresh()

        l = 0
        ' Receives the schedule number chosen from the tab, so the reload targets the grid that
        ' was just emptied.
        znovuNačítanie(behRozvrhu)

        Timer1.Enabled = True

        Status = "Dáta úspešne načítané z ústredne. "

        ' Wrapped because the reloaded grid may have no current cell, and the exception is simply
        ' ignored.
        Try
            data.CurrentCell.Selected = False
        Catch
        End Try
        ' The sequence and block item is enabled only for "D201", matching the send handler's
        ' checks.
        AktuálnyRozvrhToolStripMenuItem.Enabled = True
        If TypÚstredne = "D201" Then
            AktuálnyRozvrhSekvencieABlokyToolStripMenuItem1.Enabled = True
        End If
        zobrazenieNačítať(True)
        zobrazenieOdoslať(True)

        ' Receives the freshly filled grid, so the toolbar state follows the reloaded content.
        PovolenieTlačidielNástrojovRozvrhu(data)

        ' Brings the form to the front before the optional message box below.
        Me.Activate()

        ' Reports values replaced with empty ones during the load, given that the flag was reset
        ' to False at the start of this handler.
        If NačítanýRozvrhPreInúÚstredňu Then
            MsgBox("Načítaný rozvrh obsahoval nepovolené hodnoty. Tieto boli v tabuľke nahradené prázdnou hodnotou.")
        End If

    End Sub
End Class
