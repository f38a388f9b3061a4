' Polls a connected device's display over a serial port or a network stream, mirrors it onto the
' labels in Panel1, and handles a few small UI events. volanie sends one request byte, reads a
' reply frame that starts after the byte 254, and paints each tagged label with either a character
' or one of eight picture boxes. Timer1 is paused during the exchange, and PrebiehaObnovenieDisp
' is True while it runs. SpojenieLAN = "0" selects Serialport4; any other value selects ns and
' client. The grid CellEnter handlers put hint text into Label64, which the background sender's
' completion handler clears along with the progress bar.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' After bwOdoslať finishes, this restarts polling, zeroes and hides the progress bar, and
    ''' re-enables the load and send views, the settings menu and Button9.
    ''' </summary>
    Private Sub bwOdoslať_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwOdoslať.RunWorkerCompleted


        Timer1.Start()

        tsProgressBar.Value = 0
        tsProgressBar.Visible = False
        Label64.Text = ""

        zobrazenieNačítať(True)
        zobrazenieOdoslať(True)

        NastaveniaToolStripMenuItem.Enabled = True
        Button9.Enabled = True

    End Sub
    Sub volanie() 'Nacitaj displej
        PrebiehaObnovenieDisp = True
        ' Remembers whether polling was on, so that a successful read restores the same state
        ' rather than forcing the timer on.
        Dim zapnuteObnovovanie = Timer1.Enabled
        Timer1.Enabled = False
        Dim navratova, nasleduje As Integer
        Dim vysledok As String
        nasleduje = 0
        Dim navratovy As String = "0"
        Try

            If SpojenieLAN = "0" Then

                ' Only the first byte of zapis is sent as the request; the reply is read from the
                ' same channel below.
                Serialport4.Write(zapis, 0, 1)
            Else
                ns.Write(zapis, 0, 1)
            End If

        Catch
            ' On this error path the method returns before reading, so Timer1 stays disabled and
            ' polling stops until something restarts it.
            Timer1.Enabled = False
            TSstatus.Text = "Chyba spojenia. Zmeňte nastavenia pripojenia. " & Err.Description
            tsProgressBar.Value = 0
            tsProgressBar.Visible = False
            If bwOdoslať.IsBusy Then bwOdoslať.CancelAsync()
            Label64.Text = ""
            Tstatus1.Text = ""

            ' Buttons are found by the type name "Button" among direct children of the form and of
            ' gbD201 only. Button9, cbNačzÚstr, cbNačítaťIni and cbNový are excluded, so they stay
            ' usable while disconnected.
            For Each ctl As Object In Me.Controls
                If ctl.GetType().Name = "Button" AndAlso (ctl.name <> "Button9" And ctl.name <> "cbNačzÚstr" And ctl.name <> "cbNačítaťIni" And ctl.name <> "cbNový") Then
                    ctl.enabled = False
                End If
            Next
            For Each ctl As Object In gbD201.Controls
                If ctl.GetType().Name = "Button" AndAlso (ctl.name <> "Button9" And ctl.name <> "cbNačzÚstr" And ctl.name <> "cbNačítaťIni" And ctl.name <> "cbNový") Then
                    ctl.enabled = False
                End If
            Next


            UložiťiniSúborToolStripMenuItem.Enabled = False
            UložiťiniSúborToolStripMenuItem1.Enabled = False

            PictureBox9.Image = ImageList1.Images(0)
            tskákanieLopty.Enabled = False
            For Each ctl As Object In Me.Controls
                If ctl.GetType().Name = "Button" AndAlso (ctl.name <> "Button9" And ctl.name <> "cbNačzÚstr" And ctl.name <> "cbNačítaťIni" And ctl.name <> "cbNový") Then
                    ctl.enabled = False
                End If
            Next
            For Each ctl As Object In gbD201.Controls
                If ctl.GetType().Name = "Button" AndAlso (ctl.name <> "Button9" And ctl.name <> "cbNačzÚstr" And ctl.name <> "cbNačítaťIni" And ctl.name <> "cbNový") Then
                    ctl.enabled = False
                End If
            Next
            UložiťiniSúborToolStripMenuItem.Enabled = False
            UložiťiniSúborToolStripMenuItem1.Enabled = False
            ' The save menu items come back only when dgR1 has rows, so data already loaded can
            ' still be saved without a connection.
            If dgR1.RowCount <> 0 Then
                UložiťiniSúborToolStripMenuItem.Enabled = True
                UložiťiniSúborToolStripMenuItem1.Enabled = True
            End If
            Return
        End Try

        nasleduje = 0


        ' Reads until index 42 is filled. A 254 byte resets the write index so that the next byte
        ' lands in riadok(1). For example, with the bytes 254, 'A', 'B', … the values are
        ' riadok(0)=254, riadok(1)='A', and so on up to riadok(42). Each ReadByte waits for data,
        ' so the caller blocks until the whole frame arrives or the read fails.
        Do
            Try

                If SpojenieLAN = "0" Then

                    riadok(nasleduje) = CType(Serialport4.ReadByte, Byte)
                Else
                    riadok(nasleduje) = CType(ns.ReadByte, Byte)
                End If

            Catch
                If SpojenieLAN = "0" Then

                    ' The port or client is closed here, so later polls fail until the connection
                    ' is opened again.
                    Serialport4.Close()
                Else
                    client.Close()
                End If

                Timer1.Enabled = False
                TSstatus.Text = "Chyba spojenia. Zmeňte nastavenia pripojenia. " & Err.Description
                If bwOdoslať.IsBusy Then bwOdoslať.CancelAsync()
                tsProgressBar.Value = 0
                Label64.Text = ""
                tsProgressBar.Visible = False
                Tstatus1.Text = ""
                PictureBox9.Image = ImageList1.Images(0)
                tskákanieLopty.Enabled = False
                For Each ctl As Object In Me.Controls
                    If ctl.GetType().Name = "Button" AndAlso (ctl.name <> "Button9" And ctl.name <> "cbNačzÚstr" And ctl.name <> "cbNačítaťIni" And ctl.name <> "cbNový") Then
                        ctl.enabled = False
                    End If
                Next
                For Each ctl As Object In gbD201.Controls
                    If ctl.GetType().Name = "Button" AndAlso (ctl.name <> "Button9" And ctl.name <> "cbNačzÚstr" And ctl.name <> "cbNačítaťIni" And ctl.name <> "cbNový") Then
                        ctl.enabled = False
                    End If
                Next

                UložiťiniSúborToolStripMenuItem.Enabled = False
                UložiťiniSúborToolStripMenuItem1.Enabled = False
                If dgR1.RowCount <> 0 Then
                    UložiťiniSúborToolStripMenuItem.Enabled = True
                    UložiťiniSúborToolStripMenuItem1.Enabled = True
                End If
                Return
            End Try
            ' Any 254 in mid-frame restarts the frame, so riadok(1..42) always hold the 42 bytes
            ' after the last 254 seen.
            If riadok(nasleduje) = 254 Then nasleduje = 0
            nasleduje = nasleduje + 1
        Loop While nasleduje <= 42
        If SpojenieLAN = "0" Then

            TSstatus.Text = "Pripojené, " & com & " " & Serialport4.BaudRate
        Else
            TSstatus.Text = "Pripojené, " & Ip & ":" + port
        End If

        PictureBox9.Image = ImageList1.Images(1)

        ' The last two frame bytes are read as ASCII digits, so '1' then '7' gives kurzor = 17;
        ' Val returns 0 for characters that are not digits.
        kurzor = CInt(Val(Chr(riadok(41)) & Chr(riadok(42))))
        ' All eight picture boxes are hidden first, and only those whose code appears in this
        ' frame are shown again.
        PictureBox1.Visible = False
        PictureBox2.Visible = False
        PictureBox3.Visible = False
        PictureBox4.Visible = False
        PictureBox5.Visible = False
        PictureBox6.Visible = False
        PictureBox7.Visible = False
        PictureBox8.Visible = False
        ' Only labels whose Tag contains "Popisok" (case-insensitive) take part; the others jump
        ' straight to skok2. A Tag that is Nothing makes InStr return 0, so those labels are
        ' skipped as well.
        For Each ctl As Object In Panel1.Controls
            If ctl.GetType().Name = "Label" Then
                If InStr(CType(ctl.Tag, String), "Popisok", CompareMethod.Text) = 0 Then GoTo skok
                ' The last two Tag characters pick the frame index. "Popisok12" gives 12, while
                ' "Popisok 5" ends in " 5", so only the digit after the space is used, giving 5.
                vysledok = Microsoft.VisualBasic.Right(ctl.tag, 2)

                If InStr(vysledok, " ", CompareMethod.Text) <> 0 Then
                    navratova = CInt(Mid(vysledok, 2, 1))
                Else
                    navratova = CInt(vysledok)
                End If

