' Validates and queues data for sending from context-menu commands. One path sends the schedule
' grid of the selected tab, and another sends the block and sequence grids. Both follow the same
' order: commit any pending cell edit, reset each cell's Tag and colours, run the checks, and add
' their results into poleNevhod (1 schedule, 2 blocks, 4 sequences). When the sum is 0 the data is
' copied out, most input controls are disabled, and bwOdoslať is started with a name saying what
' to send. Any other sum re-enables the controls and shows a message describing that combination
' of errors. The remaining handlers switch the exchange type, restart the form, reset held
' direction buttons and close the serial port on error.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Delegáty"
    Delegate Sub delTimer1Enable(ByVal zapnut As Boolean)                'delegát pre nastavenie Enable timera1
    Delegate Sub delReportProg(ByVal stav As Integer)                    'delegát pre report Progressbaru


    'Ďalšie delegáty
    Delegate Sub delVolanieDispl()
    Delegate Function delVratSekv(ByVal i As Integer) As String
#End Region

#Region "Stavovac riadok"


    ''' <summary>
    ''' Sends the schedule shown on the active tab. Nothing is sent if the grid is empty or the
    ''' schedule check reports errors.
    ''' </summary>
    Private Sub OdoslaťDoÚstredneToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OdoslaťDoÚstredneToolStripMenuItem.Click
        'procedúra zbiera data na zaslanie z počítača do rozvrhu
        Dim cislo(1) As Byte
        ' Declared As Object, so every member access on it is late bound and resolved at run time,
        ' which is why lower-case names like rows.count and item still work.
        Dim DatagridTabulky As Object


        Dim DataGridViewAkt As DataGridViewCellStyle      'Premenná pre farby buniek
        Dim i As Integer
        Dim poleNevhod As Integer, j, y


        ' Only the four schedule tabs map to a grid; any other tab shows a message and leaves
        ' without sending.
        Select Case Tab.SelectedTab.Name
            Case "tpR1"
                NázovAktRozvrhu = "Rozvrh 1"
                DatagridTabulky = dgR1
            Case "tpR2"
                NázovAktRozvrhu = "Rozvrh 2"
                DatagridTabulky = dgR2
            Case "tpR3"
                NázovAktRozvrhu = "Rozvrh 3"
                DatagridTabulky = dgR3
            Case "tpR4"
                NázovAktRozvrhu = "Rozvrh 4"
                DatagridTabulky = dgR4
            Case Else
                MsgBox("Nastala nečakaná chyba: bwOdoslať_DoWork")
                Exit Sub
        End Select

        'Dotaz o obsahu vybraného rozvrhu a v prípade, že je prázdny upozornenie
        If DatagridTabulky.rows.count = 0 Then
            ' The check above returns before the progress bar is shown, so an empty schedule
            ' changes nothing else on the form.
            MsgBox("Aktuálny rozvrh neobsahuje žiadne data a preto nebude odoslaný.", MsgBoxStyle.Information, _
                   "Rozvrh je prázdny.")
            Exit Sub
        End If

        tsProgressBar.Visible = True            'Zobrazenie Progressbaru
        tsProgressBar.Maximum = 102  'Konfigurovanie progressbaru


        ' A cell still in edit mode holds its new text only in the editor, so EndEdit commits it
        ' before the values are checked and copied.
        If DatagridTabulky.CurrentCell.IsInEditMode Then
            DatagridTabulky.EndEdit()
        End If
        ' Deselecting the current cell lets it show its own style colours instead of the selection
        ' colours.
        DatagridTabulky.currentcell.selected = False

        ' One style object is shared by every cell reset below, giving black text on white.
        DataGridViewAkt = New DataGridViewCellStyle()
        DataGridViewAkt.ForeColor = System.Drawing.Color.Black
        DataGridViewAkt.BackColor = System.Drawing.Color.White

        'Nastavenie pozadia buniek a vymazanie pomocného reťazca "tag"
        For j = 0 To DatagridTabulky.rows.count - 1 'indexovanie skutočne obsadených riadkov v dtg
            ' Only the first seven columns are touched, the same seven whose values are copied
            ' into the schedule later. This clears whatever Tag and colour an earlier check left
            ' on them.
            For i = 0 To 6
                DatagridTabulky.item(i, j).tag = "" 'Výmazanie pomocného reťazca
                DatagridTabulky.item(i, j).style = DataGridViewAkt 'vymazanie farby pozadia buniek
            Next
        Next

        'Kontrola aktuálneho rozvrhu
        poleNevhod = 0
        ' A True result means the schedule has errors, which sets bit 1. In this handler no other
        ' bit is added, so the sum is either 0 or 1.
        If KontrolaRozvrhu(DatagridTabulky) Then
            poleNevhod = poleNevhod + 1
        End If

        ' The case number is a sum of error bits, for example 5 = 1 + 4 means schedule and
        ' sequence errors together.
        Select Case poleNevhod
            Case 0 'V rozvrhu sa nenachádzajú žiadne chyby. Preto je možné ho odoslať.
                For y = 0 To DatagridTabulky.Rows.Count - 1
                    ' Each grid row becomes one row in PrvýRozvrh, passed as its seven cell values
                    ' in column order 0 to 6, before the background send begins.
                    PrvýRozvrh.vytvoriťRiadok(DatagridTabulky.Item(0, y).Value, DatagridTabulky.Item(1, y).Value, DatagridTabulky.Item(2, y).Value, _
                                       DatagridTabulky.Item(3, y).Value, DatagridTabulky.Item(4, y).Value, DatagridTabulky.Item(5, y).Value, _
                                       DatagridTabulky.Item(6, y).Value)       'Vytvorenie prideľovacieho riadku v rozvrhu
                Next

                'Upozornenie na odoslanie
                Label64.Text = "Dodatočné zmeny prevedené v rozvrhoch, blokoch a sekvenciách už nebudú odoslané!"
                ' Send, load, settings and Button9 stay disabled once sending starts, which is
                ' what the label warns about: later edits are not sent.
                zobrazenieOdoslať(False)
                zobrazenieNačítať(False)
                NačítaťSToolStripMenuItem.Enabled = False
                NastaveniaToolStripMenuItem.Enabled = False
                Button9.Enabled = False
                ' The schedule name reaches the worker as its DoWork argument. Calling
                ' RunWorkerAsync while the worker is still busy throws InvalidOperationException.
                bwOdoslať.RunWorkerAsync(NázovAktRozvrhu) 'odoslanie dat z rozvrhu na pozadí

            ' Every error branch hides the progress bar and re-enables send, load and
            ' NačítaťSToolStripMenuItem. NastaveniaToolStripMenuItem and Button9 are left as they
            ' were.
            Case 1 'Sú chyby v rozvrhu, ale bloky aj sekvencie nie sú narušené
                Label64.Text = "V rozvrhu sa nachádzajú chyby."
                zobrazenieOdoslať(True)
                zobrazenieNačítať(True)
                NačítaťSToolStripMenuItem.Enabled = True
                tsProgressBar.Visible = False
                Tstatus1.Text = "Odoslanie neúspešné."

            Case 2 'V blokoch sú chyby
                Label64.Text = "V nastaveniach blokov sa nachádzajú chyby."
                zobrazenieOdoslať(True)
                zobrazenieNačítať(True)
                NačítaťSToolStripMenuItem.Enabled = True
                tsProgressBar.Visible = False
                Tstatus1.Text = "Odoslanie neúspešné."

            Case 3 'V rozvrhu aj blokoch sú chyby
                Label64.Text = "V rozvrhu a nastaveniach blokov sa nachádzajú chyby."
                zobrazenieOdoslať(True)
                zobrazenieNačítať(True)
                NačítaťSToolStripMenuItem.Enabled = True
                tsProgressBar.Visible = False
                Tstatus1.Text = "Odoslanie neúspešné."

            Case 4 'sekvencie obsahujú chyby
                Label64.Text = "V nastaveniach sekvencií sa nachádzajú chyby."
                zobrazenieOdoslať(True)
                zobrazenieNačítať(True)
                NačítaťSToolStripMenuItem.Enabled = True
                tsProgressBar.Visible = False
                Tstatus1.Text = "Odoslanie neúspešné."

            Case 5 'V rozvrhu a sekvenciách sú chyby
                Label64.Text = "V rozvrhu a nastaveniach sekvencií sa nachádzajú chyby."
                zobrazenieOdoslať(True)
                zobrazenieNačítať(True)
                NačítaťSToolStripMenuItem.Enabled = True
                tsProgressBar.Visible = False
                Tstatus1.Text = "Odoslanie neúspešné."

            Case 6 'Bloky aj sekvencie obsahujú chyby
                Label64.Text = "V nastaveniach blokov i sekvencií sa nachádzajú chyby."
                zobrazenieOdoslať(True)
                zobrazenieNačítať(True)
                NačítaťSToolStripMenuItem.Enabled = True
                tsProgressBar.Visible = False
                Tstatus1.Text = "Odoslanie neúspešné."

            Case 7 'Chyby sú v rozvrhu, blokoch aj sekvenciách
                Label64.Text = "V rozvrhu, nastaveniach blokov i sekvencií sa nachádzajú chyby."
                zobrazenieOdoslať(True)
                zobrazenieNačítať(True)
                NačítaťSToolStripMenuItem.Enabled = True
                tsProgressBar.Visible = False
                Tstatus1.Text = "Odoslanie neúspešné."
        End Select


    End Sub

    ''' <summary>
    ''' Sends the block and sequence settings. The block check and the sequence check each add their
    ''' own error bit.
    ''' </summary>
    Private Sub OdoslaťSekvencieABlokyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OdoslaťSekvencieABlokyToolStripMenuItem.Click
        Dim cislo(1) As Byte

        ' Both grids must commit pending edits before the checks read them. Either grid is used
        ' here through its CurrentCell.
        If dgBloky.CurrentCell.IsInEditMode Then
            dgBloky.EndEdit()
        End If

        If dgSekv.CurrentCell.IsInEditMode Then
            dgSekv.EndEdit()
        End If
        dgBloky.CurrentCell.Selected = False
        dgSekv.CurrentCell.Selected = False

        tsProgressBar.Visible = True            'Zobrazenie Progressbaru
        tsProgressBar.Maximum = 102  'Konfigurovanie progressbaru

        Dim DataGridViewAkt As DataGridViewCellStyle      'Premenná pre farby buniek
        DataGridViewAkt = New DataGridViewCellStyle()
        DataGridViewAkt.ForeColor = System.Drawing.Color.Black
        DataGridViewAkt.BackColor = System.Drawing.Color.White

        'Nastavenie pozadia buniek a vymazanie pomocného reťazca "tag"
        For j As Integer = 0 To 8 'indexovanie riadkov v dtg
            ' Fixed bounds: the blocks grid must have at least 9 rows and 5 columns, or Item
            ' throws on an index that does not exist.
            For i As Integer = 0 To 4
                dgBloky.Item(i, j).Tag = "" 'Výmazanie pomocného reťazca
                dgBloky.Item(i, j).Style = DataGridViewAkt 'vymazanie farby pozadia buniek
            Next
        Next
        For j As Integer = 0 To 3 'indexovanie riadkov v dtg
            ' The sequence grid likewise needs at least 4 rows and 4 columns.
            For i As Integer = 0 To 3
                dgSekv.Item(i, j).Tag = "" 'Výmazanie pomocného reťazca
                dgSekv.Item(i, j).Style = DataGridViewAkt 'vymazanie farby pozadia buniek
            Next
        Next


        Dim poleNevhod As Integer
        poleNevhod = 0
        'Kontrola vstupu: Nastav bloky
        If KontrolaBlokov() Then
            ' A block error adds 2, so with sequence errors as well the sum becomes 6.
            poleNevhod = poleNevhod + 2
        End If

        'Kontrola vstupu: Nastav sekvencie
        If kontrolaSekvencií() Then
            ' A sequence error adds 4. Bit 1 is never set here, so cases 1, 3, 5 and 7 cannot come
            ' from this handler.
            poleNevhod = poleNevhod + 4
        End If

        Select Case poleNevhod
            Case 0
                ' Fills the block and sequence data from the grids before the worker is started.
                NaplnenieBlokovASekv()
                'Upozornenie na odoslanie
                Label64.Text = "Dodatočné zmeny prevedené v blokoch a sekvenciách už nebudú odoslané!"
                zobrazenieOdoslať(False)
                zobrazenieNačítať(False)
                NačítaťSToolStripMenuItem.Enabled = False
                NastaveniaToolStripMenuItem.Enabled = False
                Button9.Enabled = False
                ' This fixed name is passed to the worker instead of a schedule name, so one
                ' worker serves both kinds of sending.
                NázovAktRozvrhu = "BlokyASekvencie"
                bwOdoslať.RunWorkerAsync(NázovAktRozvrhu) 'odoslanie blokov a sekvencií na pozadí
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

