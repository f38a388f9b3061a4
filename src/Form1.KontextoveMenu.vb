' Handles context-menu actions for a form with four tabs (tpR1 to tpR4), each backed by its own
' grid (dgR1 to dgR4). The selected tab's Name decides which grid an action works on, and a tab
' with any other name matches no case. Creating a new setup resets the active grid to a fixed
' seven-row template. It then clears blocks and sequences, enables both save menu items and marks
' the form as new and unsaved in both the status label and the Status field.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

   ''' <summary>
   ''' Passes the active tab's grid to VymazanieRiadku, which does the removal. A tab that is not
   ''' one of the four names removes nothing.
   ''' </summary>
   Private Sub tsOdobraťRIadok_Click(sender As Object, e As EventArgs) Handles tsOdobraťRIadok.Click
      Select Case Tab.SelectedTab.Name
         Case "tpR1"
            VymazanieRiadku(dgR1)
         Case "tpR2"
            VymazanieRiadku(dgR2)
         Case "tpR3"
            VymazanieRiadku(dgR3)
         Case "tpR4"
            VymazanieRiadku(dgR4)
      End Select
   End Sub

   Private Sub NastaveniaCOMToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NastaveniaCOMToolStripMenuItem.Click
      Form2.ShowDialog()
   End Sub

   Private Sub PictureBox11_Click_1(sender As Object, e As EventArgs) Handles PictureBox11.Click
      Process.Start("www.vyrobca.example")
   End Sub

   Private Sub VytvoriťNovýToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles VytvoriťNovýToolStripMenuItem2.Click
      ' The counter is reused by both loops in each case.
      Dim i As Integer = 0
      Select Case Tab.SelectedTab.Name
         Case "tpR1"
            ' Clearing and then adding seven rows gives row indexes 0 to 6. The fixed cell writes
            ' below rely on these indexes, and a missing row would make the indexer throw.
            dgR1.Rows.Clear()
            For i = 1 To 7
               dgR1.Rows.Add()
            Next
            ' Column 0 labels the rows: 01 to 04 for indexes 0 to 3, then PAU, PX1 and PX2 for
            ' indexes 4 to 6.
            dgR1(0, 0).Value = "01"
            dgR1(0, 1).Value = "02"
            dgR1(0, 2).Value = "03"
            dgR1(0, 3).Value = "04"
            dgR1(0, 4).Value = "PAU"
            dgR1(0, 5).Value = "PX1"
            dgR1(0, 6).Value = "PX2"
            dgR1(1, 4).Value = ""
            dgR1(6, 4).Value = "-------"
            ' Only rows 4 to 6 get defaults in columns 2 to 5, and column 5 is set to False for
            ' the checkboxes. Rows 0 to 3 keep only their label.
            For i = 4 To 6
               dgR1(2, i).Value = "R1  (relé 1)"
               dgR1(3, i).Value = "zapni (sec)"
               dgR1(4, i).Value = "00"
               dgR1(5, i).Value = False 'checkboxy
            Next
         ' The remaining cases repeat the same template on their own grid, so a change to one
         ' layout must be made in all four.
         Case "tpR2"
            dgR2.Rows.Clear()
            For i = 1 To 7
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
            For i = 4 To 6
               dgR2(2, i).Value = "R1  (relé 1)"
               dgR2(3, i).Value = "zapni (sec)"
               dgR2(4, i).Value = "00"
               dgR2(5, i).Value = False 'checkboxy
            Next
         Case "tpR3"
            dgR3.Rows.Clear()
            For i = 1 To 7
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
            For i = 4 To 6
               dgR3(2, i).Value = "R1  (relé 1)"
               dgR3(3, i).Value = "zapni (sec)"
               dgR3(4, i).Value = "00"
               dgR3(5, i).Value = False 'checkboxy
            Next
         Case "tpR4"
            dgR4.Rows.Clear()
            For i = 1 To 7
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
            For i = 4 To 6
               dgR4(2, i).Value = "R1  (relé 1)"
               dgR4(3, i).Value = "zapni (sec)"
               dgR4(4, i).Value = "00"
               dgR4(5, i).Value = False 'checkboxy
            Next
      End Select


      ' These steps run after the Select, even when no tab name matched.
      VyčistenieBlokov()
      vyčistiťsekvencie()
      UložiťiniSúborToolStripMenuItem.Enabled = True
      UložiťiniSúborToolStripMenuItem1.Enabled = True
      ' The send controls are shown only if the status text contains "pripojené", because InStr
      ' returns 0 when the text is absent.
      If InStr(LCase(TSstatus.Text), "pripojené", CompareMethod.Text) <> 0 Then zobrazenieOdoslať(True)
      Tstatus1.Text = "Nový - neuložený."
      Status = "Nový - neuložený."
   End Sub

End Class
