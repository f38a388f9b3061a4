' Validates the four schedule grids dgR1 to dgR4 (and the block and sequence grids when
' TypÚstredne is "D201") and, if every check passes, writes them as slash-separated text lines to
' a file the user picks; otherwise it reports which parts failed. The save handler first commits
' pending edits and resets each cell's Tag and style, then runs the check functions and packs
' their results into bit flags that choose between the write path and an error message. Two small
' handlers route the context-menu opening and the add-row command to the grid of the currently
' selected schedule tab.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    '#######################################################################################################
    Private Sub UložiťiniSúborToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UložiťiniSúborToolStripMenuItem.Click
        Dim chybaIn As String = ""
        Dim obsah As String = ""
        Dim chybaIn2 As String
        Dim kódChyby As Integer = 0 '0-ok 1=chyba rozvrhu 2-chyba bloky 4-chyba sekvencie
        Dim chybaRozvrh As Integer = 0 '1-chyba rozvrhu1 2-chyba rozvrhu2 4-chyba rozv3 8-chyba rozv4
        Dim dg(4) As Object
        Dim NázovR(4) As String
        ' EndEdit commits a value still being typed, so the checks and the written file see it;
        ' these two grids are used without a Try, so they need a current cell.
        If dgBloky.CurrentCell.IsInEditMode = True Then dgBloky.EndEdit()
        If dgSekv.CurrentCell.IsInEditMode = True Then dgSekv.EndEdit()

        dgBloky.CurrentCell.Selected = False
        dgSekv.CurrentCell.Selected = False

        ' A grid with no cells has CurrentCell = Nothing, which throws here; the empty Catch
        ' swallows that and any other exception so the save continues.
        Try
            If dgR1.CurrentCell.IsInEditMode = True Then dgR1.EndEdit()
            dgR1.CurrentCell.Selected = False
        Catch
        End Try

        Try
            If dgR2.CurrentCell.IsInEditMode = True Then dgR2.EndEdit()
            dgR2.CurrentCell.Selected = False
        Catch
        End Try

        Try
            If dgR3.CurrentCell.IsInEditMode = True Then dgR3.EndEdit()
            dgR3.CurrentCell.Selected = False
        Catch
        End Try

        Try
            If dgR4.CurrentCell.IsInEditMode = True Then dgR4.EndEdit()
            dgR4.CurrentCell.Selected = False
        Catch
        End Try

        ' Lets pending window messages run so the committed edits and selection changes are
        ' processed before the checks read the grids.
        Application.DoEvents()

        Dim normálnyStyl As New DataGridViewCellStyle
        normálnyStyl.ForeColor = Color.Black
        normálnyStyl.BackColor = Color.White

        ' Every cell of the schedule grids (columns 0 to 6) gets an empty Tag and black-on-white
        ' style, so the state the checks start from never carries marks from an earlier save
        ' attempt.
        For i As Integer = 0 To dgR1.Rows.Count - 1
            For a As Integer = 0 To 6
                dgR1(a, i).Tag = ""
                dgR1(a, i).Style = normálnyStyl
            Next
        Next
        For i As Integer = 0 To dgR2.Rows.Count - 1
            For a As Integer = 0 To 6
                dgR2(a, i).Tag = ""
                dgR2(a, i).Style = normálnyStyl
            Next
        Next
        For i As Integer = 0 To dgR3.Rows.Count - 1
            For a As Integer = 0 To 6
                dgR3(a, i).Tag = ""
                dgR3(a, i).Style = normálnyStyl
            Next
        Next
        For i As Integer = 0 To dgR4.Rows.Count - 1
            For a As Integer = 0 To 6
                dgR4(a, i).Tag = ""
                dgR4(a, i).Style = normálnyStyl
            Next
        Next
        ' Fixed bounds of 9 rows by 5 columns match the nine blocks written below; the grid must
        ' have at least that many cells or this throws.
        For i As Integer = 0 To 8
            For a As Integer = 0 To 4
                dgBloky(a, i).Tag = ""
                dgBloky(a, i).Style = normálnyStyl
            Next
        Next
        ' Fixed 4 by 4 bounds match the four sequences written below.
        For i As Integer = 0 To 3
            For a As Integer = 0 To 3
                dgSekv(a, i).Tag = ""
                dgSekv(a, i).Style = normálnyStyl
            Next
        Next

        ' A True result is treated as "errors found". kódChyby is set, not added to, so bit 1
        ' appears once however many schedules fail, while chybaRozvrh collects one bit per
        ' schedule: errors in schedules 2 and 4 give 2 + 8 = 10.
        If KontrolaRozvrhu(dgR1) = True Then kódChyby = 1 : chybaRozvrh = 1
        If KontrolaRozvrhu(dgR2) = True Then kódChyby = 1 : chybaRozvrh += 2
        If KontrolaRozvrhu(dgR3) = True Then kódChyby = 1 : chybaRozvrh += 4
        If KontrolaRozvrhu(dgR4) = True Then kódChyby = 1 : chybaRozvrh += 8

        ' Blocks and sequences are checked only for "D201", so for any other type kódChyby can
        ' only be 0 or 1.
        If TypÚstredne = "D201" Then
            If KontrolaBlokov() = True Then kódChyby += 2
            If kontrolaSekvencií() = True Then kódChyby += 4

        End If
        ' The flags add up, so 3 means schedules and blocks, 5 schedules and sequences, 6 blocks
        ' and sequences, and 7 all three. Only 0 writes a file.
        Select Case kódChyby
            Case 0
                ' Cancelling the dialog or leaving the name empty exits without writing anything
                ' or changing the status text.
                If SaveFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
                If SaveFileDialog1.FileName = "" Then Exit Sub
                dg(0) = dgR1 : NázovR(0) = "R1"
                dg(1) = dgR2 : NázovR(1) = "R2"
                dg(2) = dgR3 : NázovR(2) = "R3"
                dg(3) = dgR4 : NázovR(3) = "R4"
                ' dg is an Object array, so Rows, Item and Value are resolved at run time. chybaIn
                ' gathers one fixed template line per schedule, in the same seven-field shape as
                ' the data lines, and is written ahead of the data.
                For i As Integer = 0 To 3
                    chybaIn2 = NázovRozvrhu(i + 1) & "/" & "Pxx/00:00/BL/R01/ZA00s/0000000"
                    chybaIn += chybaIn2 & vbCrLf
                    For a As Object = 0 To dg(i).rows.count - 1

                        ' A row whose seven values all equal these defaults is left out of the
                        ' file. Only rows that differ in at least one column are written.
                        If dg(i).Item(1, a).Value = "00:00" And dg(i).Item(2, a).Value = "R1  (relé 1)" And _
                            dg(i).Item(3, a).Value = "zapni (sec)" And dg(i).Item(4, a).Value = "0" And _
                            dg(i).Item(5, a).Value = False And dg(i).Item(6, a).Value = "-------" Then

                        Else

                            ' Fields are written in a fixed order: schedule name, predvoľba, time,
                            ' permission, output, action, days. Each comes from its own helper
                            ' given the grid and row index.
                            chybaIn2 = NázovRozvrhu(i + 1) & "/" & VráťPredvoľbu(dg(i), a) & "/" & vráťČas(dg(i), a) & "/" & vráťPovolenie(dg(i), a) & "/" & vráťVýstup(dg(i), a) & "/" & VráťAkciu(dg(i), a) & "/" & Vráťdni(dg(i), a) & vbCrLf
                            obsah = obsah & chybaIn2
                        End If
                    Next
                    ' A blank line ends each schedule's section, even when all of its rows were
                    ' skipped as defaults.
                    obsah = obsah & vbCrLf

                Next
                If TypÚstredne = "D201" Then

                    obsah = obsah & vbCrLf & vbCrLf
                    ' Each block row passes columns 1 to 4 plus its 1-based block number (row 0 is
                    ' block 1). Column 0 is not written.
                    obsah = obsah & (blokDoSúboru(dgBloky(1, 0), dgBloky(2, 0), _
                            dgBloky(3, 0), dgBloky(4, 0), 1))
                    obsah = obsah & (blokDoSúboru(dgBloky(1, 1), dgBloky(2, 1), _
                            dgBloky(3, 1), dgBloky(4, 1), 2))
                    obsah = obsah & (blokDoSúboru(dgBloky(1, 2), dgBloky(2, 2), _
                            dgBloky(3, 2), dgBloky(4, 2), 3))
                    obsah = obsah & (blokDoSúboru(dgBloky(1, 3), dgBloky(2, 3), _
                            dgBloky(3, 3), dgBloky(4, 3), 4))
                    obsah = obsah & (blokDoSúboru(dgBloky(1, 4), dgBloky(2, 4), _
                            dgBloky(3, 4), dgBloky(4, 4), 5))
                    obsah = obsah & (blokDoSúboru(dgBloky(1, 5), dgBloky(2, 5), _
                            dgBloky(3, 5), dgBloky(4, 5), 6))
                    obsah = obsah & (blokDoSúboru(dgBloky(1, 6), dgBloky(2, 6), _
                            dgBloky(3, 6), dgBloky(4, 6), 7))
                    obsah = obsah & (blokDoSúboru(dgBloky(1, 7), dgBloky(2, 7), _
                            dgBloky(3, 7), dgBloky(4, 7), 8))
                    obsah = obsah & (blokDoSúboru(dgBloky(1, 8), dgBloky(2, 8), _
                            dgBloky(3, 8), dgBloky(4, 8), 9))


                    obsah = obsah & vbCrLf & vbCrLf
                    ' Sequences pass the 1-based number first, then columns 1 to 3 of the matching
                    ' row.
                    obsah = obsah & (sekvDoSúboru(1, dgSekv(1, 0), dgSekv(2, 0), _
                    dgSekv(3, 0)))
                    obsah = obsah & (sekvDoSúboru(2, dgSekv(1, 1), dgSekv(2, 1), _
                    dgSekv(3, 1)))
                    obsah = obsah & (sekvDoSúboru(3, dgSekv(1, 2), dgSekv(2, 2), _
                    dgSekv(3, 2)))
                    obsah = obsah & (sekvDoSúboru(4, dgSekv(1, 3), dgSekv(2, 3), _
                    dgSekv(3, 3)))

                End If

                obsah = obsah & vbCrLf & vbCrLf
                ' Output mode creates the file or truncates an existing one. File number 1 is
                ' fixed, and FileClose releases it after the header and the body are each written
                ' with a trailing newline.
                FileOpen(1, SaveFileDialog1.FileName, OpenMode.Output)
                PrintLine(1, chybaIn)
                PrintLine(1, obsah)
                FileClose(1)
                Dim ttmm As String = ""
                Dim Text1 As String
                Dim pdlzka As Integer
                Text1 = SaveFileDialog1.FileName
                ' Walks the path backwards, prepending characters until the last backslash, to get
                ' the bare file name: "C:\Data\a.ini" yields "a.ini". If the path has no
                ' backslash, the whole path is kept.
                For pdlzka = Len(Text1) To 1 Step -1
                    If Mid(Text1, pdlzka, 1) = "\" Then
                        Exit For
                    Else
                        ttmm = Mid(Text1, pdlzka, 1) + ttmm
                    End If
                Next


                ' The message goes both to the Status field and to the status-strip label.
                Status = "Uložený do súboru " + ttmm + "."
                Tstatus1.Text = "Uložený do súboru " + ttmm + "."
            Case 1

                ' chybaRozvrh is a sum of the bits 1, 2, 4 and 8 for schedules 1 to 4, and each
                ' value from 1 to 15 has its own text. For example, 13 = 1 + 4 + 8 names schedules
                ' 1, 3 and 4. With kódChyby at 1 at least one bit is set, so 0 never reaches here.
                Select Case chybaRozvrh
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

                ' Every failure branch ends the same way: it re-enables the load and send controls
                ' and the load menu item, hides the progress bar and shows the failed-save status.
                ' No file is written.
                zobrazenieNačítať(True)
                zobrazenieOdoslať(True)
                NačítaťSToolStripMenuItem.Enabled = True
                tsProgressBar.Visible = False
                Tstatus1.Text = "Uloženie neúspešné."


            ' Blocks failed while all schedules passed, so no schedule list is added.
            Case 2
                Label64.Text = "V nastaveniach blokov sa nachádzajú chyby."
                zobrazenieNačítať(True)
                zobrazenieOdoslať(True)
                NačítaťSToolStripMenuItem.Enabled = True
                tsProgressBar.Visible = False
                Tstatus1.Text = "Uloženie neúspešné."
            ' Blocks and schedules failed. The block text is the prefix, and the schedule list is
            ' appended from the same bitmask decoding as in case 1.
            Case 3

                Label64.Text = "V nastaveniach blokov a v"
                Select Case chybaRozvrh
                    Case 1
                        Label64.Text = Label64.Text + " rozvrhu 1 sa nachádzajú chyby."
                    Case 2
                        Label64.Text = Label64.Text + " rozvrhu 2 sa nachádzajú chyby."
                    Case 3
                        Label64.Text = Label64.Text + " rozvrhoch 1 a 2 sa nachádzajú chyby."
                    Case 4
                        Label64.Text = Label64.Text + " rozvrhu 3 sa nachádzajú chyby."
                    Case 5
                        Label64.Text = Label64.Text + " rozvrhoch 1 a 3 sa nachádzajú chyby."
                    Case 6
                        Label64.Text = Label64.Text + " rozvrhoch 2 a 3 sa nachádzajú chyby."
                    Case 7
                        Label64.Text = Label64.Text + " rozvrhu 1, 2 a 3 sa nachádzajú chyby."
                    Case 8
                        Label64.Text = Label64.Text + " rozvrhu 4 sa nachádzajú chyby."
                    Case 9
                        Label64.Text = Label64.Text + " rozvrhoch 1 a 4 sa nachádzajú chyby."
                    Case 10
                        Label64.Text = Label64.Text + " rozvrhoch 2 a 4 sa nachádzajú chyby."
                    Case 11
                        Label64.Text = Label64.Text + " rozvrhoch 1, 2 a 4 sa nachádzajú chyby."
                    Case 12
                        Label64.Text = Label64.Text + " rozvrhoch 3 a 4 sa nachádzajú chyby."
                    Case 13
                        Label64.Text = Label64.Text + " rozvrhoch 1, 3 a 4 sa nachádzajú chyby."
                    Case 14
                        Label64.Text = Label64.Text + " rozvrhoch 2, 3 a 4 sa nachádzajú chyby."
                    Case 15
                        Label64.Text = Label64.Text + " rozvrhoch 1, 2, 3 a 4 sa nachádzajú chyby."
                End Select
                zobrazenieNačítať(True)
                zobrazenieOdoslať(True)
                NačítaťSToolStripMenuItem.Enabled = True
                tsProgressBar.Visible = False
                Tstatus1.Text = "Uloženie neúspešné."

            ' Only the sequence check failed.
            Case 4
                Label64.Text = "V nastaveniach sekvencií sa nachádzajú chyby."
                zobrazenieNačítať(True)
                zobrazenieOdoslať(True)
                NačítaťSToolStripMenuItem.Enabled = True
                tsProgressBar.Visible = False
                Tstatus1.Text = "Uloženie neúspešné."

            ' Sequences and schedules failed. The prefix is followed by the decoded schedule list.
            Case 5
                Label64.Text = "V nastaveniach sekvencií a v"
                Select Case chybaRozvrh
                    Case 1
                        Label64.Text = Label64.Text + " rozvrhu 1 sa nachádzajú chyby."
                    Case 2
                        Label64.Text = Label64.Text + " rozvrhu 2 sa nachádzajú chyby."
                    Case 3
                        Label64.Text = Label64.Text + " rozvrhoch 1 a 2 sa nachádzajú chyby."
                    Case 4
                        Label64.Text = Label64.Text + " rozvrhu 3 sa nachádzajú chyby."
                    Case 5
                        Label64.Text = Label64.Text + " rozvrhoch 1 a 3 sa nachádzajú chyby."
                    Case 6
                        Label64.Text = Label64.Text + " rozvrhoch 2 a 3 sa nachádzajú chyby."
                    Case 7
                        Label64.Text = Label64.Text + " rozvrhu 1, 2 a 3 sa nachádzajú chyby."
                    Case 8
                        Label64.Text = Label64.Text + " rozvrhu 4 sa nachádzajú chyby."
                    Case 9
                        Label64.Text = Label64.Text + " rozvrhoch 1 a 4 sa nachádzajú chyby."
                    Case 10
                        Label64.Text = Label64.Text + " rozvrhoch 2 a 4 sa nachádzajú chyby."
                    Case 11
                        Label64.Text = Label64.Text + " rozvrhoch 1, 2 a 4 sa nachádzajú chyby."
                    Case 12
                        Label64.Text = Label64.Text + " rozvrhoch 3 a 4 sa nachádzajú chyby."
                    Case 13
                        Label64.Text = Label64.Text + " rozvrhoch 1, 3 a 4 sa nachádzajú chyby."
                    Case 14
                        Label64.Text = Label64.Text + " rozvrhoch 2, 3 a 4 sa nachádzajú chyby."
                    Case 15
                        Label64.Text = Label64.Text + " rozvrhoch 1, 2, 3 a 4 sa nachádzajú chyby."
                End Select
                zobrazenieNačítať(True)
                zobrazenieOdoslať(True)
                NačítaťSToolStripMenuItem.Enabled = True
                tsProgressBar.Visible = False
                Tstatus1.Text = "Uloženie neúspešné."

            ' Blocks and sequences failed while all schedules passed.
            Case 6
                Label64.Text = "V nastaveniach blokov i sekvencií sa nachádzajú chyby."
                zobrazenieNačítať(True)
                zobrazenieOdoslať(True)
                NačítaťSToolStripMenuItem.Enabled = True
                tsProgressBar.Visible = False
                Tstatus1.Text = "Uloženie neúspešné."

            ' All three checks failed. The combined prefix is followed by the decoded schedule
            ' list.
            Case 7
                Label64.Text = "V nastaveniach blokov, sekvencií a v"
                Select Case chybaRozvrh
                    Case 1
                        Label64.Text = Label64.Text + " rozvrhu 1 sa nachádzajú chyby."
                    Case 2
                        Label64.Text = Label64.Text + " rozvrhu 2 sa nachádzajú chyby."
                    Case 3
                        Label64.Text = Label64.Text + " rozvrhoch 1 a 2 sa nachádzajú chyby."
                    Case 4
                        Label64.Text = Label64.Text + " rozvrhu 3 sa nachádzajú chyby."
                    Case 5
                        Label64.Text = Label64.Text + " rozvrhoch 1 a 3 sa nachádzajú chyby."
                    Case 6
                        Label64.Text = Label64.Text + " rozvrhoch 2 a 3 sa nachádzajú chyby."
                    Case 7
                        Label64.Text = Label64.Text + " rozvrhu 1, 2 a 3 sa nachádzajú chyby."
                    Case 8
                        Label64.Text = Label64.Text + " rozvrhu 4 sa nachádzajú chyby."
                    Case 9
                        Label64.Text = Label64.Text + " rozvrhoch 1 a 4 sa nachádzajú chyby."
                    Case 10
                        Label64.Text = Label64.Text + " rozvrhoch 2 a 4 sa nachádzajú chyby."
                    Case 11
                        Label64.Text = Label64.Text + " rozvrhoch 1, 2 a 4 sa nachádzajú chyby."
                    Case 12
                        Label64.Text = Label64.Text + " rozvrhoch 3 a 4 sa nachádzajú chyby."
                    Case 13
                        Label64.Text = Label64.Text + " rozvrhoch 1, 3 a 4 sa nachádzajú chyby."
                    Case 14
                        Label64.Text = Label64.Text + " rozvrhoch 2, 3 a 4 sa nachádzajú chyby."
                    Case 15
                        Label64.Text = Label64.Text + " rozvrhoch 1, 2, 3 a 4 sa nachádzajú chyby."
                End Select
                zobrazenieNačítať(True)
                zobrazenieOdoslať(True)
                NačítaťSToolStripMenuItem.Enabled = True
                tsProgressBar.Visible = False
                Tstatus1.Text = "Uloženie neúspešné."
        End Select
    End Sub