skok:
                If InStr(CType(ctl.Tag, String), "Popisok", CompareMethod.Text) = 0 Then GoTo skok2


                ' Byte values 0–7 move the matching picture box onto the label instead of writing
                ' text. Each code has only one picture box, so if two labels hold the same code,
                ' the box ends up on the last label visited.
                Select Case riadok(navratova)
                    Case 0
                        PictureBox1.Location = ctl.Location
                        PictureBox1.Visible = True
                    Case 1
                        PictureBox2.Location = ctl.Location
                        PictureBox2.Visible = True
                    Case 2
                        PictureBox3.Location = ctl.Location
                        PictureBox3.Visible = True
                    Case 3
                        PictureBox4.Location = ctl.Location
                        PictureBox4.Visible = True
                    Case 4
                        PictureBox5.Location = ctl.Location
                        PictureBox5.Visible = True
                    Case 5
                        PictureBox6.Location = ctl.Location
                        PictureBox6.Visible = True
                    Case 6
                        PictureBox7.Location = ctl.Location
                        PictureBox7.Visible = True
                    Case 7
                        PictureBox8.Location = ctl.Location
                        PictureBox8.Visible = True
                    Case Else
                        ' Any other byte value is shown as its character.
                        ctl.Text = Chr(riadok(navratova))

                End Select
