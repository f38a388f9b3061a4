Imports System.IO
Imports MonTime

''' <summary>Spustenie bez jednotky, zobrazenie, typ ústredne, nastavenia a set.txt.</summary>
<TestFixture>
Public Class SpustenieTest
    Inherits Okno

    <Test>
    Public Sub BezSetTxtAJednotkyJeOknoNepripojené()
        ' There is no set.txt and no unit. Lowercasing catches "pripojené" in any case.
        StringAssert.DoesNotContain("pripojené", LCase(F.TSstatus.Text))
        For Each b In {F.Button1, F.Button2, F.Button3, F.Button4, F.Button5, F.Button6, F.Button7, F.Button8}
            Assert.IsFalse(b.Enabled, b.Name)
        Next
        Assert.IsTrue(F.Button9.Enabled)
        Assert.AreEqual({"1", "2", "3", "4", "5", "6", "7", "8", "9"}, Stĺpec(F.dgBloky, 0))
        Assert.AreEqual({"1", "2", "3", "4"}, Stĺpec(F.dgSekv, 0))
        ' Okno.Spusti sets TypÚstredne to Nothing, so "D201" must come from Form1_Load.
        Assert.AreEqual("D201", TypÚstredne)
    End Sub

    <Test>
    Public Sub ZobrazenieATypÚstredneMeniaRozloženie()
        F.D201TSMI.PerformClick()
        F.D201OnlineToolStripMenuItem.PerformClick()
        ' The D201 online view shrinks the window to 372×252, and VšetkoToolStripMenuItem restores
        ' 938×462.
        Assert.AreEqual(New Size(372, 252), F.Size)
        F.VšetkoToolStripMenuItem.PerformClick()
        Assert.AreEqual(New Size(938, 462), F.Size)
        F.D204TSMI.PerformClick()
        Assert.AreEqual(615, F.Width)
        Assert.IsFalse(F.ToolStripMenuItem8.Available)
        Assert.AreEqual("TIME SYSTEM D204", F.Label42.Text)
    End Sub

    <Test>
    Public Sub ZatvorenieZapíšeSetTxtADalšieSpustenieHoPrečíta()
        F.D204TSMI.PerformClick()
        F.D201OnlineToolStripMenuItem.PerformClick()
        ' After Close, F returns a new default Form1, so Otvor loads the settings from the set.txt
        ' just written.
        F.Close()
        Assert.IsTrue(File.Exists(Path.Combine(Priečinok, "set.txt")))
        Otvor()
        Assert.IsTrue(F.D204TSMI.Checked)
        Assert.IsTrue(F.D201OnlineToolStripMenuItem.Checked)
        Assert.AreEqual(New Size(372, 252), F.Size)
        F.D201TSMI.PerformClick()
        ' Switching D204 back to D201 must make ToolStripMenuItem8 enabled again.
        Assert.IsTrue(F.ToolStripMenuItem8.Enabled, "Nástroje › Bloky a sekvencie po D204 → D201")
    End Sub

    <Test>
    Public Sub SériovýPortZoSetTxtBezMedzier()
        F.Close()
        ' In this fixed-width line, the port name is followed by padding spaces. PortName must
        ' come out as "COM3" without them.
        File.WriteAllText(Path.Combine(Priečinok, "set.txt"), "COM3  05 000.000.000.000 5False D2011000" & vbCrLf)
        Otvor()
        Assert.AreEqual("COM3", Serialport4.PortName)
    End Sub

    <Test>
    Public Sub NastaveniaOtvoriaForm2AZrušiťNemeníNič()
        ' Ip is captured so that Cancel can be shown to keep the old value, even though tbIp was
        ' edited.
        Dim predtým = Ip
        CezDialóg(AddressOf F.NastaveniaCOMToolStripMenuItem.PerformClick,
                  Sub(d)
                      Assert.IsInstanceOf(Of Form2)(d)
                      CType(d, Form2).tbIp.Text = "10.0.0.1"
                      CType(d, Form2).Cancel_Button.PerformClick()
                  End Sub)
        Assert.AreEqual(predtým, Ip)
        Assert.IsTrue(F.Visible)
    End Sub

    <Test>
    Public Sub Form2OkUložíNastaveniaAProgramSpustíZnova()
        ' Form1_FormClosed spúšťa "MonTime.exe" z aktuálneho priečinka: tu je to skript so značkou.
        File.WriteAllText(Path.Combine(Priečinok, "MonTime.exe"), "#!/bin/sh" & vbLf & "touch spustene" & vbLf)
        ' chmod makes the script executable so the program can start it.
        Process.Start("chmod", "+x MonTime.exe").WaitForExit()
        ' okno holds the closing instance, because after disposal F would return a new form.
        Dim okno = F
        CezDialóg(AddressOf okno.Button9.PerformClick,
                  Sub(d)
                      Dim f2 = CType(d, Form2)
                      f2.cbCom.Text = "/dev/ttyS0"
                      f2.OK_Button.PerformClick()
                      ' "/dev/ttyS0" has 10 characters, over the limit of 6.
                      Assert.AreEqual("Názov portu môže mať najviac 6 znakov.", f2.lblChyba.Text)
                      f2.cbCom.Text = "COM3"
                      f2.rbLAN.Checked = True
                      f2.tbIp.Text = "127.0.0.1"
                      f2.tbPort.Text = "x"
                      f2.OK_Button.PerformClick()
                      Assert.AreEqual("TCP port musí byť číslo.", f2.lblChyba.Text)
                      f2.tbPort.Text = "4001"
                      ' Index 7 must reappear as "7" at character 8 of set.txt.
                      f2.cbRýchlosť.SelectedIndex = 7
                      f2.OK_Button.PerformClick()
                  End Sub)
        Application.DoEvents()
        Assert.IsTrue(okno.IsDisposed)
        Dim riadok = File.ReadAllLines(Path.Combine(Priečinok, "set.txt"))(0)
        ' set.txt is fixed-width, so fields are read by position: character 7, character 8, 15
        ' characters from 10 and 8 characters from 37.
        Assert.AreEqual("1", Mid(riadok, 7, 1))
        Assert.AreEqual("7", Mid(riadok, 8, 1))
        Assert.AreEqual("127.0.0.1", Trim(Mid(riadok, 10, 15)))
        Assert.AreEqual("4001", Trim(Mid(riadok, 37, 8)))
        ' The restarted process runs independently, so the marker file is polled for up to 50 ×
        ' 100 ms, which is 5 seconds.
        For i = 1 To 50
            If File.Exists(Path.Combine(Priečinok, "spustene")) Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.IsTrue(File.Exists(Path.Combine(Priečinok, "spustene")))
    End Sub
End Class
