' Converts between fixed-column text lines for blocks and sequences and display values held in
' objects with a value property, which is late-bound because Option Strict is Off. The two
' Naplnenie routines read columns of a line into readable text. blokDoSúboru and sekvDoSúboru
' rebuild a line with the same column layout from those values, so a parsed line can be written
' back. Volume is shown as zero or negative.
Option Strict Off
Option Explicit On

Partial Module Module2

    ''' <summary>
    ''' Reads a sequence line shaped like sekv1/b2/05/-05: intro in columns 7-8, ending in 10-11,
    ''' volume in 13-15. For example, b2 becomes "2. blok (B2)", 05 becomes "05. stopa", and 00 or
    ''' -- becomes "--".
    ''' </summary>
    Public Sub NaplnenieSekvZini(ByVal úvod As Object, ByVal záver As Object, ByVal hlasitosť As Object, ByVal Riadokini As String) ' PÔVODNÉ VYTVÁRANIE ZOZNAMOV 
        If LCase(Mid(Riadokini, 7, 1)) = "b" Then 'Blok
            úvod.value = Mid(Riadokini, 8, 1) & ". blok " & "(" & "B" & Mid(Riadokini, 8, 1) & ")"

        ElseIf Mid(Riadokini, 7, 2) <> "00" And Mid(Riadokini, 7, 2) <> "--" Then 'Stopa
            úvod.value = Mid(Riadokini, 7, 2) & ". stopa"

        ElseIf Mid(Riadokini, 7, 2) = "00" Or Mid(Riadokini, 7, 2) = "--" Then 'Prázdna hodnota
            úvod.value = "--"
        End If

        If LCase(Mid(Riadokini, 10, 1)) = "b" Then 'Blok
            záver.value = Mid(Riadokini, 11, 1) & ". blok " & "(" & "B" & Mid(Riadokini, 11, 1) & ")"

        ElseIf Mid(Riadokini, 10, 2) <> "00" And Mid(Riadokini, 10, 2) <> "--" Then 'Stopa
            záver.value = Mid(Riadokini, 10, 2) & ". stopa"

        ElseIf Mid(Riadokini, 10, 2) = "00" Or Mid(Riadokini, 10, 2) = "--" Then 'Prázdna hodnota
            záver.value = "--"
        End If

        ' Volume is stored as zero or negative, so 5 and -5 both show as "-5". CInt throws on a
        ' non-numeric field.
        If CInt(Trim(Mid(Riadokini, 13, 3))) > 0 Then
            hlasitosť.value = CStr(0 - CInt(Trim(Mid(Riadokini, 13, 3))))
        ElseIf CInt(Trim(Mid(Riadokini, 13, 3))) < 0 Then 'Called if negative number entered
            hlasitosť.value = CStr(CInt(Trim(Mid(Riadokini, 13, 3))))
        Else
            hlasitosť.value = "0"
        End If

    End Sub

    ''' <summary>
    ''' Reads a block line shaped like blok1/05sec/01/-05: value in 7-8, unit in 9-11, shift code in
    ''' 13-14, volume in 16-18. CInt drops the leading zero, so 05 shows as 5.
    ''' </summary>
    Public Sub NaplnenieBlokovZini(ByVal Hodnota As Object, ByVal Jednotka As Object, ByVal Posun As Object, ByVal Hlasitosť As Object, ByVal Riadokini As String)
        Hodnota.value = CStr(CInt(Mid(Riadokini, 7, 2)))

        ' An unknown unit or shift code leaves that target's previous value unchanged.
        If LCase(Mid(Riadokini, 9, 3)) = "sec" Then
            Jednotka.value = "sec"
        ElseIf LCase(Mid(Riadokini, 9, 3)) = "min" Then
            Jednotka.value = "min"
        ElseIf LCase(Mid(Riadokini, 9, 3)) = "skl" Then
            Jednotka.value = "skladba/y"
        End If

        If LCase(Mid(Riadokini, 13, 2)) = "01" Then
            Posun.value = "01 (prvá)"
        ElseIf LCase(Mid(Riadokini, 13, 2)) = "+1" Then
            Posun.value = "+1 (ďašia)"
        ElseIf LCase(Mid(Riadokini, 13, 2)) = "+0" Then
            Posun.value = "+0 (opakuj)"
        ElseIf LCase(Mid(Riadokini, 13, 2)) = "+f" Then
            Posun.value = "+F (pokračuj)"
        End If

        If CInt(Trim(Mid(Riadokini, 16, 3))) > 0 Then
            Hlasitosť.value = CStr(0 - CInt(Trim(Mid(Riadokini, 16, 3))))
        ElseIf CInt(Trim(Mid(Riadokini, 16, 3))) < 0 Then 'Called if negative number entered
            Hlasitosť.value = CStr(CInt(Trim(Mid(Riadokini, 16, 3))))
        Else
            Hlasitosť.value = "0"
        End If
    End Sub

    ''' <summary>
    ''' Builds one CRLF-terminated block line whose columns match those NaplnenieBlokovZini reads
    ''' while pč is a single digit. If the shift is not one of the four display texts, it shows a
    ''' message box and returns an empty string.
    ''' </summary>
    Public Function blokDoSúboru(ByVal Hodnota As Object, ByVal Jednotka As Object, ByVal Posun As Object, ByVal Hlasitosť As Object, ByVal pč As Integer) As String 'BLOK
        blokDoSúboru = "blok" & CStr(pč) & "/" 'Kombinácia názvu bloku s poradovým číselkom
        If Len(CStr(Hodnota.value)) = 1 Then 'Hodnota s na prvom mieste 0
            blokDoSúboru &= "0" & Hodnota.value
        Else
            blokDoSúboru &= Hodnota.value
        End If

        ' Any other unit, including an empty one, is written as skl.
        If Jednotka.value = "sec" Or Jednotka.value = "min" Then
            blokDoSúboru &= (Jednotka.value) & "/" 'sekundy alebo minúty
        Else
            blokDoSúboru &= ("skl") & "/" 'skladba
        End If

        If Posun.value = "01 (prvá)" Then
            blokDoSúboru &= "01/"
        ElseIf Posun.value = "+1 (ďašia)" Then
            blokDoSúboru &= "+1/"
        ElseIf Posun.value = "+0 (opakuj)" Then
            blokDoSúboru &= "+0/"
        ElseIf Posun.value = "+F (pokračuj)" Then
            blokDoSúboru &= "+f/"
        Else
            MsgBox("Blok čísko " & CStr(pč) & " má chybne zadaný posun. Musí obsahovať len " & vbCrLf _
                   & "hodnoty: {01 (prvá);+1 (ďašia);+0 (opakuj);+F (pokračuj)}")
            Return ""
        End If

        ' Pads the volume: "-5" gives "-05", "0" gives "00", and "-12" is kept as it is.
        If Len(Hlasitosť.value) = 2 Then
            blokDoSúboru &= ("-0" & Mid(Hlasitosť.value, 2, 1) & vbCrLf)
        ElseIf Len(Hlasitosť.value) = 1 Then
            blokDoSúboru &= ("0" & Mid(Hlasitosť.value, 1, 1) & vbCrLf)
        Else
            blokDoSúboru &= (Hlasitosť.value & vbCrLf)
        End If
    End Function

    ''' <summary>
    ''' Builds one sequence line, such as sekv1/b2/05/-05 plus CRLF, in the columns
    ''' NaplnenieSekvZini reads. An unrecognised intro or ending shows a message and returns an
    ''' empty string.
    ''' </summary>
    Public Function sekvDoSúboru(Pč As Integer, Úvod As Object, Záver As Object, Hlasitosť As Object) As String 'SEKVENCIA
        sekvDoSúboru = ""
        sekvDoSúboru = "sekv" & CStr(Pč) & "/"
        If Úvod.value = "--" Then 'ak je prázdna hodnota
            sekvDoSúboru &= "00/"
        ElseIf InStr(Úvod.value, "blok", CompareMethod.Text) Then 'ak začiatočná hodnota v sekvencii je blok 
            sekvDoSúboru &= ("b" & Mid(Úvod.value, 1, 1) & "/")
        ElseIf IsNumeric(Mid(Úvod.value, 2, 1)) Then 'ak začiatočná hodnota v sekvencií je stopa
            sekvDoSúboru &= (Mid(Úvod.value, 1, 2) & "/")
        ElseIf Mid(Úvod.value, 2, 1) = "." Then
            sekvDoSúboru &= ("0" & Mid(Úvod.value, 1, 1) & "/")
        Else
            MsgBox("Úvod sekvencie " & CStr(Pč) & " obsahuje neprípustnú hodnotu. " & vbCrLf _
                    & "Zmeňte ju výberom z ponuky a pokus zopakujte.")
            Return ""
        End If

        ' The ending goes through the same four cases as the intro.
        If Záver.value = "--" Then
            sekvDoSúboru &= "00/"
        ElseIf InStr(Záver.value, "blok", CompareMethod.Text) Then
            sekvDoSúboru &= ("b" & Mid(Záver.value, 1, 1) & "/")
        ElseIf IsNumeric(Mid(Záver.value, 2, 1)) Then
            sekvDoSúboru &= (Mid(Záver.value, 1, 2) & "/")
        ElseIf Mid(Záver.value, 2, 1) = "." Then
            sekvDoSúboru &= ("0" & Mid(Záver.value, 1, 1) & "/")
        Else
            MsgBox("Záver sekvencie " & CStr(Pč) & " obsahuje neprípustnú hodnotu. " & vbCrLf _
                    & "Zmeňte ju výberom z ponuky a pokus zopakujte.")
            Return ""
        End If

        If Len(Hlasitosť.value) = 2 Then
            sekvDoSúboru &= ("-0" & Mid(Hlasitosť.value, 2, 1) & vbCrLf)
        ElseIf Len(Hlasitosť.value) = 1 Then
            sekvDoSúboru &= ("0" & Mid(Hlasitosť.value, 1, 1) & vbCrLf)
        Else
            sekvDoSúboru &= (Hlasitosť.value & vbCrLf)
        End If
    End Function

End Module
