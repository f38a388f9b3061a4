' Checks edited cells in a schedule grid and turns a grid row's values into short text codes.
' Every routine takes the grid late-bound as Object and reads cells by column index and row.
' Column 0 holds the preset, 1 the time, 2 the output label, 3 a type compared with "stopa", and 5
' a true/false flag. The two checking routines rewrite the current cell in place, while the lookup
' functions take a row number and return a code string.
Partial Module Module2

    Public Sub KontrolaHodnoty(ByVal Rozvrh)
        If Rozvrh.item(3, Rozvrh.currentcell.rowindex).value = "stopa" Then
            If IsNumeric(Rozvrh.currentcell.value) Then
                ' In "stopa" rows, numbers above 90 are rewritten with a "B" prefix, because the
                ' subtraction is done before the concatenation. For example, 95 becomes "B5",
                ' while 90 or less is left as it is.
                If Rozvrh.currentcell.value > 90 Then
                    Rozvrh.currentcell.value = "B" & CInt(Rozvrh.currentcell.value) - 90

                End If

            End If
        Else
            ' In all other rows, any value that is not numeric is cleared.
            If Not IsNumeric(Rozvrh.currentcell.value) Then
                Rozvrh.currentcell.value = ""
            End If
        End If

    End Sub
    Public Sub KontrolaDní(ByVal Rozvrh As Object, ByVal predvoľba As String)

        ' Seven-place mask with one position per day digit 1 to 7, for example "135" becomes
        ' "1-3-5--".
        Dim Dni As String = "-------"

        ' The PX1 and PX2 presets carry no days, so the cell is emptied.
        If predvoľba = "PX1" Or predvoľba = "PX2" Then Rozvrh.currentcell.value = "" : Exit Sub

        If InStr(Rozvrh.currentcell.value, "1", CompareMethod.Text) Then Mid(Dni, 1, 1) = "1"
        If InStr(Rozvrh.currentcell.value, "2", CompareMethod.Text) Then Mid(Dni, 2, 1) = "2"
        If InStr(Rozvrh.currentcell.value, "3", CompareMethod.Text) Then Mid(Dni, 3, 1) = "3"
        If InStr(Rozvrh.currentcell.value, "4", CompareMethod.Text) Then Mid(Dni, 4, 1) = "4"
        If InStr(Rozvrh.currentcell.value, "5", CompareMethod.Text) Then Mid(Dni, 5, 1) = "5"
        If InStr(Rozvrh.currentcell.value, "6", CompareMethod.Text) Then Mid(Dni, 6, 1) = "6"
        If InStr(Rozvrh.currentcell.value, "7", CompareMethod.Text) Then Mid(Dni, 7, 1) = "7"
        Rozvrh.currentcell.value = Dni
    End Sub

    Public Function NázovRozvrhu(ByVal č As Integer)
        Select Case č
            Case 1 : Return "R1"
            Case 2 : Return "R2"
            Case 3 : Return "R3"
            Case 4 : Return "R4"
            Case Else : Return "R"
        End Select

    End Function

    Function VráťPredvoľbu(ByVal Rozvrh As Object, ByVal čNajčRiadku As Integer)

        Select Case Rozvrh.item(0, čNajčRiadku).value
            Case "PAU" : Return "PAU"
            Case "PX1" : Return "PX1"
            Case "PX2" : Return "PX2"
            ' Other values get a "P" prefix, for example "3" becomes "P3".
            Case Else : Return "P" & Rozvrh.item(0, čNajčRiadku).value
        End Select
    End Function

    Function vráťČas(ByVal Rozvrh As Object, ByVal čNajčRiadku As Integer)

        ' An empty time falls back to "00:00".
        If Rozvrh.item(1, čNajčRiadku).value <> "" Then
            Return Rozvrh.item(1, čNajčRiadku).value
        Else : Return "00:00"
        End If
    End Function

    Function vráťPovolenie(ByVal Rozvrh As Object, ByVal čNajčRiadku As Integer)

        If Rozvrh.item(5, čNajčRiadku).value = True Then
            Return "PV"
        Else : Return "BL"
        End If
    End Function

    Function vráťVýstup(ByVal Rozvrh As Object, ByVal čNajčRiadku As Integer)

        ' Maps the grid's display labels to three-character codes, padding relay numbers to two
        ' digits.
        Select Case Rozvrh.item(2, čNajčRiadku).value
            Case "AU0 (žiadna)" : Return "AU0"
            Case "AU1 (sekv 1)" : Return "AU1"
            Case "AU2 (sekv 2)" : Return "AU2"
            Case "AU3 (sekv 3)" : Return "AU3"
            Case "AU4 (sekv 4)" : Return "AU4"
            Case "VSE (všetky)" : Return "VSE"
            Case "R1  (relé 1)" : Return "R01"
            Case "R2  (relé 2)" : Return "R02"
            Case "R3  (relé 3)" : Return "R03"
            Case "R4  (relé 4)" : Return "R04"
            Case "R5  (relé 5)" : Return "R05"
            Case "R6  (relé 6)" : Return "R06"
            Case "R7  (relé 7)" : Return "R07"
            Case "R8  (relé 8)" : Return "R08"
            Case "R9  (relé 9)" : Return "R09"
            Case "R10(relé 10)" : Return "R10"
            ' An unmatched label returns "R" after showing a message box.
            Case Else : vráťVýstup = "R" : MsgBox("Nastala neočakávané chyba!. Súbor pravdepodobne nebude správny. ")
        End Select
    End Function



End Module
