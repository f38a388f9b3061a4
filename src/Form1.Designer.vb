<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'Form overrides dispose to clean up the component list.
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

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.PictureBox9 = New System.Windows.Forms.PictureBox()
        Me.PictureBox11 = New System.Windows.Forms.PictureBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.cbHore = New System.Windows.Forms.Button()
        Me.cbDolu = New System.Windows.Forms.Button()
        Me.cbZmenRozmer = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.gbD201 = New System.Windows.Forms.GroupBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.tOpakovanieTlacidla = New System.Windows.Forms.Timer(Me.components)
        Me.tskákanieLopty = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.bwOdoslať = New System.ComponentModel.BackgroundWorker()
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.TSstatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Tstatus1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsProgressBar = New System.Windows.Forms.ToolStripProgressBar()
        Me.Tab = New System.Windows.Forms.TabControl()
        Me.tpR1 = New System.Windows.Forms.TabPage()
        Me.tpR2 = New System.Windows.Forms.TabPage()
        Me.tpR3 = New System.Windows.Forms.TabPage()
        Me.tpR4 = New System.Windows.Forms.TabPage()
        Me.dgR1 = New System.Windows.Forms.DataGridView()
        Me.dgR2 = New System.Windows.Forms.DataGridView()
        Me.dgR3 = New System.Windows.Forms.DataGridView()
        Me.dgR4 = New System.Windows.Forms.DataGridView()
        Me.dgBloky = New System.Windows.Forms.DataGridView()
        Me.dgSekv = New System.Windows.Forms.DataGridView()
        Me.Predvolba = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Čas = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Výstup = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Akcia = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Hodnota = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Povolenie = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Dni = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn18 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DataGridViewComboBoxColumn1 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DataGridViewTextBoxColumn14 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewTextBoxColumn17 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn20 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn21 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn27 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DataGridViewTextBoxColumn22 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DataGridViewTextBoxColumn23 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewTextBoxColumn26 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.bRiadok = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.bHodnota = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.bJednotka = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.bPosun = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.bHlasitosť = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Sekv = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.sÚvod = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.sZáver = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.sHlasitosť = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SúborToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VytvoriťNovýToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NačítaťiniSúborToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UložiťiniSúborToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZobrazenieToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.D201OnlineToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VšetkoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KomunikáciaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NačítaťToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NačAktuálnyToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SekvencieToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AktuálnyRozvrhSekvencieABlokyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VšetkoToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.OdoslaťToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AktuálnyRozvrhToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SekvencieToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AktuálnyRozvrhSekvencieABlokyToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.VšetkoToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.NastaveniaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NastaveniaCOMToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NástrojeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.NovýToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PridaťToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.VymazaťToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.KopiaRIadkuToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZmazaťToolStripMenuItem7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.BlokyDefToolStripMenuItem9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SekvencieDefToolStripMenuItem10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.BlokyVymazToolStripMenuItem11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SekvVymazToolStripMenuItem12 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TypÚstredneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.D201TSMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.D204TSMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.OProgrameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VytvoriťNovýToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.NačítaťiniSúborToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.UložiťiniSúborToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsPridaťRiadok = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsOdobraťRIadok = New System.Windows.Forms.ToolStripMenuItem()
        Me.VložiťKópiuRiadkuToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VyčistiťToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.KopírovaťToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VložiťToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.NačítaťZÚstredneToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.OdoslaťDoÚstredneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.VložiťToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.VyčistiťBlokyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VyčistiťSekToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VyplniťBlokyAutomatickyToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.VyplniťSekvencieAutomatickyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NačítaťSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OdoslaťSekvencieABlokyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.dgR1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgR2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgR3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgR4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgBloky, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgSekv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.gbD201.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Tab.SuspendLayout()
        Me.tpR1.SuspendLayout()
        Me.tpR2.SuspendLayout()
        Me.tpR3.SuspendLayout()
        Me.tpR4.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SúborToolStripMenuItem, Me.ZobrazenieToolStripMenuItem, Me.KomunikáciaToolStripMenuItem, Me.NástrojeToolStripMenuItem, Me.TypÚstredneToolStripMenuItem, Me.OProgrameToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(922, 24)
        '
        'SúborToolStripMenuItem
        '
        Me.SúborToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.VytvoriťNovýToolStripMenuItem, Me.NačítaťiniSúborToolStripMenuItem, Me.UložiťiniSúborToolStripMenuItem})
        Me.SúborToolStripMenuItem.Name = "SúborToolStripMenuItem"
        Me.SúborToolStripMenuItem.Text = "Súbor"
        '
        'VytvoriťNovýToolStripMenuItem
        '
        Me.VytvoriťNovýToolStripMenuItem.Name = "VytvoriťNovýToolStripMenuItem"
        Me.VytvoriťNovýToolStripMenuItem.Text = "Vytvoriť nový"
        '
        'NačítaťiniSúborToolStripMenuItem
        '
        Me.NačítaťiniSúborToolStripMenuItem.Name = "NačítaťiniSúborToolStripMenuItem"
        Me.NačítaťiniSúborToolStripMenuItem.Text = "Načítať .ini súbor"
        '
        'UložiťiniSúborToolStripMenuItem
        '
        Me.UložiťiniSúborToolStripMenuItem.Name = "UložiťiniSúborToolStripMenuItem"
        Me.UložiťiniSúborToolStripMenuItem.Text = "Uložiť .ini súbor"
        '
        'ZobrazenieToolStripMenuItem
        '
        Me.ZobrazenieToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.D201OnlineToolStripMenuItem, Me.VšetkoToolStripMenuItem})
        Me.ZobrazenieToolStripMenuItem.Name = "ZobrazenieToolStripMenuItem"
        Me.ZobrazenieToolStripMenuItem.Text = "Zobrazenie"
        '
        'D201OnlineToolStripMenuItem
        '
        Me.D201OnlineToolStripMenuItem.Name = "D201OnlineToolStripMenuItem"
        Me.D201OnlineToolStripMenuItem.Text = "D201 online"
        '
        'VšetkoToolStripMenuItem
        '
        Me.VšetkoToolStripMenuItem.Name = "VšetkoToolStripMenuItem"
        Me.VšetkoToolStripMenuItem.Text = "Všetko"
        '
        'KomunikáciaToolStripMenuItem
        '
        Me.KomunikáciaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NačítaťToolStripMenuItem, Me.OdoslaťToolStripMenuItem, Me.NastaveniaToolStripMenuItem})
        Me.KomunikáciaToolStripMenuItem.Name = "KomunikáciaToolStripMenuItem"
        Me.KomunikáciaToolStripMenuItem.Text = "Komunikácia"
        '
        'NačítaťToolStripMenuItem
        '
        Me.NačítaťToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NačAktuálnyToolStripMenuItem1, Me.SekvencieToolStripMenuItem, Me.AktuálnyRozvrhSekvencieABlokyToolStripMenuItem, Me.VšetkoToolStripMenuItem2})
        Me.NačítaťToolStripMenuItem.Name = "NačítaťToolStripMenuItem"
        Me.NačítaťToolStripMenuItem.Text = "Načítať"
        '
        'NačAktuálnyToolStripMenuItem1
        '
        Me.NačAktuálnyToolStripMenuItem1.Name = "NačAktuálnyToolStripMenuItem1"
        Me.NačAktuálnyToolStripMenuItem1.Text = "aktuálny rozvrh"
        '
        'SekvencieToolStripMenuItem
        '
        Me.SekvencieToolStripMenuItem.Name = "SekvencieToolStripMenuItem"
        Me.SekvencieToolStripMenuItem.Text = "sekvencie"
        '
        'AktuálnyRozvrhSekvencieABlokyToolStripMenuItem
        '
        Me.AktuálnyRozvrhSekvencieABlokyToolStripMenuItem.Name = "AktuálnyRozvrhSekvencieABlokyToolStripMenuItem"
        Me.AktuálnyRozvrhSekvencieABlokyToolStripMenuItem.Text = "aktuálny rozvrh + sekvencie + bloky"
        '
        'VšetkoToolStripMenuItem2
        '
        Me.VšetkoToolStripMenuItem2.Name = "VšetkoToolStripMenuItem2"
        Me.VšetkoToolStripMenuItem2.Text = "všetko"
        '
        'OdoslaťToolStripMenuItem
        '
        Me.OdoslaťToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AktuálnyRozvrhToolStripMenuItem, Me.SekvencieToolStripMenuItem1, Me.AktuálnyRozvrhSekvencieABlokyToolStripMenuItem1, Me.VšetkoToolStripMenuItem3})
        Me.OdoslaťToolStripMenuItem.Name = "OdoslaťToolStripMenuItem"
        Me.OdoslaťToolStripMenuItem.Text = "Odoslať"
        '
        'AktuálnyRozvrhToolStripMenuItem
        '
        Me.AktuálnyRozvrhToolStripMenuItem.Name = "AktuálnyRozvrhToolStripMenuItem"
        Me.AktuálnyRozvrhToolStripMenuItem.Text = "aktuálny rozvrh"
        '
        'SekvencieToolStripMenuItem1
        '
        Me.SekvencieToolStripMenuItem1.Name = "SekvencieToolStripMenuItem1"
        Me.SekvencieToolStripMenuItem1.Text = "sekvencie"
        '
        'AktuálnyRozvrhSekvencieABlokyToolStripMenuItem1
        '
        Me.AktuálnyRozvrhSekvencieABlokyToolStripMenuItem1.Name = "AktuálnyRozvrhSekvencieABlokyToolStripMenuItem1"
        Me.AktuálnyRozvrhSekvencieABlokyToolStripMenuItem1.Text = "aktuálny rozvrh + sekvencie + bloky"
        '
        'VšetkoToolStripMenuItem3
        '
        Me.VšetkoToolStripMenuItem3.Name = "VšetkoToolStripMenuItem3"
        Me.VšetkoToolStripMenuItem3.Text = "všetko"
        '
        'NastaveniaToolStripMenuItem
        '
        Me.NastaveniaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NastaveniaCOMToolStripMenuItem})
        Me.NastaveniaToolStripMenuItem.Name = "NastaveniaToolStripMenuItem"
        Me.NastaveniaToolStripMenuItem.Text = "Nastavenia"
        '
        'NastaveniaCOMToolStripMenuItem
        '
        Me.NastaveniaCOMToolStripMenuItem.Name = "NastaveniaCOMToolStripMenuItem"
        Me.NastaveniaCOMToolStripMenuItem.Text = "Nastavenia pripojenia"
        '
        'NástrojeToolStripMenuItem
        '
        Me.NástrojeToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.ToolStripMenuItem8})
        Me.NástrojeToolStripMenuItem.Name = "NástrojeToolStripMenuItem"
        Me.NástrojeToolStripMenuItem.Text = "Nástroje"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NovýToolStripMenuItem3, Me.PridaťToolStripMenuItem4, Me.VymazaťToolStripMenuItem5, Me.KopiaRIadkuToolStripMenuItem6, Me.ZmazaťToolStripMenuItem7})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Text = "Rozvrh"
        '
        'NovýToolStripMenuItem3
        '
        Me.NovýToolStripMenuItem3.Name = "NovýToolStripMenuItem3"
        Me.NovýToolStripMenuItem3.Text = "Nový"
        '
        'PridaťToolStripMenuItem4
        '
        Me.PridaťToolStripMenuItem4.Name = "PridaťToolStripMenuItem4"
        Me.PridaťToolStripMenuItem4.Text = "Pridať riadok"
        '
        'VymazaťToolStripMenuItem5
        '
        Me.VymazaťToolStripMenuItem5.Name = "VymazaťToolStripMenuItem5"
        Me.VymazaťToolStripMenuItem5.Text = "Vymazať riadok"
        '
        'KopiaRIadkuToolStripMenuItem6
        '
        Me.KopiaRIadkuToolStripMenuItem6.Name = "KopiaRIadkuToolStripMenuItem6"
        Me.KopiaRIadkuToolStripMenuItem6.Text = "Kópia riadku"
        '
        'ZmazaťToolStripMenuItem7
        '
        Me.ZmazaťToolStripMenuItem7.Name = "ZmazaťToolStripMenuItem7"
        Me.ZmazaťToolStripMenuItem7.Text = "Vyčistiť riadok"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BlokyDefToolStripMenuItem9, Me.SekvencieDefToolStripMenuItem10, Me.BlokyVymazToolStripMenuItem11, Me.SekvVymazToolStripMenuItem12})
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Text = "Bloky a sekvencie"
        '
        'BlokyDefToolStripMenuItem9
        '
        Me.BlokyDefToolStripMenuItem9.Name = "BlokyDefToolStripMenuItem9"
        Me.BlokyDefToolStripMenuItem9.Text = "Bloky predvolené"
        '
        'SekvencieDefToolStripMenuItem10
        '
        Me.SekvencieDefToolStripMenuItem10.Name = "SekvencieDefToolStripMenuItem10"
        Me.SekvencieDefToolStripMenuItem10.Text = "Sekvencie predvolené"
        '
        'BlokyVymazToolStripMenuItem11
        '
        Me.BlokyVymazToolStripMenuItem11.Name = "BlokyVymazToolStripMenuItem11"
        Me.BlokyVymazToolStripMenuItem11.Text = "Vymaž bloky"
        '
        'SekvVymazToolStripMenuItem12
        '
        Me.SekvVymazToolStripMenuItem12.Name = "SekvVymazToolStripMenuItem12"
        Me.SekvVymazToolStripMenuItem12.Text = "Vymaž sekvencie"
        '
        'TypÚstredneToolStripMenuItem
        '
        Me.TypÚstredneToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.D201TSMI, Me.D204TSMI})
        Me.TypÚstredneToolStripMenuItem.Name = "TypÚstredneToolStripMenuItem"
        Me.TypÚstredneToolStripMenuItem.Text = "Typ ústredne"
        '
        'D201TSMI
        '
        Me.D201TSMI.Name = "D201TSMI"
        Me.D201TSMI.Text = "D201"
        '
        'D204TSMI
        '
        Me.D204TSMI.Name = "D204TSMI"
        Me.D204TSMI.Text = "D204"
        '
        'OProgrameToolStripMenuItem
        '
        Me.OProgrameToolStripMenuItem.Name = "OProgrameToolStripMenuItem"
        Me.OProgrameToolStripMenuItem.Text = "O programe"
        Me.VšetkoToolStripMenuItem.Checked = True
        Me.D201TSMI.Checked = True
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.VytvoriťNovýToolStripMenuItem2, Me.NačítaťiniSúborToolStripMenuItem1, Me.UložiťiniSúborToolStripMenuItem1, Me.ToolStripSeparator1, Me.tsPridaťRiadok, Me.tsOdobraťRIadok, Me.VložiťKópiuRiadkuToolStripMenuItem, Me.VyčistiťToolStripMenuItem, Me.ToolStripSeparator2, Me.KopírovaťToolStripMenuItem, Me.VložiťToolStripMenuItem, Me.ToolStripSeparator3, Me.NačítaťZÚstredneToolStripMenuItem3, Me.OdoslaťDoÚstredneToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        '
        'VytvoriťNovýToolStripMenuItem2
        '
        Me.VytvoriťNovýToolStripMenuItem2.Name = "VytvoriťNovýToolStripMenuItem2"
        Me.VytvoriťNovýToolStripMenuItem2.Text = "Vytvoriť nový"
        '
        'NačítaťiniSúborToolStripMenuItem1
        '
        Me.NačítaťiniSúborToolStripMenuItem1.Name = "NačítaťiniSúborToolStripMenuItem1"
        Me.NačítaťiniSúborToolStripMenuItem1.Text = "Načítať .ini súbor"
        '
        'UložiťiniSúborToolStripMenuItem1
        '
        Me.UložiťiniSúborToolStripMenuItem1.Name = "UložiťiniSúborToolStripMenuItem1"
        Me.UložiťiniSúborToolStripMenuItem1.Text = "Uložiť .ini súbor"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        '
        'tsPridaťRiadok
        '
        Me.tsPridaťRiadok.Name = "tsPridaťRiadok"
        Me.tsPridaťRiadok.Text = "Pridať riadok"
        '
        'tsOdobraťRIadok
        '
        Me.tsOdobraťRIadok.Name = "tsOdobraťRIadok"
        Me.tsOdobraťRIadok.Text = "Odobrať riadok"
        '
        'VložiťKópiuRiadkuToolStripMenuItem
        '
        Me.VložiťKópiuRiadkuToolStripMenuItem.Name = "VložiťKópiuRiadkuToolStripMenuItem"
        Me.VložiťKópiuRiadkuToolStripMenuItem.Text = "Vložiť kópiu riadku"
        '
        'VyčistiťToolStripMenuItem
        '
        Me.VyčistiťToolStripMenuItem.Name = "VyčistiťToolStripMenuItem"
        Me.VyčistiťToolStripMenuItem.Text = "Vyčistiť"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        '
        'KopírovaťToolStripMenuItem
        '
        Me.KopírovaťToolStripMenuItem.Name = "KopírovaťToolStripMenuItem"
        Me.KopírovaťToolStripMenuItem.Text = "Kopírovať"
        '
        'VložiťToolStripMenuItem
        '
        Me.VložiťToolStripMenuItem.Name = "VložiťToolStripMenuItem"
        Me.VložiťToolStripMenuItem.Text = "Vložiť"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        '
        'NačítaťZÚstredneToolStripMenuItem3
        '
        Me.NačítaťZÚstredneToolStripMenuItem3.Name = "NačítaťZÚstredneToolStripMenuItem3"
        Me.NačítaťZÚstredneToolStripMenuItem3.Text = "Načítať z ústredne"
        '
        'OdoslaťDoÚstredneToolStripMenuItem
        '
        Me.OdoslaťDoÚstredneToolStripMenuItem.Name = "OdoslaťDoÚstredneToolStripMenuItem"
        Me.OdoslaťDoÚstredneToolStripMenuItem.Text = "Odoslať do ústredne"
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem2, Me.VložiťToolStripMenuItem1, Me.ToolStripSeparator4, Me.VyčistiťBlokyToolStripMenuItem, Me.VyčistiťSekToolStripMenuItem, Me.VyplniťBlokyAutomatickyToolStripMenuItem1, Me.VyplniťSekvencieAutomatickyToolStripMenuItem, Me.NačítaťSToolStripMenuItem, Me.OdoslaťSekvencieABlokyToolStripMenuItem})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Text = "Kopírovať"
        '
        'VložiťToolStripMenuItem1
        '
        Me.VložiťToolStripMenuItem1.Name = "VložiťToolStripMenuItem1"
        Me.VložiťToolStripMenuItem1.Text = "Vložiť"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        '
        'VyčistiťBlokyToolStripMenuItem
        '
        Me.VyčistiťBlokyToolStripMenuItem.Name = "VyčistiťBlokyToolStripMenuItem"
        Me.VyčistiťBlokyToolStripMenuItem.Text = "Vyčistiť bloky"
        '
        'VyčistiťSekToolStripMenuItem
        '
        Me.VyčistiťSekToolStripMenuItem.Name = "VyčistiťSekToolStripMenuItem"
        Me.VyčistiťSekToolStripMenuItem.Text = "Vyčistiť sekvencie"
        '
        'VyplniťBlokyAutomatickyToolStripMenuItem1
        '
        Me.VyplniťBlokyAutomatickyToolStripMenuItem1.Name = "VyplniťBlokyAutomatickyToolStripMenuItem1"
        Me.VyplniťBlokyAutomatickyToolStripMenuItem1.Text = "Vyplniť bloky automaticky"
        '
        'VyplniťSekvencieAutomatickyToolStripMenuItem
        '
        Me.VyplniťSekvencieAutomatickyToolStripMenuItem.Name = "VyplniťSekvencieAutomatickyToolStripMenuItem"
        Me.VyplniťSekvencieAutomatickyToolStripMenuItem.Text = "Vyplniť sekvencie automaticky"
        '
        'NačítaťSToolStripMenuItem
        '
        Me.NačítaťSToolStripMenuItem.Name = "NačítaťSToolStripMenuItem"
        Me.NačítaťSToolStripMenuItem.Text = "Načítať z ústredne"
        '
        'OdoslaťSekvencieABlokyToolStripMenuItem
        '
        Me.OdoslaťSekvencieABlokyToolStripMenuItem.Name = "OdoslaťSekvencieABlokyToolStripMenuItem"
        Me.OdoslaťSekvencieABlokyToolStripMenuItem.Text = "Odoslať do ústredne"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSstatus, Me.ToolStripStatusLabel1, Me.Tstatus1, Me.tsProgressBar})
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 401)
        Me.StatusStrip1.Size = New System.Drawing.Size(922, 22)
        Me.TSstatus.Name = "TSstatus"
        Me.TSstatus.Text = "Bez spojenia"
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Text = "|"
        Me.Tstatus1.Name = "Tstatus1"
        Me.Tstatus1.Text = ""
        Me.tsProgressBar.Name = "tsProgressBar"
        Me.tsProgressBar.Size = New System.Drawing.Size(100, 16)
        Me.tsProgressBar.Maximum = 102
        Me.tsProgressBar.Visible = False
        '
        'Predvolba
        '
        Me.Predvolba.HeaderText = "Predvoľba"
        Me.Predvolba.Name = "Predvolba"
        Me.Predvolba.Width = 45
        Me.Predvolba.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Čas
        '
        Me.Čas.HeaderText = "Čas"
        Me.Čas.Name = "Čas"
        Me.Čas.Width = 50
        Me.Čas.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Výstup
        '
        Me.Výstup.HeaderText = "Výstup"
        Me.Výstup.Name = "Výstup"
        Me.Výstup.Width = 105
        Me.Výstup.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Výstup.Items.AddRange(New Object() {"R1  (relé 1)", "R2  (relé 2)", "R3  (relé 3)", "R4  (relé 4)", "R5  (relé 5)", "R6  (relé 6)", "R7  (relé 7)", "R8  (relé 8)", "R9  (relé 9)", "R10(relé 10)", "VSE (všetky)", "AU0 (žiadna)", "AU1 (sekv 1)", "AU2 (sekv 2)", "AU3 (sekv 3)", "AU4 (sekv 4)"})
        '
        'Akcia
        '
        Me.Akcia.HeaderText = "Akcia"
        Me.Akcia.Name = "Akcia"
        Me.Akcia.Width = 90
        Me.Akcia.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Akcia.Items.AddRange(New Object() {"zapni (sec)", "zapni (min)", "zapni", "vypni", "zapni (AUD)", "stopa"})
        '
        'Hodnota
        '
        Me.Hodnota.HeaderText = "Hodnota"
        Me.Hodnota.Name = "Hodnota"
        Me.Hodnota.Width = 55
        Me.Hodnota.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Hodnota.Items.AddRange(New Object() {"00", "01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31", "32", "33", "34", "35", "36", "37", "38", "39", "40", "41", "42", "43", "44", "45", "46", "47", "48", "49", "50", "51", "52", "53", "54", "55", "56", "57", "58", "59", "60", "61", "62", "63", "64", "65", "66", "67", "68", "69", "70", "71", "72", "73", "74", "75", "76", "77", "78", "79", "80", "81", "82", "83", "84", "85", "86", "87", "88", "89", "90", "B1", "B2", "B3", "B4", "B5", "B6", "B7", "B8", "B9"})
        '
        'Povolenie
        '
        Me.Povolenie.HeaderText = "Povolenie"
        Me.Povolenie.Name = "Povolenie"
        Me.Povolenie.Width = 60
        Me.Povolenie.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Dni
        '
        Me.Dni.HeaderText = "Dni"
        Me.Dni.Name = "Dni"
        Me.Dni.Width = 65
        Me.Dni.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn11
        '
        Me.DataGridViewTextBoxColumn11.HeaderText = "Predvoľba"
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.Width = 45
        Me.DataGridViewTextBoxColumn11.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn12
        '
        Me.DataGridViewTextBoxColumn12.HeaderText = "Čas"
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn12.Width = 50
        Me.DataGridViewTextBoxColumn12.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn18
        '
        Me.DataGridViewTextBoxColumn18.HeaderText = "Výstup"
        Me.DataGridViewTextBoxColumn18.Name = "DataGridViewTextBoxColumn18"
        Me.DataGridViewTextBoxColumn18.Width = 105
        Me.DataGridViewTextBoxColumn18.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn18.Items.AddRange(New Object() {"R1  (relé 1)", "R2  (relé 2)", "R3  (relé 3)", "R4  (relé 4)", "R5  (relé 5)", "R6  (relé 6)", "R7  (relé 7)", "R8  (relé 8)", "R9  (relé 9)", "R10(relé 10)", "VSE (všetky)", "AU0 (žiadna)", "AU1 (sekv 1)", "AU2 (sekv 2)", "AU3 (sekv 3)", "AU4 (sekv 4)"})
        '
        'DataGridViewTextBoxColumn13
        '
        Me.DataGridViewTextBoxColumn13.HeaderText = "Akcia"
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn13.Width = 90
        Me.DataGridViewTextBoxColumn13.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn13.Items.AddRange(New Object() {"zapni (sec)", "zapni (min)", "zapni", "vypni", "zapni (AUD)", "stopa"})
        '
        'DataGridViewComboBoxColumn1
        '
        Me.DataGridViewComboBoxColumn1.HeaderText = "Hodnota"
        Me.DataGridViewComboBoxColumn1.Name = "DataGridViewComboBoxColumn1"
        Me.DataGridViewComboBoxColumn1.Width = 55
        Me.DataGridViewComboBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewComboBoxColumn1.Items.AddRange(New Object() {"00", "01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31", "32", "33", "34", "35", "36", "37", "38", "39", "40", "41", "42", "43", "44", "45", "46", "47", "48", "49", "50", "51", "52", "53", "54", "55", "56", "57", "58", "59", "60", "61", "62", "63", "64", "65", "66", "67", "68", "69", "70", "71", "72", "73", "74", "75", "76", "77", "78", "79", "80", "81", "82", "83", "84", "85", "86", "87", "88", "89", "90", "B1", "B2", "B3", "B4", "B5", "B6", "B7", "B8", "B9"})
        '
        'DataGridViewTextBoxColumn14
        '
        Me.DataGridViewTextBoxColumn14.HeaderText = "Povolenie"
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        Me.DataGridViewTextBoxColumn14.Width = 60
        Me.DataGridViewTextBoxColumn14.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn17
        '
        Me.DataGridViewTextBoxColumn17.HeaderText = "Dni"
        Me.DataGridViewTextBoxColumn17.Name = "DataGridViewTextBoxColumn17"
        Me.DataGridViewTextBoxColumn17.Width = 65
        Me.DataGridViewTextBoxColumn17.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn20
        '
        Me.DataGridViewTextBoxColumn20.HeaderText = "Predvoľba"
        Me.DataGridViewTextBoxColumn20.Name = "DataGridViewTextBoxColumn20"
        Me.DataGridViewTextBoxColumn20.Width = 45
        Me.DataGridViewTextBoxColumn20.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn21
        '
        Me.DataGridViewTextBoxColumn21.HeaderText = "Čas"
        Me.DataGridViewTextBoxColumn21.Name = "DataGridViewTextBoxColumn21"
        Me.DataGridViewTextBoxColumn21.Width = 50
        Me.DataGridViewTextBoxColumn21.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn27
        '
        Me.DataGridViewTextBoxColumn27.HeaderText = "Výstup"
        Me.DataGridViewTextBoxColumn27.Name = "DataGridViewTextBoxColumn27"
        Me.DataGridViewTextBoxColumn27.Width = 105
        Me.DataGridViewTextBoxColumn27.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn27.Items.AddRange(New Object() {"R1  (relé 1)", "R2  (relé 2)", "R3  (relé 3)", "R4  (relé 4)", "R5  (relé 5)", "R6  (relé 6)", "R7  (relé 7)", "R8  (relé 8)", "R9  (relé 9)", "R10(relé 10)", "VSE (všetky)", "AU0 (žiadna)", "AU1 (sekv 1)", "AU2 (sekv 2)", "AU3 (sekv 3)", "AU4 (sekv 4)"})
        '
        'DataGridViewTextBoxColumn22
        '
        Me.DataGridViewTextBoxColumn22.HeaderText = "Akcia"
        Me.DataGridViewTextBoxColumn22.Name = "DataGridViewTextBoxColumn22"
        Me.DataGridViewTextBoxColumn22.Width = 90
        Me.DataGridViewTextBoxColumn22.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn22.Items.AddRange(New Object() {"zapni (sec)", "zapni (min)", "zapni", "vypni", "zapni (AUD)", "stopa"})
        '
        'Column2
        '
        Me.Column2.HeaderText = "Hodnota"
        Me.Column2.Name = "Column2"
        Me.Column2.Width = 55
        Me.Column2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column2.Items.AddRange(New Object() {"00", "01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31", "32", "33", "34", "35", "36", "37", "38", "39", "40", "41", "42", "43", "44", "45", "46", "47", "48", "49", "50", "51", "52", "53", "54", "55", "56", "57", "58", "59", "60", "61", "62", "63", "64", "65", "66", "67", "68", "69", "70", "71", "72", "73", "74", "75", "76", "77", "78", "79", "80", "81", "82", "83", "84", "85", "86", "87", "88", "89", "90", "B1", "B2", "B3", "B4", "B5", "B6", "B7", "B8", "B9"})
        '
        'DataGridViewTextBoxColumn23
        '
        Me.DataGridViewTextBoxColumn23.HeaderText = "Povolenie"
        Me.DataGridViewTextBoxColumn23.Name = "DataGridViewTextBoxColumn23"
        Me.DataGridViewTextBoxColumn23.Width = 60
        Me.DataGridViewTextBoxColumn23.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn26
        '
        Me.DataGridViewTextBoxColumn26.HeaderText = "Dni"
        Me.DataGridViewTextBoxColumn26.Name = "DataGridViewTextBoxColumn26"
        Me.DataGridViewTextBoxColumn26.Width = 65
        Me.DataGridViewTextBoxColumn26.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Predvoľba"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.Width = 45
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "Čas"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.Width = 50
        Me.DataGridViewTextBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.HeaderText = "Výstup"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.Width = 105
        Me.DataGridViewTextBoxColumn9.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn9.Items.AddRange(New Object() {"R1  (relé 1)", "R2  (relé 2)", "R3  (relé 3)", "R4  (relé 4)", "R5  (relé 5)", "R6  (relé 6)", "R7  (relé 7)", "R8  (relé 8)", "R9  (relé 9)", "R10(relé 10)", "VSE (všetky)", "AU0 (žiadna)", "AU1 (sekv 1)", "AU2 (sekv 2)", "AU3 (sekv 3)", "AU4 (sekv 4)"})
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = "Akcia"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.Width = 90
        Me.DataGridViewTextBoxColumn4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn4.Items.AddRange(New Object() {"zapni (sec)", "zapni (min)", "zapni", "vypni", "zapni (AUD)", "stopa"})
        '
        'Column1
        '
        Me.Column1.HeaderText = "Hodnota"
        Me.Column1.Name = "Column1"
        Me.Column1.Width = 55
        Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column1.Items.AddRange(New Object() {"00", "01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31", "32", "33", "34", "35", "36", "37", "38", "39", "40", "41", "42", "43", "44", "45", "46", "47", "48", "49", "50", "51", "52", "53", "54", "55", "56", "57", "58", "59", "60", "61", "62", "63", "64", "65", "66", "67", "68", "69", "70", "71", "72", "73", "74", "75", "76", "77", "78", "79", "80", "81", "82", "83", "84", "85", "86", "87", "88", "89", "90", "B1", "B2", "B3", "B4", "B5", "B6", "B7", "B8", "B9"})
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.HeaderText = "Povolenie"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.Width = 60
        Me.DataGridViewTextBoxColumn5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.HeaderText = "Dni"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.Width = 65
        Me.DataGridViewTextBoxColumn8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'bRiadok
        '
        Me.bRiadok.HeaderText = "Blok"
        Me.bRiadok.Name = "bRiadok"
        Me.bRiadok.Width = 35
        Me.bRiadok.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'bHodnota
        '
        Me.bHodnota.HeaderText = "Hodnota"
        Me.bHodnota.Name = "bHodnota"
        Me.bHodnota.Width = 55
        Me.bHodnota.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.bHodnota.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31", "32", "33", "34", "35", "36", "37", "38", "39", "40", "41", "42", "43", "44", "45", "46", "47", "48", "49", "50", "51", "52", "53", "54", "55", "56", "57", "58", "59", "60", "61", "62", "63", "64", "65", "66", "67", "68", "69", "70", "71", "72", "73", "74", "75", "76", "77", "78", "79", "80", "81", "82", "83", "84", "85", "86", "87", "88", "89", "90", "91", "92", "93", "94", "95", "96", "97", "98", "99", "100", "101", "102", "103", "104", "105", "106", "107", "108", "109", "110", "111", "112", "113", "114", "115", "116", "117", "118", "119", "120", "121", "122", "123", "124", "125", "126", "127"})
        '
        'bJednotka
        '
        Me.bJednotka.HeaderText = "Jednotka"
        Me.bJednotka.Name = "bJednotka"
        Me.bJednotka.Width = 70
        Me.bJednotka.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.bJednotka.Items.AddRange(New Object() {"min", "sec", "skladba/y"})
        '
        'bPosun
        '
        Me.bPosun.HeaderText = "Posun"
        Me.bPosun.Name = "bPosun"
        Me.bPosun.Width = 85
        Me.bPosun.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.bPosun.Items.AddRange(New Object() {"01 (prvá)", "+1 (ďašia)", "+0 (opakuj)", "+F (pokračuj)"})
        '
        'bHlasitosť
        '
        Me.bHlasitosť.HeaderText = "Hlasitosť"
        Me.bHlasitosť.Name = "bHlasitosť"
        Me.bHlasitosť.Width = 55
        Me.bHlasitosť.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.bHlasitosť.Items.AddRange(New Object() {"0", "-1", "-2", "-3", "-4", "-5", "-6", "-7", "-8", "-9", "-10", "-11", "-12", "-13", "-14", "-15", "-16", "-17", "-18", "-19", "-20", "-21", "-22", "-23", "-24", "-25", "-26", "-27", "-28", "-29", "-30", "-31", "-32", "-33", "-34", "-35", "-36", "-37", "-38", "-39", "-40", "-41", "-42", "-43", "-44", "-45", "-46", "-47", "-48", "-49", "-50", "-51", "-52", "-53", "-54", "-55", "-56", "-57", "-58", "-59", "-60", "-61", "-62", "-63"})
        '
        'Sekv
        '
        Me.Sekv.HeaderText = "Sekv."
        Me.Sekv.Name = "Sekv"
        Me.Sekv.Width = 35
        Me.Sekv.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'sÚvod
        '
        Me.sÚvod.HeaderText = "Úvod"
        Me.sÚvod.Name = "sÚvod"
        Me.sÚvod.Width = 95
        Me.sÚvod.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.sÚvod.Items.AddRange(New Object() {"--", "01. stopa", "02. stopa", "03. stopa", "04. stopa", "05. stopa", "06. stopa", "07. stopa", "08. stopa", "09. stopa", "10. stopa", "11. stopa", "12. stopa", "13. stopa", "14. stopa", "15. stopa", "16. stopa", "17. stopa", "18. stopa", "19. stopa", "20. stopa", "21. stopa", "22. stopa", "23. stopa", "24. stopa", "25. stopa", "26. stopa", "27. stopa", "28. stopa", "29. stopa", "30. stopa", "31. stopa", "32. stopa", "33. stopa", "34. stopa", "35. stopa", "36. stopa", "37. stopa", "38. stopa", "39. stopa", "40. stopa", "41. stopa", "42. stopa", "43. stopa", "44. stopa", "45. stopa", "46. stopa", "47. stopa", "48. stopa", "49. stopa", "50. stopa", "51. stopa", "52. stopa", "53. stopa", "54. stopa", "55. stopa", "56. stopa", "57. stopa", "58. stopa", "59. stopa", "60. stopa", "61. stopa", "62. stopa", "63. stopa", "64. stopa", "65. stopa", "66. stopa", "67. stopa", "68. stopa", "69. stopa", "70. stopa", "71. stopa", "72. stopa", "73. stopa", "74. stopa", "75. stopa", "76. stopa", "77. stopa", "78. stopa", "79. stopa", "80. stopa", "81. stopa", "82. stopa", "83. stopa", "84. stopa", "85. stopa", "86. stopa", "87. stopa", "88. stopa", "89. stopa", "90. stopa", "91. stopa", "92. stopa", "93. stopa", "94. stopa", "95. stopa", "96. stopa", "97. stopa", "98. stopa", "99. stopa", "1. blok (B1)", "2. blok (B2)", "3. blok (B3)", "4. blok (B4)", "5. blok (B5)", "6. blok (B6)", "7. blok (B7)", "8. blok (B8)", "9. blok (B9)"})
        '
        'sZáver
        '
        Me.sZáver.HeaderText = "Záver"
        Me.sZáver.Name = "sZáver"
        Me.sZáver.Width = 95
        Me.sZáver.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.sZáver.Items.AddRange(New Object() {"--", "01. stopa", "02. stopa", "03. stopa", "04. stopa", "05. stopa", "06. stopa", "07. stopa", "08. stopa", "09. stopa", "10. stopa", "11. stopa", "12. stopa", "13. stopa", "14. stopa", "15. stopa", "16. stopa", "17. stopa", "18. stopa", "19. stopa", "20. stopa", "21. stopa", "22. stopa", "23. stopa", "24. stopa", "25. stopa", "26. stopa", "27. stopa", "28. stopa", "29. stopa", "30. stopa", "31. stopa", "32. stopa", "33. stopa", "34. stopa", "35. stopa", "36. stopa", "37. stopa", "38. stopa", "39. stopa", "40. stopa", "41. stopa", "42. stopa", "43. stopa", "44. stopa", "45. stopa", "46. stopa", "47. stopa", "48. stopa", "49. stopa", "50. stopa", "51. stopa", "52. stopa", "53. stopa", "54. stopa", "55. stopa", "56. stopa", "57. stopa", "58. stopa", "59. stopa", "60. stopa", "61. stopa", "62. stopa", "63. stopa", "64. stopa", "65. stopa", "66. stopa", "67. stopa", "68. stopa", "69. stopa", "70. stopa", "71. stopa", "72. stopa", "73. stopa", "74. stopa", "75. stopa", "76. stopa", "77. stopa", "78. stopa", "79. stopa", "80. stopa", "81. stopa", "82. stopa", "83. stopa", "84. stopa", "85. stopa", "86. stopa", "87. stopa", "88. stopa", "89. stopa", "90. stopa", "91. stopa", "92. stopa", "93. stopa", "94. stopa", "95. stopa", "96. stopa", "97. stopa", "98. stopa", "99. stopa", "1. blok (B1)", "2. blok (B2)", "3. blok (B3)", "4. blok (B4)", "5. blok (B5)", "6. blok (B6)", "7. blok (B7)", "8. blok (B8)", "9. blok (B9)"})
        '
        'sHlasitosť
        '
        Me.sHlasitosť.HeaderText = "Hlasitosť"
        Me.sHlasitosť.Name = "sHlasitosť"
        Me.sHlasitosť.Width = 75
        Me.sHlasitosť.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.sHlasitosť.Items.AddRange(New Object() {"0", "-1", "-2", "-3", "-4", "-5", "-6", "-7", "-8", "-9", "-10", "-11", "-12", "-13", "-14", "-15", "-16", "-17", "-18", "-19", "-20", "-21", "-22", "-23", "-24", "-25", "-26", "-27", "-28", "-29", "-30", "-31", "-32", "-33", "-34", "-35", "-36", "-37", "-38", "-39", "-40", "-41", "-42", "-43", "-44", "-45", "-46", "-47", "-48", "-49", "-50", "-51", "-52", "-53", "-54", "-55", "-56", "-57", "-58", "-59", "-60", "-61", "-62", "-63", "-64", "-65", "-66", "-67", "-68", "-69", "-70", "-71", "-72", "-73", "-74", "-75", "-76", "-77", "-78", "-79", "-80", "-81", "-82", "-83", "-84", "-85", "-86", "-87", "-88", "-89", "-90", "-91", "-92", "-93", "-94", "-95", "-96", "-97", "-98", "-99", "-100", "-101", "-102", "-103", "-104", "-105", "-106", "-107", "-108", "-109", "-110", "-111", "-112", "-113", "-114", "-115", "-116", "-117", "-118", "-119", "-120", "-121", "-122", "-123", "-124", "-125", "-126", "-127", "-128", "-129", "-130", "-131", "-132", "-133", "-134", "-135", "-136", "-137", "-138", "-139", "-140", "-141", "-142", "-143", "-144", "-145", "-146", "-147", "-148", "-149", "-150", "-151", "-152", "-153", "-154", "-155", "-156", "-157", "-158", "-159", "-160", "-161", "-162", "-163", "-164", "-165", "-166", "-167", "-168", "-169", "-170", "-171", "-172", "-173", "-174", "-175", "-176", "-177", "-178", "-179", "-180", "-181", "-182", "-183", "-184", "-185", "-186", "-187", "-188", "-189", "-190", "-191", "-192", "-193", "-194", "-195", "-196", "-197", "-198", "-199", "-200", "-201", "-202", "-203", "-204", "-205", "-206", "-207", "-208", "-209", "-210", "-211", "-212", "-213", "-214", "-215", "-216", "-217", "-218", "-219", "-220", "-221", "-222", "-223", "-224", "-225", "-226", "-227", "-228", "-229", "-230", "-231", "-232", "-233", "-234", "-235", "-236", "-237", "-238", "-239", "-240", "-241", "-242", "-243", "-244", "-245", "-246", "-247", "-248", "-249", "-250", "-251", "-252", "-253", "-254", "-255"})
        Me.Predvolba.ReadOnly = True
        Me.DataGridViewTextBoxColumn11.ReadOnly = True
        Me.DataGridViewTextBoxColumn20.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.bRiadok.ReadOnly = True
        Me.Sekv.ReadOnly = True
        '
        'dgR1
        '
        Me.dgR1.AllowUserToAddRows = False
        Me.dgR1.AllowUserToDeleteRows = False
        Me.dgR1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Predvolba, Me.Čas, Me.Výstup, Me.Akcia, Me.Hodnota, Me.Povolenie, Me.Dni})
        Me.dgR1.Name = "dgR1"
        Me.dgR1.RowTemplate.Height = 20
        Me.dgR1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.dgR1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgR1.RowHeadersWidth = 30
        Me.dgR1.TabIndex = 0
        '
        'dgR2
        '
        Me.dgR2.AllowUserToAddRows = False
        Me.dgR2.AllowUserToDeleteRows = False
        Me.dgR2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn11, Me.DataGridViewTextBoxColumn12, Me.DataGridViewTextBoxColumn18, Me.DataGridViewTextBoxColumn13, Me.DataGridViewComboBoxColumn1, Me.DataGridViewTextBoxColumn14, Me.DataGridViewTextBoxColumn17})
        Me.dgR2.Name = "dgR2"
        Me.dgR2.RowTemplate.Height = 20
        Me.dgR2.ContextMenuStrip = Me.ContextMenuStrip1
        Me.dgR2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgR2.RowHeadersWidth = 30
        Me.dgR2.TabIndex = 0
        '
        'dgR3
        '
        Me.dgR3.AllowUserToAddRows = False
        Me.dgR3.AllowUserToDeleteRows = False
        Me.dgR3.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn20, Me.DataGridViewTextBoxColumn21, Me.DataGridViewTextBoxColumn27, Me.DataGridViewTextBoxColumn22, Me.Column2, Me.DataGridViewTextBoxColumn23, Me.DataGridViewTextBoxColumn26})
        Me.dgR3.Name = "dgR3"
        Me.dgR3.RowTemplate.Height = 20
        Me.dgR3.ContextMenuStrip = Me.ContextMenuStrip1
        Me.dgR3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgR3.RowHeadersWidth = 30
        Me.dgR3.TabIndex = 0
        '
        'dgR4
        '
        Me.dgR4.AllowUserToAddRows = False
        Me.dgR4.AllowUserToDeleteRows = False
        Me.dgR4.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn9, Me.DataGridViewTextBoxColumn4, Me.Column1, Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn8})
        Me.dgR4.Name = "dgR4"
        Me.dgR4.RowTemplate.Height = 20
        Me.dgR4.ContextMenuStrip = Me.ContextMenuStrip1
        Me.dgR4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgR4.RowHeadersWidth = 30
        Me.dgR4.TabIndex = 0
        '
        'dgBloky
        '
        Me.dgBloky.AllowUserToAddRows = False
        Me.dgBloky.AllowUserToDeleteRows = False
        Me.dgBloky.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.bRiadok, Me.bHodnota, Me.bJednotka, Me.bPosun, Me.bHlasitosť})
        Me.dgBloky.Name = "dgBloky"
        Me.dgBloky.RowTemplate.Height = 20
        Me.dgBloky.ContextMenuStrip = Me.ContextMenuStrip2
        Me.dgBloky.RowHeadersVisible = False
        Me.dgBloky.Location = New System.Drawing.Point(6, 18)
        Me.dgBloky.Size = New System.Drawing.Size(300, 212)
        '
        'dgSekv
        '
        Me.dgSekv.AllowUserToAddRows = False
        Me.dgSekv.AllowUserToDeleteRows = False
        Me.dgSekv.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Sekv, Me.sÚvod, Me.sZáver, Me.sHlasitosť})
        Me.dgSekv.Name = "dgSekv"
        Me.dgSekv.RowTemplate.Height = 20
        Me.dgSekv.ContextMenuStrip = Me.ContextMenuStrip2
        Me.dgSekv.RowHeadersVisible = False
        Me.dgSekv.Location = New System.Drawing.Point(6, 240)
        Me.dgSekv.Size = New System.Drawing.Size(300, 106)
        '
        'Tab
        '
        Me.Tab.Controls.Add(Me.tpR1)
        Me.Tab.Controls.Add(Me.tpR2)
        Me.Tab.Controls.Add(Me.tpR3)
        Me.Tab.Controls.Add(Me.tpR4)
        Me.Tab.Location = New System.Drawing.Point(28, 230)
        Me.Tab.Name = "Tab"
        Me.Tab.SelectedIndex = 0
        Me.Tab.Size = New System.Drawing.Size(545, 170)
        '
        'tpR1
        '
        Me.tpR1.Controls.Add(Me.dgR1)
        Me.tpR1.Name = "tpR1"
        Me.tpR1.Text = "Rozvrh 1"
        Me.tpR1.UseVisualStyleBackColor = True
        '
        'tpR2
        '
        Me.tpR2.Controls.Add(Me.dgR2)
        Me.tpR2.Name = "tpR2"
        Me.tpR2.Text = "Rozvrh 2"
        Me.tpR2.UseVisualStyleBackColor = True
        '
        'tpR3
        '
        Me.tpR3.Controls.Add(Me.dgR3)
        Me.tpR3.Name = "tpR3"
        Me.tpR3.Text = "Rozvrh 3"
        Me.tpR3.UseVisualStyleBackColor = True
        '
        'tpR4
        '
        Me.tpR4.Controls.Add(Me.dgR4)
        Me.tpR4.Name = "tpR4"
        Me.tpR4.Text = "Rozvrh 4"
        Me.tpR4.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.dgBloky)
        Me.GroupBox1.Controls.Add(Me.dgSekv)
        Me.GroupBox1.Location = New System.Drawing.Point(602, 27)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(312, 360)
        Me.GroupBox1.Text = "Bloky a sekvencie"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.PictureBox2)
        Me.Panel1.Controls.Add(Me.PictureBox3)
        Me.Panel1.Controls.Add(Me.PictureBox4)
        Me.Panel1.Controls.Add(Me.PictureBox5)
        Me.Panel1.Controls.Add(Me.PictureBox6)
        Me.Panel1.Controls.Add(Me.PictureBox7)
        Me.Panel1.Controls.Add(Me.PictureBox8)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.Label14)
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Controls.Add(Me.Label16)
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Controls.Add(Me.Label18)
        Me.Panel1.Controls.Add(Me.Label19)
        Me.Panel1.Controls.Add(Me.Label20)
        Me.Panel1.Controls.Add(Me.Label21)
        Me.Panel1.Controls.Add(Me.Label22)
        Me.Panel1.Controls.Add(Me.Label23)
        Me.Panel1.Controls.Add(Me.Label24)
        Me.Panel1.Controls.Add(Me.Label25)
        Me.Panel1.Controls.Add(Me.Label26)
        Me.Panel1.Controls.Add(Me.Label27)
        Me.Panel1.Controls.Add(Me.Label28)
        Me.Panel1.Controls.Add(Me.Label29)
        Me.Panel1.Controls.Add(Me.Label30)
        Me.Panel1.Controls.Add(Me.Label31)
        Me.Panel1.Controls.Add(Me.Label32)
        Me.Panel1.Controls.Add(Me.Label33)
        Me.Panel1.Controls.Add(Me.Label34)
        Me.Panel1.Controls.Add(Me.Label35)
        Me.Panel1.Controls.Add(Me.Label36)
        Me.Panel1.Controls.Add(Me.Label37)
        Me.Panel1.Controls.Add(Me.Label38)
        Me.Panel1.Controls.Add(Me.Label39)
        Me.Panel1.Controls.Add(Me.Label40)
        Me.Panel1.BackColor = System.Drawing.Color.YellowGreen
        Me.Panel1.Location = New System.Drawing.Point(12, 36)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(306, 50)
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Courier New", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(3, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(15, 21)
        Me.Label1.Tag = "Popisok 1"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Courier New", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Label2.Location = New System.Drawing.Point(18, 3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(15, 21)
        Me.Label2.Tag = "Popisok 2"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Courier New", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Label3.Location = New System.Drawing.Point(33, 3)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(15, 21)
        Me.Label3.Tag = "Popisok 3"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Courier New", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Label4.Location = New System.Drawing.Point(48, 3)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(15, 21)
        Me.Label4.Tag = "Popisok 4"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Courier New", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Label5.Location = New System.Drawing.Point(63, 3)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(15, 21)
        Me.Label5.Tag = "Popisok 5"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Courier New", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Label6.Location = New System.Drawing.Point(78, 3)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(15, 21)
        Me.Label6.Tag = "Popisok 6"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Courier New", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Label7.Location = New System.Drawing.Point(93, 3)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(15, 21)
        Me.Label7.Tag = "Popisok 7"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Courier New", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Label8.Location = New System.Drawing.Point(108, 3)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(15, 21)
        Me.Label8.Tag = "Popisok 8"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Courier New", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Label9.Location = New System.Drawing.Point(123, 3)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(15, 21)
        Me.Label9.Tag = "Popisok 9"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Courier New", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Label10.Location = New System.Drawing.Point(138, 3)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(15, 21)
        Me.Label10.Tag = "Popisok 10"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Courier New", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Label11.Location = New System.Drawing.Point(153, 3)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(15, 21)
        Me.Label11.Tag = "Popisok 11"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Courier New", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Label12.Location = New System.Drawing.Point(168, 3)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(15, 21)
        Me.Label12.Tag = "Popisok 12"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("Courier New", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Label13.Location = New System.Drawing.Point(183, 3)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(15, 21)
        Me.Label13.Tag = "Popisok 13"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("Courier New", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Label14.Location = New System.Drawing.Point(198, 3)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(15, 21)
        Me.Label14.Tag = "Popisok 14"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Courier New", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Label15.Location = New System.Drawing.Point(213, 3)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(15, 21)
        Me.Label15.Tag = "Popisok 15"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Font = New System.Drawing.Font("Courier New", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Label16.Location = New System.Drawing.Point(228, 3)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(15, 21)
        Me.Label16.Tag = "Popisok 16"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Font = New System.Drawing.Font("Courier New", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Label17.Location = New System.Drawing.Point(243, 3)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(15, 21)
        Me.Label17.Tag = "Popisok 17"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Font = New System.Drawing.Font("Courier New", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Label18.Location = New System.Drawing.Point(258, 3)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(15, 21)
        Me.Label18.Tag = "Popisok 18"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Font = New System.Drawing.Font("Courier New", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Label19.Location = New System.Drawing.Point(273, 3)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(15, 21)
        Me.Label19.Tag = "Popisok 19"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Font = New System.Drawing.Font("Courier New", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Label20.Location = New System.Drawing.Point(288, 3)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(15, 21)
        Me.Label20.Tag = "Popisok 20"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Font = New System.Drawing.Font("Courier New", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Label21.Location = New System.Drawing.Point(3, 26)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(15, 21)
        Me.Label21.Tag = "Popisok 21"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Font = New System.Drawing.Font("Courier New", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Label22.Location = New System.Drawing.Point(18, 26)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(15, 21)
        Me.Label22.Tag = "Popisok 22"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Font = New System.Drawing.Font("Courier New", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Label23.Location = New System.Drawing.Point(33, 26)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(15, 21)
        Me.Label23.Tag = "Popisok 23"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Font = New System.Drawing.Font("Courier New", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Label24.Location = New System.Drawing.Point(48, 26)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(15, 21)
        Me.Label24.Tag = "Popisok 24"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label25
        '
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Font = New System.Drawing.Font("Courier New", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Label25.Location = New System.Drawing.Point(63, 26)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(15, 21)
        Me.Label25.Tag = "Popisok 25"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label26
        '
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Font = New System.Drawing.Font("Courier New", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Label26.Location = New System.Drawing.Point(78, 26)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(15, 21)
        Me.Label26.Tag = "Popisok 26"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label27
        '
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.Font = New System.Drawing.Font("Courier New", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Label27.Location = New System.Drawing.Point(93, 26)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(15, 21)
        Me.Label27.Tag = "Popisok 27"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label28
        '
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Font = New System.Drawing.Font("Courier New", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Label28.Location = New System.Drawing.Point(108, 26)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(15, 21)
        Me.Label28.Tag = "Popisok 28"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label29
        '
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Font = New System.Drawing.Font("Courier New", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Label29.Location = New System.Drawing.Point(123, 26)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(15, 21)
        Me.Label29.Tag = "Popisok 29"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label30
        '
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.Font = New System.Drawing.Font("Courier New", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Label30.Location = New System.Drawing.Point(138, 26)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(15, 21)
        Me.Label30.Tag = "Popisok 30"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label31
        '
        Me.Label31.BackColor = System.Drawing.Color.Transparent
        Me.Label31.Font = New System.Drawing.Font("Courier New", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Label31.Location = New System.Drawing.Point(153, 26)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(15, 21)
        Me.Label31.Tag = "Popisok 31"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label32
        '
        Me.Label32.BackColor = System.Drawing.Color.Transparent
        Me.Label32.Font = New System.Drawing.Font("Courier New", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Label32.Location = New System.Drawing.Point(168, 26)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(15, 21)
        Me.Label32.Tag = "Popisok 32"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label33
        '
        Me.Label33.BackColor = System.Drawing.Color.Transparent
        Me.Label33.Font = New System.Drawing.Font("Courier New", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Label33.Location = New System.Drawing.Point(183, 26)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(15, 21)
        Me.Label33.Tag = "Popisok 33"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label34
        '
        Me.Label34.BackColor = System.Drawing.Color.Transparent
        Me.Label34.Font = New System.Drawing.Font("Courier New", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Label34.Location = New System.Drawing.Point(198, 26)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(15, 21)
        Me.Label34.Tag = "Popisok 34"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label35
        '
        Me.Label35.BackColor = System.Drawing.Color.Transparent
        Me.Label35.Font = New System.Drawing.Font("Courier New", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Label35.Location = New System.Drawing.Point(213, 26)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(15, 21)
        Me.Label35.Tag = "Popisok 35"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label36
        '
        Me.Label36.BackColor = System.Drawing.Color.Transparent
        Me.Label36.Font = New System.Drawing.Font("Courier New", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Label36.Location = New System.Drawing.Point(228, 26)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(15, 21)
        Me.Label36.Tag = "Popisok 36"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label37
        '
        Me.Label37.BackColor = System.Drawing.Color.Transparent
        Me.Label37.Font = New System.Drawing.Font("Courier New", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Label37.Location = New System.Drawing.Point(243, 26)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(15, 21)
        Me.Label37.Tag = "Popisok 37"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label38
        '
        Me.Label38.BackColor = System.Drawing.Color.Transparent
        Me.Label38.Font = New System.Drawing.Font("Courier New", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Label38.Location = New System.Drawing.Point(258, 26)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(15, 21)
        Me.Label38.Tag = "Popisok 38"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label39
        '
        Me.Label39.BackColor = System.Drawing.Color.Transparent
        Me.Label39.Font = New System.Drawing.Font("Courier New", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Label39.Location = New System.Drawing.Point(273, 26)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(15, 21)
        Me.Label39.Tag = "Popisok 39"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label40
        '
        Me.Label40.BackColor = System.Drawing.Color.Transparent
        Me.Label40.Font = New System.Drawing.Font("Courier New", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Label40.Location = New System.Drawing.Point(288, 26)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(15, 21)
        Me.Label40.Tag = "Popisok 40"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Black
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(15, 21)
        Me.PictureBox1.Visible = False
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.Black
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(15, 21)
        Me.PictureBox2.Visible = False
        '
        'PictureBox3
        '
        Me.PictureBox3.BackColor = System.Drawing.Color.Black
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(15, 21)
        Me.PictureBox3.Visible = False
        '
        'PictureBox4
        '
        Me.PictureBox4.BackColor = System.Drawing.Color.Black
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(15, 21)
        Me.PictureBox4.Visible = False
        '
        'PictureBox5
        '
        Me.PictureBox5.BackColor = System.Drawing.Color.Black
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(15, 21)
        Me.PictureBox5.Visible = False
        '
        'PictureBox6
        '
        Me.PictureBox6.BackColor = System.Drawing.Color.Black
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(15, 21)
        Me.PictureBox6.Visible = False
        '
        'PictureBox7
        '
        Me.PictureBox7.BackColor = System.Drawing.Color.Black
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(15, 21)
        Me.PictureBox7.Visible = False
        '
        'PictureBox8
        '
        Me.PictureBox8.BackColor = System.Drawing.Color.Black
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(15, 21)
        Me.PictureBox8.Visible = False
        '
        'gbD201
        '
        Me.gbD201.Controls.Add(Me.Panel1)
        Me.gbD201.Controls.Add(Me.Button1)
        Me.gbD201.Controls.Add(Me.Button2)
        Me.gbD201.Controls.Add(Me.Button3)
        Me.gbD201.Controls.Add(Me.Button4)
        Me.gbD201.Controls.Add(Me.Button5)
        Me.gbD201.Controls.Add(Me.Button6)
        Me.gbD201.Controls.Add(Me.Button7)
        Me.gbD201.Controls.Add(Me.Button8)
        Me.gbD201.Controls.Add(Me.Button9)
        Me.gbD201.Controls.Add(Me.Label42)
        Me.gbD201.Controls.Add(Me.Label41)
        Me.gbD201.Controls.Add(Me.Label43)
        Me.gbD201.Controls.Add(Me.Label44)
        Me.gbD201.Controls.Add(Me.PictureBox9)
        Me.gbD201.Controls.Add(Me.PictureBox11)
        Me.gbD201.Location = New System.Drawing.Point(28, 27)
        Me.gbD201.Name = "gbD201"
        Me.gbD201.Size = New System.Drawing.Size(330, 160)
        Me.gbD201.Text = "D201 online"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(12, 94)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(34, 26)
        Me.Button1.Text = "F1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(50, 94)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(34, 26)
        Me.Button2.Text = "F2"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(88, 94)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(34, 26)
        Me.Button3.Text = "F3"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(126, 94)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(34, 26)
        Me.Button4.Text = "F4"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(222, 92)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(32, 26)
        Me.Button5.Text = "▲"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(222, 124)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(32, 26)
        Me.Button6.Text = "▼"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(186, 108)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(32, 26)
        Me.Button7.Text = "◄"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(258, 108)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(32, 26)
        Me.Button8.Text = "►"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(12, 126)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(110, 26)
        Me.Button9.Text = "Nastavenia"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Label42
        '
        Me.Label42.Location = New System.Drawing.Point(12, 16)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(180, 16)
        Me.Label42.Text = "TIME SYSTEM D201"
        '
        'Label41
        '
        Me.Label41.Location = New System.Drawing.Point(300, 140)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(20, 13)
        Me.Label41.Visible = False
        '
        'Label43
        '
        Me.Label43.Location = New System.Drawing.Point(130, 130)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(50, 16)
        '
        'Label44
        '
        Me.Label44.Location = New System.Drawing.Point(130, 146)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(50, 12)
        '
        'PictureBox9
        '
        Me.PictureBox9.Location = New System.Drawing.Point(302, 14)
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox9.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        '
        'PictureBox11
        '
        Me.PictureBox11.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox11.Location = New System.Drawing.Point(200, 12)
        Me.PictureBox11.Name = "PictureBox11"
        Me.PictureBox11.Size = New System.Drawing.Size(96, 20)
        '
        'Label64
        '
        Me.Label64.Location = New System.Drawing.Point(368, 35)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(200, 150)
        '
        'cbHore
        '
        Me.cbHore.Enabled = False
        Me.cbHore.Location = New System.Drawing.Point(4, 260)
        Me.cbHore.Name = "cbHore"
        Me.cbHore.Size = New System.Drawing.Size(22, 36)
        Me.cbHore.Text = "▲"
        '
        'cbDolu
        '
        Me.cbDolu.Enabled = False
        Me.cbDolu.Location = New System.Drawing.Point(4, 310)
        Me.cbDolu.Name = "cbDolu"
        Me.cbDolu.Size = New System.Drawing.Size(22, 36)
        Me.cbDolu.Text = "▼"
        '
        'cbZmenRozmer
        '
        Me.cbZmenRozmer.Location = New System.Drawing.Point(901, 408)
        Me.cbZmenRozmer.Name = "cbZmenRozmer"
        Me.cbZmenRozmer.Size = New System.Drawing.Size(20, 15)
        Me.cbZmenRozmer.Text = "<<"
        Me.cbZmenRozmer.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!)
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 500
        '
        'tOpakovanieTlacidla
        '
        Me.tOpakovanieTlacidla.Interval = 400
        '
        'bwOdoslať
        '
        Me.bwOdoslať.WorkerSupportsCancellation = True
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        ' Zástupné obrázky: 0 nepripojené, 1 pripojené.
        Me.ImageList1.Images.Add(New System.Drawing.Bitmap(16, 16))
        Me.ImageList1.Images.Add(New System.Drawing.Bitmap(16, 16))
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        Me.OpenFileDialog1.Filter = "ini súbory (*.ini)|*.ini|všetky súbory (*.*)|*.*"
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.Filter = "ini súbory (*.ini)|*.ini|všetky súbory (*.*)|*.*"
        '
        'Form1
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(922, 423)
        Me.Controls.Add(Me.cbZmenRozmer)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.gbD201)
        Me.Controls.Add(Me.Label64)
        Me.Controls.Add(Me.cbHore)
        Me.Controls.Add(Me.cbDolu)
        Me.Controls.Add(Me.Tab)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.Text = "MonTime"
        CType(Me.dgR1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgR2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgR3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgR4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgBloky, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgSekv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.gbD201.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.Tab.ResumeLayout(False)
        Me.tpR1.ResumeLayout(False)
        Me.tpR2.ResumeLayout(False)
        Me.tpR3.ResumeLayout(False)
        Me.tpR4.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub


    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents TSstatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Tab As System.Windows.Forms.TabControl
    Friend WithEvents tpR1 As System.Windows.Forms.TabPage
    Friend WithEvents dgR1 As System.Windows.Forms.DataGridView
    Friend WithEvents tpR2 As System.Windows.Forms.TabPage
    Friend WithEvents dgR2 As System.Windows.Forms.DataGridView
    Friend WithEvents tpR3 As System.Windows.Forms.TabPage
    Friend WithEvents dgR3 As System.Windows.Forms.DataGridView
    Friend WithEvents tpR4 As System.Windows.Forms.TabPage
    Friend WithEvents dgR4 As System.Windows.Forms.DataGridView
    Friend WithEvents tsProgressBar As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsPridaťRiadok As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsOdobraťRIadok As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cbHore As System.Windows.Forms.Button
    Friend WithEvents cbDolu As System.Windows.Forms.Button
    Friend WithEvents Tstatus1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents PictureBox9 As System.Windows.Forms.PictureBox
    Friend WithEvents tskákanieLopty As System.Windows.Forms.Timer
    Friend WithEvents VložiťKópiuRiadkuToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VyčistiťToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents VyčistiťSekToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VyčistiťBlokyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NačítaťSToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents bwOdoslať As System.ComponentModel.BackgroundWorker
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents dgBloky As System.Windows.Forms.DataGridView
    Friend WithEvents dgSekv As System.Windows.Forms.DataGridView
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents SúborToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VytvoriťNovýToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NačítaťiniSúborToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UložiťiniSúborToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KomunikáciaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NastaveniaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OProgrameToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents gbD201 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox11 As System.Windows.Forms.PictureBox
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents bRiadok As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents bHodnota As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents bJednotka As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents bPosun As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents bHlasitosť As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents NastaveniaCOMToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Sekv As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents sÚvod As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents sZáver As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents sHlasitosť As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents VytvoriťNovýToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NačítaťiniSúborToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UložiťiniSúborToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VyplniťBlokyAutomatickyToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VyplniťSekvencieAutomatickyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ZobrazenieToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents D201OnlineToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VšetkoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cbZmenRozmer As System.Windows.Forms.Button
    Friend WithEvents KopírovaťToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VložiťToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tOpakovanieTlacidla As System.Windows.Forms.Timer
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VložiťToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NástrojeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NovýToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PridaťToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VymazaťToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KopiaRIadkuToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZmazaťToolStripMenuItem7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BlokyDefToolStripMenuItem9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SekvencieDefToolStripMenuItem10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BlokyVymazToolStripMenuItem11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SekvVymazToolStripMenuItem12 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NačítaťToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NačAktuálnyToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SekvencieToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AktuálnyRozvrhSekvencieABlokyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VšetkoToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OdoslaťToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AktuálnyRozvrhToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SekvencieToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AktuálnyRozvrhSekvencieABlokyToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VšetkoToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NačítaťZÚstredneToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OdoslaťDoÚstredneToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OdoslaťSekvencieABlokyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TypÚstredneToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents D201TSMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents D204TSMI As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents Predvolba As DataGridViewTextBoxColumn
    Friend WithEvents Čas As DataGridViewTextBoxColumn
    Friend WithEvents Výstup As DataGridViewComboBoxColumn
    Friend WithEvents Akcia As DataGridViewComboBoxColumn
    Friend WithEvents Hodnota As DataGridViewComboBoxColumn
    Friend WithEvents Povolenie As DataGridViewCheckBoxColumn
    Friend WithEvents Dni As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn11 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn12 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn18 As DataGridViewComboBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn13 As DataGridViewComboBoxColumn
    Friend WithEvents DataGridViewComboBoxColumn1 As DataGridViewComboBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn14 As DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn17 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn20 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn21 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn27 As DataGridViewComboBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn22 As DataGridViewComboBoxColumn
    Friend WithEvents Column2 As DataGridViewComboBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn23 As DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn26 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn9 As DataGridViewComboBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As DataGridViewComboBoxColumn
    Friend WithEvents Column1 As DataGridViewComboBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As DataGridViewTextBoxColumn

    Public delgRep As Form1.delReportProg = AddressOf reportProg
End Class
