' ZÁSTUPCA ÚSTREDNE (stand-in): časový systém D201/D204 je zariadenie, ktoré tu nie je k dispozícii.
' Tento malý program hrá jednotku pre MonTime len na 127.0.0.1 cez TCP (cesta LAN) podľa
' ../shared/PROTOCOL.md: drží štyri rozvrhy po 104 slotoch, 96 registrov blokov a sekvencií,
' 40 bajtov displeja a kurzor, odpovedá na každú požiadavku z tohto stavu, každý zápis uloží, takže ho
' neskoršie čítanie vráti, a neznáme bajty ignoruje. Nie je to náhrada skutočnej ústredne.
' Spustenie: mono Jednotka.exe PORT [D201|D204]

Public Module Program
    Public Sub Main(ByVal args() As String)
        Dim typ As String = If(args.Length > 1, args(1), "D201")
        Dim j As New Jednotka(typ)
        j.Spusti(CInt(args(0)))
        Console.WriteLine("Zástupca ústredne " & typ & " počúva na 127.0.0.1:" & j.Port)
        Thread.Sleep(Timeout.Infinite)
    End Sub
End Module

Public Class Jednotka
    Public ReadOnly Typ As String
    ''' <summary>Rozvrh s (0-3), slot 0-103 (PAU je index 99, PX1 100, PX2 101), bajty D, T, P, S.</summary>
    Public ReadOnly Rozvrhy(3, 103, 3) As Byte
    ''' <summary>Registre 1-96 blokov a sekvencií, každý 4 bity.</summary>
    Public ReadOnly Registre(96) As Byte
    ''' <summary>Bajty displeja 1-40; 0-7 sú znaky obrázkov.</summary>
    Public ReadOnly Displej(40) As Byte
    ''' <summary>0 = žiadny kurzor, 1-40 zvýraznený znak.</summary>
    Public Kurzor As Integer = 1
    ''' <summary>Keď nie je Nothing, druhý riadok displeja ukazuje tento text namiesto hodín.</summary>
    Public Text2 As String

    Private poslucháč As TcpListener

    Public Sub New(ByVal typ As String)
        Me.Typ = typ
        For s = 0 To 3
            For slot = 0 To 103
                Rozvrhy(s, slot, 0) = &H80   ' prázdny slot: nepovolený, všetko ostatné 0
            Next
        Next
        NapíšRiadok(1, "TIME SYSTEM " & typ)
        Displej(40) = Asc(" ")
    End Sub

    Public ReadOnly Property Port As Integer
        Get
            Return CType(poslucháč.LocalEndpoint, IPEndPoint).Port
        End Get
    End Property

    ''' <summary>Začne počúvať na 127.0.0.1 (port 0 vyberie voľný port) a obsluhuje spojenia po jednom.</summary>
    Public Sub Spusti(ByVal port As Integer)
        poslucháč = New TcpListener(IPAddress.Loopback, port)
        poslucháč.Start()
        Dim vlákno As New Thread(AddressOf Prijímaj) With {.IsBackground = True}
        vlákno.Start()
    End Sub

    Public Sub Zastav()
        poslucháč.Stop()
    End Sub

    Private Sub Prijímaj()
        Do
            Dim klient As TcpClient
            Try
                klient = poslucháč.AcceptTcpClient()
            Catch
                Exit Sub
            End Try
            Try
                Obsluhuj(klient.GetStream())
            Catch
            End Try
            klient.Close()
        Loop
    End Sub

    Private Sub NapíšRiadok(ByVal od As Integer, ByVal text As String)
        For i = 0 To 19
            If od + i > 39 Then Exit For
            Displej(od + i) = If(i < text.Length, CByte(AscW(text(i)) And &HFF), CByte(32))
        Next
    End Sub

    Private Sub Obsluhuj(ByVal ns As NetworkStream)
        Do
            Dim b As Integer = ns.ReadByte()
            If b < 0 Then Exit Sub
            SyncLock Me
                Select Case b
                    Case &HFE
                        NapíšRiadok(21, If(Text2, Now.ToString("dd.MM.yyyy HH:mm:ss")))
                        Dim odpoveď As New List(Of Byte) From {&HFE}
                        For i = 1 To 40
                            odpoveď.Add(Displej(i))
                        Next
                        odpoveď.AddRange(Text.Encoding.ASCII.GetBytes(Kurzor.ToString("00")))
                        ns.Write(odpoveď.ToArray(), 0, odpoveď.Count)
                    Case &HF0 To &HF7
                        Displej(40) = CByte(b - &HF0)
                        Select Case b
                            Case &HF4 : If Kurzor > 1 Then Kurzor -= 1
                            Case &HF5 : If Kurzor < 40 Then Kurzor += 1
                            Case &HF6 : If Kurzor > 20 Then Kurzor -= 20
                            Case &HF7 : If Kurzor >= 1 And Kurzor <= 20 Then Kurzor += 20
                        End Select
                    Case &HE0 To &HEF
                        Dim s = (&HEF - b) \ 4, k = (&HEF - b) Mod 4
                        Dim odpoveď As New List(Of Byte) From {CByte(b)}
                        For slot = 26 * k To 26 * k + 25
                            For d = 0 To 3
                                odpoveď.Add(CByte((Rozvrhy(s, slot, d) And &HF) Or &H30))
                                odpoveď.Add(CByte((Rozvrhy(s, slot, d) >> 4) Or &H30))
                            Next
                        Next
                        odpoveď.Add(26)
                        ns.Write(odpoveď.ToArray(), 0, odpoveď.Count)
                    Case &HF9
                        Dim odpoveď As New List(Of Byte) From {&HF9}
                        For r = 1 To 96
                            odpoveď.Add(CByte(Registre(r) Or &H30))
                        Next
                        odpoveď.Add(26)
                        ns.Write(odpoveď.ToArray(), 0, odpoveď.Count)
                    Case &HD0 To &HDF
                        ' Zápis časti rozvrhu: ozvena kódu, potom 208 bajtov, každý s ozvenou.
                        Dim s = (&HDF - b) \ 4, k = (&HDF - b) Mod 4
                        Ozvena(ns, b)
                        Dim dáta(207) As Byte
                        For i = 0 To 207
                            dáta(i) = Ozvena(ns, ns.ReadByte())
                        Next
                        For r = 0 To 25
                            For d = 0 To 3
                                Rozvrhy(s, 26 * k + r, d) = CByte((dáta(8 * r + 2 * d) And &HF) Or ((dáta(8 * r + 2 * d + 1) And &HF) << 4))
                            Next
                        Next
                    Case &HF8
                        ' Zápis registrov: &HBF zastupuje dva nepoužité registre, iný bajt nastaví jeden.
                        Ozvena(ns, b)
                        Dim nové(96) As Byte
                        Dim r As Integer = 1
                        Do While r <= 96
                            Dim x = Ozvena(ns, ns.ReadByte())
                            If x = &HBF Then
                                r += 2
                            Else
                                nové(r) = CByte(x And &HF)
                                r += 1
                            End If
                        Loop
                        Array.Copy(nové, Registre, 97)
                End Select
            End SyncLock
        Loop
    End Sub

    Private Function Ozvena(ByVal ns As NetworkStream, ByVal b As Integer) As Byte
        If b < 0 Then Throw New IO.EndOfStreamException()
        ns.WriteByte(CByte(b))
        Return CByte(b)
    End Function
End Class
