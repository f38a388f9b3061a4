' Reloads schedule data from a device over a serial port or network stream and re-enables the
' form's controls afterward. znovuNačítanie picks a run of codes from a fixed 16-entry table by
' schedule number and calls NačítaťRozvrh for each one. NačítanieSekv sends one request byte,
' collects reply bytes until byte 26 arrives, and then passes the buffer to spracujFlagy. Both
' methods share module state: PrvokPoľa, koniec, Serialport4 and ns.
Partial Module Module2

    Public Sub znovuNačítanie(ByVal čRozvrhu As Integer)
        Dim j, zač, kon As Integer

        Dim zoznamRozvrhov As Byte() = New Byte(15) {239, 238, 237, 236, 235, 234, 233, 232, 231, 230, 229, 228, 227, 226, 225, 224}

        ' Case 0 takes all 16 codes, and cases 1 to 4 each take a block of four. For example, 2
        ' gives indexes 4 to 7, which are codes 235 down to 232. Any other value leaves zač and
        ' kon at 0, so only code 239 is read.
        Select Case čRozvrhu
            Case Is = 0
                zač = 0
                kon = 15
            Case Is = 1
                zač = 0
                kon = 3
            Case Is = 2
                zač = 4
                kon = 7
            Case Is = 3
                zač = 8
                kon = 11
            Case Is = 4
                zač = 12
                kon = 15
        End Select

        Try
            For j = zač To kon
                NačítaťRozvrh(zoznamRozvrhov(j))
                ' l is set to 0 after the last index of each four-entry block.
                If j = 3 Or j = 7 Or j = 11 Or j = 15 Then l = 0
            Next
        Catch ex As Exception
            ' Any exception ends the loop and closes the port, and the controls stay disabled.
            Form1.Tstatus1.Text = "Dáta nenačítané."
            Serialport4.Close()
            Exit Sub
        End Try

        PrvokPoľa = 0

        Form1.Tstatus1.Text = "Dáta úspešne načítané z ústredne."

        Dim obj, položkaKontextMenu, menu, položka

        ' Only direct children of Form1 and gbD201 are checked, and they are matched by type name.
        For Each obj In Form1.Controls
            If obj.GetType.Name = "Button" Or obj.GetType.Name = "ToolStripMenuItem" Then
                obj.enabled = True
            End If
        Next
        For Each obj In Form1.gbD201.Controls
            If obj.GetType.Name = "Button" Or obj.GetType.Name = "ToolStripMenuItem" Then
                obj.enabled = True
            End If
        Next

        For Each menu In Form1.MenuStrip1.Items
            For Each položka In menu.DropDownItems
                If položka.GetType.Name = "ToolStripMenuItem" Then
                    položka.enabled = True
                End If
            Next
        Next

        For Each položkaKontextMenu In Form1.ContextMenuStrip1.Items
            položkaKontextMenu.enabled = True
        Next
    End Sub

    Sub NačítanieSekv()
        Dim i As Integer
        Dim pamäťNenačítaní(194), kontrolaX(1) As Byte

        Try
            PrvokPoľa = 0

            kontrolaX(0) = 249

            Try
                If SpojenieLAN = "0" Then
                    Serialport4.Write(kontrolaX, 0, 1)
                Else
                    ns.Write(kontrolaX, 0, 1)
                End If
            Catch ex As System.TimeoutException
                MsgBox("Chyba pri spracovávaní dát na odoslanie.")
                Exit Sub
            End Try

            ' The serial branch drains every buffered byte on each pass, while the network branch
            ' reads one byte per pass.
            Do Until koniec = True
                Try
                    If SpojenieLAN = "0" Then
                        For i = 0 To (Serialport4.BytesToRead - 1)
                            pamäťNenačítaní(PrvokPoľa) = Serialport4.ReadByte()

                            If pamäťNenačítaní(PrvokPoľa) = 26 Then
                                koniec = True
                            End If

                            PrvokPoľa = PrvokPoľa + 1
                        Next
                    Else
                        pamäťNenačítaní(PrvokPoľa) = ns.ReadByte()

                        If pamäťNenačítaní(PrvokPoľa) = 26 Then
                            koniec = True
                        End If

                        PrvokPoľa = PrvokPoľa + 1
                    End If
                Catch ex As System.TimeoutException
                    ' A timeout returns before koniec is reset and before the buffer is processed.
                    Serialport4.Close()
                    Exit Sub
                End Try
            Loop

            ' Resetting koniec lets the next call enter the loop again.
            koniec = False

            spracujFlagy(pamäťNenačítaní)
        Catch
            Serialport4.Close()
        End Try
    End Sub

End Module
