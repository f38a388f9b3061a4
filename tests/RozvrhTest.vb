Imports System.IO
Imports MonTime

''' <summary>Úpravy rozvrhov, blokov a sekvencií bez jednotky a ich .ini súbory.</summary>
<TestFixture>
Public Class RozvrhTest
    Inherits Okno

    ''' <summary>
    ''' NUnit runs Okno's SetUp before this one, so every test starts in a fresh folder with a new
    ''' schedule 1 on its tab.
    ''' </summary>
    <SetUp>
    Public Sub NovýRozvrh1()
        F.Tab.SelectedTab = F.tpR1
        F.VytvoriťNovýToolStripMenuItem.PerformClick()
    End Sub

    <Test>
    Public Sub VytvoriťNovýNaplníViditeľnýRozvrh()
        F.Tab.SelectedTab = F.tpR3
        F.VytvoriťNovýToolStripMenuItem.PerformClick()
        ' A new schedule has four numbered rows plus PAU, PX1 and PX2. The PAU row starts with
        ' output "R1  (relé 1)".
        Assert.AreEqual({"01", "02", "03", "04", "PAU", "PX1", "PX2"}, Stĺpec(F.dgR3, 0))
        Assert.AreEqual("R1  (relé 1)", F.dgR3(2, 4).Value)
        Assert.AreEqual(0, F.dgR2.RowCount)
        Assert.AreEqual("Nový - neuložený.", F.Tstatus1.Text)
    End Sub

    <Test>
    Public Sub PredvolenéBlokyASekvencie()
        F.BlokyDefToolStripMenuItem9.PerformClick()
        F.SekvencieDefToolStripMenuItem10.PerformClick()
        ' Row 8 of the blocks and row 3 of the sequences are the last rows, the same rows
        ' OdoslanieTest edits.
        Assert.AreEqual({"0", "min", "01 (prvá)", "0"}, {F.dgBloky(1, 8).Value, F.dgBloky(2, 8).Value, F.dgBloky(3, 8).Value, F.dgBloky(4, 8).Value})
        Assert.AreEqual({"--", "--", "0"}, {F.dgSekv(1, 3).Value, F.dgSekv(2, 3).Value, F.dgSekv(3, 3).Value})
    End Sub

    Private Sub VyplňRiadok1()
        ' Očíslované riadky musia byť pred uložením úplné: prázdne 02-04 sa odoberú.
        Vyber(F.dgR1, 1, 2, 3)
        F.tsOdobraťRIadok.PerformClick()
        ' The columns are filled in the same order as in OdoslanieTest.Uprav. The day mask
        ' "1-3-5--" keeps one character per weekday.
        F.dgR1(1, 0).Value = "07:30" : F.dgR1(2, 0).Value = "R2  (relé 2)" : F.dgR1(3, 0).Value = "zapni (min)"
        F.dgR1(4, 0).Value = "05" : F.dgR1(5, 0).Value = True : F.dgR1(6, 0).Value = "1-3-5--"
    End Sub

    Private Sub VyplňBlokyASekvencie()
        F.BlokyDefToolStripMenuItem9.PerformClick()
        F.SekvencieDefToolStripMenuItem10.PerformClick()
        ' Column 3 of block row 2 is not set and keeps its default. OverRiadok1 checks only the
        ' cells written here.
        F.dgBloky(1, 2).Value = "25" : F.dgBloky(2, 2).Value = "sec" : F.dgBloky(4, 2).Value = "-7"
        F.dgSekv(1, 1).Value = "3. blok (B3)" : F.dgSekv(2, 1).Value = "12. stopa"
    End Sub

    Private Sub OverRiadok1()
        Assert.AreEqual({"01", "PAU", "PX1", "PX2"}, Stĺpec(F.dgR1, 0))
        Assert.AreEqual({"01", "07:30", "R2  (relé 2)", "zapni (min)", "05", "True", "1-3-5--"},
                        {F.dgR1(0, 0).Value, F.dgR1(1, 0).Value, F.dgR1(2, 0).Value, F.dgR1(3, 0).Value, F.dgR1(4, 0).Value, CStr(F.dgR1(5, 0).Value), F.dgR1(6, 0).Value})
        Assert.AreEqual({"25", "sec", "-7"}, {F.dgBloky(1, 2).Value, F.dgBloky(2, 2).Value, F.dgBloky(4, 2).Value})
        Assert.AreEqual({"3. blok (B3)", "12. stopa"}, {F.dgSekv(1, 1).Value, F.dgSekv(2, 1).Value})
    End Sub

    <Test>
    Public Sub UloženýIniSaNačítaSpäť()
        ' Hlavné menu ukladá (Form1.UlozenieIni) a načíta (Form1.NacitanieIni), kontextové menu tiež
        ' (Form1.UlozenieIniZKontextovehoMenu, Form1.NacitanieIniZKontextovehoMenu): každé
        ' uloženie sa načíta tým druhým.
        For Each dvojica In {New ToolStripMenuItem() {F.UložiťiniSúborToolStripMenuItem, F.NačítaťiniSúborToolStripMenuItem1},
                             New ToolStripMenuItem() {F.UložiťiniSúborToolStripMenuItem1, F.NačítaťiniSúborToolStripMenuItem}}
            ' Each pair writes to a file named after its save item, so the two rounds never read
            ' each other's file.
            Dim súbor = Path.Combine(Priečinok, dvojica(0).Name & ".ini")
            F.VytvoriťNovýToolStripMenuItem.PerformClick()
            VyplňRiadok1()
            VyplňBlokyASekvencie()
            F.SaveFileDialog1.FileName = súbor
            CezSúborovýDialóg(AddressOf dvojica(0).PerformClick)
            ' Creating a new schedule between the save and the load wipes the grid, so OverRiadok1
            ' passes only through the loaded file.
            F.VytvoriťNovýToolStripMenuItem.PerformClick()
            F.OpenFileDialog1.FileName = súbor
            ' The dialog helper clicks Open and keeps the FileName set above; it does not choose a
            ' file itself.
            CezSúborovýDialóg(AddressOf dvojica(1).PerformClick)
            OverRiadok1()
        Next
    End Sub

    <Test>
    Public Sub NaD204ObeUloženiaZapíšuLenRozvrhy()
        ' Bloky a sekvencie sú skryté a prázdne ako po spustení.
        F.D204TSMI.PerformClick()
        ' In D204 mode the blocks and sequences stay hidden and empty, while schedule 1 is filled
        ' as usual.
        VyplňRiadok1()
        Dim súbory As New List(Of String)
        For Each položka In {F.UložiťiniSúborToolStripMenuItem, F.UložiťiniSúborToolStripMenuItem1}
            súbory.Add(Path.Combine(Priečinok, položka.Name & ".ini"))
            F.SaveFileDialog1.FileName = súbory.Last()
            CezSúborovýDialóg(AddressOf položka.PerformClick)
        Next
        ' Both menu paths must produce byte-identical text.
        Assert.AreEqual(File.ReadAllText(súbory(0)), File.ReadAllText(súbory(1)))
        ' Because the two files are equal, checking the second one for the row written by
        ' VyplňRiadok1 covers both.
        StringAssert.Contains("R1/P01/07:30/PV/R02/Za05m/1030500", File.ReadAllText(súbory(1)))
        StringAssert.DoesNotContain("blok", File.ReadAllText(súbory(1)))
    End Sub

    <Test>
    Public Sub PridaťAOdobraťRiadok()
        Vyber(F.dgR1, 1)
        ' Adding after row 1 inserts a numbered row before PAU, and labels renumber to 01–05.
        F.tsPridaťRiadok.PerformClick()
        Assert.AreEqual({"01", "02", "03", "04", "05", "PAU", "PX1", "PX2"}, Stĺpec(F.dgR1, 0))
        Vyber(F.dgR1, 0)
        F.tsOdobraťRIadok.PerformClick()
        ' Row 5 is now PX1. After removing row 0, the labels return to 01–04 and the row count
        ' stays at seven, so the PX1 removal does nothing.
        Vyber(F.dgR1, 5)
        F.tsOdobraťRIadok.PerformClick()
        Assert.AreEqual({"01", "02", "03", "04", "PAU", "PX1", "PX2"}, Stĺpec(F.dgR1, 0))
    End Sub

    <Test>
    Public Sub KópiaRiadku()
        F.dgR1(1, 2).Value = "08:15"
        Vyber(F.dgR1, 2)
        F.VložiťKópiuRiadkuToolStripMenuItem.PerformClick()
        ' The copy is inserted right below row 2, so "08:15" appears at rows 2 and 3. Row 4
        ' becomes the fifth numbered row, "05", ahead of PAU.
        Assert.AreEqual({"", "", "08:15", "08:15", "", "", "", ""}, Stĺpec(F.dgR1, 1))
        Assert.AreEqual("05", F.dgR1(0, 4).Value)
    End Sub

    Private Sub Stlač(ByVal tlačidlo As Button)
        ' OnMouseDown and OnMouseUp are protected, so they are called through reflection. The
        ' mouse-up comes from a one-shot 100 ms timer tick, not right after mouse-down.
        Dim udalosť As New MouseEventArgs(MouseButtons.Left, 1, 2, 2, 0)
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               t.Stop()
                               GetType(Control).GetMethod("OnMouseUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(tlačidlo, {udalosť})
                           End Sub
        t.Start()
        ' Klik najprv presunie fokus z mriežky na tlačidlo (udalosť Leave mriežky).
        tlačidlo.Focus()
        GetType(Control).GetMethod("OnMouseDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(tlačidlo, {udalosť})
    End Sub

    <Test>
    Public Sub PresunRiadkovDoluAHore()
        F.dgR1(1, 1).Value = "01:00" : F.dgR1(1, 2).Value = "02:00"
        Vyber(F.dgR1, 1, 2)
        Stlač(F.cbDolu)
        ' Rows 1 and 2 move down by one, and the selection follows them to rows 2 and 3.
        Assert.AreEqual({"", "", "01:00", "02:00", "", "", ""}, Stĺpec(F.dgR1, 1))
        Assert.IsTrue(F.dgR1.Rows(2).Selected AndAlso F.dgR1.Rows(3).Selected)
        Stlač(F.cbDolu)
        ' Row 3 is the last numbered row before PAU, so a second move down leaves "02:00" where it
        ' is.
        Assert.AreEqual("02:00", F.dgR1(1, 3).Value, "pod riadok nad PAU sa nepresúva")
        Stlač(F.cbHore)
        Assert.AreEqual({"", "01:00", "02:00", "", "", "", ""}, Stĺpec(F.dgR1, 1))
        ' Nesusedné riadky sa presunú samy, spolu ako jeden blok.
        F.dgR1(1, 3).Value = "03:00"
        Vyber(F.dgR1, 1, 3)
        Stlač(F.cbHore)
        ' Rows 1 and 3 ("01:00", "03:00") gather into rows 0 and 1. The unselected "" and "02:00"
        ' follow at rows 2 and 3.
        Assert.AreEqual({"01:00", "03:00", "", "02:00", "", "", ""}, Stĺpec(F.dgR1, 1))
        Assert.AreEqual(2, F.dgR1.SelectedRows.Count)
        Assert.IsTrue(F.dgR1.Rows(0).Selected AndAlso F.dgR1.Rows(1).Selected)
        Vyber(F.dgR1, 0, 2)
        Stlač(F.cbDolu)
        ' Rows 0 and 2 ("01:00", "") end at rows 2 and 3, and the unselected "03:00" and "02:00"
        ' move up to rows 0 and 1.
        Assert.AreEqual({"03:00", "02:00", "01:00", "", "", "", ""}, Stĺpec(F.dgR1, 1))
        Vyber(F.dgR1, 4)
        Stlač(F.cbDolu)
        Assert.AreEqual("Riadky PAU, PX1 a PX2 nie je možné presúvať.", F.Tstatus1.Text)
        ' The refused move on PAU leaves every label unchanged.
        Assert.AreEqual({"01", "02", "03", "04", "PAU", "PX1", "PX2"}, Stĺpec(F.dgR1, 0))
    End Sub

    ''' <summary>
    ''' Pravý klik ako pod Mono: vyberie bunku bez presunu fokusu a mriežka dostane WM_CONTEXTMENU,
    ''' ktorým otvorí svoje ContextMenuStrip2.
    ''' </summary>
    Private Sub CezMenu(ByVal dg As DataGridView, ByVal stl As Integer, ByVal r As Integer, ByVal položka As ToolStripMenuItem)
        dg.ClearSelection() : dg(stl, r).Selected = True
        Dim bod = dg.PointToScreen(dg.GetCellDisplayRectangle(stl, r, False).Location)
        ' &H7B is WM_CONTEXTMENU. The lParam packs the screen point with Y in the high 16 bits and
        ' X in the low 16; for example, (100, 200) gives 200 << 16 Or 100.
        Dim správa = Message.Create(dg.Handle, &H7B, dg.Handle, New IntPtr(bod.Y << 16 Or bod.X))
        ' WndProc is protected, so the message is delivered through reflection, and the grid
        ' handles it as a real right-click.
        GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(dg, {správa})
        položka.PerformClick()
    End Sub

    <Test>
    Public Sub KopírovaťVložiťVBlokochAVSekvenciách()
        F.BlokyDefToolStripMenuItem9.PerformClick()
        F.SekvencieDefToolStripMenuItem10.PerformClick()
        F.dgBloky(1, 0).Value = "25" : F.dgSekv(2, 0).Value = "12. stopa"
        CezMenu(F.dgBloky, 1, 0, F.ToolStripMenuItem2)
        ' Copying from (1, 0) and pasting at (1, 2) moves "25" within the block grid.
        CezMenu(F.dgBloky, 1, 2, F.VložiťToolStripMenuItem1)
        Assert.AreEqual("25", F.dgBloky(1, 2).Value)
        ' Blok ostal vybraný: kopírovanie a vloženie v sekvenciách berú mriežku, na ktorej je menu.
        CezMenu(F.dgSekv, 2, 0, F.ToolStripMenuItem2)
        CezMenu(F.dgSekv, 2, 2, F.VložiťToolStripMenuItem1)
        Assert.AreEqual("12. stopa", F.dgSekv(2, 2).Value)
        ' The paste in the sequences must not reach the blocks, even though block cells stayed
        ' selected.
        Assert.AreEqual("25", F.dgBloky(1, 2).Value)
    End Sub

    <Test>
    Public Sub VyčistiťRiadkyRozvrhuBlokovASekvencií()
        F.dgR1(1, 1).Value = "09:00" : F.dgR1(2, 1).Value = "R3  (relé 3)"
        F.dgR1(2, 4).Value = "VSE (všetky)" : F.dgR1(5, 4).Value = True
        Vyber(F.dgR1, 1, 4)
        F.VyčistiťToolStripMenuItem.PerformClick()
        ' Clearing numbered row 1 keeps its label "02", empties the time and output to Nothing,
        ' and sets the days to "-------".
        Assert.AreEqual({"02", Nothing, Nothing, "-------"}, {F.dgR1(0, 1).Value, F.dgR1(1, 1).Value, F.dgR1(2, 1).Value, F.dgR1(6, 1).Value})
        ' PAU is reset to its starting values rather than emptied: "R1  (relé 1)", "zapni (sec)",
        ' "00", unchecked.
        Assert.AreEqual({"PAU", "", "R1  (relé 1)", "zapni (sec)", "00", False, "-------"},
                        {F.dgR1(0, 4).Value, F.dgR1(1, 4).Value, F.dgR1(2, 4).Value, F.dgR1(3, 4).Value, F.dgR1(4, 4).Value, F.dgR1(5, 4).Value, F.dgR1(6, 4).Value})
        F.BlokyDefToolStripMenuItem9.PerformClick()
        F.SekvencieDefToolStripMenuItem10.PerformClick()
        F.dgSekv(1, 2).Value = "01. stopa"
        F.dgBloky.ClearSelection() : F.dgBloky(3, 5).Selected = True
        F.BlokyVymazToolStripMenuItem11.PerformClick()
        ' Selecting one cell, (3, 5), clears all of block row 6. Its number stays as the integer 6
        ' and its last column becomes "0".
        Assert.AreEqual({6, "", "", "", "0"}, {F.dgBloky(0, 5).Value, F.dgBloky(1, 5).Value, F.dgBloky(2, 5).Value, F.dgBloky(3, 5).Value, F.dgBloky(4, 5).Value})
        ' Row 4 keeps its default "min", showing that only the selected block row was cleared.
        Assert.AreEqual("min", F.dgBloky(2, 4).Value)
        F.dgSekv.ClearSelection() : F.dgSekv(3, 2).Selected = True
        F.SekvVymazToolStripMenuItem12.PerformClick()
        Assert.AreEqual({"--", "--", "0"}, {F.dgSekv(1, 2).Value, F.dgSekv(2, 2).Value, F.dgSekv(3, 2).Value})
    End Sub
End Class
