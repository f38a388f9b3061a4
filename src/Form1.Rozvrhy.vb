' Manages the four schedule grids dgR1–dgR4 and the controls they share. After a cell edit, the
' edited column is sent to a matching check routine. Entering a cell shows a hint in Label64, and
' adding or removing rows or switching tabs recomputes which move, add, copy and delete controls
' are enabled. The up and down buttons move a row in the active tab's grid and keep moving it
' while held, using the StlačenéHore and StlačenéDole flags that the MouseUp handlers clear. The
' tab-dependent handlers pick their grid from Tab.SelectedTab.Name, so tab names tpR1–tpR4 must
' match these cases; a timer bounces PictureBox9, and menu handlers clear or copy rows and reload
' sequences with Timer1 paused.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The handler reads the column and row from CurrentCell, which still points at the cell whose
    ''' edit just ended; it does not use e.ColumnIndex.
    ''' </summary>
    Private Sub dgR3_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgR3.CellEndEdit

        ' The time (1), output (2), action (3), value (4) and days (6) columns are checked after
        ' editing. The time and days checks get the row's column 0 value as context.
        Select Case dgR3.CurrentCell.ColumnIndex


            Case 0
            Case 1
                KontrolaČasu(dgR3, dgR3.Item(0, dgR3.CurrentCell.RowIndex).Value)
            Case 2
                Kontrolavýstupu(dgR3)
            Case 3
                KontrolaAkcie(dgR3)
            Case 4
                KontrolaHodnoty(dgR3)
            Case 5

            Case 6
                KontrolaDní(dgR3, dgR3.Item(0, dgR3.CurrentCell.RowIndex).Value)


        End Select
        ' The status text is cleared after every edit, including edits in columns 0 and 5, which
        ' get no check.
        Tstatus1.Text = ""
    End Sub
    ''' <summary>
    ''' Mirrors the dgR3 edit handler for dgR4: the same column numbers map to the same checks, and
    ''' the time and days checks receive this row's column 0 value.
    ''' </summary>
    Private Sub dgR4_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgR4.CellEndEdit

        Select Case dgR4.CurrentCell.ColumnIndex
            Case 0
            Case 1
                KontrolaČasu(dgR4, dgR4.Item(0, dgR4.CurrentCell.RowIndex).Value)
            Case 2
                Kontrolavýstupu(dgR4)
            Case 3
                KontrolaAkcie(dgR4)
            Case 4
                KontrolaHodnoty(dgR4)
            Case 5

            Case 6
                KontrolaDní(dgR4, dgR4.Item(0, dgR4.CurrentCell.RowIndex).Value)


        End Select

        Tstatus1.Text = ""
    End Sub
    Private Sub dgR1_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles dgR1.RowsAdded

        ' The cbHore.Enabled = False test makes this act only on the transition. For example, when
        ' the fourth row arrives (Count goes from 3 to 4), both move buttons are switched on and
        ' the schedule tool buttons are re-evaluated once; later additions skip the block.
        If dgR1.Rows.Count > 3 And cbHore.Enabled = False Then
            cbHore.Enabled = True
            cbDolu.Enabled = True
            PovolenieTlačidielNástrojovRozvrhu(dgR1)
        End If
    End Sub
    Private Sub dgR1_RowsRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles dgR1.RowsRemoved

        ' The move buttons are turned off once four or fewer rows remain, while the schedule tool
        ' buttons are re-evaluated after every removal, whatever the count.
        If dgR1.Rows.Count <= 4 Then
            cbHore.Enabled = False
            cbDolu.Enabled = False
        End If
        PovolenieTlačidielNástrojovRozvrhu(dgR1)

    End Sub

    ''' <summary>
    ''' This is a hold-to-repeat button. It moves the row once at once, then spins in a loop until
    ''' MouseUp clears StlačenéHore, adding repeated moves after a short delay.
    ''' </summary>
    Private Sub cbHore_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbHore.MouseDown
        StlačenéHore = True
        ' Aktívny is the press time in seconds since midnight, built from whole hours, minutes and
        ' seconds. At 10:00:05 it is 10*3600 + 0*60 + 5 = 36005.
        Dim Aktívny As Long = DateAndTime.Hour(Now) * 3600 + DateAndTime.Minute(Now) * 60 + DateAndTime.Second(Now)
        Dim v As String
        ' The grid is chosen once, from the tab active at press time, so the loop keeps moving
        ' rows in that grid until release.
        v = Tab.SelectedTab.Name
        Select Case v
            Case "tpR1"
                PresuňHore(dgR1)
                ' DoEvents keeps the message queue running inside this handler; without it the
                ' MouseUp event could never run, StlačenéHore would stay True and the loop would
                ' not end.
                Application.DoEvents()

                Do
                    ' Because the clock has whole-second resolution, the difference must reach 2
                    ' before repeating starts. A press at 36005.9 s starts repeating at 36007.0 s,
                    ' so the delay falls between just over 1 and 2 seconds.
                    If DateAndTime.Hour(Now) * 3600 + DateAndTime.Minute(Now) * 60 + DateAndTime.Second(Now) - Aktívny > 1 Then
                        PresuňHore(dgR1)
                        System.Windows.Forms.Application.DoEvents()
                        ' The 30 ms sleep sets the repeat rate while the button stays held.
                        System.Threading.Thread.Sleep(30)
                        Application.DoEvents()
                    Else
                        Application.DoEvents()
                    End If

                Loop Until StlačenéHore = False
            ' The tpR2–tpR4 branches repeat the same press, wait and repeat pattern for their own
            ' grids.
            Case "tpR2"
                PresuňHore(dgR2)
                Application.DoEvents()
                Do
                    If DateAndTime.Hour(Now) * 3600 + DateAndTime.Minute(Now) * 60 + DateAndTime.Second(Now) - Aktívny > 1 Then
                        PresuňHore(dgR2)
                        System.Windows.Forms.Application.DoEvents()
                        System.Threading.Thread.Sleep(30)
                    Else
                        Application.DoEvents()
                    End If
                Loop Until StlačenéHore = False
            Case "tpR3"
                PresuňHore(dgR3)
                Application.DoEvents()
                Do
                    If DateAndTime.Hour(Now) * 3600 + DateAndTime.Minute(Now) * 60 + DateAndTime.Second(Now) - Aktívny > 1 Then
                        PresuňHore(dgR3)
                        System.Windows.Forms.Application.DoEvents()
                        System.Threading.Thread.Sleep(30)
                    Else
                        Application.DoEvents()
                    End If
                Loop Until StlačenéHore = False
            Case "tpR4"
                PresuňHore(dgR4)
                Application.DoEvents()
                Do
                    If DateAndTime.Hour(Now) * 3600 + DateAndTime.Minute(Now) * 60 + DateAndTime.Second(Now) - Aktívny > 1 Then
                        PresuňHore(dgR4)
                        System.Windows.Forms.Application.DoEvents()
                        System.Threading.Thread.Sleep(30)
                    Else
                        Application.DoEvents()
                    End If
                Loop Until StlačenéHore = False
        End Select
    End Sub

    ''' <summary>
    ''' Setting the flag to False ends whichever up-move loop is spinning in cbHore_MouseDown, on
    ''' its next pass after DoEvents delivers this event.
    ''' </summary>
    Private Sub cbHore_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbHore.MouseUp
        StlačenéHore = False
    End Sub

    ''' <summary>
    ''' This is the downward counterpart of cbHore_MouseDown, with the same single immediate move,
    ''' the same whole-second delay before repeating, and the same 30 ms repeat pause, ended by
    ''' cbDolu_MouseUp.
    ''' </summary>
    Private Sub cbDolu_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbDolu.MouseDown
        StlačenéDole = True
        Dim Aktívny As Long = DateAndTime.Hour(Now) * 3600 + DateAndTime.Minute(Now) * 60 + DateAndTime.Second(Now)
        Dim v As String
        v = Tab.SelectedTab.Name
        Select Case v
            Case "tpR1"
                presuňDolu(dgR1)
                Application.DoEvents()
                Do
                    If DateAndTime.Hour(Now) * 3600 + DateAndTime.Minute(Now) * 60 + DateAndTime.Second(Now) - Aktívny > 1 Then
                        presuňDolu(dgR1)
                        System.Threading.Thread.Sleep(30)
                        Application.DoEvents()
                    Else
                        Application.DoEvents()
                    End If

                Loop Until StlačenéDole = False
            Case "tpR2"
                presuňDolu(dgR2)
                Application.DoEvents()
                Do
                    If DateAndTime.Hour(Now) * 3600 + DateAndTime.Minute(Now) * 60 + DateAndTime.Second(Now) - Aktívny > 1 Then
                        presuňDolu(dgR2)
                        System.Windows.Forms.Application.DoEvents()
                        System.Threading.Thread.Sleep(30)
                    Else
                        Application.DoEvents()
                    End If
                Loop Until StlačenéDole = False
            Case "tpR3"
                presuňDolu(dgR3)
                Application.DoEvents()
                Do
                    If DateAndTime.Hour(Now) * 3600 + DateAndTime.Minute(Now) * 60 + DateAndTime.Second(Now) - Aktívny > 1 Then
                        presuňDolu(dgR3)
                        System.Windows.Forms.Application.DoEvents()
                        System.Threading.Thread.Sleep(30)
                    Else
                        Application.DoEvents()
                    End If
                Loop Until StlačenéDole = False
            Case "tpR4"
                presuňDolu(dgR4)
                Application.DoEvents()
                Do
                    If DateAndTime.Hour(Now) * 3600 + DateAndTime.Minute(Now) * 60 + DateAndTime.Second(Now) - Aktívny > 1 Then
                        presuňDolu(dgR4)
                        System.Windows.Forms.Application.DoEvents()
                        System.Threading.Thread.Sleep(30)
                    Else
                        Application.DoEvents()
                    End If
                Loop Until StlačenéDole = False
        End Select
    End Sub

    ''' <summary>
    ''' Clearing StlačenéDole lets the spinning loop in cbDolu_MouseDown finish.
    ''' </summary>
    Private Sub cbDolu_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbDolu.MouseUp
        StlačenéDole = False
    End Sub

    ''' <summary>
    ''' Picks the hint text for the entered dgR2 cell from three sources in order: the cell's own
    ''' Tag, then fixed texts chosen by whether the row is a PAU row and by the column.
    ''' </summary>
    Private Sub dgR2_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgR2.CellEnter
        ' A non-empty Tag overrides every fixed hint below.
        If dgR2.CurrentCell.Tag <> "" Then
            Label64.Text = dgR2.CurrentCell.Tag

        Else
            ' Rows whose column 0 holds PAU get their own output and action hint.
            If dgR2.Item(0, dgR2.CurrentCell.RowIndex).Value = "PAU" Then
                ' Columns 2 and 3 share one hint. In a PAU row there is no Else branch, so
                ' entering any other column except 4 leaves the previous text in Label64.
                If dgR2.CurrentCell.ColumnIndex = 2 Or dgR2.CurrentCell.ColumnIndex = 3 Then
                    Label64.Text = "Výstup musí byť R1 - R10 al. VSE. " + vbCrLf + "Akcia zapni(sec), zapni(min), zapni, zapni (AUD) - zapni podľa audia 15 sekúnd pred vyhrávaním."
                ElseIf dgR2.CurrentCell.ColumnIndex = 4 Then
                    Label64.Text = "Hodnoty B1 - B9 (Blok 1 - Blok 9) môžu byť použité ak výstupom je audio (AU0 - AU4)."
                End If


            Else
                ' For rows other than PAU, columns outside 2–4 clear the label instead of keeping
                ' old text.
                If dgR2.CurrentCell.ColumnIndex = 2 Or dgR2.CurrentCell.ColumnIndex = 3 Then
                    Label64.Text = "Výstup AU0-AU4 => Akcia Stopa. " + vbCrLf + "Výstup R1 - R10 al. VSE => Akcia zapni(sec), zapni(min), zapni, vypni."
                ElseIf dgR2.CurrentCell.ColumnIndex = 4 Then
                    Label64.Text = "Hodnoty B1 - B9 (Blok 1 - Blok 9) môžu byť použité ak výstupom je audio (AU0 - AU4)."
                Else
                    Label64.Text = ""
                End If

            End If

        End If

    End Sub
    ''' <summary>
    ''' Adding rows to dgR2 changes no button state here; the move buttons for this grid follow row
    ''' removal and tab changes.
    ''' </summary>
    Private Sub dgR2_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles dgR2.RowsAdded

    End Sub
    ''' <summary>
    ''' Same Tag-first, PAU-dependent hint selection as dgR2_CellEnter, applied to dgR3.
    ''' </summary>
    Private Sub dgR3_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgR3.CellEnter
        If dgR3.CurrentCell.Tag <> "" Then
            Label64.Text = dgR3.CurrentCell.Tag
        Else
            If dgR3.Item(0, dgR3.CurrentCell.RowIndex).Value = "PAU" Then
                If dgR3.CurrentCell.ColumnIndex = 2 Or dgR3.CurrentCell.ColumnIndex = 3 Then
                    Label64.Text = "Výstup musí byť R1 - R10 al. VSE. " + vbCrLf + "Akcia zapni(sec), zapni(min), zapni, zapni (AUD) - zapni podľa audia 15 sekúnd pred vyhrávaním."
                ElseIf dgR3.CurrentCell.ColumnIndex = 4 Then
                    Label64.Text = "Hodnoty B1 - B9 (Blok 1 - Blok 9) môžu byť použité ak výstupom je audio (AU0 - AU4)."
                End If
            Else
                If dgR3.CurrentCell.ColumnIndex = 2 Or dgR3.CurrentCell.ColumnIndex = 3 Then
                    Label64.Text = "Výstup AU0-AU4 => Akcia Stopa. " + vbCrLf + "Výstup R1 - R10 al. VSE => Akcia zapni(sec), zapni(min), zapni, vypni."
                ElseIf dgR3.CurrentCell.ColumnIndex = 4 Then
                    Label64.Text = "Hodnoty B1 - B9 (Blok 1 - Blok 9) môžu byť použité ak výstupom je audio (AU0 - AU4)."
                Else
                    Label64.Text = ""
                End If
            End If

        End If

    End Sub
    Private Sub dgR3_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles dgR3.RowsAdded

    End Sub
    ''' <summary>
    ''' Same Tag-first, PAU-dependent hint selection as dgR2_CellEnter, applied to dgR4.
    ''' </summary>
    Private Sub dgR4_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgR4.CellEnter
        If dgR4.CurrentCell.Tag <> "" Then
            Label64.Text = dgR4.CurrentCell.Tag
        Else
            If dgR4.Item(0, dgR4.CurrentCell.RowIndex).Value = "PAU" Then
                If dgR4.CurrentCell.ColumnIndex = 2 Or dgR4.CurrentCell.ColumnIndex = 3 Then
                    Label64.Text = "Výstup musí byť R1 - R10 al. VSE. " + vbCrLf + "Akcia zapni(sec), zapni(min), zapni, zapni (AUD) - zapni podľa audia 15 sekúnd pred vyhrávaním."
                ElseIf dgR4.CurrentCell.ColumnIndex = 4 Then
                    Label64.Text = "Hodnoty B1 - B9 (Blok 1 - Blok 9) môžu byť použité ak výstupom je audio (AU0 - AU4)."
                End If
            Else
                If dgR4.CurrentCell.ColumnIndex = 2 Or dgR4.CurrentCell.ColumnIndex = 3 Then
                    Label64.Text = "Výstup AU0-AU4 => Akcia Stopa. " + vbCrLf + "Výstup R1 - R10 al. VSE => Akcia zapni(sec), zapni(min), zapni, vypni."
                ElseIf dgR4.CurrentCell.ColumnIndex = 4 Then
                    Label64.Text = "Hodnoty B1 - B9 (Blok 1 - Blok 9) môžu byť použité ak výstupom je audio (AU0 - AU4)."
                Else
                    Label64.Text = ""
                End If
            End If

        End If

    End Sub
    Private Sub dgR4_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles dgR4.RowsAdded

    End Sub
    ''' <summary>
    ''' This uses the same four-row threshold as dgR1_RowsRemoved, and it also disables the shared
    ''' move buttons.
    ''' </summary>
    Private Sub dgR2_RowsRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles dgR2.RowsRemoved

        If dgR2.Rows.Count <= 4 Then
            cbHore.Enabled = False
            cbDolu.Enabled = False
        End If
        PovolenieTlačidielNástrojovRozvrhu(dgR2)

    End Sub

    Private Sub dgR3_RowsRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles dgR3.RowsRemoved

        If dgR3.Rows.Count <= 4 Then
            cbHore.Enabled = False
            cbDolu.Enabled = False
        End If
        PovolenieTlačidielNástrojovRozvrhu(dgR3)

    End Sub

    Private Sub dgR4_RowsRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles dgR4.RowsRemoved

        If dgR4.Rows.Count <= 4 Then
            cbHore.Enabled = False
            cbDolu.Enabled = False
        End If
        PovolenieTlačidielNástrojovRozvrhu(dgR4)

    End Sub

    ''' <summary>
    ''' Recomputes every shared control for the grid of the newly selected tab, because the move
    ''' buttons and menu items are shared by all four grids.
    ''' </summary>
    Private Sub Tab_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Tab.SelectedIndexChanged

        ' DG is an Object, so Rows, CurrentCell and the helper call below are resolved by late
        ' binding at run time.
        Dim DG As Object
        ' An unrecognised tab name falls through with dgR1 as the grid.
        DG = dgR1
        Select Case Tab.SelectedTab.Name
            Case "tpR1"
                DG = dgR1
            Case "tpR2"
                DG = dgR2
            Case "tpR3"
                DG = dgR3
            Case "tpR4"
                DG = dgR4
        End Select

        ' The move buttons need at least four rows here. For example, a grid with 3 rows leaves
        ' both disabled.
        If DG.rows.count > 3 Then
            cbDolu.Enabled = True
            cbHore.Enabled = True
        Else
            cbDolu.Enabled = False
            cbHore.Enabled = False
        End If

        ' Deselecting the current cell raises an error when the grid has no current cell; the
        ' empty Catch ignores it so the rest of the update still runs.
        Try
            DG.currentcell.selected = False
        Catch
        End Try
        ' For a grid that has rows, the delete item depends on having more than three rows, and
        ' the add and copy items depend on the row cap below.
        If DG.rows.count > 0 Then
            AktuálnyRozvrhToolStripMenuItem.Enabled = True
            AktuálnyRozvrhSekvencieABlokyToolStripMenuItem1.Enabled = True
            ZmazaťToolStripMenuItem7.Enabled = True
            If DG.rows.count > 3 Then
                VymazaťToolStripMenuItem5.Enabled = True

            Else
                VymazaťToolStripMenuItem5.Enabled = False
            End If
            ' Adding and copying are allowed up to 101 rows. At 102 rows both items are disabled,
            ' so one more row can no longer be added through these items.
            If DG.rows.count < 102 Then
                PridaťToolStripMenuItem4.Enabled = True
                KopiaRIadkuToolStripMenuItem6.Enabled = True
            Else
                PridaťToolStripMenuItem4.Enabled = False
                KopiaRIadkuToolStripMenuItem6.Enabled = False
            End If

        Else
            ' For an empty grid, only the two items for the current schedule stay enabled, because
            ' the row-level add, copy, delete and erase items need rows to act on.
            AktuálnyRozvrhToolStripMenuItem.Enabled = True
            AktuálnyRozvrhSekvencieABlokyToolStripMenuItem1.Enabled = True
            VymazaťToolStripMenuItem5.Enabled = False
            PridaťToolStripMenuItem4.Enabled = False
            KopiaRIadkuToolStripMenuItem6.Enabled = False
            ZmazaťToolStripMenuItem7.Enabled = False
        End If
        ' The schedule tool buttons are refreshed last, after the menu state for the same grid.
        PovolenieTlačidielNástrojovRozvrhu(DG)
    End Sub

    ''' <summary>
    ''' Each tick moves PictureBox9 by 2 pixels vertically, and SmeromHore holds the direction
    ''' between ticks.
    ''' </summary>
    Private Sub tskákanieLopty_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tskákanieLopty.Tick
        If SmeromHore = True Then
            ' At the top limit the direction flips and the picture steps back down at once. For
            ' example, Y = -4 moving up becomes Y = -2 moving down.
            If PictureBox9.Location.Y <= -4 Then

                SmeromHore = False
                PictureBox9.Location = New System.Drawing.Point(PictureBox9.Location.X, PictureBox9.Location.Y + 2)

            Else
                PictureBox9.Location = New System.Drawing.Point(PictureBox9.Location.X, PictureBox9.Location.Y - 2)

            End If
        Else
            ' At the bottom limit the direction flips and the picture steps back up, so Y stays
            ' between -4 and 182 when it starts in that range on an even step.
            If PictureBox9.Location.Y >= 182 Then
                SmeromHore = True

                PictureBox9.Location = New System.Drawing.Point(PictureBox9.Location.X, PictureBox9.Location.Y - 2)

            Else
                PictureBox9.Location = New System.Drawing.Point(PictureBox9.Location.X, PictureBox9.Location.Y + 2)

            End If
        End If
    End Sub
    Private Sub PictureBox11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' Process.Start hands the string to the operating system, which opens it with its default
        ' handler.
        System.Diagnostics.Process.Start("www.vyrobca.example")
    End Sub

    ''' <summary>
    ''' Copies the current row in the grid of the active tab, then refreshes the tool buttons for
    ''' that same grid.
    ''' </summary>
    Private Sub VložiťKópiuRiadkuToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VložiťKópiuRiadkuToolStripMenuItem.Click

        Dim DG As Object
        Select Case Tab.SelectedTab.Name
            Case "tpR1"
                KópiaRiadku(dgR1)
                DG = dgR1
            Case "tpR2"
                KópiaRiadku(dgR2)
                DG = dgR2
            Case "tpR3"
                KópiaRiadku(dgR3)
                DG = dgR3
            Case "tpR4"
                KópiaRiadku(dgR4)
                DG = dgR4
            ' An unknown tab shows an error and exits before DG, which is unassigned on this path,
            ' reaches the button refresh.
            Case Else
                MsgBox("Nastala nečakaná chyba: načítať aktuálny rozvrh")
                Exit Sub
        End Select

        PovolenieTlačidielNástrojovRozvrhu(DG)
    End Sub


    ''' <summary>
    ''' Clears rows in the grid of the active tab; an unrecognised tab name does nothing.
    ''' </summary>
    Private Sub VyčistiťToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VyčistiťToolStripMenuItem.Click
        Select Case Tab.SelectedTab.Name
            Case "tpR1"
                čistenieriadku(dgR1)

            Case "tpR2"
                čistenieriadku(dgR2)

            Case "tpR3"
                čistenieriadku(dgR3)

            Case "tpR4"
                čistenieriadku(dgR4)

        End Select
    End Sub

    ''' <summary>
    ''' This targets the sequence grid dgSekv directly, whatever tab is active.
    ''' </summary>
    Private Sub VyčistiťSekToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VyčistiťSekToolStripMenuItem.Click
        čistenieriadku(dgSekv)

    End Sub

    ''' <summary>
    ''' This targets the block grid dgBloky directly, whatever tab is active.
    ''' </summary>
    Private Sub VyčistiťBlokyToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VyčistiťBlokyToolStripMenuItem.Click
        čistenieriadku(dgBloky)

    End Sub

    ''' <summary>
    ''' Pauses Timer1 while sequences are loaded, then re-enables it and the send and sequence menu
    ''' items.
    ''' </summary>
    Private Sub NačítaťSToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NačítaťSToolStripMenuItem.Click

        ' The empty Catch ignores any error from disabling the timer, so loading still goes ahead.
        Try
            Timer1.Enabled = False
        Catch

        End Try
        ' NačítanieSekv runs while Timer1 is stopped, so ticks cannot fire during the load. The
        ' timer is restarted afterwards in every case that reaches the next lines.
        NačítanieSekv()
        OdoslaťSekvencieABlokyToolStripMenuItem.Enabled = True
        SekvencieToolStripMenuItem1.Enabled = True
        Timer1.Enabled = True
        ' Activate brings the form back to the foreground after loading.
        Me.Activate()
    End Sub
End Class
