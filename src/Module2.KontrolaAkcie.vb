' Checks the action chosen in the current cell of the Rozvrh grid against columns 0 and 2 of the
' same row, and clears it when they don't fit. It then converts column 4 between a "B"-prefixed
' code and a number 90 higher, depending on whether the action is "stopa".
Partial Module Module2
    Public Sub KontrolaAkcie(ByVal Rozvrh)
        ' Compare argument 1 makes the "AU" search case-insensitive, so "au" in column 2 also
        ' blocks any action other than "stopa".
        If InStr(1, Rozvrh.item(2, Rozvrh.currentcell.rowindex).value, "AU", 1) And Rozvrh.currentcell.value <> "stopa" Then
            Rozvrh.currentcell.value = ""
        ElseIf InStr(1, Rozvrh.item(2, Rozvrh.currentcell.rowindex).value, "AU", 1) = 0 And Rozvrh.currentcell.value = "stopa" And Rozvrh.item(2, Rozvrh.currentcell.rowindex).value <> "" Then
            Rozvrh.currentcell.value = ""
        End If

        If Rozvrh.currentcell.value = "zapni (AUD)" Then
            ' "zapni (AUD)" survives only when column 0 is "PAU" and column 2 lacks "AU".
            If Not (Rozvrh.item(0, Rozvrh.currentcell.rowindex).value = "PAU" And InStr(1, Rozvrh.item(2, Rozvrh.currentcell.rowindex).value, "AU", 1) = 0) Then
                Rozvrh.currentcell.value = ""
            End If
        End If

        If Rozvrh.currentcell.value <> "stopa" Then
            If InStr(Rozvrh.item(4, Rozvrh.currentcell.rowindex).value, "B", CompareMethod.Text) <> 0 Then
                ' Mid reads just one character after the first, so "B3" becomes "93", and "B12"
                ' also becomes "91".
                Rozvrh.item(4, Rozvrh.currentcell.rowindex).value = CStr(CInt(Mid(Rozvrh.item(4, Rozvrh.currentcell.rowindex).value, 2, 1)) + 90)
            End If
        Else
            If Rozvrh.item(4, Rozvrh.currentcell.rowindex).value <> "" Then
                If InStr(LCase(Rozvrh.item(4, Rozvrh.currentcell.rowindex).value), "B", CompareMethod.Text) = 0 Then
                    ' The reverse turns "93" into "B3". Values of 90 or less stay as they are.
                    If CInt(Rozvrh.item(4, Rozvrh.currentcell.rowindex).value) > 90 Then
                        Rozvrh.item(4, Rozvrh.currentcell.rowindex).value = "B" & CStr(CInt(Rozvrh.item(4, Rozvrh.currentcell.rowindex).value) - 90)
                    End If
                End If
            End If
        End If
    End Sub

End Module
