Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ' Texty stĺpca Výstup v poradí čísla výstupu 0-15, ako ich číta SpracujPrvých26.
    Private ReadOnly výstupy As String() = {"R1  (relé 1)", "R2  (relé 2)", "R3  (relé 3)", "R4  (relé 4)", "R5  (relé 5)", _
        "R6  (relé 6)", "R7  (relé 7)", "R8  (relé 8)", "R9  (relé 9)", "R10(relé 10)", "VSE (všetky)", _
        "AU0 (žiadna)", "AU1 (sekv 1)", "AU2 (sekv 2)", "AU3 (sekv 3)", "AU4 (sekv 4)"}

    ''' <summary>
    ''' Odoslanie na pozadí. Argument je "Rozvrh N" (riadky zvoleného rozvrhu sú v PrvýRozvrh),
    ''' "Rozvrh Nsekv" (to isté, potom bloky a sekvencie), "BlokyASekvencie" alebo "Všetky" (PrvýRozvrh
    ''' až ŠtvrtýRozvrh ako rozvrhy 1-4, pri D201 aj bloky a sekvencie).
    ''' </summary>
    Private Sub bwOdoslať_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwOdoslať.DoWork
        Dim úloha As String = CStr(e.Argument)
        ' Obnovovanie displeja stojí počas odosielania; bwOdoslať_RunWorkerCompleted ho znovu spustí.
        Invoke(New delTimer1Enable(AddressOf PrepnutObnovovanie), False)
        Try
            Select Case úloha
                Case "Všetky"
                    If OdošliRozvrh(1, PrvýRozvrh) AndAlso OdošliRozvrh(2, DruhýRozvrh) AndAlso OdošliRozvrh(3, TretiRozvrh) _
                        AndAlso OdošliRozvrh(4, ŠtvrtýRozvrh) AndAlso TypÚstredne = "D201" Then OdošliBlokyASekvencie()
                Case "BlokyASekvencie"
                    OdošliBlokyASekvencie()
                Case Else
                    If OdošliRozvrh(CInt(Mid(úloha, 8, 1)), PrvýRozvrh) AndAlso úloha.EndsWith("sekv") Then OdošliBlokyASekvencie()
            End Select
        Finally
            ' Ďalšie odosielanie nesmie niesť riadky tohto.
            PrvýRozvrh.VynulujRozvrhvPamati()
            DruhýRozvrh.VynulujRozvrhvPamati()
            TretiRozvrh.VynulujRozvrhvPamati()
            ŠtvrtýRozvrh.VynulujRozvrhvPamati()
            aktBlokySekv.VynulujBlokyASekvVPam()
        End Try
    End Sub

    Private Function OdošliBlokyASekvencie() As Boolean
        If Not OdošliBajt(&HF8) Then Return False
        Return SpracujNaOdoslanieBlSq()
    End Function

    ''' <summary>
    ''' Odošle rozvrh č (1-4) ako štyri časti po 26 záznamoch, zakódované opačne ako ich číta
    ''' SpracujPrvých26: riadok "01"-"99" do slotu 1-99, PAU do 100, PX1 do 101, PX2 do 102.
    ''' </summary>
    Private Function OdošliRozvrh(ByVal č As Integer, ByVal rozvrh As AktualnyRozvrh) As Boolean
        Dim záznamy(103, 3) As Byte
        Dim slot, výstup, akcia, hodnota, dni As Integer
        Dim čas, text As String
        For slot = 0 To 103
            záznamy(slot, 0) = &H80   ' prázdny slot: nepovolený, ostatné 0
        Next
        For r As Integer = 0 To rozvrh.getMax() \ 7 - 1
            Select Case rozvrh.getHodnotu(7 * r)
                Case "PAU" : slot = 99
                Case "PX1" : slot = 100
                Case "PX2" : slot = 101
                Case Else : slot = CInt(rozvrh.getHodnotu(7 * r)) - 1
            End Select
            čas = rozvrh.getHodnotu(7 * r + 1)
            výstup = Array.IndexOf(výstupy, rozvrh.getHodnotu(7 * r + 2))
            Select Case rozvrh.getHodnotu(7 * r + 3)
                Case "zapni (min)" : akcia = 1
                Case "vypni", "zapni (AUD)" : akcia = 2
                Case "zapni" : akcia = 3
                Case Else : akcia = 0     ' "zapni (sec)" a "stopa" výstupov AU
            End Select
            text = rozvrh.getHodnotu(7 * r + 4)
            If Mid(text, 1, 1) = "B" Then
                hodnota = 90 + CInt(Mid(text, 2))
            ElseIf IsNumeric(text) Then
                hodnota = CInt(text)
            Else
                hodnota = 0
            End If
            dni = 0
            For d As Integer = 1 To 7
                If IsNumeric(Mid(rozvrh.getHodnotu(7 * r + 6), d, 1)) Then dni = dni Or (1 << (d - 1))
            Next
            If Mid(čas, 3, 1) = ":" Then
                záznamy(slot, 0) = CInt(Mid(čas, 1, 2)) And &H1F
                záznamy(slot, 1) = CInt(Mid(čas, 4, 2)) And &H3F
            Else
                záznamy(slot, 0) = 0 : záznamy(slot, 1) = 0
            End If
            záznamy(slot, 0) = záznamy(slot, 0) Or ((výstup And 3) << 5)
            If rozvrh.getHodnotu(7 * r + 5) <> "True" Then záznamy(slot, 0) = záznamy(slot, 0) Or &H80
            záznamy(slot, 1) = záznamy(slot, 1) Or ((výstup >> 2) << 6)
            záznamy(slot, 2) = (hodnota And &H7F) Or ((akcia And 1) << 7)
            záznamy(slot, 3) = dni Or ((akcia >> 1) << 7)
        Next
        ' Časť k sa zapisuje kódom &HDF - 4(č - 1) - k (kódy čítania sú &HEF - ...); každý dátový
        ' bajt ide ako dva bajty, najprv dolná polovica, s &HC0 ako v SpracujNaOdoslanieBlSq.
        For k As Integer = 0 To 3
            If Not OdošliBajt(&HDF - 4 * (č - 1) - k) Then Return False
            For slot = 26 * k To 26 * k + 25
                For d As Integer = 0 To 3
                    If Not OdošliBajt((záznamy(slot, d) And &HF) Or &HC0) Then Return False
                    If Not OdošliBajt((záznamy(slot, d) >> 4) Or &HC0) Then Return False
                Next
            Next
            Invoke(delgRep, Math.Min(26 * (k + 1), 102))
        Next
        Return True
    End Function

    ''' <summary>
    ''' Pošle jeden bajt a čaká na jeho ozvenu ako SpracujNaOdoslanieBlSq: číta do prvého nenulového
    ''' bajtu; iný bajt alebo chyba spojenia ukončí odosielanie.
    ''' </summary>
    Private Function OdošliBajt(ByVal bajt As Byte) As Boolean
        Dim odpoveď As Integer = 0
        Try
            If SpojenieLAN = "0" Then
                Serialport4.Write({bajt}, 0, 1)
            Else
                ns.Write({bajt}, 0, 1)
            End If
            Do While odpoveď = 0
                If SpojenieLAN = "0" Then
                    odpoveď = Serialport4.ReadByte()
                Else
                    odpoveď = ns.ReadByte()
                End If
            Loop
        Catch
            odpoveď = -1
        End Try
        If odpoveď <> bajt Then
            Tstatus1.Text = "Pri odosielaní došlo k chybe. Pokúste sa o odoslanie znovu."
            Return False
        End If
        Return True
    End Function

End Class
