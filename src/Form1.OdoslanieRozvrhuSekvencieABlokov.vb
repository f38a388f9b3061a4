' Validates the schedule grid for the selected tab, the block grid and the sequence grid, then
' starts a background send when all three pass. It picks the schedule grid and názovAktRozvrhu
' from the selected tab and resets every cell's tag and style. It then runs three check functions
' whose results are combined into a bit-flag status. Only a status of 0 copies the schedule rows
' into PrvýRozvrh, calls NaplnenieBlokovASekv, disables the load, send and settings controls and
' hands názovAktRozvrhu to bwOdoslať. Any other status leaves the data unsent and reports which
' grids failed.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub AktuálnyRozvrhSekvencieABlokyToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AktuálnyRozvrhSekvencieABlokyToolStripMenuItem1.Click
        Dim cesta(1) As Byte
        ' Pending edits are committed first, so the checks and the copy below read the typed
        ' values rather than the cell's earlier contents.
        If dgBloky.CurrentCell.IsInEditMode = True Then dgBloky.EndEdit()
        If dgSekv.CurrentCell.IsInEditMode = True Then dgSekv.EndEdit()
        dgBloky.CurrentCell.Selected = False
        dgSekv.CurrentCell.Selected = False

        'vymazanie selected a nastavenie prázdnych tagov
        Dim dg As Object
        ' Only the four schedule tabs are accepted; any other tab shows an error and exits before
        ' any grid is touched or the progress bar is shown.
        Select Case Tab.SelectedTab.Name
            Case "tpR1"
                názovAktRozvrhu = "Rozvrh 1sekv"
                dg = dgR1
            Case "tpR2"
                názovAktRozvrhu = "Rozvrh 2sekv"
                dg = dgR2
            Case "tpR3"
                názovAktRozvrhu = "Rozvrh 3sekv"
                dg = dgR3
            Case "tpR4"
                názovAktRozvrhu = "Rozvrh 4sekv"
                dg = dgR4
            Case Else
                MsgBox("Nastala nečakaná chyba: bwOdoslať_DoWork")
                Exit Sub
        End Select

        ' An empty schedule stops here, before the progress bar appears or any cell is reset.
        If dg.rows.count = 0 Then
            'kontrola prázdneého rozvrhu
            MsgBox("Aktuálny rozvrh neobsahuje žiadne data a preto nebude odoslaný.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Rozvrh je prázdny.")
            Exit Sub
        Else

            tsProgressBar.Visible = True
            tsProgressBar.Maximum = 102

            If dg.CurrentCell.IsInEditMode = True Then
                dg.EndEdit()
            End If

            dg.currentcell.selected = False

            ' One style object is assigned to every cell below, so each cell gets black text on
            ' white and its tag is emptied, wiping whatever a previous run left on it.
            Dim prázdna As New DataGridViewCellStyle
            prázdna.ForeColor = Color.Black
            prázdna.BackColor = Color.White

            ' Columns 0 to 6 are visited in every row, so the schedule grid must have at least
            ' seven columns.
            For r As Object = 0 To dg.rows.count - 1
                For s As Integer = 0 To 6
                    dg.item(s, r).tag = ""
                    dg.item(s, r).style = prázdna
                Next
            Next

            ' Fixed bounds: the block grid must have at least 9 rows and 5 columns, or Item
            ' throws.
            For r As Integer = 0 To 8
                For s As Integer = 0 To 4
                    dgBloky.Item(s, r).Tag = ""
                    dgBloky.Item(s, r).Style = prázdna
                Next
            Next

            ' Fixed bounds again: the sequence grid must have at least 4 rows and 4 columns.
            For r As Integer = 0 To 3
                For s As Integer = 0 To 3
                    dgSekv.Item(s, r).Tag = ""
                    dgSekv.Item(s, r).Style = prázdna
                Next
            Next

            Dim stav As Integer
            '0 ok
            '1 chyba v rozvrhu
            '2 chyba v blokoch
            '3 chyba v sekvenciach
            stav = 0

            ' Each check that returns True adds its own bit: schedule 1, blocks 2, sequences 4.
            ' For example, schedule and sequence errors give 1 + 4 = 5, which selects Case 5. All
            ' three checks always run, so each grid is checked even when an earlier one failed.
            If KontrolaRozvrhu(dg) = True Then stav += 1
            If KontrolaBlokov() = True Then stav += 2
            If kontrolaSekvencií() = True Then stav += 4

            Select Case stav
                Case 0
                    ' Each row's seven cell values are passed to vytvoriťRiadok in column order 0
                    ' to 6.
                    For r As Object = 0 To dg.Rows.Count - 1
                        PrvýRozvrh.vytvoriťRiadok(dg.Item(0, r).Value, dg.Item(1, r).Value, dg.Item(2, r).Value, dg.Item(3, r).Value, dg.Item(4, r).Value, dg.Item(5, r).Value, dg.Item(6, r).Value)
                    Next

                    NaplnenieBlokovASekv()

                    ' The schedule rows have already been copied at this point, so later edits to
                    ' the grids cannot reach the send that starts below.
                    Label64.Text = "Dodatočné zmeny prevedené v rozvrhoch, blokoch a sekvenciách už nebudú odoslané!"
                    zobrazenieOdoslať(False)
                    zobrazenieNačítať(False)
                    NačítaťSToolStripMenuItem.Enabled = False
                    NastaveniaToolStripMenuItem.Enabled = False
                    Button9.Enabled = False

                    'posun na odoslanie
                    bwOdoslať.RunWorkerAsync(názovAktRozvrhu)

                ' The failure cases differ only in the Label64 message. Each one calls the two
                ' display routines with True, re-enables the load menu item, hides the progress
                ' bar and sets a failure status. None of them re-enables
                ' NastaveniaToolStripMenuItem or Button9.
                Case 1
                    Label64.Text = "V rozvrhu sa nachádzajú chyby."
                    zobrazenieOdoslať(True)
                    zobrazenieNačítať(True)
                    NačítaťSToolStripMenuItem.Enabled = True
                    tsProgressBar.Visible = False
                    Tstatus1.Text = "Odoslanie neúspešné."
                Case 2
                    Label64.Text = "V nastaveniach blokov sa nachádzajú chyby."
                    zobrazenieOdoslať(True)
                    zobrazenieNačítať(True)
                    NačítaťSToolStripMenuItem.Enabled = True
                    tsProgressBar.Visible = False
                    Tstatus1.Text = "Odoslanie neúspešné."
                Case 3
                    Label64.Text = "V rozvrhu a nastaveniach blokov sa nachádzajú chyby."
                    zobrazenieOdoslať(True)
                    zobrazenieNačítať(True)
                    NačítaťSToolStripMenuItem.Enabled = True
                    tsProgressBar.Visible = False
                    Tstatus1.Text = "Odoslanie neúspešné."
                Case 4
                    Label64.Text = "V nastaveniach sekvencií sa nachádzajú chyby."
                    zobrazenieOdoslať(True)
                    zobrazenieNačítať(True)
                    NačítaťSToolStripMenuItem.Enabled = True
                    tsProgressBar.Visible = False
                    Tstatus1.Text = "Odoslanie neúspešné."
                Case 5
                    Label64.Text = "V rozvrhu a nastaveniach sekvencií sa nachádzajú chyby."
                    zobrazenieOdoslať(True)
                    zobrazenieNačítať(True)
                    NačítaťSToolStripMenuItem.Enabled = True
                    tsProgressBar.Visible = False
                    Tstatus1.Text = "Odoslanie neúspešné."
                Case 6
                    Label64.Text = "V nastaveniach blokov i sekvencií sa nachádzajú chyby."
                    zobrazenieOdoslať(True)
                    zobrazenieNačítať(True)
                    NačítaťSToolStripMenuItem.Enabled = True
                    tsProgressBar.Visible = False
                    Tstatus1.Text = "Odoslanie neúspešné."
                ' 7 is the highest possible status, with all three bits set, so the cases from 0
                ' to 7 cover every outcome of the checks.
                Case 7
                    Label64.Text = "V rozvrhu, nastaveniach blokov i sekvencií sa nachádzajú chyby."
                    zobrazenieOdoslať(True)
                    zobrazenieNačítať(True)
                    NačítaťSToolStripMenuItem.Enabled = True
                    tsProgressBar.Visible = False
                    Tstatus1.Text = "Odoslanie neúspešné."
            End Select
        End If

    End Sub
End Class
