' Manages rows of a DataGridView schedule whose last three rows are fixed and labelled PAU, PX1
' and PX2, with at most 102 rows in total. NastavenieKontextMenu1 turns Form1's add, copy, remove
' and clear menu items on or off from the current row count. PridanieRiadku inserts blank rows
' above the selection or above the fixed rows, then renumbers column 0. čistenieriadku empties the
' selected rows in place and gives each grid its own default values.
Partial Module Module2

    ''' <summary>
    ''' With 3 rows (only the fixed ones), add stays enabled but remove and copy are disabled. At
    ''' 102 rows, add and copy are disabled.
    ''' </summary>
    Public Sub NastavenieKontextMenu1(ByVal rozvrh)
        If rozvrh.Rows.Count > 0 Then
            Form1.VyčistiťToolStripMenuItem.Enabled = True
            Form1.ZmazaťToolStripMenuItem7.Enabled = True
            If rozvrh.Rows.Count < 102 Then
                Form1.tsPridaťRiadok.Enabled = True
                Form1.PridaťToolStripMenuItem4.Enabled = True
                Form1.VložiťKópiuRiadkuToolStripMenuItem.Enabled = True
                Form1.KopiaRIadkuToolStripMenuItem6.Enabled = True
            Else
                Form1.tsPridaťRiadok.Enabled = False
                Form1.PridaťToolStripMenuItem4.Enabled = False
                Form1.VložiťKópiuRiadkuToolStripMenuItem.Enabled = False
                Form1.KopiaRIadkuToolStripMenuItem6.Enabled = False
            End If
            ' Removal needs at least one ordinary row besides the three fixed ones.
            If rozvrh.Rows.Count > 3 Then
                Form1.tsOdobraťRIadok.Enabled = True
                Form1.VymazaťToolStripMenuItem5.Enabled = True
            Else
                Form1.tsOdobraťRIadok.Enabled = False
                Form1.VymazaťToolStripMenuItem5.Enabled = False
            End If
            ' This check runs after the 102 check and turns the copy items back off when only the
            ' fixed rows remain.
            If rozvrh.rows.count <= 3 Then
                Form1.VložiťKópiuRiadkuToolStripMenuItem.Enabled = False
                Form1.KopiaRIadkuToolStripMenuItem6.Enabled = False
            End If
        Else
            Form1.tsPridaťRiadok.Enabled = False
            Form1.PridaťToolStripMenuItem4.Enabled = False
            Form1.tsOdobraťRIadok.Enabled = False
            Form1.VymazaťToolStripMenuItem5.Enabled = False
            Form1.VložiťKópiuRiadkuToolStripMenuItem.Enabled = False
            Form1.KopiaRIadkuToolStripMenuItem6.Enabled = False
            Form1.VyčistiťToolStripMenuItem.Enabled = False
            Form1.ZmazaťToolStripMenuItem7.Enabled = False
        End If

    End Sub

    Sub PridanieRiadku(ByVal rozvrh)
        ' x is the number of selected whole rows. Inserting that many keeps the grid the same
        ' shape as the selection.
        Dim x As Integer = rozvrh.SelectedRows.Count
        Dim text_hod As String
        If x = 0 Then

            Exit Sub
        End If
        ' The limit counts the rows about to be added. For example, 100 rows plus 3 selected gives
        ' 103, so nothing is inserted.
        If rozvrh.rows.count + (x) > 102 Then
            MsgBox("Max 102 riadkov v rozvrhu. Riadky neboli pridané")
        Else
            ' The start of the selected block is the first selected cell's row minus (x-1). With
            ' 10 rows, cell row 6 and x=3, the start is 4, which is below 7, so 3 rows go in at 4.
            ' Otherwise rows go in just above PAU.
            If rozvrh.SelectedCells().Item(0).RowIndex() - (rozvrh.selectedrows.count - 1) < rozvrh.rows.count - 3 Then
                If x = 0 Then
                    rozvrh.rows.insert(rozvrh.SelectedCells.Item(0).RowIndex(), 1)
                Else
                    ' If the computed index is rejected, the rows are inserted at the selected
                    ' cell's own row instead.
                    Try
                        rozvrh.rows.insert((rozvrh.SelectedCells.Item(0).RowIndex()) - (rozvrh.selectedrows.count - 1), x)
                    Catch
                        rozvrh.rows.insert((rozvrh.SelectedCells.Item(0).RowIndex()), x)
                    End Try
                End If
            Else
                If x = 0 Then
                    rozvrh.rows.insert(rozvrh.rows.count - 3, 1)
                Else
                    rozvrh.rows.insert(rozvrh.rows.count - 3, x)
                End If
            End If
            ' The loop also reaches the PAU row. That row's number is overwritten at the end.
            For i = 0 To rozvrh.rows.count - 3
                ' One-digit numbers get a leading zero, so row 0 becomes "01" and row 11 becomes
                ' "12".
                If Len(CStr(i + 1)) = 1 Then
                    text_hod = "0" & CStr(i + 1)
                Else
                    text_hod = i + 1
                End If
                rozvrh.item(0, i).value = text_hod
                If rozvrh.item(6, i).value = "" Then

                    rozvrh.item(6, i).value = "-------"
                End If
            Next
            ' Insertion shifts rows, so the three fixed labels are rewritten on the last three
            ' rows.
            rozvrh.item(0, rozvrh.rows.count - 3).value = "PAU"
            rozvrh.item(0, rozvrh.rows.count - 2).value = "PX1"
            rozvrh.item(0, rozvrh.rows.count - 1).value = "PX2"

        End If
    End Sub

    ''' <summary>
    ''' Clears every row that holds a selected cell, keeping column 0 and the rows themselves: a
    ''' schedule row as PridanieRiadku leaves a new one (PAU, PX1, PX2 as Vytvoriť nový fills them),
    ''' a block row as VyčistenieBlokov and a sequence row as vyčistiťsekvencie.
    ''' </summary>
    Sub čistenieriadku(ByVal rozvrh)
        ' Several selected cells in one row add that row only once, so each row is cleared a
        ' single time.
        Dim riadky As New List(Of Integer)
        For Each bunka In rozvrh.SelectedCells
            If Not riadky.Contains(bunka.RowIndex) Then riadky.Add(bunka.RowIndex)
        Next
        For Each r In riadky
            ' The loop starts at column 1, so row labels and numbers in column 0 survive.
            For stl As Integer = 1 To rozvrh.ColumnCount - 1
                If rozvrh Is Form1.dgBloky Then
                    If stl < 4 Then rozvrh.item(stl, r).value = "" Else rozvrh.item(stl, r).value = "0"
                ElseIf rozvrh Is Form1.dgSekv Then
                    If stl < 3 Then rozvrh.item(stl, r).value = "--" Else rozvrh.item(stl, r).value = "0"
                Else
                    rozvrh.item(stl, r).value = Nothing
                End If
            Next
            ' A seven-column grid is treated as the schedule. Its fixed rows get default values
            ' back, and PAU also loses column 1.
            If rozvrh.ColumnCount = 7 Then
                Select Case rozvrh.item(0, r).value
                    Case "PAU", "PX1", "PX2"
                        rozvrh.item(2, r).value = "R1  (relé 1)"
                        rozvrh.item(3, r).value = "zapni (sec)"
                        rozvrh.item(4, r).value = "00"
                        rozvrh.item(5, r).value = False
                        If rozvrh.item(0, r).value = "PAU" Then rozvrh.item(1, r).value = "" : rozvrh.item(6, r).value = "-------"
                    Case Else
                        rozvrh.item(6, r).value = "-------"
                End Select
            End If
        Next
    End Sub

End Module
