''' <summary>
''' Holds the shared state and helper routines for talking to a D201 or D204 unit and keeping Form1
''' in step with it. When SpojenieLAN is "0", commands go out through Serialport4. Any other value,
''' including Nothing, sends them through the network stream ns, so whichever one is selected must
''' already be open. The routines copy the block and sequence grids into aktBlokySekv, reset those
''' grids, send single command bytes, read a schedule dump until byte 26, and toggle or resize
''' Form1's menus and layout. TypÚstredne and Online together decide the layout that ZmenRozmer
''' applies.
''' </summary>
Module Module1
Public kurzor As Integer
    Public prváIteráciaTestu As Boolean = True
    Public CestaNastavení As String
    Public stupeňrýchlosti As Integer
    ''' <summary>
    ''' Nine entries: index 0 holds 0, and indices 1 to 8 run from 1200 up to 115200.
    ''' </summary>
    Public rýchlosti As Long() = New Long() {0, 1200, 2400, 4800, 9600, 19200, 38400, 57600, 115200}

    Public Serialport4 As New System.IO.Ports.SerialPort
    Public riadok2, riadok1 As String
    Public client As Net.Sockets.TcpClient 'definovanie soketu
    Public ns As Net.Sockets.NetworkStream 'definovanie streamu
    ''' <summary>
    ''' A VB array bound is the upper index, so riadok has 45 elements, and zapis and tlacidlo have
    ''' 2 each.
    ''' </summary>
    Public riadok As Byte() = New Byte(44) {}
    Public zapis As Byte() = New Byte(1) {}
    Public tlacidlo As Byte() = New Byte(1) {}
    Public Hore As Integer = -4
    Public Dole As Integer = -161
    Public SmeromHore As Boolean = True
    Public Restart As Boolean = False
    Public PrebiehaObnovenieDisp As Boolean = False
    Public PrvýRozvrh As New AktualnyRozvrh
    Public DruhýRozvrh As New AktualnyRozvrh
    Public TretiRozvrh As New AktualnyRozvrh
    Public ŠtvrtýRozvrh As New AktualnyRozvrh
    Public aktBlokySekv As New BlokyASekvencie
    Public TypÚstredne As String
    Public RýchlosťPripojenia, PoslednáRýchlosť As Integer
    Public com, Ip, port, SpojenieLAN, odpoveď As String
    Public názovAktRozvrhu As String
    Public Online As Boolean
    Public Status As String

    ''' <summary>
    ''' Reads rows 0 to 8 (columns 1 to 4) of dgBloky and rows 0 to 3 (columns 1 to 3) of dgSekv;
    ''' column 0 is never copied. Both grids must already have that many rows and columns, or Item
    ''' throws.
    ''' </summary>
    Public Sub NaplnenieBlokovASekv()
        'aktuálny rozvrh je již načítaný v Datagride i poli
        For i As Integer = 0 To 8
            aktBlokySekv.ZapisBlok(Form1.dgBloky.Item(1, i).Value, Form1.dgBloky.Item(2, i).Value, Form1.dgBloky.Item(3, i).Value, Form1.dgBloky.Item(4, i).Value)
        Next
        aktBlokySekv.ZapisSekvenciu(Form1.dgSekv.Item(1, 0).Value, Form1.dgSekv.Item(2, 0).Value, Form1.dgSekv.Item(3, 0).Value)
        aktBlokySekv.ZapisSekvenciu(Form1.dgSekv.Item(1, 1).Value, Form1.dgSekv.Item(2, 1).Value, Form1.dgSekv.Item(3, 1).Value)
        aktBlokySekv.ZapisSekvenciu(Form1.dgSekv.Item(1, 2).Value, Form1.dgSekv.Item(2, 2).Value, Form1.dgSekv.Item(3, 2).Value)
        aktBlokySekv.ZapisSekvenciu(Form1.dgSekv.Item(1, 3).Value, Form1.dgSekv.Item(2, 3).Value, Form1.dgSekv.Item(3, 3).Value)
    End Sub

    Public Sub ZabezpečZmenuStatusu()
    End Sub

    ''' <summary>
    ''' Also stores Online, so TypÚstredneZmen can reapply the current mode. In the offline branch
    ''' the toggle sits 37 px from the right edge for D201 (938 - 901) and 39 px for any other type
    ''' (615 - 576).
    ''' </summary>
    Public Sub ZmenRozmer(ByVal MaBytOnline As Boolean)
        If MaBytOnline Then
            Online = True
            Form1.gbD201.Location = New Point(12, 27)
            Form1.Height = 252
            Form1.Width = 372
            Form1.cbZmenRozmer.Location = New Point(335, 199)
            Form1.cbZmenRozmer.Text = ">>"
            Form1.D201OnlineToolStripMenuItem.Checked = True
            Form1.VšetkoToolStripMenuItem.Checked = False
        Else
            Online = False
            Form1.gbD201.Location = New Point(28, 27)
            Form1.Height = 462

            Form1.cbZmenRozmer.Text = "<<"
            Form1.D201OnlineToolStripMenuItem.Checked = False
            Form1.VšetkoToolStripMenuItem.Checked = True
            If TypÚstredne = "D201" Then
                Form1.Width = 938
                Form1.cbZmenRozmer.Location = New Point(901, 408)
            Else
                Form1.Width = 615
                Form1.cbZmenRozmer.Location = New Point(576, 408)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sends the single byte 0xF6 over the selected link. Only tlacidlo(0) is written, because the
    ''' count is 1.
    ''' </summary>
    Public Sub button5click()
        tlacidlo(0) = &HF6  '246
        If SpojenieLAN = "0" Then
            Serialport4.Write(tlacidlo, 0, 1)  'príkaz pre odoslanie žiadosti
        Else
            ns.Write(tlacidlo, 0, 1)
        End If

        Form1.Panel1.Focus() 'spôsobí odstránenie (u mňa stále pokrývania zvoleného tlačidla) - po kliknutí na button 
    End Sub

    ''' <summary>
    ''' Same pattern as button5click, with byte 0xF7.
    ''' </summary>
    Public Sub button6click()
        tlacidlo(0) = &HF7  '247
        If SpojenieLAN = "0" Then
            Serialport4.Write(tlacidlo, 0, 1)
        Else
            ns.Write(tlacidlo, 0, 1)
        End If

        Form1.Panel1.Focus()
    End Sub

    ''' <summary>
    ''' Same pattern, with byte 0xF4.
    ''' </summary>
    Public Sub button7click()
        tlacidlo(0) = &HF4  '244
        If SpojenieLAN = "0" Then
            Serialport4.Write(tlacidlo, 0, 1)
        Else
            ns.Write(tlacidlo, 0, 1)
        End If

        Form1.Panel1.Focus()
    End Sub

    ''' <summary>
    ''' Same pattern, with byte 0xF5.
    ''' </summary>
    Public Sub button8click()
        tlacidlo(0) = &HF5  '245
        If SpojenieLAN = "0" Then
            Serialport4.Write(tlacidlo, 0, 1)
        Else
            ns.Write(tlacidlo, 0, 1)
        End If

        Form1.Panel1.Focus()
    End Sub

    ''' <summary>
    ''' Blanks columns 1 to 3 and sets column 4 to "0" on rows 0 to 8. This is exactly the range
    ''' NaplnenieBlokovASekv reads, so a refill after clearing writes empty blocks.
    ''' </summary>
    Public Sub VyčistenieBlokov()
        For r As Integer = 0 To 8
            For stl As Integer = 1 To 4
                If stl < 4 Then
                    Form1.dgBloky.Item(stl, r).Value = ""
                Else
                    Form1.dgBloky.Item(stl, r).Value = "0"
                End If
            Next
        Next
    End Sub


    ''' <summary>
    ''' Sets columns 1 and 2 to "--" and column 3 to "0" on rows 0 to 3, the same cells
    ''' NaplnenieBlokovASekv copies into sequences.
    ''' </summary>
    Public Sub vyčistiťsekvencie()
        For i As Integer = 0 To 3
            For j As Integer = 1 To 3
                If j <> 3 Then
                    Form1.dgSekv.Item(j, i).Value = "--"
                Else
                    Form1.dgSekv.Item(j, i).Value = "0"

                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Sends the request byte Žiadosť, then fills pole from index 0 with the reply until a byte of
    ''' value 26 arrives. After that it hands the request code to SpracujPrvých26.
    ''' </summary>
    Public Sub NačítaťRozvrh(ByVal Žiadosť As Byte)
       
        Dim zapis2(0) As Byte
        PrvokPoľa = 0
        zapis2(0) = Žiadosť
        PrvokPoľa = 0
        If SpojenieLAN = "0" Then
            Serialport4.Write(zapis2, 0, 1)
        Else
            ns.Write(zapis2, 0, 1)
        End If
        ' On serial, each pass drains only what is already buffered, so the loop keeps polling
        ' while nothing has arrived. Bytes that follow the 26 in the same batch are still stored,
        ' because the For loop runs to the end. On LAN, ReadByte blocks for one byte at a time.
        Do Until koniec
            If SpojenieLAN = "0" Then
                For i As Integer = 0 To Serialport4.BytesToRead - 1
                    pole(PrvokPoľa) = CByte(Serialport4.ReadByte)
                    If pole(PrvokPoľa) = 26 Then koniec = True
                    PrvokPoľa = PrvokPoľa + 1
                Next
            Else
                pole(PrvokPoľa) = CByte(ns.ReadByte)
                If pole(PrvokPoľa) = 26 Then koniec = True
                PrvokPoľa = PrvokPoľa + 1
            End If
        Loop
        ' Resetting koniec here is what lets the next call enter the loop again.
        koniec = False
        SpracujPrvých26(Žiadosť)
    End Sub


    ''' <summary>
    ''' Switches the six send-to-unit menu items on or off together.
    ''' </summary>
    Public Sub zobrazenieOdoslať(ByVal zobrazit As Boolean)
        Form1.AktuálnyRozvrhToolStripMenuItem.Enabled = zobrazit
        Form1.SekvencieToolStripMenuItem1.Enabled = zobrazit
        Form1.AktuálnyRozvrhSekvencieABlokyToolStripMenuItem1.Enabled = zobrazit
        Form1.VšetkoToolStripMenuItem3.Enabled = zobrazit
        Form1.OdoslaťDoÚstredneToolStripMenuItem.Enabled = zobrazit
        Form1.OdoslaťSekvencieABlokyToolStripMenuItem.Enabled = zobrazit


    End Sub

    ''' <summary>
    ''' Switches the six load-from-unit menu items on or off together.
    ''' </summary>
    Public Sub zobrazenieNačítať(ByVal zobrazit As Boolean)
        Form1.NačAktuálnyToolStripMenuItem1.Enabled = zobrazit
        Form1.SekvencieToolStripMenuItem.Enabled = zobrazit
        Form1.AktuálnyRozvrhSekvencieABlokyToolStripMenuItem.Enabled = zobrazit
        Form1.VšetkoToolStripMenuItem2.Enabled = zobrazit
        Form1.NačítaťZÚstredneToolStripMenuItem3.Enabled = zobrazit
        Form1.NačítaťSToolStripMenuItem.Enabled = zobrazit
    End Sub


    ''' <summary>
    ''' rozvrh is untyped, so rows.count is resolved late and any object with a Rows collection
    ''' works. With 0 rows all four items are disabled. Delete needs at least 1 row and clear needs
    ''' more than 3. Add and copy stay enabled up to 101 rows and turn off at 102.
    ''' </summary>
    Public Sub PovolenieTlačidielNástrojovRozvrhu(ByVal rozvrh) 'na vibor datagride
        If rozvrh.rows.count > 0 Then
            Form1.ZmazaťToolStripMenuItem7.Enabled = True
            If rozvrh.rows.count > 3 Then Form1.VymazaťToolStripMenuItem5.Enabled = True Else Form1.VymazaťToolStripMenuItem5.Enabled = False
            If rozvrh.rows.count < 102 Then
                Form1.PridaťToolStripMenuItem4.Enabled = True
                Form1.KopiaRIadkuToolStripMenuItem6.Enabled = True
            Else
                Form1.PridaťToolStripMenuItem4.Enabled = False
                Form1.KopiaRIadkuToolStripMenuItem6.Enabled = False
            End If
        Else
            'vrchná toolstripna vo form1
            Form1.VymazaťToolStripMenuItem5.Enabled = False : Form1.PridaťToolStripMenuItem4.Enabled = False : Form1.KopiaRIadkuToolStripMenuItem6.Enabled = False : Form1.ZmazaťToolStripMenuItem7.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Only the exact string "D204" selects D204; anything else, including "d204", becomes D201.
    ''' TypÚstredne is set before ZmenRozmer(Online) so the offline width uses the new type while
    ''' the current online or offline mode is kept.
    ''' </summary>
    Public Sub TypÚstredneZmen(ByVal NovýTyp As String)
        If NovýTyp = "D204" Then
            TypÚstredne = "D204"
            ZmenRozmer(Online)
            Form1.SekvencieToolStripMenuItem.Visible = False
            Form1.AktuálnyRozvrhSekvencieABlokyToolStripMenuItem.Visible = False
            Form1.SekvencieToolStripMenuItem1.Visible = False
            Form1.AktuálnyRozvrhSekvencieABlokyToolStripMenuItem1.Visible = False
            Form1.ToolStripMenuItem8.Visible = False
            Form1.gbD201.Text = "D204 online"
            Form1.Label42.Text = "TIME SYSTEM D204"
        Else
            TypÚstredne = "D201"
            ZmenRozmer(Online)
            Form1.SekvencieToolStripMenuItem.Visible = True
            Form1.AktuálnyRozvrhSekvencieABlokyToolStripMenuItem.Visible = True
            Form1.SekvencieToolStripMenuItem1.Visible = True
            Form1.AktuálnyRozvrhSekvencieABlokyToolStripMenuItem1.Visible = True
            Form1.ToolStripMenuItem8.Visible = True
            ' Only this branch re-enables ToolStripMenuItem8; the D204 branch just hides it.
            Form1.ToolStripMenuItem8.Enabled = True
            Form1.gbD201.Text = "D201 online"
            Form1.Label42.Text = "TIME SYSTEM D201"
        End If
    End Sub

    
End Module
