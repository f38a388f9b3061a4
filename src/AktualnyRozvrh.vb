''' <summary>
''' Keeps schedule rows in one flat ArrayList, seven entries per row in argument order, read back by
''' absolute index below getMax.
''' </summary>
Public Class AktualnyRozvrh
    Dim Rozvrh As ArrayList = New ArrayList()

    ''' <summary>
    ''' Row n fills indices 7n to 7n+6, so the second row's akcia sits at index 10.
    ''' </summary>
    Public Sub vytvoriťRiadok(ByVal predvolba As String, ByVal cas As String, ByVal výstup As String, ByVal akcia As String, ByVal hodnota As String, ByVal povolenie As Boolean, ByVal dni As String)
        Rozvrh.Add(predvolba)
        Rozvrh.Add(cas)
        Rozvrh.Add(výstup)
        Rozvrh.Add(akcia)
        Rozvrh.Add(hodnota)
        Rozvrh.Add(povolenie)
        Rozvrh.Add(dni)
    End Sub

    Public Function getHodnotu(ByVal čindex As Integer) As String
        Return Rozvrh.Item(čindex)
    End Function

    Public Function getMax() As Integer
        Return Rozvrh.Count
    End Function

    Public Sub VynulujRozvrhvPamati()
        Rozvrh.Clear()
    End Sub

End Class
