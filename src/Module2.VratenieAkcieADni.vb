' Both functions turn one row of the late-bound grid Rozvrh, read through item(column, row).value,
' into short text codes. VráťAkciu maps the column 3 action word to a code, using the column 4
' length where the action has one. Vráťdni builds a day string from column 6 unless column 0 names
' a PX1 or PX2 preset. Neither keeps state.
Partial Module Module2

    Function VráťAkciu(ByVal Rozvrh As Object, ByVal čNajčRiadku As Integer)
        Select Case Rozvrh.item(3, čNajčRiadku).value
            Case "zapni"
                VráťAkciu = "ZAPNI"
            Case "vypni"
                VráťAkciu = "VYPNI"
            Case "zapni (sec)"
                Dim dĺžkaSecundája As String

                ' Length is checked after trimming: one character gets a leading zero and blank
                ' becomes "00", so 5 gives "Za05s", while 120 passes through as "Za120s".
                If Len(Trim(Rozvrh.item(4, čNajčRiadku).value)) = 1 Then
                    dĺžkaSecundája = "0" & Rozvrh.item(4, čNajčRiadku).value
                ElseIf Len(Trim(Rozvrh.item(4, čNajčRiadku).value)) = 0 Then
                    dĺžkaSecundája = "00"
                Else
                    dĺžkaSecundája = Rozvrh.item(4, čNajčRiadku).value
                End If

                VráťAkciu = "Za" & dĺžkaSecundája & "s"
            Case "zapni (min)"
                Dim dĺžkaMinúty As String

                ' Same two-character padding as the seconds case, e.g. 3 gives "Za03m".
                If Len(Trim(Rozvrh.item(4, čNajčRiadku).value)) = 1 Then
                    dĺžkaMinúty = "0" & Rozvrh.item(4, čNajčRiadku).value
                ElseIf Len(Trim(Rozvrh.item(4, čNajčRiadku).value)) = 0 Then
                    dĺžkaMinúty = "00"
                Else
                    dĺžkaMinúty = Rozvrh.item(4, čNajčRiadku).value
                End If

                VráťAkciu = "Za" & dĺžkaMinúty & "m"
            Case "zapni (AUD)"
                VráťAkciu = "ZAAUD"
            Case "stopa"
                Dim dĺžkaStopy As String

                ' Same padding, e.g. 7 gives "STO07".
                If Len(Trim(Rozvrh.item(4, čNajčRiadku).value)) = 1 Then
                    dĺžkaStopy = "0" & Rozvrh.item(4, čNajčRiadku).value
                ElseIf Len(Trim(Rozvrh.item(4, čNajčRiadku).value)) = 0 Then
                    dĺžkaStopy = "00"
                Else
                    dĺžkaStopy = Rozvrh.item(4, čNajčRiadku).value
                End If

                VráťAkciu = "STO" & dĺžkaStopy
            ' Any other action word yields an empty string.
            Case Else
                VráťAkciu = ""
        End Select
    End Function

    Function Vráťdni(ByVal Rozvrh As Object, ByVal čNajčRiadku As Integer)
        Dim predvoľba As Object = Rozvrh.item(0, čNajčRiadku).value

        ' These two presets ignore column 6 and always get seven zeros.
        If predvoľba = "PX1" OrElse predvoľba = "PX2" Then
            Vráťdni = "0000000"
        Else
            ' Each dash becomes a zero, e.g. "1-1-1-1" gives "1010101".
            Vráťdni = Replace(Rozvrh.item(6, čNajčRiadku).value, "-", "0")
        End If
    End Function
End Module
