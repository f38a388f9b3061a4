Imports System.IO
Imports MonTime

''' <summary>
''' Program pripojený cez LAN (set.txt) k zástupcovi ústredne, ktorého spustí test a do ktorého stavu
''' test zapisuje údaje alebo z neho číta, čo program poslal.
''' </summary>
Public MustInherit Class SJednotkou
    Inherits Okno
    Protected jednotka As Jednotka.Jednotka

    Protected Overrides Sub PredSpustením()
        jednotka = New Jednotka.Jednotka("D201")
        jednotka.Spusti(0)
        File.WriteAllText(Path.Combine(Priečinok, "set.txt"), "COM8  15 127.0.0.1       0False D201" & jednotka.Port & vbCrLf)
    End Sub

    <TearDown>
    Public Sub ZastavJednotku()
        F.Close()
        client.Close()
        jednotka.Zastav()
    End Sub

    ''' <summary>Zapíše záznam D, T, P, S do slotu rozvrhu s (1-4) v jednotke.</summary>
    Protected Sub Záznam(ByVal s As Integer, ByVal slot As Integer, ByVal d As Byte, ByVal t As Byte, ByVal p As Byte, ByVal dni As Byte)
        jednotka.Rozvrhy(s - 1, slot, 0) = d : jednotka.Rozvrhy(s - 1, slot, 1) = t
        jednotka.Rozvrhy(s - 1, slot, 2) = p : jednotka.Rozvrhy(s - 1, slot, 3) = dni
    End Sub

    Protected Shared Function Riadok(ByVal dg As DataGridView, ByVal r As Integer) As String()
        Dim v As New List(Of String)
        For s = 0 To 6
            v.Add("" & CStr(dg(s, r).Value))
        Next
        Return v.ToArray()
    End Function
End Class