#Disable Warning IDE1006 ' Štýl pomenovania
    Private Sub cbNačzÚstr_Click(sender As Object, e As EventArgs)

    End Sub
#Enable Warning IDE1006 ' Štýl pomenovania

    ''' <summary>
    ''' Configures the shared context menu for the grid of the selected schedule tab. Any other tab
    ''' leaves the menu as it is.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        Select Case Tab.SelectedTab.Name
            Case "tpR1"
                NastavenieKontextMenu1(dgR1)
            Case "tpR2"
                NastavenieKontextMenu1(dgR2)
            Case "tpR3"
                NastavenieKontextMenu1(dgR3)
            Case "tpR4"
                NastavenieKontextMenu1(dgR4)

        End Select
    End Sub

    Private Sub cbNový_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Adds a row to the grid of the selected schedule tab. On any other tab nothing happens.
    ''' </summary>
    Private Sub tsPridaťRiadok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsPridaťRiadok.Click
        Select Case Tab.SelectedTab.Name
            Case "tpR1"
                PridanieRiadku(dgR1)
            Case "tpR2"
                PridanieRiadku(dgR2)
            Case "tpR3"
                PridanieRiadku(dgR3)
            Case "tpR4"
                PridanieRiadku(dgR4)

        End Select
    End Sub

End Class
