' Handles the menus that edit and load schedules. Each handler reads the name of the selected tab
' page (tpR1 to tpR4) to pick one of the four schedule grids dgR1 to dgR4, acts on that grid, and
' then passes the same grid to PovolenieTlačidielNástrojovRozvrhu so the schedule tool buttons
' match it. Each load handler runs in a fixed order: stop Timer1, commit pending edits and clear
' selections, empty the target grids, reset l, call znovuNačítanie and/or NačítanieSekv, restart
' Timer1, and then enable the related menu items. NačítanýRozvrhPreInúÚstredňu is cleared at the
' start of each schedule load and checked at its end to warn that some values were replaced. The
' default and clear handlers for dgBloky and dgSekv write straight into those grids and do not
' touch the timer.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the selected schedule grid from scratch as seven rows: rows 0 to 3 get the labels
    ''' 01 to 04 in column 0, rows 4 to 6 get PAU, PX1 and PX2, and those three rows get defaults in
    ''' columns 2 to 5. The four Case branches differ only in the grid, so a change to this template
    ''' has to be made in each branch.
    ''' </summary>
    Private Sub NovýToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NovýToolStripMenuItem3.Click
        Dim i As Integer = 0
        Dim riadiaci_prvok As Object

        Select Case Tab.SelectedTab.Name
            Case "tpR1"
                riadiaci_prvok = dgR1
                ' The grid is cleared first so that the fixed row indexes 0 to 6 used below always
                ' point at the seven rows just added, whatever the grid held before.
                dgR1.Rows.Clear()
                For i = 1 To 7
                    dgR1.Rows.Add()
                Next

                '---- prve stlpce- doplnenie hodin---

                dgR1.Item(0, 0).Value = "01"
                dgR1.Item(0, 1).Value = "02"
                dgR1.Item(0, 2).Value = "03"
                dgR1.Item(0, 3).Value = "04"

                'prve stlpce- doplnenie peciatok, px1 px2

                dgR1.Item(0, 4).Value = "PAU"
                dgR1.Item(0, 5).Value = "PX1"
                dgR1.Item(0, 6).Value = "PX2"

                dgR1.Item(1, 4).Value = "" 'vlozenie bloku do PAU nesmie byt
                ' Only the PAU row (index 4) gets dashes in column 6; the PX1 and PX2 rows are not
                ' given a value in that column.
                dgR1.Item(6, 4).Value = "-------"

                ' Rows 4 to 6 share the same defaults; column 5 gets the Boolean False instead of
                ' a string, so that column holds a true/false value.
                For i = 4 To 6
                    dgR1.Item(2, i).Value = "R1  (relé 1)"
                    dgR1.Item(3, i).Value = "zapni (sec)"
                    dgR1.Item(4, i).Value = "00"
                    dgR1.Item(5, i).Value = False
                Next

            Case "tpR2"
                riadiaci_prvok = dgR2
                dgR2.Rows.Clear()
                For i = 1 To 7
                    dgR2.Rows.Add()
                Next

                '---- prve stlpce- doplnenie hodin---

                dgR2.Item(0, 0).Value = "01"
                dgR2.Item(0, 1).Value = "02"
                dgR2.Item(0, 2).Value = "03"
                dgR2.Item(0, 3).Value = "04"

                'prve stlpce- doplnenie peciatok, px1 px2

                dgR2.Item(0, 4).Value = "PAU"
                dgR2.Item(0, 5).Value = "PX1"
                dgR2.Item(0, 6).Value = "PX2"

                dgR2.Item(1, 4).Value = "" 'vlozenie bloku do PAU nesmie byt
                dgR2.Item(6, 4).Value = "-------"

                For i = 4 To 6
                    dgR2.Item(2, i).Value = "R1  (relé 1)"
                    dgR2.Item(3, i).Value = "zapni (sec)"
                    dgR2.Item(4, i).Value = "00"
                    dgR2.Item(5, i).Value = False
                Next
            Case "tpR3"
                riadiaci_prvok = dgR3
                dgR3.Rows.Clear()
                For i = 1 To 7
                    dgR3.Rows.Add()
                Next

                '---- prve stlpce- doplnenie hodin---

                dgR3.Item(0, 0).Value = "01"
                dgR3.Item(0, 1).Value = "02"
                dgR3.Item(0, 2).Value = "03"
                dgR3.Item(0, 3).Value = "04"

                'prve stlpce- doplnenie peciatok, px1 px2

                dgR3.Item(0, 4).Value = "PAU"
                dgR3.Item(0, 5).Value = "PX1"
                dgR3.Item(0, 6).Value = "PX2"

                dgR3.Item(1, 4).Value = "" 'vlozenie bloku do PAU nesmie byt
                dgR3.Item(6, 4).Value = "-------"

                For i = 4 To 6
                    dgR3.Item(2, i).Value = "R1  (relé 1)"
                    dgR3.Item(3, i).Value = "zapni (sec)"
                    dgR3.Item(4, i).Value = "00"
                    dgR3.Item(5, i).Value = False
                Next
            Case "tpR4"
                riadiaci_prvok = dgR4
                dgR4.Rows.Clear()
                For i = 1 To 7
                    dgR4.Rows.Add()
                Next

                '---- prve stlpce- doplnenie hodin---

                dgR4.Item(0, 0).Value = "01"
                dgR4.Item(0, 1).Value = "02"
                dgR4.Item(0, 2).Value = "03"
                dgR4.Item(0, 3).Value = "04"

                'prve stlpce- doplnenie peciatok, px1 px2

                dgR4.Item(0, 4).Value = "PAU"
                dgR4.Item(0, 5).Value = "PX1"
                dgR4.Item(0, 6).Value = "PX2"

                dgR4.Item(1, 4).Value = "" 'vlozenie bloku do PAU nesmie byt
                dgR4.Item(6, 4).Value = "-------"

                For i = 4 To 6
                    dgR4.Item(2, i).Value = "R1  (relé 1)"
                    dgR4.Item(3, i).Value = "zapni (sec)"
                    dgR4.Item(4, i).Value = "00"
                    dgR4.Item(5, i).Value = False
                Next
            ' For an unknown tab name riadiaci_prvok stays unassigned, so the handler exits before
            ' enabling the save items or refreshing the tool buttons.
            Case Else
                MsgBox("Nastala nečakaná chyba: načítať aktuálny rozvrh")
                Exit Sub
        End Select
        UložiťiniSúborToolStripMenuItem.Enabled = True
        UložiťiniSúborToolStripMenuItem1.Enabled = True

        ' InStr returns 0 when the text is not found, and CompareMethod.Text ignores case, so
        ' "Pripojené" matches as well as "pripojené".
        If InStr(LCase(TSstatus.Text), "pripojené", CompareMethod.Text) <> 0 Then 'ak je aktívny s servisnym programom otvorí možnosť poslať zmeny
            zobrazenieOdoslať(True)
        End If

        PovolenieTlačidielNástrojovRozvrhu(riadiaci_prvok)
        ' The visible status label and the Status variable both get the same text, which marks the
        ' schedule as not yet saved.
        Tstatus1.Text = "Nový - neuložený."
        Status = "Nový - neuložený."
    End Sub

    ''' <summary>
    ''' Adds a row through PridanieRiadku on the grid of the selected tab, then refreshes the tool
    ''' buttons for that same grid. The error branch exits before the refresh because riadiaci_prvok
    ''' would be unassigned there.
    ''' </summary>
    Private Sub PridaťToolStripMenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PridaťToolStripMenuItem4.Click
        Dim riadiaci_prvok As Object
        Select Case Tab.SelectedTab.Name
            Case "tpR1"
                Call PridanieRiadku(dgR1)
                riadiaci_prvok = dgR1
            Case "tpR2"
                Call PridanieRiadku(dgR2)
                riadiaci_prvok = dgR2
            Case "tpR3"
                Call PridanieRiadku(dgR3)
                riadiaci_prvok = dgR3
            Case "tpR4"
                Call PridanieRiadku(dgR4)
                riadiaci_prvok = dgR4
            Case Else
                MsgBox("Chyba VymazaťToolstripMenuItem5_Click. Kontaktujte prosím firmu Taltevan.")
                Exit Sub
        End Select

        PovolenieTlačidielNástrojovRozvrhu(riadiaci_prvok)
    End Sub

    ''' <summary>
    ''' Uses the same dispatch as the add handler, with VymazanieRiadku doing the removal; the tool
    ''' buttons are then re-evaluated for the grid after the change.
    ''' </summary>
    Private Sub VymazaťToolStripMenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VymazaťToolStripMenuItem5.Click
        Dim riadiaci_prvok As Object
        Select Case Tab.SelectedTab.Name
            Case "tpR1"
                Call VymazanieRiadku(dgR1)
                riadiaci_prvok = dgR1
            Case "tpR2"
                Call VymazanieRiadku(dgR2)
                riadiaci_prvok = dgR2
            Case "tpR3"
                Call VymazanieRiadku(dgR3)
                riadiaci_prvok = dgR3
            Case "tpR4"
                Call VymazanieRiadku(dgR4)
                riadiaci_prvok = dgR4
            Case Else
                MsgBox("Chyba VymazaťToolstripMenuItem5_Click. Kontaktujte prosím firmu Taltevan.")
                Exit Sub
        End Select

        PovolenieTlačidielNástrojovRozvrhu(riadiaci_prvok)
    End Sub

    ''' <summary>
    ''' Uses the same dispatch pattern with KópiaRiadku; its Case Else shows the same error text as
    ''' the delete handler.
    ''' </summary>
    Private Sub KopiaRIadkuToolStripMenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KopiaRIadkuToolStripMenuItem6.Click
        Dim riadiaci_prvok As Object
        Select Case Tab.SelectedTab.Name
            Case "tpR1"
                Call KópiaRiadku(dgR1)
                riadiaci_prvok = dgR1
            Case "tpR2"
                Call KópiaRiadku(dgR2)
                riadiaci_prvok = dgR2
            Case "tpR3"
                Call KópiaRiadku(dgR3)
                riadiaci_prvok = dgR3
            Case "tpR4"
                Call KópiaRiadku(dgR4)
                riadiaci_prvok = dgR4
            Case Else
                MsgBox("Chyba VymazaťToolstripMenuItem5_Click. Kontaktujte prosím firmu Taltevan.")
                Exit Sub
        End Select

        PovolenieTlačidielNástrojovRozvrhu(riadiaci_prvok)
    End Sub

    ''' <summary>
    ''' Unlike the add, delete and copy handlers, this one has no Case Else and does not call
    ''' PovolenieTlačidielNástrojovRozvrhu. An unknown tab therefore does nothing, and the button
    ''' state stays as it was.
    ''' </summary>
    Private Sub ZmazaťToolStripMenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZmazaťToolStripMenuItem7.Click
        Select Case Tab.SelectedTab.Name
            Case "tpR1"
                Call čistenieriadku(dgR1)
            Case "tpR2"
                Call čistenieriadku(dgR2)
            Case "tpR3"
                Call čistenieriadku(dgR3)
            Case "tpR4"
                Call čistenieriadku(dgR4)
        End Select
    End Sub

    ''' <summary>
    ''' Writes default values into columns 1 to 4 of rows 0 to 8 of dgBloky, nine rows in all.
    ''' Column 0 is left as it is, and the grid must already hold at least nine rows or the indexer
    ''' throws.
    ''' </summary>
    Private Sub BlokyDefToolStripMenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BlokyDefToolStripMenuItem9.Click
        Dim S As Integer = 0
        While S <= 8
            dgBloky.Item(1, S).Value = "0"
            dgBloky.Item(2, S).Value = "min"
            dgBloky.Item(3, S).Value = "01 (prvá)"
            dgBloky.Item(4, S).Value = "0"
            S = S + 1
        End While
    End Sub

    ''' <summary>
    ''' Resets rows 0 to 3 of dgSekv. For each row the inner loop runs S = 1, 2, 3, writing "--" to
    ''' columns 1 and 2 and "0" to column 3, so each row ends as [unchanged, --, --, 0].
    ''' </summary>
    Private Sub SekvencieDefToolStripMenuItem10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SekvencieDefToolStripMenuItem10.Click
        Dim i As Integer = 0
        Dim S As Integer

        While i <= 3
            S = 1
            While S <= 3
                If S = 3 Then
                    dgSekv.Item(S, i).Value = "0"
                Else
                    dgSekv.Item(S, i).Value = "--"
                End If
                S = S + 1
            End While
            i = i + 1
        End While
    End Sub

    ''' <summary>
    ''' Reuses čistenieriadku, the same helper the schedule grids use, and passes dgBloky directly
    ''' because this grid is not tied to a tab.
    ''' </summary>
    Private Sub BlokyVymazToolStripMenuItem11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BlokyVymazToolStripMenuItem11.Click
        Call čistenieriadku(dgBloky)
    End Sub

    ''' <summary>
    ''' Clears dgSekv through čistenieriadku; no timer or button state changes here.
    ''' </summary>
    Private Sub SekvVymazToolStripMenuItem12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SekvVymazToolStripMenuItem12.Click
        Call čistenieriadku(dgSekv)
    End Sub

    ''' <summary>
    ''' Reloads only the schedule of the selected tab. It picks the grid and its number 1 to 4,
    ''' empties that grid, lets znovuNačítanie refill it, and then enables the load and send
    ''' options. Timer1 stays off from the start of the handler until the load returns.
    ''' </summary>
    Private Sub načAktuálnyToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NačAktuálnyToolStripMenuItem1.Click
        ' Cleared first so that the warning at the end reflects only a true value set during this
        ' load.
        NačítanýRozvrhPreInúÚstredňu = False
        Dim riadiaci_prvok As Object
        Dim riadok As Integer
        Dim ktoryrozvrh As Integer 'ktory rozvrh posielame priamo so vstupu metody

        Try
            Timer1.Enabled = False 'vypnutie
        Catch ex As Exception
        End Try

        ' Pending edits in the block and sequence grids are committed before the reload, so no
        ' cell is left in edit mode with text that was never committed.
        If dgBloky.CurrentCell.IsInEditMode Then dgBloky.EndEdit()
        If dgSekv.CurrentCell.IsInEditMode Then dgSekv.EndEdit()

        dgBloky.CurrentCell.Selected = False
        dgSekv.CurrentCell.Selected = False

        Select Case Tab.SelectedTab.Name
            Case "tpR1"
                riadiaci_prvok = dgR1
                ktoryrozvrh = 1
            Case "tpR2"
                riadiaci_prvok = dgR2
                ktoryrozvrh = 2

            Case "tpR3"
                riadiaci_prvok = dgR3
                ktoryrozvrh = 3

            Case "tpR4"
                riadiaci_prvok = dgR4
                ktoryrozvrh = 4

            Case Else
                MsgBox("Nastala nečakaná chyba: načítať aktuálny rozvrh")
                Exit Sub
        End Select

        Try
            ' The grid is typed as Object, so these calls are late-bound. The Try swallows the
            ' exception raised when the grid has no current cell, for example when it is empty.
            If riadiaci_prvok.CurrentCell.IsInEditMode Then riadiaci_prvok.EndEdit()
            riadiaci_prvok.currentcell.selected = False
        Catch ex As Exception
        End Try

        riadok = 0
        ' Rows.Count is read once when the loop starts, and row 0 is removed on each pass. A grid
        ' with 7 rows therefore gets seven removals and ends up empty.
        For riadok = 1 To riadiaci_prvok.Rows.Count
            riadiaci_prvok.Rows.RemoveAt(0)
        Next
        Tstatus1.Text = "Načítavam dáta."
        ' Repaints the form so the "Načítavam dáta." text is visible before znovuNačítanie runs on
        ' the same thread.
        Me.Refresh()

        l = 0 'ukazovatel do uz pouzitych riadkov v piate

        ' Passes the selected schedule number, 1 to 4; the handler for all schedules passes 0
        ' instead, after it has emptied all four grids.
        Call znovuNačítanie(ktoryrozvrh)


        ' Switched back on only after the load call returns, so the timer cannot tick in the
        ' middle of the reload.
        Timer1.Enabled = True

        Status = "Dáta úspešne načítané z ústredne. "

        '----Overenie, ktorý prvok je práve aktívny a tomu nastavenie selected na false

        Try
            riadiaci_prvok.CurrentCell.Selected = False
        Catch ex As Exception
        End Try

        AktuálnyRozvrhToolStripMenuItem.Enabled = True
        ' The sequences-and-blocks reload item is enabled only when TypÚstredne equals "D201"; the
        ' plain schedule item is enabled for any type.
        If TypÚstredne = "D201" Then AktuálnyRozvrhSekvencieABlokyToolStripMenuItem1.Enabled = True

        zobrazenieNačítať(True)
        zobrazenieOdoslať(True)

        PovolenieTlačidielNástrojovRozvrhu(riadiaci_prvok)

        ' True here means values were replaced with empty cells during this load. The message
        ' appears after the grid and the buttons have already been updated.
        If NačítanýRozvrhPreInúÚstredňu = True Then
            MsgBox("Načítaný rozvrh obsahoval nepovolené hodnoty. Tieto boli v tabuľke nahradené prázdnou hodnotou.")
        End If

        Activate()
    End Sub

    ''' <summary>
    ''' Loads only the sequences through NačítanieSekv, with Timer1 off during the call, and then
    ''' enables the send and sequence menu items. No schedule grid is touched and
    ''' NačítanýRozvrhPreInúÚstredňu is not checked.
    ''' </summary>
    Private Sub SekvencieToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SekvencieToolStripMenuItem.Click
        Try
            Timer1.Enabled = False 'vypnutie
        Catch ex As Exception
        End Try

        NačítanieSekv()

        OdoslaťSekvencieABlokyToolStripMenuItem.Enabled = True
        SekvencieToolStripMenuItem1.Enabled = True

        Timer1.Enabled = True

        Activate()
    End Sub

    ''' <summary>
    ''' Runs the same steps as the single-schedule reload, but calls NačítanieSekv right after
    ''' znovuNačítanie so the selected schedule and the sequences are refreshed together. Here the
    ''' sequence menu items are enabled without the "D201" check.
    ''' </summary>
    Private Sub AktuálnyRozvrhSekvencieABlokyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AktuálnyRozvrhSekvencieABlokyToolStripMenuItem.Click
        NačítanýRozvrhPreInúÚstredňu = False

        Dim riadiaci_prvok As Object
        Dim riadok, ktoryrozvrh As Integer

        Try
            Timer1.Enabled = False 'vypnutie
        Catch ex As Exception
        End Try

        If dgBloky.CurrentCell.IsInEditMode Then dgBloky.EndEdit()
        If dgSekv.CurrentCell.IsInEditMode Then dgSekv.EndEdit()

        dgBloky.CurrentCell.Selected = False
        dgSekv.CurrentCell.Selected = False

        Select Case Tab.SelectedTab.Name
            Case "tpR1"
                riadiaci_prvok = dgR1
                ktoryrozvrh = 1
            Case "tpR2"
                riadiaci_prvok = dgR2
                ktoryrozvrh = 2
            Case "tpR3"
                riadiaci_prvok = dgR3
                ktoryrozvrh = 3
            Case "tpR4"
                riadiaci_prvok = dgR4
                ktoryrozvrh = 4
            Case Else
                MsgBox("Nastala nečakaná chyba: načítať aktuálny rozvrh")
                Exit Sub

        End Select


        Try
            If riadiaci_prvok.CurrentCell.IsInEditMode Then riadiaci_prvok.EndEdit()
            riadiaci_prvok.currentcell.selected = False
        Catch ex As Exception
        End Try

        riadok = 0
        For riadok = 1 To riadiaci_prvok.Rows.Count
            riadiaci_prvok.Rows.RemoveAt(0)
        Next
        Tstatus1.Text = "Načítavam dáta."
        Me.Refresh()

        l = 0 'ukazovatel do uz pouzitych riadkov v piate

        Call znovuNačítanie(ktoryrozvrh)
        ' Runs after the schedule load, while Timer1 is still off.
        Call NačítanieSekv()

        Timer1.Enabled = True

        Status = "Dáta úspešne načítané z ústredne. "

        '----Overenie, ktorý prvok je práve aktívny a tomu nastavenie selected na false
        Try
            riadiaci_prvok.CurrentCell.Selected = False
        Catch ex As Exception
        End Try

        AktuálnyRozvrhToolStripMenuItem.Enabled = True
        AktuálnyRozvrhSekvencieABlokyToolStripMenuItem.Enabled = True
        AktuálnyRozvrhSekvencieABlokyToolStripMenuItem1.Enabled = True
        SekvencieToolStripMenuItem.Enabled = True
        SekvencieToolStripMenuItem1.Enabled = True

        Activate()

        PovolenieTlačidielNástrojovRozvrhu(riadiaci_prvok)

        If NačítanýRozvrhPreInúÚstredňu = True Then
            MsgBox("Načítaný rozvrh obsahoval nepovolené hodnoty. Tieto boli v tabuľke nahradené prázdnou hodnotou.")
        End If

    End Sub

    ''' <summary>
    ''' Reloads all four schedule grids at once. It commits edits and clears the selection on every
    ''' grid, empties all four, and calls znovuNačítanie once with 0. Sequences are loaded
    ''' afterwards only when TypÚstredne is "D201".
    ''' </summary>
    Private Sub VšetkoToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VšetkoToolStripMenuItem2.Click

        Dim i As Integer
        Dim riadiaci_prvok As Object


        NačítanýRozvrhPreInúÚstredňu = False

        Try
            Timer1.Enabled = False 'vypnutie
        Catch ex As Exception
        End Try

        If dgBloky.CurrentCell.IsInEditMode Then dgBloky.EndEdit()
        If dgSekv.CurrentCell.IsInEditMode Then dgSekv.EndEdit()

        dgBloky.CurrentCell.Selected = False
        dgSekv.CurrentCell.Selected = False

        ' Each schedule grid has its own Try, so a grid without a current cell does not stop the
        ' remaining grids from being committed.
        Try
            If dgR1.CurrentCell.IsInEditMode Then dgR1.EndEdit()
            dgR1.CurrentCell.Selected = False
        Catch ex As Exception
        End Try

        Try
            If dgR2.CurrentCell.IsInEditMode Then dgR2.EndEdit()
            dgR2.CurrentCell.Selected = False
        Catch ex As Exception
        End Try

        Try
            If dgR3.CurrentCell.IsInEditMode Then dgR3.EndEdit()
            dgR3.CurrentCell.Selected = False
        Catch ex As Exception
        End Try

        Try
            If dgR4.CurrentCell.IsInEditMode Then dgR4.EndEdit()
            dgR4.CurrentCell.Selected = False
        Catch ex As Exception
        End Try


        i = 0
        ' Each loop reads its grid's row count once and removes row 0 that many times, leaving the
        ' grid empty.
        For i = 1 To dgR1.Rows.Count
            dgR1.Rows.RemoveAt(0)
        Next
        For i = 1 To dgR2.Rows.Count
            dgR2.Rows.RemoveAt(0)
        Next
        For i = 1 To dgR3.Rows.Count
            dgR3.Rows.RemoveAt(0)
        Next
        For i = 1 To dgR4.Rows.Count
            dgR4.Rows.RemoveAt(0)
        Next
        Tstatus1.Text = "Načítavam dáta."

        Me.Refresh()

        l = 0 'ukazovatel do uz pouzitych riadkov v piate
        ' Passes 0 where the single-schedule handlers pass 1 to 4; all four grids were emptied
        ' before this call.
        Call znovuNačítanie(0)
        If TypÚstredne = "D201" Then Call NačítanieSekv()

        Timer1.Enabled = True

        Status = "Dáta úspešne načítané z ústredne. "

        Try
            dgR1.CurrentCell.Selected = False
        Catch ex As Exception
        End Try

        Try
            dgR2.CurrentCell.Selected = False
        Catch ex As Exception
        End Try
        Try
            dgR3.CurrentCell.Selected = False
        Catch ex As Exception
        End Try
        Try
            dgR4.CurrentCell.Selected = False
        Catch ex As Exception
        End Try

        zobrazenieNačítať(True)
        zobrazenieOdoslať(True)

        'Vypínanie/zapínanie viditelnosti grid panelu vlozenia, vymazania
        Select Case Tab.SelectedTab.Name
            Case "tpR1"
                riadiaci_prvok = dgR1
            Case "tpR2"
                riadiaci_prvok = dgR2
            Case "tpR3"
                riadiaci_prvok = dgR3
            Case "tpR4"
                riadiaci_prvok = dgR4
            Case Else
                MsgBox("Nastala nečakaná chyba: načítať aktuálny rozvrh")
                Exit Sub
        End Select

        ' The grid chosen above only decides whose tool buttons are refreshed, because all four
        ' grids were already loaded. An unknown tab exits before this call and also skips the
        ' warning below.
        PovolenieTlačidielNástrojovRozvrhu(riadiaci_prvok)
        Activate()


        ' One message covers all four grids, because the single flag does not record which
        ' schedule contained the replaced values.
        If NačítanýRozvrhPreInúÚstredňu = True Then
            MsgBox("Niektorý z načítaných rozvrhov obsahoval nepovolené hodnoty. Tieto boli v tabuľke nahradené prázdnou hodnotou.")
        End If

    End Sub

End Class
