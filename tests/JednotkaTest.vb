Imports MonTime

''' <summary>Čítanie z jednotky: displej, tlačidlá, rozvrhy, bloky a sekvencie.</summary>
<TestFixture>
Public Class JednotkaTest
    Inherits SJednotkou

    <Test>
    Public Sub DisplejJednotky()
        ' The status text must name the loopback address and the port the stub unit picked.
        Assert.AreEqual("Pripojené, 127.0.0.1:" & jednotka.Port, F.TSstatus.Text)
        ' The stub writes Text2 to display bytes 21 and 22 in place of the clock. Byte 5, a value
        ' from 0 to 7, is a picture character and replaces the 'E' of "TIME SYSTEM". The cursor
        ' goes out as two ASCII digits "07" and is expected to show as "7".
        jednotka.Text2 = "AB"
        jednotka.Displej(5) = 3
        jednotka.Kurzor = 7
        F.volanie()
        Assert.AreEqual({"T", "I", "A", "B"}, {F.Label1.Text, F.Label2.Text, F.Label21.Text, F.Label22.Text})
        Assert.IsTrue(F.PictureBox4.Visible)
        Assert.AreEqual(F.Label5.Location, F.PictureBox4.Location)
        Assert.AreEqual("7", F.Label41.Text)
        Assert.AreEqual(Color.DeepSkyBlue, F.Label7.BackColor)
    End Sub

    <Test>
    Public Sub TlačidláJednotky()
        ' The stub's cursor starts at 1 and moves by 1 within 1-40 or by 20 between the two
        ' display lines. Reaching 22 therefore takes one step of 20 and one of 1.
        F.Button8.PerformClick()
        F.Button6.PerformClick()
        F.volanie()
        Assert.AreEqual("22", F.Label41.Text)
        ' From 22, a step of -20 and a step of -1 bring the cursor to 1. Each button code from F0
        ' to F7 also stores a value 0-7 in display byte 40, which is why a picture appears at
        ' Label40.
        F.Button7.PerformClick()
        F.Button5.PerformClick()
        F.Button2.PerformClick()
        F.volanie()
        Assert.AreEqual("1", F.Label41.Text)
        Assert.IsTrue(F.PictureBox2.Visible)
        Assert.AreEqual(F.Label40.Location, F.PictureBox2.Location)
    End Sub

    <Test>
    Public Sub NačítaťAktuálnyRozvrh()
        ' 07:30, R2, zapni (min), 5, povolené, dni 1, 3, 5
        Záznam(2, 0, &H27, &H1E, &H85, &H15)
        ' 12:00, AU1 (výstup 12), stopa, B3, nepovolené, všetky dni
        Záznam(2, 40, &H8C, &HC0, &H5D, &H7F)
        ' PAU: R3, akcia 2 (zapni (AUD)), povolené
        Záznam(2, 99, &H40, &H0, &H0, &H80)
        ' Only the two filled slots become rows, so slot 40 is numbered "02". Off days show as
        ' "-", which Vráťdni turns back into "0".
        F.Tab.SelectedTab = F.tpR2
        F.NačAktuálnyToolStripMenuItem1.PerformClick()
        Assert.AreEqual({"01", "02", "PAU", "PX1", "PX2"}, Stĺpec(F.dgR2, 0))
        Assert.AreEqual({"01", "07:30", "R2  (relé 2)", "zapni (min)", "05", "True", "1-3-5--"}, Riadok(F.dgR2, 0))
        Assert.AreEqual({"02", "12:00", "AU1 (sekv 1)", "stopa", "B3", "False", "1234567"}, Riadok(F.dgR2, 1))
        Assert.AreEqual({"PAU", "", "R3  (relé 3)", "zapni (AUD)", "00", "True", "-------"}, Riadok(F.dgR2, 2))
        ' PX1 keeps the stub's empty-slot bytes and still reads as relay 1, seconds, "00",
        ' disabled, with no days.
        Assert.AreEqual({"PX1", "", "R1  (relé 1)", "zapni (sec)", "00", "False", ""}, Riadok(F.dgR2, 3))
        Assert.AreEqual("Dáta úspešne načítané z ústredne.", F.Tstatus1.Text)
    End Sub

    <Test>
    Public Sub NačítaťSekvencieABloky()
        ' blok 1: 25 sec (25 Or &H80), hlasitosť -7, posun 3 "01 (prvá)" (&HC7)
        jednotka.Registre(49) = 9 : jednotka.Registre(50) = 9 : jednotka.Registre(51) = 7 : jednotka.Registre(52) = &HC
        ' sekvencia 1: hlasitosť -5, úvod 93 (blok 3), záver 12. stopa; sekvencia 4: záver 1. stopa
        jednotka.Registre(13) = 5 : jednotka.Registre(17) = &HD : jednotka.Registre(18) = 5 : jednotka.Registre(19) = &HC
        ' Register 95 is the only one set for sequence 4. With no intro set, that sequence shows
        ' "--".
        jednotka.Registre(95) = 1
        F.SekvencieToolStripMenuItem.PerformClick()
        Assert.AreEqual({"25", "sec", "01 (prvá)", "-7"}, {F.dgBloky(1, 0).Value, F.dgBloky(2, 0).Value, F.dgBloky(3, 0).Value, F.dgBloky(4, 0).Value})
        ' Block 2 has all-zero registers, so every field falls back to its zero choice.
        Assert.AreEqual({"0", "min", "+0 (opakuj)", "0"}, {F.dgBloky(1, 1).Value, F.dgBloky(2, 1).Value, F.dgBloky(3, 1).Value, F.dgBloky(4, 1).Value})
        Assert.AreEqual({"3. blok (B3)", "12. stopa", "-5"}, {F.dgSekv(1, 0).Value, F.dgSekv(2, 0).Value, F.dgSekv(3, 0).Value})
        Assert.AreEqual({"--", "01. stopa", "0"}, {F.dgSekv(1, 3).Value, F.dgSekv(2, 3).Value, F.dgSekv(3, 3).Value})
    End Sub

    <Test>
    Public Sub NačítaťRozvrhSBlokmiAVšetko()
        Záznam(1, 0, &H6, &H0, &H1, &H1)
        Záznam(4, 3, &H9, &H5, &H2, &H2)
        jednotka.Registre(53) = 3
        F.Tab.SelectedTab = F.tpR1
        ' This item loads schedule 1 together with the registers; register 53 becomes the length
        ' of block 2.
        F.AktuálnyRozvrhSekvencieABlokyToolStripMenuItem.PerformClick()
        Assert.AreEqual({"01", "06:00", "R1  (relé 1)", "zapni (sec)", "01", "True", "1------"}, Riadok(F.dgR1, 0))
        Assert.AreEqual("3", F.dgBloky(1, 1).Value)
        ' Only slot 3 of schedule 4 is filled, so it becomes row 01. Schedule 3 is empty and keeps
        ' only PAU, PX1 and PX2, and dgR1 stays loaded.
        F.VšetkoToolStripMenuItem2.PerformClick()
        Assert.AreEqual({"01", "09:05", "R1  (relé 1)", "zapni (sec)", "02", "True", "-2-----"}, Riadok(F.dgR4, 0))
        Assert.AreEqual({"PAU", "PX1", "PX2"}, Stĺpec(F.dgR3, 0))
        Assert.AreEqual("01", F.dgR1(0, 0).Value)
    End Sub
End Class
