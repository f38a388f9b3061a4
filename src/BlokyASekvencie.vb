''' <summary>
''' Stores blocks and sequences in two separate flat ArrayLists, four entries per block and three
''' per sequence, read by absolute index and cleared together.
''' </summary>
Public Class BlokyASekvencie

    Private Bloky As ArrayList = New ArrayList()
    Private Sekvencie As ArrayList = New ArrayList()

    ''' <summary>
    ''' Block n fills Bloky indices 4n to 4n+3, so the second block's Posun is at 6.
    ''' </summary>
    Public Sub ZapisBlok(ByVal hodnota As Integer, ByVal Jednotka As String, ByVal Posun As String, ByVal Hlasitosť As Integer)
        Bloky.Add(hodnota)
        Bloky.Add(Jednotka)
        Bloky.Add(Posun)
        Bloky.Add(Hlasitosť)
    End Sub

    ''' <summary>
    ''' Sequence n fills indices 3n to 3n+2, so the first sequence's Hlasitosť is at 2.
    ''' </summary>
    Public Sub ZapisSekvenciu(ByVal Úvod As String, ByVal Záver As String, ByVal Hlasitosť As Integer)
        Sekvencie.Add(Úvod)
        Sekvencie.Add(Záver)
        Sekvencie.Add(Hlasitosť)
    End Sub

    Public Function GetBlok(ByVal blokIndex As Integer) As String
        Return Bloky.Item(blokIndex)
    End Function

    Public Function GetSekvenciu(ByVal SekvIndex As Integer) As String
        Return Sekvencie.Item(SekvIndex)
    End Function

    Public Sub VynulujBlokyASekvVPam()
        Bloky.Clear()
        Sekvencie.Clear()
    End Sub

End Class