skok2:
            End If

        Next
        Label41.Text = CStr(kurzor)

        ' Polling resumes only if it was running when the method was entered.
        Timer1.Enabled = zapnuteObnovovanie
        PrebiehaObnovenieDisp = False
    End Sub

    ''' <summary>
    ''' Polling is turned on or off without changing its interval.
    ''' </summary>
    Sub PrepnutObnovovanie(ByVal zapnute As Boolean)
        If zapnute Then
            Timer1.Start()
        Else
            Timer1.Stop()
        End If
    End Sub

    Private Sub Button10_Click(sender As Object, e As EventArgs)
        ' Builds an AktualnyRozvrh by passing each dgR1 row's seven columns to vytvoriťRiadok;
        ' column 5 is converted with CBool and the rest with CStr.
        Dim rozvrh = New AktualnyRozvrh()

        For y As Integer = 0 To dgR1.Rows.Count - 1
            rozvrh.vytvoriťRiadok(CStr(dgR1.Item(0, y).Value), CStr(dgR1.Item(1, y).Value), CStr(dgR1.Item(2, y).Value), CStr(dgR1.Item(3, y).Value), CStr(dgR1.Item(4, y).Value), CBool(dgR1.Item(5, y).Value), CStr(dgR1.Item(6, y).Value))
        Next

    End Sub


    Sub reportProg(ByVal stav As Integer)
        ' stav must lie within the bar's Minimum and Maximum, or WinForms throws
        ' ArgumentOutOfRangeException.
        tsProgressBar.Value = stav
    End Sub
    Private Sub cbB09posun_TextChanged(sender As Object, e As EventArgs)
        ' Editing this value clears the status text in Tstatus1.
        Tstatus1.Text = ""
    End Sub
    Private Sub cbS4záver_TextChanged(sender As Object, e As EventArgs)
        Tstatus1.Text = ""
    End Sub
    Private Sub B09hlas_ValueChanged(sender As Object, e As EventArgs)
        Tstatus1.Text = ""
    End Sub
    Private Sub S4hlas_ValueChanged(sender As Object, e As EventArgs)
        Tstatus1.Text = ""
    End Sub
    Private Sub dgR1_CellEnter(sender As Object, e As DataGridViewCellEventArgs) Handles dgR1.CellEnter
        ' A cell's own Tag takes priority as hint text. An unset Tag compares equal to "" under VB
        ' string comparison, so untagged cells fall through to the column rules.
        If dgR1.CurrentCell.Tag <> "" Then
            Label64.Text = CStr(dgR1.CurrentCell.Tag)
        ElseIf dgR1.Item(0, dgR1.CurrentCell.RowIndex).Value = "PAU" Then
            If dgR1.CurrentCell.ColumnIndex = 2 Or dgR1.CurrentCell.ColumnIndex = 3 Then
                Label64.Text = "Výstup musí byť R1 - R10 al. VSE. " & vbNewLine & "Akcia zapni(sec), zapni(min), zapni, zapni (AUD) - zapni podľa audia 15 sekúnd pred vyhrávaním."
            ElseIf dgR1.CurrentCell.ColumnIndex = 4 Then
                Label64.Text = "Hodnoty B1 - B9 (Blok 1 - Blok 9) môžu byť použité ak výstupom je audio (AU0 - AU4)."
            End If
        ElseIf dgR1.CurrentCell.ColumnIndex = 2 Or dgR1.CurrentCell.ColumnIndex = 3 Then
            Label64.Text = "Výstup AU0-AU4 => Akcia Stopa. " & vbNewLine & "Výstup R1 - R10 al. VSE => Akcia zapni(sec), zapni(min), zapni, vypni."
        ElseIf dgR1.CurrentCell.ColumnIndex = 4 Then
            Label64.Text = "Hodnoty B1 - B9 (Blok 1 - Blok 9) môžu byť použité ak výstupom je audio (AU0 - AU4)."
        Else
            Label64.Text = ""
        End If

    End Sub
    Private Sub dgBloky_CellEnter(sender As Object, e As DataGridViewCellEventArgs) Handles dgBloky.CellEnter
        ' Same pattern as dgR1: the Tag comes first, then hints for columns 1 and 2, and otherwise
        ' the hint is cleared.
        If dgBloky.CurrentCell.Tag <> "" Then
            Label64.Text = CStr(dgBloky.CurrentCell.Tag)
        ElseIf dgBloky.CurrentCell.ColumnIndex = 1 Or dgBloky.CurrentCell.ColumnIndex = 2 Then
            Label64.Text = "Ak hodnota je 0-9, jednotka môžu byť minúty alebo skladby. " & vbNewLine & "Ak hodnota je 10 a viac, jednotka môžu byť sekundy alebo minúty. "
        Else
            Label64.Text = ""
        End If
    End Sub
    Private Sub dgSekv_CellEnter(sender As Object, e As DataGridViewCellEventArgs) Handles dgSekv.CellEnter
        ' CStr of a missing Tag gives an empty string, which clears the hint.
        Label64.Text = CStr(dgSekv.CurrentCell.Tag)

    End Sub
    Private Sub dgBloky_Leave(sender As Object, e As EventArgs) Handles dgBloky.Leave
        ' Deselects every selected cell when the grid loses focus, so no highlight stays behind.
        If dgBloky.SelectedCells.Count > 0 Then

            For Each bunka In dgBloky.SelectedCells
                bunka.Selected = False
            Next

        End If
    End Sub
    Private Sub dgSekv_Leave(sender As Object, e As EventArgs) Handles dgSekv.Leave
        If dgSekv.SelectedCells.Count > 0 Then

            For Each bunka In dgSekv.SelectedCells
                bunka.Selected = False
            Next

        End If
    End Sub
End Class
