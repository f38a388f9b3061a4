<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form2
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.rbSériové = New System.Windows.Forms.RadioButton
        Me.rbLAN = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.cbCom = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cbRýchlosť = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.tbIp = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.tbPort = New System.Windows.Forms.TextBox
        Me.lblChyba = New System.Windows.Forms.Label
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'rbSériové
        '
        Me.rbSériové.Location = New System.Drawing.Point(12, 12)
        Me.rbSériové.Name = "rbSériové"
        Me.rbSériové.Size = New System.Drawing.Size(110, 20)
        Me.rbSériové.Text = "Sériový port"
        '
        'rbLAN
        '
        Me.rbLAN.Location = New System.Drawing.Point(130, 12)
        Me.rbLAN.Name = "rbLAN"
        Me.rbLAN.Size = New System.Drawing.Size(110, 20)
        Me.rbLAN.Text = "LAN (TCP)"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 43)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 20)
        Me.Label1.Text = "Port"
        '
        'cbCom
        '
        Me.cbCom.Location = New System.Drawing.Point(100, 40)
        Me.cbCom.MaxLength = 6
        Me.cbCom.Name = "cbCom"
        Me.cbCom.Size = New System.Drawing.Size(140, 21)
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 70)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 20)
        Me.Label2.Text = "Rýchlosť"
        '
        'cbRýchlosť
        '
        Me.cbRýchlosť.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbRýchlosť.Location = New System.Drawing.Point(100, 67)
        Me.cbRýchlosť.Name = "cbRýchlosť"
        Me.cbRýchlosť.Size = New System.Drawing.Size(140, 21)
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(12, 97)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 20)
        Me.Label3.Text = "IP adresa"
        '
        'tbIp
        '
        Me.tbIp.Location = New System.Drawing.Point(100, 94)
        Me.tbIp.MaxLength = 15
        Me.tbIp.Name = "tbIp"
        Me.tbIp.Size = New System.Drawing.Size(140, 20)
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(12, 123)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 20)
        Me.Label4.Text = "TCP port"
        '
        'tbPort
        '
        Me.tbPort.Location = New System.Drawing.Point(100, 120)
        Me.tbPort.MaxLength = 8
        Me.tbPort.Name = "tbPort"
        Me.tbPort.Size = New System.Drawing.Size(140, 20)
        '
        'lblChyba
        '
        Me.lblChyba.ForeColor = System.Drawing.Color.Red
        Me.lblChyba.Location = New System.Drawing.Point(12, 146)
        Me.lblChyba.Name = "lblChyba"
        Me.lblChyba.Size = New System.Drawing.Size(228, 18)
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(84, 170)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(75, 23)
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(165, 170)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(75, 23)
        Me.Cancel_Button.Text = "Zrušiť"
        '
        'Form2
        '
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(252, 205)
        Me.Controls.Add(Me.rbSériové)
        Me.Controls.Add(Me.rbLAN)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cbCom)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cbRýchlosť)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.tbIp)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.tbPort)
        Me.Controls.Add(Me.lblChyba)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form2"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Nastavenia pripojenia"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents rbSériové As System.Windows.Forms.RadioButton
    Friend WithEvents rbLAN As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cbCom As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cbRýchlosť As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents tbIp As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents tbPort As System.Windows.Forms.TextBox
    Friend WithEvents lblChyba As System.Windows.Forms.Label
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button

End Class
