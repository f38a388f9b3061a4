''' <summary>
''' Nastavenia pripojenia: sériový port alebo LAN, rýchlosť, IP adresa a TCP port. OK uloží nové
''' hodnoty a program sa spustí znova (Form1_FormClosed zapíše set.txt), Zrušiť nemení nič.
''' </summary>
Public Class Form2

    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Prázdne SpojenieLAN znamená sériový port.
        rbLAN.Checked = SpojenieLAN <> "0" AndAlso SpojenieLAN <> ""
        rbSériové.Checked = Not rbLAN.Checked
        cbCom.Items.Clear()
        cbCom.Items.AddRange(System.IO.Ports.SerialPort.GetPortNames())
        cbCom.Text = Trim(com)
        cbRýchlosť.Items.Clear()
        For i As Integer = 0 To 7
            cbRýchlosť.Items.Add(CStr(rýchlosti(i)))
        Next
        If stupeňrýchlosti >= 0 And stupeňrýchlosti <= 7 Then cbRýchlosť.SelectedIndex = stupeňrýchlosti Else cbRýchlosť.SelectedIndex = 5
        tbIp.Text = Ip
        tbPort.Text = port
        lblChyba.Text = ""
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Šírky polí zodpovedajú stĺpcom v set.txt (port 1-6, IP 10-24, TCP port 37-44).
        If Len(cbCom.Text) > 6 Then
            lblChyba.Text = "Názov portu môže mať najviac 6 znakov."
        ElseIf Len(Trim(tbIp.Text)) > 15 Then
            lblChyba.Text = "IP adresa môže mať najviac 15 znakov."
        ElseIf Not IsNumeric(tbPort.Text) OrElse Len(Trim(tbPort.Text)) > 8 Then
            lblChyba.Text = "TCP port musí byť číslo."
        Else
            com = cbCom.Text
            If rbLAN.Checked Then SpojenieLAN = "1" Else SpojenieLAN = "0"
            stupeňrýchlosti = cbRýchlosť.SelectedIndex
            Ip = Trim(tbIp.Text)
            port = Trim(tbPort.Text)
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
            ' Ako GToolStripMenuItem_Click: nové nastavenia platia po novom spustení programu. Hlavné
            ' okno sa zatvorí až po návrate z tohto modálneho dialógu.
            Restart = True
            Dim hlavné As Form1 = Form1
            hlavné.BeginInvoke(New MethodInvoker(AddressOf hlavné.Close))
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
