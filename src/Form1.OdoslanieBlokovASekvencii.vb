' Builds a 96-byte frame in pole from the blocks and sequences held by aktBlokySekv, then sends it
' one byte at a time over either Serialport4 or ns, waiting for each byte to be echoed back. A
' single number is split over two registers: the low four bits, then the value shifted right by
' four, each ORed with 192. Registers 49 to 84 are passed to NačítanieČasHlasPosun in groups of
' four, and registers no case claims hold the filler 191. Sending stops at the first write
' timeout, failed read or wrong echo, puts an error text in Tstatus1 and returns False; a complete
' pass writes 254 to zapis(0) and returns True.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns pretac, an Object holding a Boolean. The frame is built and sent in the same call,
    ''' so after return pole holds exactly the frame that was sent (or partly sent). Exceptions
    ''' thrown while the frame is built are outside any Try and leave the function.
    ''' </summary>
    Public Function SpracujNaOdoslanieBlSq()
        Dim i, registerc As Integer
        Dim bajt As Byte
        Dim pretac As Object
        Dim nový As delVratSekv, kontrola, kontrolaSakt As Boolean
        ' Only element 0 is used; each Write sends that single byte.
        Dim bafre(1) As Byte

        bajt = 0
        i = 0
        kontrola = False
        kontrolaSakt = False
        nový = AddressOf VráťSekv

        ' Each case writes its own register and the ones after it, then advances registerc itself
        ' so that Next lands on the first register not yet handled. VB allows changing the loop
        ' variable inside the body. The registers left to Case Else are 1 to 12 and 25 to 48.
        For registerc = 1 To 96
            Select Case registerc
                ' Registers 13 and 14 carry the negated sequence entry 2 as two bytes. Example: if
                ' the negation gives 1, the low byte is 1 And 15 = 1, Or 192 = 193, and the high
                ' byte is 1 >> 4 = 0, Or 192 = 192.
                Case 13
                    pole(registerc) = -aktBlokySekv.GetSekvenciu(2)
                    pole(registerc) = pole(registerc) And 15 'Hour
                    pole(registerc) = pole(registerc) Or 192
                    pole(registerc + 1) = CInt(-aktBlokySekv.GetSekvenciu(2))
                    pole(registerc + 1) = pole(registerc + 1) >> 4 'Hour
                    pole(registerc + 1) = pole(registerc + 1) Or 192
                    ' Skips register 14, which was just written.
                    registerc = registerc + 1
                Case 15
                    pole(registerc) = CInt(-aktBlokySekv.GetSekvenciu(5))
                    pole(registerc) = pole(registerc) And 15 'Hour
                    pole(registerc) = pole(registerc) Or 192
                    pole(registerc + 1) = CInt(-aktBlokySekv.GetSekvenciu(5))
                    pole(registerc + 1) = pole(registerc + 1) >> 4 'Hour
                    pole(registerc + 1) = pole(registerc + 1) Or 192
                    registerc = registerc + 1
                Case 17
                    ' Registers 17 and 18 encode sequence entry 0 as text. If it contains "blok"
                    ' (any case), the number before its first "." plus 90 is used; if it contains
                    ' "stopa", that number alone; otherwise 0. "blok" is tested first, so a text
                    ' containing both words takes the +90 branch.
                    If InStr(aktBlokySekv.GetSekvenciu(0), "blok", CompareMethod.Text) Then
                        ' The text must begin with digits followed by a ".". With no ".", InStr
                        ' returns 0 and Mid gets a length of -1, which throws; an empty or
                        ' non-numeric prefix makes the Integer conversion throw. Neither is caught
                        ' in this method.
                        pole(registerc) = CType(Mid(aktBlokySekv.GetSekvenciu(0), 1, InStr(aktBlokySekv.GetSekvenciu(0), ".", CompareMethod.Text) - 1), Integer) + 90

                    ElseIf InStr(aktBlokySekv.GetSekvenciu(0), "stopa", CompareMethod.Text) Then
                        pole(registerc) = CType(Mid(aktBlokySekv.GetSekvenciu(0), 1, InStr(aktBlokySekv.GetSekvenciu(0), ".", CompareMethod.Text) - 1), Integer)
                    Else
                        pole(registerc) = 0
                    End If
                    ' Example: "5.blok" gives 95, so this byte is 95 And 15 = 15, Or 192 = 207,
                    ' and the next one is 95 >> 4 = 5, Or 192 = 197. "12.stopa" gives 204 and 192.
                    pole(registerc) = pole(registerc) And 15
                    ' ORing with 192 makes every data byte 192 or more, so it can never equal the
                    ' 191 filler tested during sending.
                    pole(registerc) = pole(registerc) Or 192
                    ' The same lookup is repeated for the second byte, which takes the value
                    ' shifted right by four rather than masked.
                    If InStr(aktBlokySekv.GetSekvenciu(0), "blok", CompareMethod.Text) Then
                        pole(registerc + 1) = CType(Mid(aktBlokySekv.GetSekvenciu(0), 1, InStr(aktBlokySekv.GetSekvenciu(0), ".", CompareMethod.Text) - 1), Integer) + 90
                    ElseIf InStr(aktBlokySekv.GetSekvenciu(0), "stopa", CompareMethod.Text) Then
                        pole(registerc + 1) = CType(Mid(aktBlokySekv.GetSekvenciu(0), 1, InStr(aktBlokySekv.GetSekvenciu(0), ".", CompareMethod.Text) - 1), Integer)
                    Else
                        pole(registerc + 1) = 0
                    End If
                    pole(registerc + 1) = pole(registerc + 1) >> 4
                    pole(registerc + 1) = pole(registerc + 1) Or 192
                    registerc = registerc + 1
                Case 19
                    ' Registers 19 and 20 use the same text encoding for sequence entry 1.
                    If InStr(aktBlokySekv.GetSekvenciu(1), "blok", CompareMethod.Text) Then
                        pole(registerc) = CType(Mid(aktBlokySekv.GetSekvenciu(1), 1, InStr(aktBlokySekv.GetSekvenciu(1), ".", CompareMethod.Text) - 1), Integer) + 90
                    ElseIf InStr(aktBlokySekv.GetSekvenciu(1), "stopa", CompareMethod.Text) Then
                        pole(registerc) = CType(Mid(aktBlokySekv.GetSekvenciu(1), 1, InStr(aktBlokySekv.GetSekvenciu(1), ".", CompareMethod.Text) - 1), Integer)
                    Else
                        pole(registerc) = 0
                    End If
                    pole(registerc) = pole(registerc) And 15
                    pole(registerc) = pole(registerc) Or 192
                    If InStr(aktBlokySekv.GetSekvenciu(1), "blok", CompareMethod.Text) Then
                        pole(registerc + 1) = CType(Mid(aktBlokySekv.GetSekvenciu(1), 1, InStr(aktBlokySekv.GetSekvenciu(1), ".", CompareMethod.Text) - 1), Integer) + 90
                    ElseIf InStr(aktBlokySekv.GetSekvenciu(1), "stopa", CompareMethod.Text) Then
                        pole(registerc + 1) = CType(Mid(aktBlokySekv.GetSekvenciu(1), 1, InStr(aktBlokySekv.GetSekvenciu(1), ".", CompareMethod.Text) - 1), Integer)
                    Else
                        pole(registerc + 1) = 0
                    End If
                    pole(registerc + 1) = pole(registerc + 1) >> 4
                    pole(registerc + 1) = pole(registerc + 1) Or 192
                    registerc = registerc + 1
                Case 21
                    ' Registers 21 and 22 use the text encoding for sequence entry 3.
                    If InStr(aktBlokySekv.GetSekvenciu(3), "blok", CompareMethod.Text) Then
                        pole(registerc) = CType(Mid(aktBlokySekv.GetSekvenciu(3), 1, InStr(aktBlokySekv.GetSekvenciu(3), ".", CompareMethod.Text) - 1), Integer) + 90
                    ElseIf InStr(aktBlokySekv.GetSekvenciu(3), "stopa", CompareMethod.Text) Then
                        pole(registerc) = CType(Mid(aktBlokySekv.GetSekvenciu(3), 1, InStr(aktBlokySekv.GetSekvenciu(3), ".", CompareMethod.Text) - 1), Integer)
                    Else
                        pole(registerc) = 0
                    End If
                    pole(registerc) = pole(registerc) And 15
                    pole(registerc) = pole(registerc) Or 192
                    If InStr(aktBlokySekv.GetSekvenciu(3), "blok", CompareMethod.Text) Then
                        pole(registerc + 1) = CType(Mid(aktBlokySekv.GetSekvenciu(3), 1, InStr(aktBlokySekv.GetSekvenciu(3), ".", CompareMethod.Text) - 1), Integer) + 90
                    ElseIf InStr(aktBlokySekv.GetSekvenciu(3), "stopa", CompareMethod.Text) Then
                        pole(registerc + 1) = CType(Mid(aktBlokySekv.GetSekvenciu(3), 1, InStr(aktBlokySekv.GetSekvenciu(3), ".", CompareMethod.Text) - 1), Integer)
                    Else
                        pole(registerc + 1) = 0
                    End If
                    pole(registerc + 1) = pole(registerc + 1) >> 4
                    pole(registerc + 1) = pole(registerc + 1) Or 192
                    registerc = registerc + 1
                Case 23
                    ' Registers 23 and 24 use the text encoding for sequence entry 4; register 25
                    ' then falls to Case Else.
                    If InStr(aktBlokySekv.GetSekvenciu(4), "blok", CompareMethod.Text) Then
                        pole(registerc) = CType(Mid(aktBlokySekv.GetSekvenciu(4), 1, InStr(aktBlokySekv.GetSekvenciu(4), ".", CompareMethod.Text) - 1), Integer) + 90
                    ElseIf InStr(aktBlokySekv.GetSekvenciu(4), "stopa", CompareMethod.Text) Then
                        pole(registerc) = CType(Mid(aktBlokySekv.GetSekvenciu(4), 1, InStr(aktBlokySekv.GetSekvenciu(4), ".", CompareMethod.Text) - 1), Integer)
                    Else
                        pole(registerc) = 0
                    End If
                    pole(registerc) = pole(registerc) And 15
                    pole(registerc) = pole(registerc) Or 192
                    If InStr(aktBlokySekv.GetSekvenciu(4), "blok", CompareMethod.Text) Then
                        pole(registerc + 1) = CType(Mid(aktBlokySekv.GetSekvenciu(4), 1, InStr(aktBlokySekv.GetSekvenciu(4), ".", CompareMethod.Text) - 1), Integer) + 90
                    ElseIf InStr(aktBlokySekv.GetSekvenciu(4), "stopa", CompareMethod.Text) Then
                        pole(registerc + 1) = CType(Mid(aktBlokySekv.GetSekvenciu(4), 1, InStr(aktBlokySekv.GetSekvenciu(4), ".", CompareMethod.Text) - 1), Integer)
                    Else
                        pole(registerc + 1) = 0
                    End If
                    pole(registerc + 1) = pole(registerc + 1) >> 4
                    pole(registerc + 1) = pole(registerc + 1) Or 192
                    registerc = registerc + 1
                Case 49
                    ' Registers 49 to 52 go to NačítanieČasHlasPosun with blocks 0, 3, 2 and 1, in
                    ' that order. The pattern repeats every four registers, group k passing blocks
                    ' 4k, 4k+3, 4k+2 and 4k+1.
                    NačítanieČasHlasPosun(49, aktBlokySekv.GetBlok(0), aktBlokySekv.GetBlok(3), aktBlokySekv.GetBlok(2), aktBlokySekv.GetBlok(1))
                    ' The added 3 plus the loop's own step moves to 53, so this loop writes
                    ' nothing to registers 50, 51 and 52.
                    registerc = registerc + 3
                Case 53
                    NačítanieČasHlasPosun(53, aktBlokySekv.GetBlok(4), aktBlokySekv.GetBlok(7), aktBlokySekv.GetBlok(6), aktBlokySekv.GetBlok(5))
                    registerc = registerc + 3
                Case 57
                    NačítanieČasHlasPosun(57, aktBlokySekv.GetBlok(8), aktBlokySekv.GetBlok(11), aktBlokySekv.GetBlok(10), aktBlokySekv.GetBlok(9))
                    registerc = registerc + 3
                Case 61
                    NačítanieČasHlasPosun(61, aktBlokySekv.GetBlok(12), aktBlokySekv.GetBlok(15), aktBlokySekv.GetBlok(14), aktBlokySekv.GetBlok(13))
                    registerc = registerc + 3
                Case 65
                    NačítanieČasHlasPosun(65, aktBlokySekv.GetBlok(16), aktBlokySekv.GetBlok(19), aktBlokySekv.GetBlok(18), aktBlokySekv.GetBlok(17))
                    registerc = registerc + 3
                Case 69
                    NačítanieČasHlasPosun(69, aktBlokySekv.GetBlok(20), aktBlokySekv.GetBlok(23), aktBlokySekv.GetBlok(22), aktBlokySekv.GetBlok(21))
                    registerc = registerc + 3
                Case 73
                    NačítanieČasHlasPosun(73, aktBlokySekv.GetBlok(24), aktBlokySekv.GetBlok(27), aktBlokySekv.GetBlok(26), aktBlokySekv.GetBlok(25))
                    registerc = registerc + 3
                Case 77
                    NačítanieČasHlasPosun(77, aktBlokySekv.GetBlok(28), aktBlokySekv.GetBlok(31), aktBlokySekv.GetBlok(30), aktBlokySekv.GetBlok(29))
                    registerc = registerc + 3
                Case 81
                    ' The last group, registers 81 to 84, takes blocks 32 to 35, so the nine
                    ' groups cover blocks 0 to 35.
                    NačítanieČasHlasPosun(81, aktBlokySekv.GetBlok(32), aktBlokySekv.GetBlok(35), aktBlokySekv.GetBlok(34), aktBlokySekv.GetBlok(33))
                    registerc = registerc + 3
                Case 85
                    ' Registers 85 to 88 repeat the numeric two-byte encoding, for sequence
                    ' entries 8 and 11.
                    pole(registerc) = CInt(-aktBlokySekv.GetSekvenciu(8))
                    pole(registerc) = pole(registerc) And 15 'Hour
                    pole(registerc) = pole(registerc) Or 192
                    pole(registerc + 1) = CInt(-aktBlokySekv.GetSekvenciu(8))
                    pole(registerc + 1) = pole(registerc + 1) >> 4 'Hour
                    pole(registerc + 1) = pole(registerc + 1) Or 192
                    registerc = registerc + 1
                Case 87
                    pole(registerc) = CInt(-aktBlokySekv.GetSekvenciu(11))
                    pole(registerc) = pole(registerc) And 15
                    pole(registerc) = pole(registerc) Or 192
                    pole(registerc + 1) = CInt(-aktBlokySekv.GetSekvenciu(11))
                    pole(registerc + 1) = pole(registerc + 1) >> 4
                    pole(registerc + 1) = pole(registerc + 1) Or 192
                    registerc = registerc + 1
                Case 89
                    ' Registers 89 to 96 use the text encoding for sequence entries 6, 7, 9 and
                    ' 10, two registers each. Register 96 is written by the case for 95, which
                    ' keeps the loop inside 1 to 96.
                    If InStr(aktBlokySekv.GetSekvenciu(6), "blok", CompareMethod.Text) Then
                        pole(registerc) = CType(Mid(aktBlokySekv.GetSekvenciu(6), 1, InStr(aktBlokySekv.GetSekvenciu(6), ".", CompareMethod.Text) - 1), Integer) + 90
                    ElseIf InStr(aktBlokySekv.GetSekvenciu(6), "stopa", CompareMethod.Text) Then
                        pole(registerc) = CType(Mid(aktBlokySekv.GetSekvenciu(6), 1, InStr(aktBlokySekv.GetSekvenciu(6), ".", CompareMethod.Text) - 1), Integer)
                    Else
                        pole(registerc) = 0
                    End If
                    pole(registerc) = pole(registerc) And 15
                    pole(registerc) = pole(registerc) Or 192
                    If InStr(aktBlokySekv.GetSekvenciu(6), "blok", CompareMethod.Text) Then
                        pole(registerc + 1) = CType(Mid(aktBlokySekv.GetSekvenciu(6), 1, InStr(aktBlokySekv.GetSekvenciu(6), ".", CompareMethod.Text) - 1), Integer) + 90
                    ElseIf InStr(aktBlokySekv.GetSekvenciu(6), "stopa", CompareMethod.Text) Then
                        pole(registerc + 1) = CType(Mid(aktBlokySekv.GetSekvenciu(6), 1, InStr(aktBlokySekv.GetSekvenciu(6), ".", CompareMethod.Text) - 1), Integer)
                    Else
                        pole(registerc + 1) = 0
                    End If
                    pole(registerc + 1) = pole(registerc + 1) >> 4
                    pole(registerc + 1) = pole(registerc + 1) Or 192
                    registerc = registerc + 1
                Case 91
                    If InStr(aktBlokySekv.GetSekvenciu(7), "blok", CompareMethod.Text) Then
                        pole(registerc) = CType(Mid(aktBlokySekv.GetSekvenciu(7), 1, InStr(aktBlokySekv.GetSekvenciu(7), ".", CompareMethod.Text) - 1), Integer) + 90
                    ElseIf InStr(aktBlokySekv.GetSekvenciu(7), "stopa", CompareMethod.Text) Then
                        pole(registerc) = CType(Mid(aktBlokySekv.GetSekvenciu(7), 1, InStr(aktBlokySekv.GetSekvenciu(7), ".", CompareMethod.Text) - 1), Integer)
                    Else
                        pole(registerc) = 0
                    End If
                    pole(registerc) = pole(registerc) And 15
                    pole(registerc) = pole(registerc) Or 192
                    If InStr(aktBlokySekv.GetSekvenciu(7), "blok", CompareMethod.Text) Then
                        pole(registerc + 1) = CType(Mid(aktBlokySekv.GetSekvenciu(7), 1, InStr(aktBlokySekv.GetSekvenciu(7), ".", CompareMethod.Text) - 1), Integer) + 90
                    ElseIf InStr(aktBlokySekv.GetSekvenciu(7), "stopa", CompareMethod.Text) Then
                        pole(registerc + 1) = CType(Mid(aktBlokySekv.GetSekvenciu(7), 1, InStr(aktBlokySekv.GetSekvenciu(7), ".", CompareMethod.Text) - 1), Integer)
                    Else
                        pole(registerc + 1) = 0
                    End If
                    pole(registerc + 1) = pole(registerc + 1) >> 4
                    pole(registerc + 1) = pole(registerc + 1) Or 192
                    registerc = registerc + 1
                Case 93
                    If InStr(aktBlokySekv.GetSekvenciu(9), "blok", CompareMethod.Text) Then
                        pole(registerc) = CType(Mid(aktBlokySekv.GetSekvenciu(9), 1, InStr(aktBlokySekv.GetSekvenciu(9), ".", CompareMethod.Text) - 1), Integer) + 90
                    ElseIf InStr(aktBlokySekv.GetSekvenciu(9), "stopa", CompareMethod.Text) Then
                        pole(registerc) = CType(Mid(aktBlokySekv.GetSekvenciu(9), 1, InStr(aktBlokySekv.GetSekvenciu(9), ".", CompareMethod.Text) - 1), Integer)
                    Else
                        pole(registerc) = 0
                    End If
                    pole(registerc) = pole(registerc) And 15
                    pole(registerc) = pole(registerc) Or 192
                    If InStr(aktBlokySekv.GetSekvenciu(9), "blok", CompareMethod.Text) Then
                        pole(registerc + 1) = CType(Mid(aktBlokySekv.GetSekvenciu(9), 1, InStr(aktBlokySekv.GetSekvenciu(9), ".", CompareMethod.Text) - 1), Integer) + 90
                    ElseIf InStr(aktBlokySekv.GetSekvenciu(9), "stopa", CompareMethod.Text) Then
                        pole(registerc + 1) = CType(Mid(aktBlokySekv.GetSekvenciu(9), 1, InStr(aktBlokySekv.GetSekvenciu(9), ".", CompareMethod.Text) - 1), Integer)
                    Else
                        pole(registerc + 1) = 0
                    End If
                    pole(registerc + 1) = pole(registerc + 1) >> 4
                    pole(registerc + 1) = pole(registerc + 1) Or 192
                    registerc = registerc + 1
                Case 95
                    If InStr(aktBlokySekv.GetSekvenciu(10), "blok", CompareMethod.Text) Then
                        pole(registerc) = CType(Mid(aktBlokySekv.GetSekvenciu(10), 1, InStr(aktBlokySekv.GetSekvenciu(10), ".", CompareMethod.Text) - 1), Integer) + 90
                    ElseIf InStr(aktBlokySekv.GetSekvenciu(10), "stopa", CompareMethod.Text) Then
                        pole(registerc) = CType(Mid(aktBlokySekv.GetSekvenciu(10), 1, InStr(aktBlokySekv.GetSekvenciu(10), ".", CompareMethod.Text) - 1), Integer)
                    Else
                        pole(registerc) = 0
                    End If
                    pole(registerc) = pole(registerc) And 15
                    pole(registerc) = pole(registerc) Or 192
                    If InStr(aktBlokySekv.GetSekvenciu(10), "blok", CompareMethod.Text) Then
                        pole(registerc + 1) = CType(Mid(aktBlokySekv.GetSekvenciu(10), 1, InStr(aktBlokySekv.GetSekvenciu(10), ".", CompareMethod.Text) - 1), Integer) + 90
                    ElseIf InStr(aktBlokySekv.GetSekvenciu(10), "stopa", CompareMethod.Text) Then
                        pole(registerc + 1) = CType(Mid(aktBlokySekv.GetSekvenciu(10), 1, InStr(aktBlokySekv.GetSekvenciu(10), ".", CompareMethod.Text) - 1), Integer)
                    Else
                        pole(registerc + 1) = 0
                    End If
                    pole(registerc + 1) = pole(registerc + 1) >> 4
                    pole(registerc + 1) = pole(registerc + 1) Or 192
                    registerc = registerc + 1
                Case Else
                    ' Any register not claimed by a case above gets the filler value 191.
                    pole(registerc) = 191
            End Select
        Next

        ' pretac starts True and becomes False when an echo differs from the byte that was sent,
        ' or when a write times out or an echo cannot be read.
        pretac = True
       
        ' Timeouts from Write and from reading are handled by the inner handlers, so this outer
        ' handler only sees a TimeoutException raised elsewhere in the send loop.
        Try

            ' Bytes go out in register order, and each must be echoed before the next is written.
            For i = 1 To 96
                ' Every eighth index runs delgRep with i through the form's Invoke, which runs it
                ' on the UI thread. Because i jumps past the register after each 191, the
                ' multiples of eight inside the filler ranges (8, 32, 40 and 48) are never
                ' reached.
                If i Mod 8 = 0 Then
                    Invoke(delgRep, i)
                End If
                odpoveď = 0
                bafre(0) = pole(i)

                Try
                    ' SpojenieLAN equal to the text "0" selects the serial port, and any other
                    ' value selects ns. The same test picks where the echo is read from below.
                    If SpojenieLAN = "0" Then
                        Serialport4.Write(bafre, 0, 1)
                    Else
                        ns.Write(bafre, 0, 1)
                    End If
                Catch ex As TimeoutException
                    ' Only a TimeoutException is caught here; any other exception from Write
                    ' leaves the function without this message.
                    Tstatus1.Text = "Pri odosielaní došlo k chybe. Pokúste sa o odoslanie znovu."
                    pretac = False
                    Return pretac
                End Try

                ' Reads repeat until a nonzero byte arrives, and zeros are discarded. A zero is
                ' never a valid echo of a byte this method writes, since those are all 191 or
                ' higher. The first nonzero reply is taken as the echo.
                Do Until kontrola = True
                    Try
                        If SpojenieLAN = "0" Then
                            odpoveď = CStr(Serialport4.ReadByte)
                        Else
                            odpoveď = CStr(ns.ReadByte)
                        End If
                    Catch ex As System.Exception
                        ' Any read failure, including a read timeout, ends the transfer with the
                        ' error text and False.
                        Tstatus1.Text = "Pri odosielaní došlo k chybe. Pokúste sa o odoslanie znovu."
                        pretac = False
                        Return pretac
                    End Try
                    If odpoveď <> 0 Then
                        kontrola = True
                        ' Example: sending 207 and reading 207 passes; reading 197 instead returns
                        ' False at once, and the remaining registers are not sent.
                        If odpoveď <> bafre(0) Then
                            Tstatus1.Text = "Pri odosielaní došlo k chybe. Pokúste sa o odoslanie znovu."
                            pretac = False
                            Return pretac
                        End If
                    End If
                Loop

              
                ' Without this reset the Do loop would be skipped, and the next byte would be sent
                ' without any echo being read or checked.
                kontrola = False

                ' After a filler byte the following register is not sent: the extra step plus Next
                ' moves i from 1 to 3. So in the ranges 1 to 12 and 25 to 48 only the odd
                ' registers go out, while the data pairs in 13 to 24 and 85 to 96 are sent whole.
                If pole(i) = 191 Then
                    i = i + 1
                End If

            Next


            ' kontrolaSakt is local and still False here, so 254 is written to zapis(0) after
            ' every complete pass.
            If kontrolaSakt = False Then
                zapis(0) = 254
                
            kontrolaSakt = True

            End If
            
        Catch ex As TimeoutException
            'ľubovoľný kód chybového spracovania
            MsgBox("Chyba pri príjme dát.")
        End Try

        ' Each failure that sets pretac to False returns immediately. So this line is reached with
        ' True after a full pass, and also after the outer handler shows its message box.
        Return pretac

    End Function


End Class
