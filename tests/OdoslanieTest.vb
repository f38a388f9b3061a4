Imports MonTime

''' <summary>Odoslanie rozvrhov, blokov a sekvencií do jednotky (bwOdoslať) a ich načítanie späť.</summary>
<TestFixture>
Public Class OdoslanieTest
    Inherits SJednotkou

    ''' <summary>Čaká, kým odosielanie na pozadí neskončí.</summary>
    Private Sub Počkaj()
        ' Počkaj polls the background worker against a 60-second deadline. DoEvents keeps the UI
        ' thread pumping messages, so the worker's completion, which BackgroundWorker raises on
        ' the form's thread, can actually run while the test waits.
        Dim koniec = Now.AddSeconds(60)
        Do While F.bwOdoslať.IsBusy And Now < koniec
            Application.DoEvents()
        Loop
        ' This final DoEvents handles messages posted as the worker finished. If the deadline ran
        ' out instead, the assertion fails the test rather than letting it hang.
        Application.DoEvents()
        Assert.IsFalse(F.bwOdoslať.IsBusy)
    End Sub

    ''' <summary>Nový rozvrh na záložke, upravený v programe: relé a audio výstupy, blok Bn, dni, povolenie, PAU.</summary>
    Private Overloads Function Uprav(ByVal záložka As TabPage, ByVal dg As DataGridView) As String()()
        ' The tab is selected first because VytvoriťNový fills only the visible schedule.
        ' RozvrhTest shows that creating schedule 3 leaves dgR2 with zero rows.
        F.Tab.SelectedTab = záložka
        F.VytvoriťNovýToolStripMenuItem.PerformClick()
        ' Each inner array fills columns 1 to 6 of one numbered row. Column 0 holds the row labels
        ' the program writes, and the test leaves it alone.
        Dim hodnoty = {New Object() {"07:30", "R2  (relé 2)", "zapni (min)", "05", True, "1-3-5--"},
                       New Object() {"12:00", "AU1 (sekv 1)", "stopa", "B3", False, "1234567"},
                       New Object() {"18:45", "R10(relé 10)", "vypni", "00", True, "-----67"},
                       New Object() {"23:59", "VSE (všetky)", "zapni", "90", True, "1------"}}
        ' Rows 0 to 3 are the four numbered rows a new schedule gets, and s + 1 skips the label
        ' column.
        For r = 0 To 3
            For s = 0 To 5
                dg(s + 1, r).Value = hodnoty(r)(s)
            Next
        Next
        ' Row 4 is the PAU row. Only its output, action and the check in column 5 are set; its
        ' other cells keep what VytvoriťNový put there.
        dg(2, 4).Value = "R3  (relé 3)" : dg(3, 4).Value = "zapni (AUD)" : dg(5, 4).Value = True
        ' The snapshot includes every row, PAU, PX1 and PX2 among them, as text. A reload is
        ' therefore compared cell by cell as strings.
        Return Riadky(dg)
    End Function

    ''' <summary>
    ''' Riadky returns one seven-string array per grid row, built by Riadok in SJednotkou, where an
    ''' empty cell becomes "".
    ''' </summary>
    Private Shared Function Riadky(ByVal dg As DataGridView) As String()()
        Dim v As New List(Of String())
        For r = 0 To dg.RowCount - 1
            v.Add(Riadok(dg, r))
        Next
        Return v.ToArray()
    End Function

    ''' <summary>
    ''' The two default items reset the block and sequence grids first. Afterwards only block rows 0
    ''' and 8 and sequence rows 0 and 3 differ from the defaults.
    ''' </summary>
    Private Sub UpravBlokyASekvencie()
        F.BlokyDefToolStripMenuItem9.PerformClick()
        F.SekvencieDefToolStripMenuItem10.PerformClick()
        F.dgBloky(1, 0).Value = "25" : F.dgBloky(2, 0).Value = "sec" : F.dgBloky(3, 0).Value = "01 (prvá)" : F.dgBloky(4, 0).Value = "-7"
        F.dgBloky(1, 8).Value = "5" : F.dgBloky(2, 8).Value = "skladba/y" : F.dgBloky(3, 8).Value = "+F (pokračuj)" : F.dgBloky(4, 8).Value = "-40"
        F.dgSekv(1, 0).Value = "3. blok (B3)" : F.dgSekv(2, 0).Value = "12. stopa" : F.dgSekv(3, 0).Value = "-5"
        F.dgSekv(2, 3).Value = "01. stopa" : F.dgSekv(3, 3).Value = "-40"
    End Sub

    ''' <summary>
    ''' This reads 9 block rows × 4 columns plus 4 sequence rows × 3 columns, 48 values in all. They
    ''' are joined with "|" so that one AreEqual covers every cell.
    ''' </summary>
    Private Function BlokyASekvencie() As String
        Dim v As New List(Of String)
        For r = 0 To 8
            For s = 1 To 4
                v.Add(CStr(F.dgBloky(s, r).Value))
            Next
        Next
        For r = 0 To 3
            For s = 1 To 3
                v.Add(CStr(F.dgSekv(s, r).Value))
            Next
        Next
        Return String.Join("|", v)
    End Function

    <Test>
    Public Sub OdoslanýRozvrhSaNačítaSpäťRovnaký()
        ' Clearing dgR3 between the send and the load ensures that the rows compared come back
        ' from the unit and are not left over in the grid.
        Dim odoslané = Uprav(F.tpR3, F.dgR3)
        F.AktuálnyRozvrhToolStripMenuItem.PerformClick()
        Počkaj()
        F.dgR3.Rows.Clear()
        F.NačAktuálnyToolStripMenuItem1.PerformClick()
        ' Rozvrhy is indexed as schedule − 1, slot, byte, as Záznam shows. So (2, 0, 0) is the
        ' first byte of slot 0 of schedule 3.
        Assert.AreEqual(odoslané, Riadky(F.dgR3))
        ' 07:30 na výstupe R2 (1), povolené: D = 7 Or (1 << 5)
        Assert.AreEqual(&H27, jednotka.Rozvrhy(2, 0, 0), "rozvrh 3 v jednotke")
    End Sub

    <Test>
    Public Sub DruhéOdoslanieNenesieRiadkyPrvého()
        ' Schedule 1 is sent with four rows, then schedule 2 with one row. The test checks that
        ' slot 1 of schedule 2 holds &H80, 0, 0, 0 rather than a row carried over from the first
        ' send.
        Uprav(F.tpR1, F.dgR1)
        F.OdoslaťDoÚstredneToolStripMenuItem.PerformClick()
        Počkaj()
        F.Tab.SelectedTab = F.tpR2
        F.VytvoriťNovýToolStripMenuItem.PerformClick()
        ' Removing rows 1 to 3 leaves only row 0 plus PAU, PX1 and PX2 on schedule 2.
        Vyber(F.dgR2, 1, 2, 3)
        F.tsOdobraťRIadok.PerformClick()
        F.dgR2(1, 0).Value = "06:00" : F.dgR2(2, 0).Value = "R1  (relé 1)" : F.dgR2(3, 0).Value = "zapni (sec)" : F.dgR2(4, 0).Value = "01" : F.dgR2(6, 0).Value = "1------"
        F.OdoslaťDoÚstredneToolStripMenuItem.PerformClick()
        Počkaj()
        ' The mask &H7F drops the top bit of the first byte. The expected 6 matches 06:00 the same
        ' way 7 matched 07:30 in the previous test.
        Assert.AreEqual({6, 0, 1, 1}, {jednotka.Rozvrhy(1, 0, 0) And &H7F, jednotka.Rozvrhy(1, 0, 1), jednotka.Rozvrhy(1, 0, 2), jednotka.Rozvrhy(1, 0, 3)})
        ' &H80, 0, 0, 0 is also what slot 0 of schedule 1 still holds in StratenéSpojenie, where
        ' nothing reached the unit.
        Assert.AreEqual({&H80, 0, 0, 0}, {jednotka.Rozvrhy(1, 1, 0), jednotka.Rozvrhy(1, 1, 1), jednotka.Rozvrhy(1, 1, 2), jednotka.Rozvrhy(1, 1, 3)})
        ' &H1F keeps the low five bits, dropping the 1 << 5 enable bit. The 7 from 07:30 proves
        ' the second send left schedule 1 untouched.
        Assert.AreEqual(7, jednotka.Rozvrhy(0, 0, 0) And &H1F, "rozvrh 1 zostal")
    End Sub

    <Test>
    Public Sub OdoslanéBlokyASekvencieSaNačítajúSpäť()
        UpravBlokyASekvencie()
        Dim odoslané = BlokyASekvencie()
        ' This sends the grids to the unit. Resetting both grids to defaults before loading means
        ' equality can only come from the unit's data.
        F.SekvencieToolStripMenuItem1.PerformClick()
        Počkaj()
        F.BlokyDefToolStripMenuItem9.PerformClick()
        F.SekvencieDefToolStripMenuItem10.PerformClick()
        F.SekvencieToolStripMenuItem.PerformClick()
        Assert.AreEqual(odoslané, BlokyASekvencie())
    End Sub

    <Test>
    Public Sub BlokyASekvencieZKontextovéhoMenu()
        UpravBlokyASekvencie()
        F.OdoslaťSekvencieABlokyToolStripMenuItem.PerformClick()
        Počkaj()
        ' Instead of reloading, this test reads the unit's registers directly after the
        ' context-menu send, at the indexes and values the test fixes.
        Assert.AreEqual({9, 9, 7, &HC}, {jednotka.Registre(49), jednotka.Registre(50), jednotka.Registre(51), jednotka.Registre(52)})
        Assert.AreEqual({5, &HD, 5, &HC}, {jednotka.Registre(13), jednotka.Registre(17), jednotka.Registre(18), jednotka.Registre(19)})
    End Sub

    <Test>
    Public Sub RozvrhSBlokmiASekvenciami()
        Dim odoslané = Uprav(F.tpR4, F.dgR4)
        UpravBlokyASekvencie()
        ' Only the block grid is reset before the combined load. dgBloky(1, 0) returning to "25"
        ' therefore shows that blocks were loaded along with the schedule.
        F.AktuálnyRozvrhSekvencieABlokyToolStripMenuItem1.PerformClick()
        Počkaj()
        F.dgR4.Rows.Clear()
        F.BlokyDefToolStripMenuItem9.PerformClick()
        F.AktuálnyRozvrhSekvencieABlokyToolStripMenuItem.PerformClick()
        Assert.AreEqual(odoslané, Riadky(F.dgR4))
        Assert.AreEqual("25", F.dgBloky(1, 0).Value)
    End Sub

    <Test>
    Public Sub VšetkoOdošleŠtyriRozvrhy()
        Dim odoslané As New List(Of String()())
        For Each z In {F.tpR1, F.tpR2, F.tpR3, F.tpR4}
            ' z.Controls(0) takes each tab's first control as its grid.
            Dim dg = CType(z.Controls(0), DataGridView)
            odoslané.Add(Uprav(z, dg))
            ' Each schedule gets a distinct time in row 0, so mixing schedules up fails. For
            ' example, "tpR1".Substring(3) is "1", which gives "01:00".
            dg(1, 0).Value = "0" & z.Name.Substring(3) & ":00"
            ' Uprav took its snapshot before this change, so the expected row 0, column 1 is
            ' patched to match the grid.
            odoslané(odoslané.Count - 1)(0)(1) = dg(1, 0).Value
        Next
        UpravBlokyASekvencie()
        F.VšetkoToolStripMenuItem3.PerformClick()
        Počkaj()
        For Each dg In {F.dgR1, F.dgR2, F.dgR3, F.dgR4}
            dg.Rows.Clear()
        Next
        F.VšetkoToolStripMenuItem2.PerformClick()
        ' NUnit compares the nested arrays element by element, so order matters: schedule 1 must
        ' come back into dgR1 and so on.
        Assert.AreEqual(odoslané.ToArray(), {Riadky(F.dgR1), Riadky(F.dgR2), Riadky(F.dgR3), Riadky(F.dgR4)})
        ' The same register value as in BlokyASekvencieZKontextovéhoMenu shows that sending
        ' everything also sent the blocks.
        Assert.AreEqual(9, jednotka.Registre(49))
    End Sub

    <Test>
    Public Sub StratenéSpojeniePočasOdosielania()
        Uprav(F.tpR1, F.dgR1)
        ' Closing the shared stream before the send makes it fail. The unit must keep &H80, and
        ' Button9 must stay usable.
        ns.Close()
        F.AktuálnyRozvrhToolStripMenuItem.PerformClick()
        Počkaj()
        Assert.AreEqual("Pri odosielaní došlo k chybe. Pokúste sa o odoslanie znovu.", F.Tstatus1.Text)
        Assert.AreEqual(&H80, jednotka.Rozvrhy(0, 0, 0))
        Assert.IsTrue(F.Button9.Enabled)
    End Sub

    <Test>
    Public Sub BlokyBezOzvenyOhlásiaChybu()
        ' Na mieste jednotky partner, ktorý vráti len príkaz &HF8 a na ďalšie bajty neodpovie.
        Dim poslucháč As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        ' Port 0 lets the system pick a free port, which is read back from LocalEndpoint.
        poslucháč.Start()
        Using klient As New Net.Sockets.TcpClient("127.0.0.1", CType(poslucháč.LocalEndpoint, Net.IPEndPoint).Port),
              partner = poslucháč.AcceptTcpClient()
            ' With a 300 ms receive timeout, the program's read of the missing reply fails quickly
            ' instead of blocking the send forever.
            klient.ReceiveTimeout = 300
            ' The echo runs on a pool thread because the UI thread is busy inside PerformClick and
            ' Počkaj while the partner has to answer.
            Threading.Tasks.Task.Run(Sub() partner.GetStream().WriteByte(CByte(partner.GetStream().ReadByte())))
            UpravBlokyASekvencie()
            F.Timer1.Enabled = False
            ' ns is the shared stream Okno.Spusti resets. Replacing it routes the program's send
            ' to the loopback partner instead of the unit.
            ns = klient.GetStream()
            F.SekvencieToolStripMenuItem1.PerformClick()
            Počkaj()
            Assert.AreEqual("Pri odosielaní došlo k chybe. Pokúste sa o odoslanie znovu.", F.Tstatus1.Text)
        End Using
        poslucháč.Stop()
    End Sub
End Class