#End Region


    ''' <summary>
    ''' Acts only when the type actually changes, so a second click on D201 does not call
    ''' TypÚstredneZmen again.
    ''' </summary>
    Private Sub D201TSMI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles D201TSMI.Click
        If TypÚstredne <> "D201" Then
            TypÚstredne = "D201"
            D201TSMI.Checked = True
            D204TSMI.Checked = False
            TypÚstredneZmen("D201")
        End If
    End Sub

    ''' <summary>
    ''' Unlike D201, this handler does not assign TypÚstredne itself before calling TypÚstredneZmen.
    ''' </summary>
    Private Sub D204TSMI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles D204TSMI.Click
        If TypÚstredne <> "D204" Then
            D201TSMI.Checked = False
            D204TSMI.Checked = True
            TypÚstredneZmen("D204")
        End If
        ' D204 is checked again outside the If, so it also ends up checked after a click when D204
        ' was already the selected type.
        D204TSMI.Checked = True
    End Sub

    ''' <summary>
    ''' Reapplies the current exchange type, then sets Restart and closes the form. Restart is read
    ''' wherever the close is handled.
    ''' </summary>
    Private Sub GToolStripMenuItem_Click(ByVal sender As System.Object, _
                                         ByVal e As System.EventArgs)

        TypÚstredneZmen(TypÚstredne)
        Restart = True
        Close()
    End Sub

    ''' <summary>
    ''' Leaving a direction button clears its held flag and resets the repeat counter, so a press
    ''' that continues is not counted after the mouse moves away.
    ''' </summary>
    Private Sub Button5_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.MouseLeave
        dispStlačenéHore = False
        StlačenieOpakované = 0
    End Sub
    ''' <summary>
    ''' Same reset for the down direction.
    ''' </summary>
    Private Sub Button6_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.MouseLeave
        dispStlačenéDole = False
        StlačenieOpakované = 0
    End Sub
    ''' <summary>
    ''' Same reset for the left direction.
    ''' </summary>
    Private Sub Button7_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.MouseLeave
        dispStlačenéVlavo = False
        StlačenieOpakované = 0
    End Sub
    ''' <summary>
    ''' Same reset for the right direction.
    ''' </summary>
    Private Sub Button8_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.MouseLeave
        dispStlačenéVpravo = False
        StlačenieOpakované = 0
    End Sub


    ''' <summary>
    ''' Any reported serial error closes the port. SerialPort raises ErrorReceived on a secondary
    ''' thread, not on the UI thread.
    ''' </summary>
    Private Sub SerialPort1_ErrorReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialErrorReceivedEventArgs) Handles SerialPort1.ErrorReceived
        SerialPort1.Close()
    End Sub


End Class
