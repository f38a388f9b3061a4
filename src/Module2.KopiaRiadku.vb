' Duplicates the one selected row of a schedule grid, passed in late-bound, by inserting a copy
' directly above it and then renumbering the first column. The grid is treated as ending in three
' fixed rows labelled PAU, PX1 and PX2, which are relabelled after each copy.
Partial Module Module2

    Sub KópiaRiadku(ByVal rozvrh)
        Dim p As Integer = rozvrh.SelectedRows.Count()
        ' Since only one row may be copied, the grid can hold at most 101 rows beforehand: 101 + 1
        ' passes, while 102 + 1 is refused.
        If rozvrh.rows.count + p > 102 Then
            MsgBox("Max 102 riadkov v rozvrhu. Riadky neboli pridané")
            Exit Sub
        End If
        If p = 0 Then Exit Sub

        If p > 1 Then
            MsgBox("Kopírovať je možné max 1 riadok!")
            Exit Sub
        End If

        ' With p fixed at 1, this only requires the selected row to lie before the last three
        ' rows; otherwise nothing is copied, but the grid is still renumbered.
        If rozvrh.SelectedCells.Item(0).RowIndex - (rozvrh.selectedrows.count - 1) < rozvrh.rows.count - 3 Then

            If p = 0 Then
                rozvrh.rows.insert(rozvrh.SelectedCells.Item(0).RowIndex, 1)
                rozvrh.item(1, rozvrh.SelectedCells.Item(0).RowIndex - 1).value = rozvrh.item(1, rozvrh.SelectedCells.Item(0).RowIndex).value
                rozvrh.item(2, rozvrh.SelectedCells.Item(0).RowIndex - 1).value = rozvrh.item(2, rozvrh.SelectedCells.Item(0).RowIndex).value
                rozvrh.item(3, rozvrh.SelectedCells.Item(0).RowIndex - 1).value = rozvrh.item(3, rozvrh.SelectedCells.Item(0).RowIndex).value
                rozvrh.item(4, rozvrh.SelectedCells.Item(0).RowIndex - 1).value = rozvrh.item(4, rozvrh.SelectedCells.Item(0).RowIndex).value
                rozvrh.item(5, rozvrh.SelectedCells.Item(0).RowIndex - 1).value = rozvrh.item(5, rozvrh.SelectedCells.Item(0).RowIndex).value
                rozvrh.item(6, rozvrh.SelectedCells.Item(0).RowIndex - 1).value = rozvrh.item(6, rozvrh.SelectedCells.Item(0).RowIndex).value
            Else
                ' The blank row goes in at the selected index, so the original is then read at
                ' RowIndex and written to RowIndex - 1; columns 1 to 6 are copied, and column 0 is
                ' left for renumbering.
                rozvrh.rows.insert(rozvrh.SelectedCells.Item(0).RowIndex - (rozvrh.selectedrows.count - 1), p)
                rozvrh.item(1, rozvrh.SelectedCells.Item(0).RowIndex - 1).value = rozvrh.item(1, rozvrh.SelectedCells.Item(0).RowIndex).value
                rozvrh.item(2, rozvrh.SelectedCells.Item(0).RowIndex - 1).value = rozvrh.item(2, rozvrh.SelectedCells.Item(0).RowIndex).value
                rozvrh.item(3, rozvrh.SelectedCells.Item(0).RowIndex - 1).value = rozvrh.item(3, rozvrh.SelectedCells.Item(0).RowIndex).value
                rozvrh.item(4, rozvrh.SelectedCells.Item(0).RowIndex - 1).value = rozvrh.item(4, rozvrh.SelectedCells.Item(0).RowIndex).value
                rozvrh.item(5, rozvrh.SelectedCells.Item(0).RowIndex - 1).value = rozvrh.item(5, rozvrh.SelectedCells.Item(0).RowIndex).value
                rozvrh.item(6, rozvrh.SelectedCells.Item(0).RowIndex - 1).value = rozvrh.item(6, rozvrh.SelectedCells.Item(0).RowIndex).value

            End If

        End If

        Dim pomocn As String
        Dim i

        ' One-digit numbers are padded, so row 0 gets "01" and row 9 gets "10". With 10 rows, rows
        ' 0 to 6 become "01" to "07", and row 7 is then overwritten with PAU.
        For i = 0 To rozvrh.rows.count - 3
            If Len(CStr(i + 1)) = 1 Then
                pomocn = "0" + CStr(i + 1)
            Else : pomocn = i + 1
            End If
            rozvrh.item(0, i).value = pomocn
        Next
        rozvrh.item(0, rozvrh.rows.count - 3).value = "PAU"
        rozvrh.item(0, rozvrh.rows.count - 2).value = "PX1"
        rozvrh.item(0, rozvrh.rows.count - 1).value = "PX2"
    End Sub

End Module
