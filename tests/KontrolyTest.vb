Imports System.IO
Imports MonTime

''' <summary>Kontroly úprav v rozvrhu a načítanie .ini súborov.</summary>
<TestFixture>
Public Class KontrolyTest
    Inherits Okno

    ''' <summary>
    ''' Every call overwrites the same skuska.ini in Priečinok.
    ''' </summary>
    Private Function Súbor(ByVal ParamArray riadky() As String) As String
        Dim cesta = Path.Combine(Priečinok, "skuska.ini")
        File.WriteAllLines(cesta, riadky)
        Return cesta
    End Function

    <Test>
    Public Sub DniSoZnakomNačítanieOhlásiSoStĺpcom()
        ' The days field starts at position 27, so the 'a' at 29 is the reported position.
        F.OpenFileDialog1.FileName = Súbor("R1/P01/07:30/PV/R01/ZA05s/12a4500")
        CezSúborovýDialóg(AddressOf F.NačítaťiniSúborToolStripMenuItem.PerformClick)
        StringAssert.EndsWith("skuska.ini - chyba v riadku: 1 v okolí pozície: 29 .", F.Tstatus1.Text)
    End Sub

    <Test>
    Public Sub SúborBezRiadkovPxxNačítaRiadkyPAUAPX()
        ' The file has no PX1 row, yet both loaders must still build PAU, PX1 and PX2. The value
        ' 93 in STO93 is expected back as B3.
        Dim riadky = {"R2/P01/07:30/PV/R02/ZA05s/1234500", "R2/PAU/00:00/PV/R03/ZAAUD/1234500", "R2/PX2/00:00/BL/AU1/STO93/0000000"}
        For Each položka In {F.NačítaťiniSúborToolStripMenuItem, F.NačítaťiniSúborToolStripMenuItem1}
            F.OpenFileDialog1.FileName = Súbor(riadky)
            CezSúborovýDialóg(AddressOf položka.PerformClick)
            Assert.AreEqual({"01", "PAU", "PX1", "PX2"}, Stĺpec(F.dgR2, 0), položka.Name)
            Assert.AreEqual({"R3  (relé 3)", "zapni (AUD)", "True"}, {F.dgR2(2, 1).Value, F.dgR2(3, 1).Value, CStr(F.dgR2(5, 1).Value)}, položka.Name)
            Assert.AreEqual({"AU1 (sekv 1)", "stopa", "B3"}, {F.dgR2(2, 3).Value, F.dgR2(3, 3).Value, F.dgR2(4, 3).Value}, položka.Name)
        Next
    End Sub

    <Test>
    Public Sub ChybnýČasOznačíUpravovanýRiadok()
        F.VytvoriťNovýToolStripMenuItem.PerformClick()
        ' An invalid time typed into row 2 is reset to "00:00" after the dialog's OK. The edited
        ' cell stays selected alone.
        CezDialóg(Sub() Uprav(F.dgR1, 1, 2, "7x"), Sub(d) Tlačidlo(d, "OK").PerformClick())
        Assert.AreEqual("00:00", F.dgR1(1, 2).Value)
        Assert.IsTrue(F.dgR1(1, 2).Selected)
        Assert.IsFalse(F.dgR1(1, 1).Selected)
    End Sub

    <Test>
    Public Sub VýstupAkciaAHodnotaSaKontrolujúPodľaRiadku()
        F.VytvoriťNovýToolStripMenuItem.PerformClick()
        ' Choosing output AU1 forces the action "stopa" and shows 93 as B3. A relay output then
        ' clears the action, rejects "stopa" and clears a non-numeric value.
        Uprav(F.dgR1, 3, 0, "zapni (min)")
        Uprav(F.dgR1, 4, 0, "93")
        Uprav(F.dgR1, 2, 0, "AU1 (sekv 1)")
        Assert.AreEqual({"stopa", "B3"}, {F.dgR1(3, 0).Value, F.dgR1(4, 0).Value})
        Uprav(F.dgR1, 2, 0, "R2  (relé 2)")
        Assert.AreEqual("", F.dgR1(3, 0).Value)
        Uprav(F.dgR1, 3, 0, "stopa")
        Assert.AreEqual("", F.dgR1(3, 0).Value, "stopa len pre výstup AU")
        Uprav(F.dgR1, 4, 0, "ab")
        Assert.AreEqual("", F.dgR1(4, 0).Value, "hodnota relé je číslo")
    End Sub
End Class
