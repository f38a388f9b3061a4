Imports MonTime

''' <summary>
''' Kontrola riadkov .ini súboru (KontrolaIni), ako ju volajú oba zavádzače .ini súborov.
''' </summary>
<TestFixture>
Public Class IniTest

    ''' <summary>
    ''' The three rows are a schedule row, a block row and a sequence row, and each is expected to
    ''' pass with 0.
    ''' </summary>
    <Test>
    Public Sub PlatnéRiadkyRozvrhuBlokuASekvenciePrejdú()
        Assert.AreEqual(0, Module2.KontrolaIni("R1/P01/07:30/PV/R01/ZA05s/1234500"))
        Assert.AreEqual(0, Module2.KontrolaIni("blok1/10min/01/-10"))
        Assert.AreEqual(0, Module2.KontrolaIni("sekv1/b1/05/-05"))
    End Sub

    ''' <summary>
    ''' A bad row returns the 1-based position of the fault. "07-3x" and "X01" start at positions 8
    ''' and 17, "-50" at 13, while "10hod" gives 9, where 'h' stands.
    ''' </summary>
    <Test>
    Public Sub ChybnéPoleVrátiSvojStĺpec()
        Assert.AreEqual(8, Module2.KontrolaIni("R1/P01/07-3x/PV/R01/ZA05s/1234500"))
        Assert.AreEqual(17, Module2.KontrolaIni("R1/P01/07:30/PV/X01/ZA05s/1234500"))
        Assert.AreEqual(9, Module2.KontrolaIni("blok1/10hod/01/-10"))
        Assert.AreEqual(13, Module2.KontrolaIni("sekv1/b1/05/-50"))
    End Sub
End Class
