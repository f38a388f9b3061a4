' Two menu handlers check grid contents before handing a send job to the background worker
' bwOdoslať. Each one commits any pending cell edit, clears the cell selection, and resets the Tag
' and style of every cell it checks to black on white, so no marking from an earlier run remains.
' It then runs check functions and adds their results into an error code. A code of zero disables
' the send, load and settings controls and starts bwOdoslať.RunWorkerAsync with a name string. Any
' other code shows a message naming the faulty areas, hides the progress bar and enables the
' controls again.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sends the block and sequence settings under the name "BlokyASekvencie". Both dgBloky and
    ''' dgSekv must have a current cell, because it is read here without a null check.
    ''' </summary>
    Private Sub SekvencieToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SekvencieToolStripMenuItem1.Click

        ' EndEdit commits a value still being typed, so the checks below see it rather than the
        ' old cell value.
        If dgBloky.CurrentCell.IsInEditMode Then
            dgBloky.EndEdit()
        End If
        If dgSekv.CurrentCell.IsInEditMode Then
            dgSekv.EndEdit()
        End If
        dgBloky.CurrentCell.Selected = False
        dgSekv.CurrentCell.Selected = False

        ' The bar stays visible only if validation passes and the worker starts; every error
        ' branch hides it again.
        tsProgressBar.Visible = True
        tsProgressBar.Maximum = 102
        ' One style object is shared by every reset cell, and the Tag is cleared alongside it.
        Dim Styl As New DataGridViewCellStyle
        Styl.ForeColor = Color.Black
        Styl.BackColor = Color.White
        ' Item takes (column, row), so this covers 5 columns by 9 rows of dgBloky; the next loop
        ' covers 4 by 4 of dgSekv.
        For j = 0 To 8
            For i = 0 To 4
                dgBloky.Item(i, j).Tag = ""
                dgBloky.Item(i, j).Style = Styl
            Next
        Next
        For i = 0 To 3
            For j = 0 To 3
                dgSekv.Item(j, i).Tag = ""
                dgSekv.Item(j, i).Style = Styl
            Next
        Next

        ' The code uses bit weights: 1 for the schedule, 2 for blocks and 4 for sequences. Here
        ' only 2 and 4 can be added, so only 0, 2, 4 and 6 occur. For example, failing both checks
        ' gives 2 + 4 = 6, which selects the message about blocks and sequences.
        Dim JeVChybe As Integer = 0
        If KontrolaBlokov() Then
            JeVChybe = JeVChybe + 2
        End If
        If kontrolaSekvencií() Then
            JeVChybe = JeVChybe + 4
        End If

        Select Case JeVChybe
            Case 0
                ' The blocks and sequences are filled in before the worker starts, and the
                ' controls are locked. Label64 warns that edits made after this point are not part
                ' of the send.
                NaplnenieBlokovASekv()
                Label64.Text = "Dodatočné zmeny prevedené v blokoch a sekvenciách už nebudú odoslané!"
                zobrazenieOdoslať(False)
                zobrazenieNačítať(False)
                NačítaťSToolStripMenuItem.Enabled = False
                NastaveniaToolStripMenuItem.Enabled = False
                Button9.Enabled = False
                názovAktRozvrhu = "BlokyASekvencie"
                ' RunWorkerAsync throws InvalidOperationException if bwOdoslať is still busy from
                ' an earlier start.
                bwOdoslať.RunWorkerAsync(názovAktRozvrhu)
            ' The error branches differ only in the Label64 text; all of them enable loading again
            ' and report the failed send.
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
            Case 7
                Label64.Text = "V rozvrhu, nastaveniach blokov i sekvencií sa nachádzajú chyby."
                zobrazenieOdoslať(True)
                zobrazenieNačítať(True)
                NačítaťSToolStripMenuItem.Enabled = True
                tsProgressBar.Visible = False
                Tstatus1.Text = "Odoslanie neúspešné."
        End Select

    End Sub

    ''' <summary>
    ''' Sends the schedule on the selected tab, after copying its rows into PrvýRozvrh.
    ''' </summary>
    Private Sub AktuálnyRozvrhToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AktuálnyRozvrhToolStripMenuItem.Click

        ' aktuálnyDg is declared as Object, so the calls on it below, such as rows.count and
        ' currentcell, are resolved only at run time.
        Dim aktuálnyDg As Object
        ' Each tab name picks both the grid and the name passed to the worker. Any other tab shows
        ' a message and returns before the progress bar is touched.
        Select Case Tab.SelectedTab.Name
            Case "tpR1"
                názovAktRozvrhu = "Rozvrh 1"
                aktuálnyDg = dgR1
            Case "tpR2"
                názovAktRozvrhu = "Rozvrh 2"
                aktuálnyDg = dgR2
            Case "tpR3"
                názovAktRozvrhu = "Rozvrh 3"
                aktuálnyDg = dgR3
            Case "tpR4"
                názovAktRozvrhu = "Rozvrh 4"
                aktuálnyDg = dgR4
            Case Else
                MsgBox("Nastala nečakaná chyba: bwOdoslať_DoWork")
                Exit Sub
        End Select

        ' An empty grid returns early with an information box, so nothing is reset or checked.
        If aktuálnyDg.rows.count = 0 Then
            MsgBox("Aktuálny rozvrh neobsahuje žiadne data a preto nebude odoslaný.", MsgBoxStyle.Information, "Rozvrh je prázdny.")
            Exit Sub
        End If

        tsProgressBar.Visible = True
        tsProgressBar.Maximum = 102
        If aktuálnyDg.CurrentCell.IsInEditMode Then
            aktuálnyDg.EndEdit()
        End If
        aktuálnyDg.currentcell.selected = False
        Dim Styl As New DataGridViewCellStyle
        Styl.ForeColor = Color.Black
        Styl.BackColor = Color.White
        ' Every row is reset across seven columns, which matches the seven values copied per row
        ' below.
        For j = 0 To aktuálnyDg.rows.count - 1
            For i = 0 To 6
                aktuálnyDg.item(i, j).tag = "" : aktuálnyDg.item(i, j).style = Styl
            Next
        Next

        ' The block and sequence grids are reset only when TypÚstredne is "D201", even though only
        ' KontrolaRozvrhu runs in this handler.
        If TypÚstredne = "D201" Then
            For j = 0 To 8
                For i = 0 To 4
                    dgBloky(i, j).Tag = ""
                    dgBloky(i, j).Style = Styl
                Next
            Next
            For j = 0 To 3
                For i = 0 To 3
                    dgSekv(i, j).Tag = ""
                    dgSekv(i, j).Style = Styl
                Next
            Next
        End If

        ' Only weight 1 is added here, so JeVChybe is 0 or 1 and cases 2 to 7 are never reached
        ' from this handler.
        Dim JeVChybe As Integer = 0
        If KontrolaRozvrhu(aktuálnyDg) Then
            JeVChybe = JeVChybe + 1
        End If

        Select Case JeVChybe
            Case 0
                ' Columns 0 to 6 of each row are passed in order to PrvýRozvrh.vytvoriťRiadok.
                ' This happens before the worker starts, which receives only the schedule name,
                ' such as "Rozvrh 3".
                For i = 0 To aktuálnyDg.Rows.Count - 1
                    PrvýRozvrh.vytvoriťRiadok(aktuálnyDg.Item(0, i).Value, aktuálnyDg.Item(1, i).Value, aktuálnyDg.Item(2, i).Value, aktuálnyDg.Item(3, i).Value, aktuálnyDg.Item(4, i).Value, aktuálnyDg.Item(5, i).Value, aktuálnyDg.Item(6, i).Value)
                Next

                Label64.Text = "Dodatočné zmeny prevedené v rozvrhoch, blokoch a sekvenciách už nebudú odoslané!"
                zobrazenieOdoslať(False)
                zobrazenieNačítať(False)
                NačítaťSToolStripMenuItem.Enabled = False
                NastaveniaToolStripMenuItem.Enabled = False
                Button9.Enabled = False
                bwOdoslať.RunWorkerAsync(názovAktRozvrhu)
            Case 1
                zobrazenieOdoslať(True)
                zobrazenieNačítať(True)
                Label64.Text = "V rozvrhu sa nachádzajú chyby."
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
            Case 7
                Label64.Text = "V rozvrhu, nastaveniach blokov i sekvencií sa nachádzajú chyby."
                zobrazenieOdoslať(True)
                zobrazenieNačítať(True)
                NačítaťSToolStripMenuItem.Enabled = True
                tsProgressBar.Visible = False
                Tstatus1.Text = "Odoslanie neúspešné."
        End Select

        ' This runs after every outcome, both the successful start and each error branch, with the
        ' same grid.
        PovolenieTlačidielNástrojovRozvrhu(aktuálnyDg)
    End Sub

End Class
