' Checks and decodes the fixed-column text lines of an ini file. KontrolaIni checks one line
' character by character against one of three layouts, picked by its first letter (r, s or b), and
' reports the first column that breaks the layout. The other functions each take one field already
' cut from an r line and turn it into a grid reference, a preset number, a permission flag, a
' display text, an action text or a day mask. AkciaZini also stores a value in the module-level
' hodnotaZini, so callers must read it right after the call.
Partial Module Module2
    ''' <summary>
    ''' Returns 0 when the line passes, and also when it does not start with r, s or b. Otherwise it
    ''' returns the 1-based column of the first failing check. Checks run left to right, so only the
    ''' first error is reported. Mid past the end of the string gives "", so a short line fails at
    ''' its first missing column.
    ''' </summary>
    Function KontrolaIni(ByVal RiadokIni As String)
        ' test počiatočných znakov  "r" "R" "b" "B" "s" "S"  
        ' v prípade iného (ini.. @)  ==>  RETURN 0 (najviac riadkov sa začína na @)
        If LCase(Mid(RiadokIni, 1, 1)) = "r" Or _
        LCase(Mid(RiadokIni, 1, 1)) = "b" Or _
        LCase(Mid(RiadokIni, 1, 1)) = "s" Then
            ' nič
        Else
            Return 0
        End If
        Select Case LCase(Mid(RiadokIni, 1, 1))
            ' A valid r line looks like "r1/p05/08:30/pv/r01/zapni/1234567": schedule at 2,
            ' slashes at 3, 7, 13, 16 and 26, preset at 4-6, time at 8-12, permission at 14-15,
            ' output at 17-19, action at 21-25 and days at 27-33.
            Case "r"  ' rozvrh
                With RiadokIni
                    ' The "n" is compared without LCase, so only a lowercase n is accepted here.
                    If IsNumeric(Mid(RiadokIni, 2, 1)) Or Mid(RiadokIni, 2, 1) = "n" Then
                        ' nič
                    Else
                        Return 2
                    End If
                    If Mid(RiadokIni, 3, 1) = "/" Then
                        ' nič
                    Else
                        Return 3
                    End If
                    If LCase(Mid(RiadokIni, 4, 1)) = "p" Then
                        ' nič
                    Else
                        Return 4
                    End If
                    ' Columns 5-6 take two digits or one of x1, x2, au or xx. With the leading p
                    ' these are the codes that PredvoľbaZini decodes.
                    If IsNumeric(Mid(RiadokIni, 5, 2)) Then
                        ' nič
                    ElseIf LCase(Mid(RiadokIni, 5, 2)) <> "x1" And LCase(Mid(RiadokIni, 5, 2)) <> "x2" _
                    And LCase(Mid(RiadokIni, 5, 2)) <> "au" And LCase(Mid(RiadokIni, 5, 2)) <> "xx" Then
                        Return 5
                    End If
                    If Mid(RiadokIni, 7, 1) = "/" Then
                        ' nič
                    Else
                        Return 7
                    End If
                    ' IsDate must accept the five characters as a time, such as "08:30".
                    If IsDate(Mid(RiadokIni, 8, 5)) Then
                        ' nič
                    Else
                        Return 8
                    End If
                    If Mid(RiadokIni, 13, 1) = "/" Then
                        ' nič
                    Else
                        Return 13
                    End If
                    If LCase(Mid(RiadokIni, 14, 2)) = "bl" Or LCase(Mid(RiadokIni, 14, 2)) = "pv" Then
                        ' nič
                    Else
                        Return 14
                    End If
                    If Mid(RiadokIni, 16, 1) = "/" Then
                        ' nič
                    Else
                        Return 16
                    End If
                    ' These codes are the same set that VýstupZini turns into display text.
                    Select Case LCase(Mid(RiadokIni, 17, 3))
                        Case "au0", "au1", "au2", "au3", "au4", "vse", "r01", "r02", _
                        "r03", "r04", "r05", "r06", "r07", "r08", "r09", "r10"
                            ' nič
                        Case Else
                            Return 17
                    End Select
                    ' The action's first letter picks the rule. A z followed by digits at 23-24
                    ' needs "a" at 22 and s or m at 25 (for example za15s). Any other z must be
                    ' zapni or zaaud, v must be vypni, and s accepts anything in 22-25. These are
                    ' the forms that AkciaZini decodes.
                    Select Case LCase(Mid(RiadokIni, 21, 1))
                        Case "z"
                            If IsNumeric(Mid(RiadokIni, 23, 2)) Then  ' časový údaj  ==>   má byť ZA1s...ZA15s ... ZA1m ...
                                If LCase(Mid(RiadokIni, 22, 1)) = "a" Then
                                    ' nič
                                Else
                                    Return 22
                                End If
                                ' The s or m test has no LCase, so it is case-sensitive.
                                If Mid(RiadokIni, 25, 1) = "s" Or Mid(RiadokIni, 25, 1) = "m" Then
                                    ' nič
                                Else
                                    Return 25
                                End If
                            ElseIf LCase(Mid(RiadokIni, 22, 4)) = "apni" Or LCase(Mid(RiadokIni, 22, 4)) = "aaud" Then
                                ' nič
                            Else : Return 22
                            End If
                        Case "v"
                            If LCase(Mid(RiadokIni, 22, 4)) = "ypni" Then
                                ' nič
                            Else
                                Return 22
                            End If
                        Case "s"
                            ' nič 
                        Case Else
                            Return 21
                    End Select
                    If Mid(RiadokIni, 26, 1) = "/" Then
                        ' nič
                    Else
                        Return 26
                    End If
                    ' Each of the seven day columns 27-33 must be a digit. For example, "12345-7"
                    ' returns 32, the column of the dash.
                    For i = 1 To 7
                        If IsNumeric(Mid(RiadokIni, i + 26, 1)) Then
                            ' nič
                        Else
                            Return i + 26
                        End If
                    Next i
                    Return 0   ' v poriadku
                End With
            ' A valid s line looks like "sekv2/b3/12/-5": group digit 0-4 at 5, two fields at 7-8
            ' and 10-11, and a signed value at 13-15. When every check passes, control drops out
            ' of the Select to the final Return 0.
            Case "s"    ' svetlo
                With RiadokIni
                    If LCase(Mid(RiadokIni, 2, 3)) = "ekv" Then
                        ' nič
                    Else
                        Return 2
                    End If
                    If IsNumeric(Mid(RiadokIni, 5, 1)) Then   ' skupina
                        ' IsNumeric has already passed, so the conversion of this single character
                        ' does not fail.
                        If CType(Mid(RiadokIni, 5, 1), Integer) < 5 Then
                        Else
                            Return 5
                        End If
                    Else
                        Return 5
                    End If
                    If Mid(RiadokIni, 6, 1) = "/" Then
                        ' nič
                    Else
                        Return 6
                    End If
                    ' Each field is either b followed by a digit 1-9 (b0 is rejected) or any two
                    ' characters that IsNumeric accepts.
                    If LCase(Mid(RiadokIni, 7, 1)) = "b" Then   ' bod
                        If IsNumeric(Mid(RiadokIni, 8, 1)) Then
                            If CType(Mid(RiadokIni, 8, 1), Double) > 0 Then
                                ' nič
                            Else
                                Return 8
                            End If
                        Else
                            Return 8
                        End If
                    Else
                        If IsNumeric(Mid(RiadokIni, 7, 2)) Then
                            ' nič
                        Else
                            Return 7
                        End If
                    End If
                    If Mid(RiadokIni, 9, 1) = "/" Then
                        ' nič
                    Else
                        Return 9
                    End If
                    If LCase(Mid(RiadokIni, 10, 1)) = "b" Then  ' bod
                        If IsNumeric(Mid(RiadokIni, 11, 1)) Then
                            If CType(Mid(RiadokIni, 11, 1), Double) > 0 Then
                                ' nič
                            Else
                                Return 11
                            End If
                        Else
                            Return 11
                        End If
                    Else
                        If IsNumeric(Mid(RiadokIni, 10, 2)) Then
                            ' nič
                        Else
                            Return 10
                        End If
                    End If
                    If Mid(RiadokIni, 12, 1) = "/" Then
                        ' nič
                    Else
                        Return 12
                    End If
                    ' Trim allows padding around the value, so "-5 " and " 40" both pass. The
                    ' value must lie within -40 to 40.
                    If IsNumeric(Trim(Mid(RiadokIni, 13, 3))) Then
                        If CType(Trim(Mid(RiadokIni, 13, 3)), Integer) >= -40 And _
                        CType(Trim(Mid(RiadokIni, 13, 3)), Integer) <= 40 Then
                            ' nič
                        Else
                            Return 13
                        End If
                    Else
                        Return 13
                    End If
                End With
            ' A valid b line looks like "blok1/10sec/+1/20": block digit 1-9 at 5, a two-character
            ' number at 7-8, unit sec, min or skl at 9-11, code 01, +0, +1 or +f at 13-14, and a
            ' value from -40 to 40 at 16-18.
            Case "b"
                With RiadokIni
                    If LCase(Mid(RiadokIni, 2, 3)) = "lok" Then
                        ' nič
                    Else
                        Return 2
                    End If
                    If IsNumeric(Mid(RiadokIni, 5, 1)) Then   ' naprogramovaný blok ku ktorému sa bude prihlasovať
                        If CType(Mid(RiadokIni, 5, 1), Integer) > 0 Then
                            ' nič
                        Else
                            Return 5
                        End If
                    Else
                        Return 5
                    End If
                    If Mid(RiadokIni, 6, 1) = "/" Then
                        ' nič
                    Else
                        Return 6
                    End If
                    If IsNumeric(Mid(RiadokIni, 7, 2)) Then
                        ' nič
                    Else
                        Return 7
                    End If
                    If LCase(Mid(RiadokIni, 9, 3)) = "sec" Or LCase(Mid(RiadokIni, 9, 3)) = "min" Or _
                    LCase(Mid(RiadokIni, 9, 3)) = "skl" Then
                        ' nič
                    Else
                        Return 9
                    End If
                    If Mid(RiadokIni, 12, 1) = "/" Then
                        ' nič
                    Else
                        Return 12
                    End If
                    If LCase(Mid(RiadokIni, 13, 2)) = "01" Or LCase(Mid(RiadokIni, 13, 2)) = "+0" Or LCase(Mid(RiadokIni, 13, 2)) = "+1" Or LCase(Mid(RiadokIni, 13, 2)) = "+f" Then
                        ' nič
                    Else
                        Return 13
                    End If
                    If Mid(RiadokIni, 15, 1) = "/" Then
                        ' nič
                    Else
                        Return 15
                    End If
                    If IsNumeric(Trim(Mid(RiadokIni, 16, 3))) Then
                        If CType(Trim(Mid(RiadokIni, 16, 3)), Integer) >= -40 And CType(Trim(Mid(RiadokIni, 16, 3)), Integer) <= 40 Then
                            ' Exit Select leaves the outer Select, so the function ends at the
                            ' final Return 0.
                            Exit Select
                        Else
                            Return 16
                        End If
                    Else
                        Return 16
                    End If
                End With
            ' The guard at the top has already returned for any other first letter, so this branch
            ' only repeats that result.
            Case Else
                Return 0
        End Select
        Return 0
    End Function     ' kontrola obsahu Ini súboru
    ''' <summary>
    ''' Maps a schedule code to one of Form1's grids, with "rn" sharing dgR1. An unknown code gives
    ''' an empty string, and the return type is Object, so callers receive either a grid or a
    ''' string.
    ''' </summary>
    Function RozvrhZini(ByVal iniRozvrh As String) As Object
        Select Case iniRozvrh
            Case "r1"
                Return Form1.dgR1
            Case "r2"
                Return Form1.dgR2
            Case "r3"
                Return Form1.dgR3
            Case "r4"
                Return Form1.dgR4
            Case "rn"
                Return Form1.dgR1
            Case Else
                Return ""
        End Select
    End Function
    ''' <summary>
    ''' Fixed codes map to 100, 101, 102 and 110. Any other code is read as a number after its first
    ''' character, so "p05" gives 5. A non-numeric remainder falls back to 110, the same as "pxx".
    ''' </summary>
    Function PredvoľbaZini(ByVal iniPredvoľba As String) As Integer
        Select Case iniPredvoľba
            Case "pxx"
                Return 110
            Case "pau"
                Return 100
            Case "px1"
                Return 101
            Case "px2"
                Return 102
            Case Else
                If IsNumeric(Mid(iniPredvoľba, 2)) Then
                    Return CInt(Mid(iniPredvoľba, 2))
                Else
                    Return 110
                End If
        End Select
    End Function
    ''' <summary>
    ''' Only "pv" yields True. "bl" and every other value yield False.
    ''' </summary>
    Function PovolenieZini(ByVal iniPovol As String) As Boolean
        If iniPovol = "bl" Then Return False Else If iniPovol = "pv" Then Return True Else Return False
    End Function
    ''' <summary>
    ''' Builds the display text for an output code. For example, "r05" becomes "R5  (relé 5)",
    ''' taking only the third character.
    ''' </summary>
    Function VýstupZini(ByVal iniVýstup As String) As String
        Select Case iniVýstup
            Case "vse"
                Return "VSE (všetky)"
            Case "r01", "r02", "r03", "r04", "r05", "r06", "r07", "r08", "r09"
                Return "R" & Mid(iniVýstup, 3, 1) & "  (relé " & Mid(iniVýstup, 3, 1) & ")"
            Case "r10"
                ' For r10 the two characters at 2-3 are used, giving "R10(relé 10)".
                Return ("R" & Mid(iniVýstup, 2, 2)) & "(relé " & Mid(iniVýstup, 2, 2) & ")"
            Case "au0"
                Return "AU0 (žiadna)"
            Case "au1"
                Return "AU1 (sekv 1)"
            Case "au2"
                Return "AU2 (sekv 2)"
            Case "au3"
                Return "AU3 (sekv 3)"
            Case "au4"
                Return "AU4 (sekv 4)"
            Case Else
                ' An unknown code is reported to the user, and relay 1 is returned so the caller
                ' still gets a usable value.
                MsgBox("Nastala neočakávaná chyby pri čítaní Výstupu")
                Return "R1  (relé 1)"
        End Select
    End Function
    ''' <summary>
    ''' Returns the action text and sets hodnotaZini as a side effect. Plain switch actions set it
    ''' to "00", timed and sto actions copy their two-digit number, and any remaining action gets 90
    ''' plus its fifth character.
    ''' </summary>
    Function AkciaZini(ByVal iniAkcia As String) As String

        If iniAkcia = "zaaud" Then
            hodnotaZini = "00"
            Return "zapni (AUD)"
        ElseIf iniAkcia = "zapni" Then
            hodnotaZini = "00"
            Return "zapni"
        ElseIf iniAkcia = "vypni" Then
            hodnotaZini = "00"
            Return "vypni"
        ElseIf Mid(iniAkcia, 1, 2) = "za" And IsNumeric(Mid(iniAkcia, 3, 2)) And Mid(iniAkcia, 5, 1) = "s" Then
            hodnotaZini = Mid(iniAkcia, 3, 2)
            Return "zapni (sec)"
        ElseIf Mid(iniAkcia, 1, 2) = "za" And IsNumeric(Mid(iniAkcia, 3, 2)) And Mid(iniAkcia, 5, 1) = "m" Then
            hodnotaZini = Mid(iniAkcia, 3, 2)
            Return "zapni (min)"
        ElseIf Mid(iniAkcia, 1, 3) = "sto" And IsNumeric(Mid(iniAkcia, 4, 2)) Then
            hodnotaZini = Mid(iniAkcia, 4, 2)
            Return "stopa"
        Else
            ' This covers s actions whose characters 4-5 are not numeric. For example, "stop3"
            ' gives 90 + 3 = 93. CInt needs a digit at character 5.
            hodnotaZini = 90 + CInt(Mid(iniAkcia, 5, 1))
            Return "stopa"
        End If
    End Function
    ''' <summary>
    ''' Builds a seven-character mask in which position n holds digit n if that digit appears
    ''' anywhere in the input. For example, "1030500" gives "1-3-5--". The digits 0, 8 and 9 are
    ''' ignored.
    ''' </summary>
    Function DniZini(ByVal iniDni As String) As String
        Dim vysl As String = "-------"   ' neplatí pre žiaden
        ' Assigning the whole string here matches what the Mid statement would do, because vysl is
        ' still all dashes at this point.
        If InStr(iniDni, "1", CompareMethod.Text) <> 0 Then vysl = "1------"
        If InStr(iniDni, "2", CompareMethod.Text) <> 0 Then Mid(vysl, 2, 1) = "2"
        If InStr(iniDni, "3", CompareMethod.Text) <> 0 Then Mid(vysl, 3, 1) = "3"
        If InStr(iniDni, "4", CompareMethod.Text) <> 0 Then Mid(vysl, 4, 1) = "4"
        If InStr(iniDni, "5", CompareMethod.Text) <> 0 Then Mid(vysl, 5, 1) = "5"
        If InStr(iniDni, "6", CompareMethod.Text) <> 0 Then Mid(vysl, 6, 1) = "6"
        If InStr(iniDni, "7", CompareMethod.Text) <> 0 Then Mid(vysl, 7, 1) = "7"
        Return vysl
    End Function
End Module
