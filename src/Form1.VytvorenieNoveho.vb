' Rebuilds the grid on the selected tab page as a fresh seven-row template when the menu command
' is clicked. It then calls VyčistenieBlokov and vyčistiťsekvencie, enables both save menu items,
' and marks the status as new and unsaved. The selected tab's Name decides which of the four grids
' is rebuilt. Any other tab leaves the grids alone but still runs the shared steps after the
' Select.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub VytvoriťNovýToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles VytvoriťNovýToolStripMenuItem.Click
        Dim ir As Integer = 0
        ' If no tab is selected, SelectedTab is Nothing and reading Name throws a
        ' NullReferenceException.
        Dim meno As String = Tab.SelectedTab.Name
        Select Case meno

            ' Every case uses one layout: clear the grid, add seven rows, and put labels in column
            ' 0. Row 4 gets a blank column 1 and dashes in column 6. Rows 4 to 6 get fixed text in
            ' columns 2 and 3, "00" in column 4 and False in column 5.
            Case "tpR1"
                dgR1.Rows.Clear()
                ' Rows must exist before the indexed writes below, because grid(column, row) on a
                ' missing row throws. The loop runs 1 to 7 and creates rows 0 to 6.
                For ir = 1 To 7
                    dgR1.Rows.Add()
                Next
                dgR1(0, 0).Value = "01"
                dgR1(0, 1).Value = "02"
                dgR1(0, 2).Value = "03"
                dgR1(0, 3).Value = "04"
                dgR1(0, 4).Value = "PAU"
                dgR1(0, 5).Value = "PX1"
                dgR1(0, 6).Value = "PX2"
                dgR1(1, 4).Value = ""
                dgR1(6, 4).Value = "-------"
                ' Rows 0 to 3 keep only their column 0 labels; only rows 4 to 6 are filled
                ' further.
                For ir = 4 To 6
                    dgR1(2, ir).Value = "R1  (relé 1)"
                    dgR1(3, ir).Value = "zapni (sec)"
                    dgR1(4, ir).Value = "00"
                    dgR1(5, ir).Value = False
                Next


            ' This repeats the tpR1 template for dgR2, so any layout change has to be made in all
            ' four cases.
            Case "tpR2"
                dgR2.Rows.Clear()
                For ir = 1 To 7
                    dgR2.Rows.Add()
                Next
                dgR2(0, 0).Value = "01"
                dgR2(0, 1).Value = "02"
                dgR2(0, 2).Value = "03"
                dgR2(0, 3).Value = "04"
                dgR2(0, 4).Value = "PAU"
                dgR2(0, 5).Value = "PX1"
                dgR2(0, 6).Value = "PX2"
                dgR2(1, 4).Value = ""
                dgR2(6, 4).Value = "-------"
                For ir = 4 To 6
                    dgR2(2, ir).Value = "R1  (relé 1)"
                    dgR2(3, ir).Value = "zapni (sec)"
                    dgR2(4, ir).Value = "00"
                    dgR2(5, ir).Value = False
                Next

            Case "tpR3"
                dgR3.Rows.Clear()
                For ir = 1 To 7
                    dgR3.Rows.Add()
                Next
                dgR3(0, 0).Value = "01"
                dgR3(0, 1).Value = "02"
                dgR3(0, 2).Value = "03"
                dgR3(0, 3).Value = "04"
                dgR3(0, 4).Value = "PAU"
                dgR3(0, 5).Value = "PX1"
                dgR3(0, 6).Value = "PX2"
                dgR3(1, 4).Value = ""
                dgR3(6, 4).Value = "-------"
                For ir = 4 To 6
                    dgR3(2, ir).Value = "R1  (relé 1)"
                    dgR3(3, ir).Value = "zapni (sec)"
                    dgR3(4, ir).Value = "00"
                    dgR3(5, ir).Value = False
                Next


            Case "tpR4"
                dgR4.Rows.Clear()
                For ir = 1 To 7
                    dgR4.Rows.Add()
                Next
                dgR4(0, 0).Value = "01"
                dgR4(0, 1).Value = "02"
                dgR4(0, 2).Value = "03"
                dgR4(0, 3).Value = "04"
                dgR4(0, 4).Value = "PAU"
                dgR4(0, 5).Value = "PX1"
                dgR4(0, 6).Value = "PX2"
                dgR4(1, 4).Value = ""
                dgR4(6, 4).Value = "-------"
                For ir = 4 To 6
                    dgR4(2, ir).Value = "R1  (relé 1)"
                    dgR4(3, ir).Value = "zapni (sec)"
                    dgR4(4, ir).Value = "00"
                    dgR4(5, ir).Value = False
                Next

        End Select

        VyčistenieBlokov()
        vyčistiťsekvencie()
        UložiťiniSúborToolStripMenuItem.Enabled = True
        UložiťiniSúborToolStripMenuItem1.Enabled = True

        ' CompareMethod.Text makes the search case-insensitive. A nonzero InStr result means the
        ' status text contains the word, and only then is zobrazenieOdoslať(True) called.
        If InStr(LCase(TSstatus.Text), "pripojené", CompareMethod.Text) <> 0 Then
            zobrazenieOdoslať(True)
        End If

        ' The same text goes to the Tstatus1 label and to Module1.Status.
        Tstatus1.Text = "Nový - neuložený."
        Module1.Status = "Nový - neuložený."
    End Sub

End Class
