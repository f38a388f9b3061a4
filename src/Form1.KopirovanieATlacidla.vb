' Handles the main form's menu, button and key events: switching between two view sizes, copying
' and pasting cell values between grids, repeating the four arrow buttons while they are held, and
' deleting rows with the Delete key. A copy stores either one value in KópiaBunky with its column
' index in čStĺpcaKópie, or six row values in KópiaBunky2 with the marker 111. Each paste handler
' reads this shared state, so a paste acts on whatever the last copy recorded. Pressing a button
' sets a direction flag and enables tOpakovanieTlacidla, whose Tick repeats the matching click
' routine until MouseUp clears the flag.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Selects the full view. It clears Online, resizes through ZmenRozmer, and keeps the check
    ''' marks of the two menu items opposite to each other.
    ''' </summary>
    Private Sub VšetkoToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VšetkoToolStripMenuItem.Click
        Online = False
        ZmenRozmer(Online)
        D201OnlineToolStripMenuItem.Checked = False
        VšetkoToolStripMenuItem.Checked = True
    End Sub


    ''' <summary>
    ''' Does the same for the online view. Both check marks are set here because neither menu item
    ''' clears the other on its own.
    ''' </summary>
    Private Sub D201OnlineToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles D201OnlineToolStripMenuItem.Click
        Online = True
        ZmenRozmer(Online)
        D201OnlineToolStripMenuItem.Checked = True
        VšetkoToolStripMenuItem.Checked = False
    End Sub


    ''' <summary>
    ''' Shows a fixed about text in a message box.
    ''' </summary>
    Private Sub OProgrameToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OProgrameToolStripMenuItem.Click
        MsgBox("MonTime 1.02")
    End Sub

    Private Sub cbZmenRozmer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbZmenRozmer.Click
        ' Negates Online. The Boolean is turned into its string form and parsed back, which gives
        ' the same value as Not Online, and then the view is resized to match.
        Online = CBool(CStr(Not Online))
        ZmenRozmer(Online)
    End Sub

#Region "Kopírovanie a vkladanie údajov medzi bunkami"


    ''' <summary>
    ''' Copies from the grid on the selected R tab page, which is found by the page name. One
    ''' selected cell is stored as text with its column index. One selected full row stores six
    ''' values and the marker 111, which tells paste to fill whole rows. Any other selection changes
    ''' nothing, so the previous copy remains.
    ''' </summary>
    Private Sub KopírovaťToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KopírovaťToolStripMenuItem.Click
        Dim Tabulka As Object
        Dim Stlpec As Integer

        Select Case Tab.SelectedTab.Name
            Case "tpR1"
                Tabulka = dgR1
                If dgR1.SelectedCells.Count = 1 Then
                    ' CStr turns a Nothing cell value into an empty string, so copying an empty
                    ' cell stores "".
                    KópiaBunky = CStr(dgR1.SelectedCells(0).Value)
                    čStĺpcaKópie = dgR1.SelectedCells(0).ColumnIndex
                ElseIf dgR1.SelectedRows.Count = 1 Then
                    ' These indexes count positions in SelectedCells, not grid columns. Position 0
                    ' is skipped, and positions 1 to 6 fill slots 1 to 6 of KópiaBunky2.
                    For Stlpec = 1 To 6
                        KópiaBunky2(Stlpec) = CStr(dgR1.SelectedCells(Stlpec).Value)
                    Next Stlpec
                    čStĺpcaKópie = 111
                End If

            Case "tpR2"
                Tabulka = dgR2
                If dgR2.SelectedCells.Count = 1 Then
                    KópiaBunky = CStr(dgR2.SelectedCells(0).Value)
                    čStĺpcaKópie = dgR2.SelectedCells(0).ColumnIndex
                ElseIf dgR2.SelectedRows.Count = 1 Then
                    For Stlpec = 1 To 6
                        KópiaBunky2(Stlpec) = CStr(dgR2.SelectedCells(Stlpec).Value)
                    Next Stlpec
                    čStĺpcaKópie = 111
                End If

            Case "tpR3"
                Tabulka = dgR3
                If dgR3.SelectedCells.Count = 1 Then
                    KópiaBunky = CStr(dgR3.SelectedCells(0).Value)
                    čStĺpcaKópie = dgR3.SelectedCells(0).ColumnIndex
                ElseIf dgR3.SelectedRows.Count = 1 Then
                    For Stlpec = 1 To 6
                        KópiaBunky2(Stlpec) = CStr(dgR3.SelectedCells(Stlpec).Value)
                    Next Stlpec
                    čStĺpcaKópie = 111
                End If

            Case "tpR4"
                Tabulka = dgR4
                If dgR4.SelectedCells.Count = 1 Then
                    KópiaBunky = CStr(dgR4.SelectedCells(0).Value)
                    čStĺpcaKópie = dgR4.SelectedCells(0).ColumnIndex
                ElseIf dgR4.SelectedRows.Count = 1 Then
                    For Stlpec = 1 To 6
                        KópiaBunky2(Stlpec) = CStr(dgR4.SelectedCells(Stlpec).Value)
                    Next Stlpec
                    čStĺpcaKópie = 111
                End If

            ' Any other tab page has no grid to copy from, so the user is told and nothing is
            ' stored.
            Case Else
                MsgBox("Nastala chyba vo výkone programu v bloku Kopírovania. Oznámte tento fakt prosím spoločnosti Taltevan.")
                Exit Sub
        End Select
    End Sub


    ''' <summary>
    ''' Pastes into the grid on the selected R tab page. A single-cell copy is written only into
    ''' selected cells of its own column. Otherwise the six stored row values go into the selected
    ''' rows. After either kind of paste, the labels and some cells of the grid's last three rows
    ''' are reset.
    ''' </summary>
    Private Sub VložiťToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VložiťToolStripMenuItem.Click
        Dim Tabulka, Riadok, RiadokR5 As Object
        Dim Stlpec As Integer
        Dim Riadok2 As Object


        Select Case Tab.SelectedTab.Name
            Case "tpR1"
                Tabulka = dgR1
            Case "tpR2"
                Tabulka = dgR2
            Case "tpR3"
                Tabulka = dgR3
            Case "tpR4"
                Tabulka = dgR4
            Case Else
                MsgBox("Vyskytla sa chyba v bloku vložiť hodnoty z pamäte. Kontaktujte prosím Taltevan.")
                Exit Sub
        End Select

        ' With no cells selected, nothing is written and the last three rows are left unchanged.
        If Tabulka.selectedcells.count > 0 Then
            ' A column index of 0 is grouped with the row marker. As a result, a single cell
            ' copied from column 0 takes the row branch below.
            If Not čStĺpcaKópie = 0 And Not čStĺpcaKópie = 111 Then 'kopírovanie v rámci stĺpcov nižšie
                For Riadok = 0 To Tabulka.SelectedCells.Count - 1
                    Select Case čStĺpcaKópie
                        ' Only selected cells in the copied cell's column receive the value. For
                        ' example, after copying from column 3 with cells in columns 3 and 4
                        ' selected, only the column-3 cells change.
                        Case Is = Tabulka.SelectedCells.Item(Riadok).ColumnIndex
                            Tabulka.selectedcells.item(Riadok).value = KópiaBunky
                    End Select
                Next Riadok
            Else
                ' Each selected row is treated as a block of seven positions in SelectedCells. Row
                ' r and slot s write position r*7+s, so the second row (r=1) with slot 2 writes
                ' position 9.
                For RiadokR5 = 0 To Tabulka.selectedrows.count - 1
                    For Stlpec = 1 To 6
                        If ((RiadokR5 * 7) + (Stlpec Mod 8)) <> 0 Then
                            Tabulka.selectedcells.item((RiadokR5 * 7) + Stlpec).value = KópiaBunky2(Stlpec)
                        End If
                    Next Stlpec
                Next RiadokR5
            End If
            For Riadok2 = 0 To Tabulka.SelectedCells.Count - 1
                Select Case Tabulka.selectedcells.Item(Riadok2).ColumnIndex
                    Case 0
                    Case 1
                    Case 5
                    Case 6
                End Select
            Next Riadok2

            ' Column 0 of the last three rows is always rewritten with PAU, PX1 and PX2, so a
            ' paste cannot change these labels. These lines need at least three rows in the grid.
            Tabulka.item(0, Tabulka.rows.count - 3).value = "PAU"
            Tabulka.item(0, Tabulka.rows.count - 2).value = "PX1"
            Tabulka.item(0, Tabulka.rows.count - 1).value = "PX2"

            ' After every paste, column 1 of the last three rows and column 6 of the last two rows
            ' are emptied.
            Tabulka.item(1, Tabulka.rows.count - 3).value = ""
            Tabulka.item(1, Tabulka.rows.count - 2).value = ""
            Tabulka.item(1, Tabulka.rows.count - 1).value = ""
            Tabulka.item(6, Tabulka.rows.count - 2).value = ""
            Tabulka.item(6, Tabulka.rows.count - 1).value = ""

            Tstatus1.Text = ""
        End If


    End Sub

#End Region

    ''' <summary>
    ''' Pressing the up button sets its flag and starts the repeat timer. The first step comes from
    ''' the Click event, and the timer adds the repeats.
    ''' </summary>
    Private Sub Button5_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Button5.MouseDown
        dispStlačenéHore = True
        tOpakovanieTlacidla.Enabled = True
    End Sub

    ''' <summary>
    ''' Releasing the button clears its flag and the repeat count. The timer turns itself off on its
    ''' next tick, when it finds no flag set.
    ''' </summary>
    Private Sub Button5_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Button5.MouseUp
        dispStlačenéHore = False
        StlačenieOpakované = 0
    End Sub

    ''' <summary>
    ''' The down (Button6), left (Button7) and right (Button8) buttons follow the same press and
    ''' release pattern.
    ''' </summary>
    Private Sub Button6_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Button6.MouseDown
        dispStlačenéDole = True
        tOpakovanieTlacidla.Enabled = True
    End Sub

    Private Sub Button6_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Button6.MouseUp
        dispStlačenéDole = False
        StlačenieOpakované = 0
    End Sub

    Private Sub Button7_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Button7.MouseDown
        dispStlačenéVlavo = True
        tOpakovanieTlacidla.Enabled = True
    End Sub

    Private Sub Button7_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Button7.MouseUp
        dispStlačenéVlavo = False
        StlačenieOpakované = 0
    End Sub

    Private Sub Button8_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Button8.MouseDown
        dispStlačenéVpravo = True
        tOpakovanieTlacidla.Enabled = True
    End Sub

    Private Sub Button8_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Button8.MouseUp
        dispStlačenéVpravo = False
        StlačenieOpakované = 0
    End Sub

    ''' <summary>
    ''' A single click runs one step. The repeats while the button is held come from
    ''' tOpakovanieTlacidla_Tick.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        button5click()
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        button6click()
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        button7click()
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        button8click()
    End Sub

    ''' <summary>
    ''' Each tick runs one step for the first flag that is set, checked in the order up, down, left,
    ''' right. If several flags are set, only the first one moves.
    ''' </summary>
    Private Sub tOpakovanieTlacidla_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tOpakovanieTlacidla.Tick
        If dispStlačenéHore = True Then
            button5click()
            StlačenieOpakované += 1
        ElseIf dispStlačenéDole = True Then
            button6click()
            StlačenieOpakované += 1
        ElseIf dispStlačenéVlavo = True Then
            button7click()
            StlačenieOpakované += 1
        ElseIf dispStlačenéVpravo = True Then
            button8click()
            StlačenieOpakované += 1
        Else
            ' With no flag set, the timer stops and its interval returns to 400 ms, so the next
            ' press starts again with the slower delay.
            tOpakovanieTlacidla.Enabled = False
            tOpakovanieTlacidla.Interval = 400
            Exit Sub
        End If
        ' Starting from a 400 ms interval, the first three repeats come 400 ms apart, and after
        ' the third repeat they come every 170 ms.
        If StlačenieOpakované = 3 Then tOpakovanieTlacidla.Interval = 170
        ' Handles pending window messages inside the tick, which includes the release that clears
        ' the flag.
        Application.DoEvents()
    End Sub

    Private Sub KopírovaťToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click
        ' dgBloky is checked first unless the menu was opened on dgSekv: under Mono a right click
        ' selects a cell without focusing its grid, so dgBloky_Leave may not have cleared dgBloky.
        If dgBloky.SelectedCells.Count = 1 And ContextMenuStrip2.SourceControl IsNot dgSekv Then
            ' A copy needs exactly one selected cell. With more cells selected in both grids, the
            ' previous copy stays.
            KópiaBunky = CStr(dgBloky.SelectedCells(0).Value)
            čStĺpcaKópie = dgBloky.SelectedCells(0).ColumnIndex
        ElseIf dgSekv.SelectedCells.Count = 1 Then
            KópiaBunky = CStr(dgSekv.SelectedCells(0).Value)
            čStĺpcaKópie = dgSekv.SelectedCells(0).ColumnIndex
        End If
    End Sub

    ''' <summary>
    ''' Pastes into dgBloky or dgSekv. Unlike the R-grid paste, this has no row mode and leaves the
    ''' last rows alone. A stored column index of 0 skips the paste, so a cell copied from column 0
    ''' is never written here.
    ''' </summary>
    Private Sub VložiťToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VložiťToolStripMenuItem1.Click
        Dim Riadok As Object
        Dim Tabulka As Object

        ' Paste goes to dgBloky whenever it has any selection, unless the menu was opened on dgSekv.
        If dgBloky.SelectedCells.Count > 0 And ContextMenuStrip2.SourceControl IsNot dgSekv Then
            Tabulka = dgBloky
        ElseIf dgSekv.SelectedCells.Count > 0 Then
            Tabulka = dgSekv
        Else
            Exit Sub
        End If

        If čStĺpcaKópie <> 0 Then 'kopírovanie v rámci stĺpcov nižšie
            For Riadok = 0 To Tabulka.SelectedCells.Count - 1
                Select Case čStĺpcaKópie
                    ' As in the R grids, only selected cells whose column index equals the stored
                    ' one receive the copied text.
                    Case Is = Tabulka.SelectedCells.Item(Riadok).ColumnIndex
                        Tabulka.selectedcells.item(Riadok).value = KópiaBunky
                End Select
            Next Riadok
        End If
        ' Clears the status text after each paste attempt that reaches this point.
        Tstatus1.Text = ""
    End Sub

    ''' <summary>
    ''' Pressing Delete passes the grid to VymazanieRiadku. The other three R grids are handled the
    ''' same way below.
    ''' </summary>
    Private Sub dgR1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgR1.KeyDown
        If e.KeyCode = Keys.Delete Then Call VymazanieRiadku(dgR1)
    End Sub
    Private Sub dgR2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgR2.KeyDown
        If e.KeyCode = Keys.Delete Then Call VymazanieRiadku(dgR2)
    End Sub
    Private Sub dgR3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgR3.KeyDown
        If e.KeyCode = Keys.Delete Then Call VymazanieRiadku(dgR3)
    End Sub
    Private Sub dgR4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgR4.KeyDown
        If e.KeyCode = Keys.Delete Then Call VymazanieRiadku(dgR4)
    End Sub

End Class
