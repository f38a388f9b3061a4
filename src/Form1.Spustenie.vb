' Initializes the main form at load and sends single-byte commands to the unit over whichever link
' is configured. Form1_Load builds the grids and the baud-rate table, reads connection settings
' from set.txt, configures Serialport4 or opens a TCP stream, and then calls volanie for a first
' exchange. The shared SpojenieLAN flag decides, in each handler here, whether bytes go to
' Serialport4 or to the network stream ns, so the link chosen at load must be open before Timer1
' or the buttons fire. If opening the link fails, most buttons are disabled and both timers are
' stopped.
Imports System.Net.Sockets
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim JedenRiadok As String

        ' Adds a small icon in the top-left corner that shows the first ImageList1 image, zoomed
        ' to fit 19 by 15 pixels.
        Dim _pb As New Windows.Forms.PictureBox
        Me.Controls.Add(_pb)
        With _pb
            .Location = New System.Drawing.Point(1, 1)
            .Width = 19
            .Height = 15
            .Image = ImageList1.Images(0)
            .SizeMode = Windows.Forms.PictureBoxSizeMode.Zoom
        End With


        ' This check uses the value SpojenieLAN holds before set.txt is read below.
        If SpojenieLAN = "0" Then
            Serialport4.WriteTimeout = 4000
            Serialport4.ReadTimeout = 4000
        End If


        Dim i As Integer
        ' Both grids get fixed row counts, numbered from 1 in column 0: nine rows in dgBloky and
        ' four in dgSekv.
        For i = 1 To 9
            dgBloky.Rows.Add()
            dgBloky.Item(0, i - 1).Value = i
        Next


        For i = 1 To 4
            dgSekv.Rows.Add()
            dgSekv.Item(0, i - 1).Value = i
        Next

        zobrazenieOdoslať(True)
        zobrazenieNačítať(True)

        UložiťiniSúborToolStripMenuItem1.Enabled = True
        UložiťiniSúborToolStripMenuItem.Enabled = True

        Me.PridaťToolStripMenuItem4.Enabled = False
        Me.VymazaťToolStripMenuItem5.Enabled = False
        Me.KopiaRIadkuToolStripMenuItem6.Enabled = False
        Me.ZmazaťToolStripMenuItem7.Enabled = False


        zapis(0) = &HFE

        ' Indexes 0 to 7 are the only valid speed choices, and both stupeňrýchlosti and
        ' RýchlosťPripojenia index into this table; the default 5 selects "38400".
        rýchlosti(0) = "1200"
        rýchlosti(1) = "2400"
        rýchlosti(2) = "4800"
        rýchlosti(3) = "9600"
        rýchlosti(4) = "19200"
        rýchlosti(5) = "38400"
        rýchlosti(6) = "57600"
        rýchlosti(7) = "115200"

        stupeňrýchlosti = 5


        ' These defaults stay in effect when set.txt is missing or fails to parse before reaching
        ' these fields.
        com = "COM8"
        Ip = "000.000.000.000"
        port = "1000"
        TypÚstredne = "D201"

        ' The path is built from the process's current directory, which need not be the folder of
        ' the executable.
        CestaNastavení = CurDir() + "/set.txt"
        Try

            FileOpen(2, CestaNastavení, OpenMode.Input)
            JedenRiadok = LineInput(2)
            FileClose(2)


            ' set.txt is one fixed-column line: 1-6 port name, 7 LAN flag, 8 speed index, 10-24
            ' IP, 26 last speed, 27-31 online flag, 33-36 unit type, 37-44 TCP port. For example,
            ' "COM3  05" gives port "COM3", serial link and index 5.
            com = Trim(Mid(JedenRiadok, 1, 6))

            ' POSLEDNÁ RÝCHLOSŤ
            stupeňrýchlosti = CInt(Mid(JedenRiadok, 8, 1))
            PoslednáRýchlosť = CInt(Mid(JedenRiadok, 26, 1))

            ' ONLINE ÚSTREDNE
            Online = CStr(CBool(Trim(Mid(JedenRiadok, 27, 5))))

            ' IP ADRESA
            Ip = Trim(Mid(JedenRiadok, 10, 15))

            'PORT
            port = Trim(Mid(JedenRiadok, 37, 8))
            'SPOJENIE LAN

            SpojenieLAN = Mid(JedenRiadok, 7, 1)

            ' The two menu items are always set as opposites, so exactly one of them is checked.
            If Online = "true" Then
                D201OnlineToolStripMenuItem.Checked = True
                VšetkoToolStripMenuItem.Checked = False
            Else
                D201OnlineToolStripMenuItem.Checked = False
                VšetkoToolStripMenuItem.Checked = True
            End If
            ' TYP ÚSTREDNE
            TypÚstredne = Mid(JedenRiadok, 33, 4)
            ' Only the exact four characters "D201" from column 33 choose the D201 setup; any
            ' other text, including a line too short to reach that column, chooses D204.
            If TypÚstredne = "D201" Then

                gbD201.Text = "D201 online"
                Me.Label42.Text = "TIME SYSTEM D201"

                Me.D201TSMI.Checked = True
                Me.D204TSMI.Checked = False

                TypÚstredneZmen("D201")


            Else

                Me.D204TSMI.Checked = True
                Me.D201TSMI.Checked = False

                gbD201.Text = "D204 online"
                Me.Label42.Text = "TIME SYSTEM D204"

                TypÚstredneZmen("D204")
                ' Only the D204 branch disables this item; TypÚstredneZmen("D201") enables it again.
                Me.ToolStripMenuItem8.Enabled = False
            End If

            ZmenRozmer(Online)

            If SpojenieLAN = "0" Then
                Serialport4.PortName = com
                ' Column 8 is a single digit, so CInt gives 0 to 9. A stored 8 or 9 falls back to
                ' index 5, which gives 38400 baud, while 7 gives 115200.
                If (stupeňrýchlosti >= 0 And stupeňrýchlosti <= 7) Then
                    RýchlosťPripojenia = stupeňrýchlosti
                Else
                    RýchlosťPripojenia = 5
                End If

                Serialport4.BaudRate = CInt(rýchlosti(RýchlosťPripojenia))
            Else
                ' The TcpClient constructor connects immediately. An unreachable host or a
                ' non-numeric port throws into the Catch below, so the assignment to client does
                ' not happen.
                client = New TcpClient(Ip, CInt(port))
                client.ReceiveTimeout = 4000
                client.SendTimeout = 4000
                ns = client.GetStream()
            End If


        Catch
            ' Any read or parse failure lands here, leaving the earlier fields at their defaults
            ' and only setting the baud rate from the current index. An empty set.txt fails in
            ' LineInput, so file number 2 is closed here too.
            FileClose(2)
            Serialport4.BaudRate = CInt(rýchlosti(RýchlosťPripojenia))

        End Try

        Try
            If SpojenieLAN = "0" Then
                Serialport4.Open()
            Else
                client.ReceiveTimeout = 4000
                client.SendTimeout = 4000
                ns = client.GetStream()

            End If

            volanie()

        Catch
            ' Only error number 5 sets a status message. Any other failure still disables the
            ' controls but leaves the status text unchanged.
            If Err.Number = 5 Then
                TSstatus.Text = "Chyba pri komunikácii. Zariadenie je pravdepodobne zaneprázdnené."
            End If
            ' Only controls whose runtime type name is exactly Button are matched, and only those
            ' placed directly on the form or in gbD201. The four named controls stay enabled.
            For Each c In Controls
                If c.GetType.Name = "Button" AndAlso c.name <> "Button9" And c.name <> "cbNačzÚstr" And c.name <> "cbNačítaťIni" And c.name <> "cbNový" Then
                    c.enabled = False
                End If

            Next
            For Each c In Me.gbD201.Controls
                If c.GetType.Name = "Button" AndAlso c.name <> "Button9" And c.name <> "cbNačzÚstr" And c.name <> "cbNačítaťIni" And c.name <> "cbNový" Then
                    c.enabled = False
                End If
            Next
            PictureBox9.Image = ImageList1.Images.Item(0)
            tskákanieLopty.Enabled = False
            Timer1.Enabled = False
            ' Returning here skips the focus, grid deselection and Activate steps below.
            Exit Sub

        End Try


        Me.Panel1.Focus()
        PictureBox9.Image = ImageList1.Images.Item(0)

        tskákanieLopty.Enabled = False

        ' Removes the selection highlight from each grid's current cell.
        Me.dgBloky.CurrentCell.Selected = False
        Me.dgSekv.CurrentCell.Selected = False

        Activate()

    End Sub
    Private Sub serialport4_DataReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs)

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' On every tick, zapis(0) is reset to &HFE before volanie is called.
        zapis(0) = &HFE

        Call volanie()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' Only the first byte of the shared tlacidlo buffer is sent. Each of Button1 to Button4
        ' writes its own code there first (&HF0 to &HF3), picks the link from SpojenieLAN, and
        ' does not read a reply.
        tlacidlo(0) = &HF0
        If SpojenieLAN = "0" Then
            Serialport4.Write(tlacidlo, 0, 1)
        Else
            ns.Write(tlacidlo, 0, 1)
        End If


        ' Unlike the other three buttons, this one also resets zapis(0) to &HFE after sending.
        zapis(0) = &HFE

        ' Each button handler ends by moving keyboard focus back to Panel1.
        Panel1.Focus()
    End Sub


    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click


        tlacidlo(0) = &HF1

        If SpojenieLAN = "0" Then
            Serialport4.Write(tlacidlo, 0, 1)
        Else
            ns.Write(tlacidlo, 0, 1)
        End If

        Panel1.Focus()
    End Sub
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click




        tlacidlo(0) = &HF2

        If SpojenieLAN = "0" Then
            Serialport4.Write(tlacidlo, 0, 1)
        Else
            ns.Write(tlacidlo, 0, 1)
        End If

        Panel1.Focus()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click



        tlacidlo(0) = &HF3
        If SpojenieLAN = "0" Then
            Serialport4.Write(tlacidlo, 0, 1)
        Else
            ns.Write(tlacidlo, 0, 1)
        End If

        Panel1.Focus()
    End Sub


End Class
