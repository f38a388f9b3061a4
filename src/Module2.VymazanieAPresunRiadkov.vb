' Edits a schedule grid whose last three rows are the fixed labels PAU, PX1 and PX2. One routine
' deletes the selected rows, and the other two move the selected rows up or down one place as a
' single block. Each routine leaves those three rows in place and then rewrites column 0 as
' two-digit numbers from 01, followed by the three labels. The grids are passed untyped, so their
' members are resolved at run time.
Partial Module Module2
    '********************************************************************************************** Tab Rozvrh

    Public Sub VymazanieRiadku(Rozvrh)
        Dim riadok As String
        If Rozvrh.selectedrows.count <> 0 Then
            ' Runs once per row selected at the start. Each pass removes the row of the first
            ' selected cell, and a pass whose cell is in PAU, PX1 or PX2 removes nothing.
            For i = 1 To Rozvrh.selectedrows.count
                If Rozvrh.SelectedCells.Item(0).RowIndex < Rozvrh.rows.count - 3 Then
                    Rozvrh.Rows.RemoveAt(Rozvrh.SelectedCells.Item(0).RowIndex)
                End If
            Next
        End If

        ' Index count-3 is numbered here too, but PAU then overwrites it. One-digit numbers get a
        ' leading zero: j = 4 gives "05" and j = 11 gives "12".
        For j = 0 To Rozvrh.rows.count - 3
            If Len(CStr(j + 1)) = 1 Then
                riadok = "0" & CStr(j + 1)
            Else
                riadok = j + 1
            End If
            Rozvrh.item(0, j).value = riadok
        Next
        Rozvrh.item(0, Rozvrh.rows.count - 3).value = "PAU"
        Rozvrh.item(0, Rozvrh.rows.count - 2).value = "PX1"
        Rozvrh.item(0, Rozvrh.rows.count - 1).value = "PX2"
    End Sub

    Public Sub PresuňHore(ByVal rozvrh)
        Dim i As Integer
        Dim riadok As String
        Dim pocet As Integer = rozvrh.selectedrows.count
        Dim x As Integer = 0
        Dim strana As Boolean = False
        Dim zamok As Integer = 0
        Application.DoEvents()
        Dim buffer(0 To pocet) As DataGridViewRow

        ' After this loop, i is the first selected row, or rows.count when no row is selected.
        For i = 0 To rozvrh.rows.count - 1
            If rozvrh.rows(i).Selected Then Exit For
        Next
        x = i
        ' When x is 0 the block already starts at the top, so nothing moves.
        If x <> 0 Then
            If rozvrh.rows(rozvrh.rows.count - 1).selected Or rozvrh.rows(rozvrh.rows.count - 2).selected Or rozvrh.rows(rozvrh.rows.count - 3).selected Then
                Form1.Tstatus1.Text = "Riadky PAU, PX1 a PX2 nie je možné presúvať."

            Else
                ' The selected rows, adjacent or not, are taken in order and put back as one block
                ' starting at x - 1.
                For i = x To rozvrh.rows.count - 4
                    If rozvrh.rows(i).Selected Then buffer(zamok) = rozvrh.rows(i) : zamok += 1
                Next
                For i = pocet - 1 To 0 Step -1
                    rozvrh.Rows.RemoveAt(buffer(i).Index)
                Next

                ' Inserting last-first at one index keeps the original order. With rows 3 and 5
                ' selected, x = 3: both are reinserted at 2, so they sit at 2 and 3 and the old
                ' row 2 moves down to 4.
                For i = pocet - 1 To 0 Step -1
                    rozvrh.rows.insert(x - 1, buffer(i))
                Next
                For i = 1 To pocet
                    rozvrh.rows(x - 2 + i).selected = True
                Next
                If rozvrh.rows(rozvrh.rows.count - 2).selected Then rozvrh.FirstDisplayedScrollingRowIndex = rozvrh.rows.count - 7
                ' Scrolls up one row so the block's new first row stays in view.
                If rozvrh.FirstDisplayedScrollingRowIndex = x Then rozvrh.FirstDisplayedScrollingRowIndex = x - 1
            End If
        End If

        ' Runs even when nothing moved.
        For j = 0 To rozvrh.rows.count - 3
            If Len(CStr(j + 1)) = 1 Then
                riadok = "0" & CStr(j + 1)
            Else
                riadok = j + 1
            End If

            rozvrh.item(0, j).value = riadok
        Next
        rozvrh.item(0, rozvrh.rows.count - 3).value = "PAU"
        rozvrh.item(0, rozvrh.rows.count - 2).value = "PX1"
        rozvrh.item(0, rozvrh.rows.count - 1).value = "PX2"
        rozvrh.currentcell.selected = False
    End Sub

    ''' <summary>
    ''' Mirror of PresuňHore: moves the selected block one row down, never below the row above PAU.
    ''' </summary>
    Public Sub presuňDolu(ByVal rozvrh)
        Dim i As Integer
        Dim riadok As String
        Dim pocet As Integer = rozvrh.selectedrows.count
        Dim x As Integer = 0
        Dim zamok As Integer = 0
        Application.DoEvents()
        Dim buffer(0 To pocet) As DataGridViewRow

        ' The selected rows, adjacent or not, are taken in order. They go back as one block that
        ' ends one row below the last of them, so x is where that block starts now.
        For i = 0 To rozvrh.rows.count - 1
            If rozvrh.rows(i).Selected Then buffer(zamok) = rozvrh.rows(i) : zamok += 1
        Next
        If pocet <> 0 Then
            ' With rows 3 and 5 selected, pocet = 2 and x = 5 - 2 + 1 = 4.
            x = buffer(pocet - 1).Index - pocet + 1
            If rozvrh.rows(rozvrh.rows.count - 1).selected Or rozvrh.rows(rozvrh.rows.count - 2).selected Or rozvrh.rows(rozvrh.rows.count - 3).selected Then
                Form1.Tstatus1.Text = "Riadky PAU, PX1 a PX2 nie je možné presúvať."

            ElseIf x + pocet < rozvrh.rows.count - 3 Then
                ' The block's last row must stay above PAU; at the lower end nothing moves.
                For i = pocet - 1 To 0 Step -1
                    rozvrh.Rows.RemoveAt(buffer(i).Index)
                Next

                For i = pocet - 1 To 0 Step -1
                    ' Continuing that example with ten rows, PAU is at 7 and 4 + 2 < 7, so the
                    ' block lands at 5 and 6 in its old order.
                    rozvrh.rows.insert(x + 1, buffer(i))
                Next
                ' Selects the block again at its new place, rows x+1 to x+pocet.
                For i = 1 To pocet
                    rozvrh.rows(x + i).selected = True
                Next
            End If
        End If

        For j = 0 To rozvrh.rows.count - 3
            If Len(CStr(j + 1)) = 1 Then
                riadok = "0" & CStr(j + 1)
            Else
                riadok = j + 1
            End If

            rozvrh.item(0, j).value = riadok
        Next
        rozvrh.item(0, rozvrh.rows.count - 3).value = "PAU"
        rozvrh.item(0, rozvrh.rows.count - 2).value = "PX1"
        rozvrh.item(0, rozvrh.rows.count - 1).value = "PX2"
        rozvrh.currentcell.selected = False
    End Sub

End Module
