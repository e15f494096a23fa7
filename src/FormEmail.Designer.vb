Partial Class FormEmail
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormEmail))
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.PictureBox10 = New System.Windows.Forms.PictureBox
        Me.Button14 = New System.Windows.Forms.Button
        Me.ListBox5 = New System.Windows.Forms.ListBox
        Me.Button17 = New System.Windows.Forms.Button
        Me.Button15 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.PictureBox9 = New System.Windows.Forms.PictureBox
        Me.PictureBox8 = New System.Windows.Forms.PictureBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button8 = New System.Windows.Forms.Button
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage7 = New System.Windows.Forms.TabPage
        Me.Label58 = New System.Windows.Forms.Label
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.Button13 = New System.Windows.Forms.Button
        Me.TextBox4 = New System.Windows.Forms.TextBox
        Me.Button10 = New System.Windows.Forms.Button
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.Label40 = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.Label37 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.ComboBox3 = New System.Windows.Forms.ComboBox
        Me.ComboBox2 = New System.Windows.Forms.ComboBox
        Me.Label52 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label51 = New System.Windows.Forms.Label
        Me.Label45 = New System.Windows.Forms.Label
        Me.Label43 = New System.Windows.Forms.Label
        Me.Label42 = New System.Windows.Forms.Label
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.Button19 = New System.Windows.Forms.Button
        Me.Button18 = New System.Windows.Forms.Button
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label53 = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label54 = New System.Windows.Forms.Label
        Me.Button12 = New System.Windows.Forms.Button
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.Label44 = New System.Windows.Forms.Label
        Me.Label41 = New System.Windows.Forms.Label
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.TabPage6 = New System.Windows.Forms.TabPage
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Label59 = New System.Windows.Forms.Label
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.PictureBox7 = New System.Windows.Forms.PictureBox
        Me.RichTextBox5 = New System.Windows.Forms.RichTextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.emailbilder = New System.Windows.Forms.ComboBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.emailinhalt = New System.Windows.Forms.TextBox
        Me.labelbox2 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.emailbetreff = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.emailport = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Button2 = New System.Windows.Forms.Button
        Me.email_von = New System.Windows.Forms.TextBox
        Me.email_an = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.emailkennwort = New System.Windows.Forms.TextBox
        Me.emailanmeldename = New System.Windows.Forms.TextBox
        Me.emailserver = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.PictureBox6 = New System.Windows.Forms.PictureBox
        Me.RichTextBox4 = New System.Windows.Forms.RichTextBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.ftpbilder = New System.Windows.Forms.ComboBox
        Me.Label48 = New System.Windows.Forms.Label
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.Label11 = New System.Windows.Forms.Label
        Me.ftpport = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.ftpzielpfad = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.ftpkennwort = New System.Windows.Forms.TextBox
        Me.ftpanmeldename = New System.Windows.Forms.TextBox
        Me.ftpserver = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.aufz_wieplanen = New System.Windows.Forms.RadioButton
        Me.aufz_extraplanen = New System.Windows.Forms.RadioButton
        Me.aufz_immeraktiv = New System.Windows.Forms.RadioButton
        Me.aufz_nichtaktiv = New System.Windows.Forms.RadioButton
        Me.Button11 = New System.Windows.Forms.Button
        Me.RichTextBox2 = New System.Windows.Forms.RichTextBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.einzelplanung = New System.Windows.Forms.RadioButton
        Me.immeraktiv = New System.Windows.Forms.RadioButton
        Me.ftpaktiv = New System.Windows.Forms.CheckBox
        Me.nichtaktiv = New System.Windows.Forms.RadioButton
        Me.extraplanen = New System.Windows.Forms.RadioButton
        Me.emailaktiv = New System.Windows.Forms.CheckBox
        Me.gleichplanen = New System.Windows.Forms.RadioButton
        Me.Button7 = New System.Windows.Forms.Button
        Me.grobplaner = New System.Windows.Forms.GroupBox
        Me.so_bis = New System.Windows.Forms.ComboBox
        Me.so_von = New System.Windows.Forms.ComboBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.sa_bis = New System.Windows.Forms.ComboBox
        Me.sa_von = New System.Windows.Forms.ComboBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.fr_bis = New System.Windows.Forms.ComboBox
        Me.fr_von = New System.Windows.Forms.ComboBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.d_bis = New System.Windows.Forms.ComboBox
        Me.d_von = New System.Windows.Forms.ComboBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.mi_bis = New System.Windows.Forms.ComboBox
        Me.mi_von = New System.Windows.Forms.ComboBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.di_bis = New System.Windows.Forms.ComboBox
        Me.di_von = New System.Windows.Forms.ComboBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.mo_bis = New System.Windows.Forms.ComboBox
        Me.mo_von = New System.Windows.Forms.ComboBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.mi = New System.Windows.Forms.CheckBox
        Me.d = New System.Windows.Forms.CheckBox
        Me.fr = New System.Windows.Forms.CheckBox
        Me.sa = New System.Windows.Forms.CheckBox
        Me.so = New System.Windows.Forms.CheckBox
        Me.di = New System.Windows.Forms.CheckBox
        Me.mo = New System.Windows.Forms.CheckBox
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Label46 = New System.Windows.Forms.Label
        Me.Label47 = New System.Windows.Forms.Label
        Me.Button_aktuallisieren = New System.Windows.Forms.Button
        Me.Button_loeschen = New System.Windows.Forms.Button
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.ListBox3 = New System.Windows.Forms.ListBox
        Me.TreeView1 = New System.Windows.Forms.TreeView
        Me.TabPage8 = New System.Windows.Forms.TabPage
        Me.Button16 = New System.Windows.Forms.Button
        Me.Label50 = New System.Windows.Forms.Label
        Me.Label49 = New System.Windows.Forms.Label
        Me.ListBox4 = New System.Windows.Forms.ListBox
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.Label57 = New System.Windows.Forms.Label
        Me.PictureBox5 = New System.Windows.Forms.PictureBox
        Me.Label56 = New System.Windows.Forms.Label
        Me.Label55 = New System.Windows.Forms.Label
        Me.Label39 = New System.Windows.Forms.Label
        Me.Button9 = New System.Windows.Forms.Button
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.RichTextBox3 = New System.Windows.Forms.RichTextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.ListBox2 = New System.Windows.Forms.ListBox
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.timer_start = New System.Windows.Forms.Timer(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.IpwebcamanzeigenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ProgrammBeendenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.checkZP = New System.Windows.Forms.Timer(Me.components)
        Me.checkIP = New System.Windows.Forms.Timer(Me.components)
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.countZeit = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.FileSystemWatcher1 = New System.IO.FileSystemWatcher
        Me.timer_loginFenster = New System.Windows.Forms.Timer(Me.components)
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.grobplaner.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.FileSystemWatcher1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel5
        '
        Me.Panel5.Location = New System.Drawing.Point(5, 147)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(61, 28)
        Me.Panel5.TabIndex = 116
        '
        'PictureBox4
        '
        Me.PictureBox4.Location = New System.Drawing.Point(122, 524)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(293, 273)
        Me.PictureBox4.TabIndex = 117
        Me.PictureBox4.TabStop = False
        '
        'PictureBox10
        '
        Me.PictureBox10.Location = New System.Drawing.Point(16, 20)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New System.Drawing.Size(22, 24)
        Me.PictureBox10.TabIndex = 115
        Me.PictureBox10.TabStop = False
        '
        'Button14
        '
        Me.Button14.Location = New System.Drawing.Point(744, 26)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(100, 22)
        Me.Button14.TabIndex = 113
        Me.Button14.Text = "zeigeDir for FTP"
        Me.Button14.UseVisualStyleBackColor = True
        '
        'ListBox5
        '
        Me.ListBox5.FormattingEnabled = True
        Me.ListBox5.Location = New System.Drawing.Point(539, 524)
        Me.ListBox5.Name = "ListBox5"
        Me.ListBox5.Size = New System.Drawing.Size(116, 121)
        Me.ListBox5.TabIndex = 114
        '
        'Button17
        '
        Me.Button17.Location = New System.Drawing.Point(596, 175)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(59, 21)
        Me.Button17.TabIndex = 112
        Me.Button17.Text = "aufz_ini"
        Me.Button17.UseVisualStyleBackColor = True
        '
        'Button15
        '
        Me.Button15.Location = New System.Drawing.Point(596, 155)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(59, 20)
        Me.Button15.TabIndex = 111
        Me.Button15.Text = "ftpini"
        Me.Button15.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(596, 135)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(59, 21)
        Me.Button4.TabIndex = 110
        Me.Button4.Text = "emailini"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'PictureBox9
        '
        Me.PictureBox9.Image = CType(resources.GetObject("PictureBox9.Image"), System.Drawing.Image)
        Me.PictureBox9.Location = New System.Drawing.Point(66, 568)
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Size = New System.Drawing.Size(21, 29)
        Me.PictureBox9.TabIndex = 109
        Me.PictureBox9.TabStop = False
        '
        'PictureBox8
        '
        Me.PictureBox8.Image = CType(resources.GetObject("PictureBox8.Image"), System.Drawing.Image)
        Me.PictureBox8.Location = New System.Drawing.Point(28, 569)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(24, 27)
        Me.PictureBox8.TabIndex = 108
        Me.PictureBox8.TabStop = False
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.ForeColor = System.Drawing.Color.Red
        Me.Label34.Location = New System.Drawing.Point(48, 109)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(27, 13)
        Me.Label34.TabIndex = 104
        Me.Label34.Text = "OFF"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(434, 8)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(156, 25)
        Me.Button3.TabIndex = 107
        Me.Button3.Text = "Programm beenden"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(666, 25)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(72, 25)
        Me.Button8.TabIndex = 106
        Me.Button8.Text = "Button8"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'PictureBox3
        '
        Me.PictureBox3.ErrorImage = CType(resources.GetObject("PictureBox3.ErrorImage"), System.Drawing.Image)
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.InitialImage = CType(resources.GetObject("PictureBox3.InitialImage"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(5, 96)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(37, 38)
        Me.PictureBox3.TabIndex = 105
        Me.PictureBox3.TabStop = False
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.ForeColor = System.Drawing.Color.Red
        Me.Label32.Location = New System.Drawing.Point(49, 67)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(27, 13)
        Me.Label32.TabIndex = 103
        Me.Label32.Text = "OFF"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage7)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage8)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.TabControl1.Location = New System.Drawing.Point(81, 35)
        Me.TabControl1.Multiline = True
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(509, 474)
        Me.TabControl1.TabIndex = 100
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.Label58)
        Me.TabPage7.Controls.Add(Me.GroupBox7)
        Me.TabPage7.Controls.Add(Me.Button10)
        Me.TabPage7.Controls.Add(Me.RadioButton2)
        Me.TabPage7.Controls.Add(Me.RadioButton1)
        Me.TabPage7.Controls.Add(Me.ComboBox1)
        Me.TabPage7.Controls.Add(Me.Label40)
        Me.TabPage7.Controls.Add(Me.Label38)
        Me.TabPage7.Controls.Add(Me.Label37)
        Me.TabPage7.Controls.Add(Me.Label36)
        Me.TabPage7.Controls.Add(Me.Label35)
        Me.TabPage7.Controls.Add(Me.GroupBox5)
        Me.TabPage7.Controls.Add(Me.GroupBox6)
        Me.TabPage7.Controls.Add(Me.GroupBox4)
        Me.TabPage7.Controls.Add(Me.RichTextBox1)
        Me.TabPage7.Controls.Add(Me.Label33)
        Me.TabPage7.Location = New System.Drawing.Point(4, 22)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Size = New System.Drawing.Size(501, 448)
        Me.TabPage7.TabIndex = 6
        Me.TabPage7.Text = "Grundeinstellungen"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.ForeColor = System.Drawing.Color.Red
        Me.Label58.Location = New System.Drawing.Point(179, 57)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(0, 13)
        Me.Label58.TabIndex = 25
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Button13)
        Me.GroupBox7.Controls.Add(Me.TextBox4)
        Me.GroupBox7.Location = New System.Drawing.Point(31, 187)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(412, 32)
        Me.GroupBox7.TabIndex = 24
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Pfad zum Protokoll:"
        '
        'Button13
        '
        Me.Button13.Location = New System.Drawing.Point(316, 8)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(74, 21)
        Me.Button13.TabIndex = 4
        Me.Button13.Text = "auswahl"
        Me.Button13.UseVisualStyleBackColor = True
        '
        'TextBox4
        '
        Me.TextBox4.BackColor = System.Drawing.Color.White
        Me.TextBox4.Enabled = False
        Me.TextBox4.Location = New System.Drawing.Point(122, 8)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.ReadOnly = True
        Me.TextBox4.Size = New System.Drawing.Size(177, 20)
        Me.TextBox4.TabIndex = 3
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(229, 396)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(214, 24)
        Me.Button10.TabIndex = 23
        Me.Button10.Text = "Grundeinstellungen speichern"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(270, 363)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(141, 17)
        Me.RadioButton2.TabIndex = 22
        Me.RadioButton2.Text = "In Taskleiste verstecken"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(30, 363)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(88, 17)
        Me.RadioButton1.TabIndex = 21
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Start mit Tab:"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(120, 361)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(132, 21)
        Me.ComboBox1.TabIndex = 20
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(28, 365)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(0, 13)
        Me.Label40.TabIndex = 19
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(218, 20)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(45, 13)
        Me.Label38.TabIndex = 18
        Me.Label38.Text = "Label38"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(168, 21)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(50, 13)
        Me.Label37.TabIndex = 17
        Me.Label37.Text = "ONLINE:"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(218, 4)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(45, 13)
        Me.Label36.TabIndex = 16
        Me.Label36.Text = "Label36"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(168, 5)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(35, 13)
        Me.Label35.TabIndex = 15
        Me.Label35.Text = "Start: "
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.ComboBox3)
        Me.GroupBox5.Controls.Add(Me.ComboBox2)
        Me.GroupBox5.Controls.Add(Me.Label52)
        Me.GroupBox5.Controls.Add(Me.Panel1)
        Me.GroupBox5.Controls.Add(Me.Label45)
        Me.GroupBox5.Controls.Add(Me.Label43)
        Me.GroupBox5.Controls.Add(Me.Label42)
        Me.GroupBox5.Location = New System.Drawing.Point(28, 289)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(416, 64)
        Me.GroupBox5.TabIndex = 10
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Alarm"
        '
        'ComboBox3
        '
        Me.ComboBox3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox3.FormattingEnabled = True
        Me.ComboBox3.Items.AddRange(New Object() {"1", "5", "10", "15", "20", "25", "30"})
        Me.ComboBox3.Location = New System.Drawing.Point(341, 16)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(52, 21)
        Me.ComboBox3.TabIndex = 9
        '
        'ComboBox2
        '
        Me.ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Items.AddRange(New Object() {"1", "5", "10", "15", "20", "25", "30"})
        Me.ComboBox2.Location = New System.Drawing.Point(125, 16)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(57, 21)
        Me.ComboBox2.TabIndex = 8
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(389, 40)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(0, 13)
        Me.Label52.TabIndex = 4
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.LightGray
        Me.Panel1.Controls.Add(Me.Label51)
        Me.Panel1.Location = New System.Drawing.Point(125, 40)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(268, 13)
        Me.Panel1.TabIndex = 3
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.BackColor = System.Drawing.Color.White
        Me.Label51.Location = New System.Drawing.Point(18, 0)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(10, 13)
        Me.Label51.TabIndex = 0
        Me.Label51.Text = "I"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(256, 20)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(85, 13)
        Me.Label45.TabIndex = 2
        Me.Label45.Text = "Bildanzahl/Sek.:"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(13, 40)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(81, 13)
        Me.Label43.TabIndex = 1
        Me.Label43.Text = "Empfindlichkeit:"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(13, 20)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(89, 13)
        Me.Label42.TabIndex = 0
        Me.Label42.Text = "Bildanzahl/Alarm:"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Button19)
        Me.GroupBox6.Controls.Add(Me.Button18)
        Me.GroupBox6.Controls.Add(Me.TextBox1)
        Me.GroupBox6.Location = New System.Drawing.Point(31, 136)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(413, 48)
        Me.GroupBox6.TabIndex = 11
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "URL zum IPCamera-bild (z.B. http://192.168.1.12/jpg/image.jpg bei AXIS)"
        '
        'Button19
        '
        Me.Button19.Location = New System.Drawing.Point(367, 17)
        Me.Button19.Name = "Button19"
        Me.Button19.Size = New System.Drawing.Size(40, 23)
        Me.Button19.TabIndex = 2
        Me.Button19.Text = "Test"
        Me.Button19.UseVisualStyleBackColor = True
        '
        'Button18
        '
        Me.Button18.Image = CType(resources.GetObject("Button18.Image"), System.Drawing.Image)
        Me.Button18.Location = New System.Drawing.Point(338, 17)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(23, 23)
        Me.Button18.TabIndex = 1
        Me.Button18.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(6, 19)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(332, 20)
        Me.TextBox1.TabIndex = 0
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label53)
        Me.GroupBox4.Controls.Add(Me.Panel2)
        Me.GroupBox4.Controls.Add(Me.Button12)
        Me.GroupBox4.Controls.Add(Me.TextBox3)
        Me.GroupBox4.Controls.Add(Me.Label44)
        Me.GroupBox4.Controls.Add(Me.Label41)
        Me.GroupBox4.Location = New System.Drawing.Point(28, 222)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(416, 63)
        Me.GroupBox4.TabIndex = 9
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Live-Bild"
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(389, 40)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(0, 13)
        Me.Label53.TabIndex = 6
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.LightGray
        Me.Panel2.Controls.Add(Me.Label54)
        Me.Panel2.Location = New System.Drawing.Point(125, 40)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(268, 13)
        Me.Panel2.TabIndex = 5
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.BackColor = System.Drawing.Color.White
        Me.Label54.Location = New System.Drawing.Point(18, 0)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(10, 13)
        Me.Label54.TabIndex = 0
        Me.Label54.Text = "I"
        '
        'Button12
        '
        Me.Button12.Location = New System.Drawing.Point(319, 16)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(74, 21)
        Me.Button12.TabIndex = 3
        Me.Button12.Text = "auswahl"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'TextBox3
        '
        Me.TextBox3.BackColor = System.Drawing.Color.White
        Me.TextBox3.Enabled = False
        Me.TextBox3.Location = New System.Drawing.Point(125, 17)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.ReadOnly = True
        Me.TextBox3.Size = New System.Drawing.Size(177, 20)
        Me.TextBox3.TabIndex = 2
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(13, 40)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(106, 13)
        Me.Label44.TabIndex = 1
        Me.Label44.Text = "Bildanzahl/Sekunde:"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(13, 21)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(76, 13)
        Me.Label41.TabIndex = 0
        Me.Label41.Text = "Pfad für Bilder:"
        '
        'RichTextBox1
        '
        Me.RichTextBox1.BackColor = System.Drawing.Color.White
        Me.RichTextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RichTextBox1.ForeColor = System.Drawing.Color.Black
        Me.RichTextBox1.Location = New System.Drawing.Point(28, 44)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(416, 92)
        Me.RichTextBox1.TabIndex = 8
        Me.RichTextBox1.Text = resources.GetString("RichTextBox1.Text")
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(25, 21)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(71, 13)
        Me.Label33.TabIndex = 1
        Me.Label33.Text = "ACHTUNG!"
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.Panel4)
        Me.TabPage6.ImageIndex = 3
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(501, 448)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "Live-Bild"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Label59)
        Me.Panel4.Location = New System.Drawing.Point(3, 3)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(495, 442)
        Me.Panel4.TabIndex = 0
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label59.Location = New System.Drawing.Point(61, 81)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(201, 16)
        Me.Label59.TabIndex = 0
        Me.Label59.Text = "nur in der gekauften Version"
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.White
        Me.TabPage1.Controls.Add(Me.PictureBox7)
        Me.TabPage1.Controls.Add(Me.RichTextBox5)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.ImageIndex = 0
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(501, 448)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "eMail"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'PictureBox7
        '
        Me.PictureBox7.ErrorImage = CType(resources.GetObject("PictureBox7.ErrorImage"), System.Drawing.Image)
        Me.PictureBox7.Image = CType(resources.GetObject("PictureBox7.Image"), System.Drawing.Image)
        Me.PictureBox7.InitialImage = CType(resources.GetObject("PictureBox7.InitialImage"), System.Drawing.Image)
        Me.PictureBox7.Location = New System.Drawing.Point(318, 187)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(188, 110)
        Me.PictureBox7.TabIndex = 9
        Me.PictureBox7.TabStop = False
        '
        'RichTextBox5
        '
        Me.RichTextBox5.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox5.Location = New System.Drawing.Point(326, 51)
        Me.RichTextBox5.Name = "RichTextBox5"
        Me.RichTextBox5.Size = New System.Drawing.Size(172, 190)
        Me.RichTextBox5.TabIndex = 8
        Me.RichTextBox5.Text = ""
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.emailbilder)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.emailinhalt)
        Me.GroupBox1.Controls.Add(Me.labelbox2)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.emailbetreff)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.emailport)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.Button2)
        Me.GroupBox1.Controls.Add(Me.email_von)
        Me.GroupBox1.Controls.Add(Me.email_an)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.emailkennwort)
        Me.GroupBox1.Controls.Add(Me.emailanmeldename)
        Me.GroupBox1.Controls.Add(Me.emailserver)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Location = New System.Drawing.Point(18, 19)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(294, 311)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "eMail-Daten"
        '
        'emailbilder
        '
        Me.emailbilder.FormattingEnabled = True
        Me.emailbilder.Items.AddRange(New Object() {"keines", "alle", "das Erste", "jedes Zweite", "jedes Dritte", "jedes Vierte"})
        Me.emailbilder.Location = New System.Drawing.Point(155, 237)
        Me.emailbilder.Name = "emailbilder"
        Me.emailbilder.Size = New System.Drawing.Size(121, 21)
        Me.emailbilder.TabIndex = 24
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(6, 240)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(141, 13)
        Me.Label17.TabIndex = 23
        Me.Label17.Text = "Anhang: ( Anzahl der Bilder )"
        '
        'emailinhalt
        '
        Me.emailinhalt.Location = New System.Drawing.Point(119, 209)
        Me.emailinhalt.Name = "emailinhalt"
        Me.emailinhalt.Size = New System.Drawing.Size(159, 20)
        Me.emailinhalt.TabIndex = 22
        '
        'labelbox2
        '
        Me.labelbox2.AutoSize = True
        Me.labelbox2.Location = New System.Drawing.Point(6, 211)
        Me.labelbox2.Name = "labelbox2"
        Me.labelbox2.Size = New System.Drawing.Size(36, 13)
        Me.labelbox2.TabIndex = 21
        Me.labelbox2.Text = "Inhalt:"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(205, 271)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(73, 23)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "TEST"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'emailbetreff
        '
        Me.emailbetreff.Location = New System.Drawing.Point(119, 183)
        Me.emailbetreff.Name = "emailbetreff"
        Me.emailbetreff.Size = New System.Drawing.Size(159, 20)
        Me.emailbetreff.TabIndex = 20
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(6, 185)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(41, 13)
        Me.Label16.TabIndex = 19
        Me.Label16.Text = "Betreff:"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(168, 60)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(96, 13)
        Me.Label15.TabIndex = 18
        Me.Label15.Text = "( voreingestellt 25 )"
        '
        'emailport
        '
        Me.emailport.AcceptsReturn = True
        Me.emailport.Location = New System.Drawing.Point(119, 57)
        Me.emailport.Name = "emailport"
        Me.emailport.Size = New System.Drawing.Size(43, 20)
        Me.emailport.TabIndex = 17
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(6, 62)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(57, 13)
        Me.Label14.TabIndex = 16
        Me.Label14.Text = "eMail-Port:"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(6, 273)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(69, 21)
        Me.Button2.TabIndex = 14
        Me.Button2.Text = "speichern"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'email_von
        '
        Me.email_von.Location = New System.Drawing.Point(119, 157)
        Me.email_von.Name = "email_von"
        Me.email_von.Size = New System.Drawing.Size(159, 20)
        Me.email_von.TabIndex = 13
        '
        'email_an
        '
        Me.email_an.Location = New System.Drawing.Point(119, 132)
        Me.email_an.Name = "email_an"
        Me.email_an.Size = New System.Drawing.Size(159, 20)
        Me.email_an.TabIndex = 12
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(6, 158)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(83, 13)
        Me.Label13.TabIndex = 11
        Me.Label13.Text = "eMail Absender:"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(6, 133)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(89, 13)
        Me.Label12.TabIndex = 10
        Me.Label12.Text = "eMail Empfänger:"
        '
        'emailkennwort
        '
        Me.emailkennwort.Location = New System.Drawing.Point(119, 107)
        Me.emailkennwort.Name = "emailkennwort"
        Me.emailkennwort.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.emailkennwort.Size = New System.Drawing.Size(159, 20)
        Me.emailkennwort.TabIndex = 9
        '
        'emailanmeldename
        '
        Me.emailanmeldename.Location = New System.Drawing.Point(119, 83)
        Me.emailanmeldename.Name = "emailanmeldename"
        Me.emailanmeldename.Size = New System.Drawing.Size(159, 20)
        Me.emailanmeldename.TabIndex = 8
        '
        'emailserver
        '
        Me.emailserver.AcceptsReturn = True
        Me.emailserver.Location = New System.Drawing.Point(119, 32)
        Me.emailserver.Name = "emailserver"
        Me.emailserver.Size = New System.Drawing.Size(159, 20)
        Me.emailserver.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 89)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(82, 13)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Anmelde-Name:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 111)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(99, 13)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Anmelde-Kennwort:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 38)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(69, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "eMail-Server:"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.White
        Me.TabPage2.Controls.Add(Me.PictureBox6)
        Me.TabPage2.Controls.Add(Me.RichTextBox4)
        Me.TabPage2.Controls.Add(Me.GroupBox2)
        Me.TabPage2.ImageIndex = 1
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(501, 448)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "FTP"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'PictureBox6
        '
        Me.PictureBox6.ErrorImage = CType(resources.GetObject("PictureBox6.ErrorImage"), System.Drawing.Image)
        Me.PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
        Me.PictureBox6.InitialImage = CType(resources.GetObject("PictureBox6.InitialImage"), System.Drawing.Image)
        Me.PictureBox6.Location = New System.Drawing.Point(321, 227)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(166, 110)
        Me.PictureBox6.TabIndex = 10
        Me.PictureBox6.TabStop = False
        '
        'RichTextBox4
        '
        Me.RichTextBox4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox4.Location = New System.Drawing.Point(321, 51)
        Me.RichTextBox4.Name = "RichTextBox4"
        Me.RichTextBox4.Size = New System.Drawing.Size(172, 185)
        Me.RichTextBox4.TabIndex = 9
        Me.RichTextBox4.Text = ""
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.ftpbilder)
        Me.GroupBox2.Controls.Add(Me.Label48)
        Me.GroupBox2.Controls.Add(Me.Button6)
        Me.GroupBox2.Controls.Add(Me.Button5)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.ftpport)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.ftpzielpfad)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.ftpkennwort)
        Me.GroupBox2.Controls.Add(Me.ftpanmeldename)
        Me.GroupBox2.Controls.Add(Me.ftpserver)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Location = New System.Drawing.Point(18, 19)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(284, 229)
        Me.GroupBox2.TabIndex = 8
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "FTP-Daten"
        '
        'ftpbilder
        '
        Me.ftpbilder.FormattingEnabled = True
        Me.ftpbilder.Items.AddRange(New Object() {"keines", "alle", "das Erste", "jedes Zweite", "jedes Dritte", "jedes Vierte"})
        Me.ftpbilder.Location = New System.Drawing.Point(155, 162)
        Me.ftpbilder.Name = "ftpbilder"
        Me.ftpbilder.Size = New System.Drawing.Size(121, 21)
        Me.ftpbilder.TabIndex = 26
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(6, 165)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(141, 13)
        Me.Label48.TabIndex = 25
        Me.Label48.Text = "Anhang: ( Anzahl der Bilder )"
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(209, 196)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(70, 21)
        Me.Button6.TabIndex = 10
        Me.Button6.Text = "TEST"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(6, 196)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(83, 21)
        Me.Button5.TabIndex = 16
        Me.Button5.Text = "speichern"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(153, 132)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(96, 13)
        Me.Label11.TabIndex = 14
        Me.Label11.Text = "( voreingestellt 21 )"
        '
        'ftpport
        '
        Me.ftpport.Location = New System.Drawing.Point(119, 129)
        Me.ftpport.Name = "ftpport"
        Me.ftpport.Size = New System.Drawing.Size(28, 20)
        Me.ftpport.TabIndex = 13
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(6, 132)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(29, 13)
        Me.Label10.TabIndex = 12
        Me.Label10.Text = "Port:"
        '
        'ftpzielpfad
        '
        Me.ftpzielpfad.Location = New System.Drawing.Point(119, 105)
        Me.ftpzielpfad.Name = "ftpzielpfad"
        Me.ftpzielpfad.Size = New System.Drawing.Size(159, 20)
        Me.ftpzielpfad.TabIndex = 11
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(6, 107)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(48, 13)
        Me.Label9.TabIndex = 10
        Me.Label9.Text = "Zielpfad:"
        '
        'ftpkennwort
        '
        Me.ftpkennwort.Location = New System.Drawing.Point(119, 80)
        Me.ftpkennwort.Name = "ftpkennwort"
        Me.ftpkennwort.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.ftpkennwort.Size = New System.Drawing.Size(159, 20)
        Me.ftpkennwort.TabIndex = 9
        '
        'ftpanmeldename
        '
        Me.ftpanmeldename.Location = New System.Drawing.Point(119, 56)
        Me.ftpanmeldename.Name = "ftpanmeldename"
        Me.ftpanmeldename.Size = New System.Drawing.Size(159, 20)
        Me.ftpanmeldename.TabIndex = 8
        '
        'ftpserver
        '
        Me.ftpserver.Location = New System.Drawing.Point(119, 32)
        Me.ftpserver.Name = "ftpserver"
        Me.ftpserver.Size = New System.Drawing.Size(159, 20)
        Me.ftpserver.TabIndex = 7
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 62)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(82, 13)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Anmelde-Name:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 84)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(99, 13)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Anmelde-Kennwort:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 39)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(64, 13)
        Me.Label8.TabIndex = 4
        Me.Label8.Text = "FTP-Server:"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.GroupBox8)
        Me.TabPage3.Controls.Add(Me.Button11)
        Me.TabPage3.Controls.Add(Me.RichTextBox2)
        Me.TabPage3.Controls.Add(Me.GroupBox3)
        Me.TabPage3.Controls.Add(Me.Button7)
        Me.TabPage3.Controls.Add(Me.grobplaner)
        Me.TabPage3.ImageIndex = 2
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(501, 448)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Zeit-Planer"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.aufz_wieplanen)
        Me.GroupBox8.Controls.Add(Me.aufz_extraplanen)
        Me.GroupBox8.Controls.Add(Me.aufz_immeraktiv)
        Me.GroupBox8.Controls.Add(Me.aufz_nichtaktiv)
        Me.GroupBox8.Location = New System.Drawing.Point(19, 304)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(426, 49)
        Me.GroupBox8.TabIndex = 13
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Aufzeichnung-Bilder"
        '
        'aufz_wieplanen
        '
        Me.aufz_wieplanen.AutoSize = True
        Me.aufz_wieplanen.Location = New System.Drawing.Point(304, 21)
        Me.aufz_wieplanen.Name = "aufz_wieplanen"
        Me.aufz_wieplanen.Size = New System.Drawing.Size(14, 13)
        Me.aufz_wieplanen.TabIndex = 3
        Me.aufz_wieplanen.TabStop = True
        Me.aufz_wieplanen.UseVisualStyleBackColor = True
        '
        'aufz_extraplanen
        '
        Me.aufz_extraplanen.AutoSize = True
        Me.aufz_extraplanen.Location = New System.Drawing.Point(206, 19)
        Me.aufz_extraplanen.Name = "aufz_extraplanen"
        Me.aufz_extraplanen.Size = New System.Drawing.Size(75, 17)
        Me.aufz_extraplanen.TabIndex = 2
        Me.aufz_extraplanen.Text = "Plan. extra"
        Me.aufz_extraplanen.UseVisualStyleBackColor = True
        '
        'aufz_immeraktiv
        '
        Me.aufz_immeraktiv.AutoSize = True
        Me.aufz_immeraktiv.Checked = True
        Me.aufz_immeraktiv.Location = New System.Drawing.Point(107, 19)
        Me.aufz_immeraktiv.Name = "aufz_immeraktiv"
        Me.aufz_immeraktiv.Size = New System.Drawing.Size(78, 17)
        Me.aufz_immeraktiv.TabIndex = 1
        Me.aufz_immeraktiv.TabStop = True
        Me.aufz_immeraktiv.Text = "immer aktiv"
        Me.aufz_immeraktiv.UseVisualStyleBackColor = True
        '
        'aufz_nichtaktiv
        '
        Me.aufz_nichtaktiv.AutoSize = True
        Me.aufz_nichtaktiv.Location = New System.Drawing.Point(11, 19)
        Me.aufz_nichtaktiv.Name = "aufz_nichtaktiv"
        Me.aufz_nichtaktiv.Size = New System.Drawing.Size(74, 17)
        Me.aufz_nichtaktiv.TabIndex = 0
        Me.aufz_nichtaktiv.Text = "nicht aktiv"
        Me.aufz_nichtaktiv.UseVisualStyleBackColor = True
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(331, 363)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(114, 22)
        Me.Button11.TabIndex = 12
        Me.Button11.Text = "speichern"
        Me.Button11.UseVisualStyleBackColor = True
        '
        'RichTextBox2
        '
        Me.RichTextBox2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox2.Location = New System.Drawing.Point(323, 88)
        Me.RichTextBox2.Name = "RichTextBox2"
        Me.RichTextBox2.Size = New System.Drawing.Size(122, 226)
        Me.RichTextBox2.TabIndex = 11
        Me.RichTextBox2.Text = ""
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.einzelplanung)
        Me.GroupBox3.Controls.Add(Me.immeraktiv)
        Me.GroupBox3.Controls.Add(Me.ftpaktiv)
        Me.GroupBox3.Controls.Add(Me.nichtaktiv)
        Me.GroupBox3.Controls.Add(Me.extraplanen)
        Me.GroupBox3.Controls.Add(Me.emailaktiv)
        Me.GroupBox3.Controls.Add(Me.gleichplanen)
        Me.GroupBox3.Location = New System.Drawing.Point(15, 3)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(430, 78)
        Me.GroupBox3.TabIndex = 10
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Grundeinstellung"
        '
        'einzelplanung
        '
        Me.einzelplanung.AutoSize = True
        Me.einzelplanung.Location = New System.Drawing.Point(220, 54)
        Me.einzelplanung.Name = "einzelplanung"
        Me.einzelplanung.Size = New System.Drawing.Size(91, 17)
        Me.einzelplanung.TabIndex = 10
        Me.einzelplanung.TabStop = True
        Me.einzelplanung.Text = "Einzelplanung"
        Me.einzelplanung.UseVisualStyleBackColor = True
        '
        'immeraktiv
        '
        Me.immeraktiv.AutoSize = True
        Me.immeraktiv.Location = New System.Drawing.Point(125, 43)
        Me.immeraktiv.Name = "immeraktiv"
        Me.immeraktiv.Size = New System.Drawing.Size(78, 17)
        Me.immeraktiv.TabIndex = 6
        Me.immeraktiv.Text = "immer aktiv"
        Me.immeraktiv.UseVisualStyleBackColor = True
        '
        'ftpaktiv
        '
        Me.ftpaktiv.AutoSize = True
        Me.ftpaktiv.Location = New System.Drawing.Point(17, 44)
        Me.ftpaktiv.Name = "ftpaktiv"
        Me.ftpaktiv.Size = New System.Drawing.Size(75, 17)
        Me.ftpaktiv.TabIndex = 1
        Me.ftpaktiv.Text = " FTP aktiv"
        Me.ftpaktiv.UseVisualStyleBackColor = True
        '
        'nichtaktiv
        '
        Me.nichtaktiv.AutoSize = True
        Me.nichtaktiv.Checked = True
        Me.nichtaktiv.Location = New System.Drawing.Point(125, 18)
        Me.nichtaktiv.Name = "nichtaktiv"
        Me.nichtaktiv.Size = New System.Drawing.Size(74, 17)
        Me.nichtaktiv.TabIndex = 7
        Me.nichtaktiv.TabStop = True
        Me.nichtaktiv.Text = "nicht aktiv"
        Me.nichtaktiv.UseVisualStyleBackColor = True
        '
        'extraplanen
        '
        Me.extraplanen.AutoSize = True
        Me.extraplanen.Location = New System.Drawing.Point(220, 10)
        Me.extraplanen.Name = "extraplanen"
        Me.extraplanen.Size = New System.Drawing.Size(155, 17)
        Me.extraplanen.TabIndex = 2
        Me.extraplanen.Text = "eMail und FTP extra planen"
        Me.extraplanen.UseVisualStyleBackColor = True
        '
        'emailaktiv
        '
        Me.emailaktiv.AutoSize = True
        Me.emailaktiv.Location = New System.Drawing.Point(17, 21)
        Me.emailaktiv.Name = "emailaktiv"
        Me.emailaktiv.Size = New System.Drawing.Size(77, 17)
        Me.emailaktiv.TabIndex = 0
        Me.emailaktiv.Text = "eMail aktiv"
        Me.emailaktiv.UseVisualStyleBackColor = True
        '
        'gleichplanen
        '
        Me.gleichplanen.AutoSize = True
        Me.gleichplanen.Location = New System.Drawing.Point(220, 32)
        Me.gleichplanen.Name = "gleichplanen"
        Me.gleichplanen.Size = New System.Drawing.Size(160, 17)
        Me.gleichplanen.TabIndex = 3
        Me.gleichplanen.Text = "eMail und FTP gleich planen"
        Me.gleichplanen.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(32, 363)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(111, 22)
        Me.Button7.TabIndex = 9
        Me.Button7.Text = "zur FTP-Planung"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'grobplaner
        '
        Me.grobplaner.Controls.Add(Me.so_bis)
        Me.grobplaner.Controls.Add(Me.so_von)
        Me.grobplaner.Controls.Add(Me.Label28)
        Me.grobplaner.Controls.Add(Me.Label29)
        Me.grobplaner.Controls.Add(Me.sa_bis)
        Me.grobplaner.Controls.Add(Me.sa_von)
        Me.grobplaner.Controls.Add(Me.Label26)
        Me.grobplaner.Controls.Add(Me.Label27)
        Me.grobplaner.Controls.Add(Me.fr_bis)
        Me.grobplaner.Controls.Add(Me.fr_von)
        Me.grobplaner.Controls.Add(Me.Label24)
        Me.grobplaner.Controls.Add(Me.Label25)
        Me.grobplaner.Controls.Add(Me.d_bis)
        Me.grobplaner.Controls.Add(Me.d_von)
        Me.grobplaner.Controls.Add(Me.Label22)
        Me.grobplaner.Controls.Add(Me.Label23)
        Me.grobplaner.Controls.Add(Me.mi_bis)
        Me.grobplaner.Controls.Add(Me.mi_von)
        Me.grobplaner.Controls.Add(Me.Label20)
        Me.grobplaner.Controls.Add(Me.Label21)
        Me.grobplaner.Controls.Add(Me.di_bis)
        Me.grobplaner.Controls.Add(Me.di_von)
        Me.grobplaner.Controls.Add(Me.Label30)
        Me.grobplaner.Controls.Add(Me.Label31)
        Me.grobplaner.Controls.Add(Me.mo_bis)
        Me.grobplaner.Controls.Add(Me.mo_von)
        Me.grobplaner.Controls.Add(Me.Label19)
        Me.grobplaner.Controls.Add(Me.Label18)
        Me.grobplaner.Controls.Add(Me.mi)
        Me.grobplaner.Controls.Add(Me.d)
        Me.grobplaner.Controls.Add(Me.fr)
        Me.grobplaner.Controls.Add(Me.sa)
        Me.grobplaner.Controls.Add(Me.so)
        Me.grobplaner.Controls.Add(Me.di)
        Me.grobplaner.Controls.Add(Me.mo)
        Me.grobplaner.Location = New System.Drawing.Point(15, 81)
        Me.grobplaner.Name = "grobplaner"
        Me.grobplaner.Size = New System.Drawing.Size(301, 217)
        Me.grobplaner.TabIndex = 4
        Me.grobplaner.TabStop = False
        Me.grobplaner.Text = "Zeit-Planer"
        '
        'so_bis
        '
        Me.so_bis.FormattingEnabled = True
        Me.so_bis.Items.AddRange(New Object() {"00", "01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23"})
        Me.so_bis.Location = New System.Drawing.Point(245, 165)
        Me.so_bis.Name = "so_bis"
        Me.so_bis.Size = New System.Drawing.Size(43, 21)
        Me.so_bis.TabIndex = 61
        '
        'so_von
        '
        Me.so_von.FormattingEnabled = True
        Me.so_von.Items.AddRange(New Object() {"00", "01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23"})
        Me.so_von.Location = New System.Drawing.Point(179, 165)
        Me.so_von.Name = "so_von"
        Me.so_von.Size = New System.Drawing.Size(42, 21)
        Me.so_von.TabIndex = 60
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(222, 168)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(20, 13)
        Me.Label28.TabIndex = 59
        Me.Label28.Text = "bis"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(108, 169)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(69, 13)
        Me.Label29.TabIndex = 58
        Me.Label29.Text = "Zeitraum von"
        '
        'sa_bis
        '
        Me.sa_bis.FormattingEnabled = True
        Me.sa_bis.Items.AddRange(New Object() {"00", "01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23"})
        Me.sa_bis.Location = New System.Drawing.Point(245, 143)
        Me.sa_bis.Name = "sa_bis"
        Me.sa_bis.Size = New System.Drawing.Size(43, 21)
        Me.sa_bis.TabIndex = 57
        '
        'sa_von
        '
        Me.sa_von.FormattingEnabled = True
        Me.sa_von.Items.AddRange(New Object() {"00", "01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23"})
        Me.sa_von.Location = New System.Drawing.Point(179, 143)
        Me.sa_von.Name = "sa_von"
        Me.sa_von.Size = New System.Drawing.Size(42, 21)
        Me.sa_von.TabIndex = 56
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(222, 146)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(20, 13)
        Me.Label26.TabIndex = 55
        Me.Label26.Text = "bis"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(108, 147)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(69, 13)
        Me.Label27.TabIndex = 54
        Me.Label27.Text = "Zeitraum von"
        '
        'fr_bis
        '
        Me.fr_bis.FormattingEnabled = True
        Me.fr_bis.Items.AddRange(New Object() {"00", "01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23"})
        Me.fr_bis.Location = New System.Drawing.Point(245, 121)
        Me.fr_bis.Name = "fr_bis"
        Me.fr_bis.Size = New System.Drawing.Size(43, 21)
        Me.fr_bis.TabIndex = 53
        '
        'fr_von
        '
        Me.fr_von.FormattingEnabled = True
        Me.fr_von.Items.AddRange(New Object() {"00", "01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23"})
        Me.fr_von.Location = New System.Drawing.Point(179, 121)
        Me.fr_von.Name = "fr_von"
        Me.fr_von.Size = New System.Drawing.Size(42, 21)
        Me.fr_von.TabIndex = 52
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(222, 124)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(20, 13)
        Me.Label24.TabIndex = 51
        Me.Label24.Text = "bis"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(108, 125)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(69, 13)
        Me.Label25.TabIndex = 50
        Me.Label25.Text = "Zeitraum von"
        '
        'd_bis
        '
        Me.d_bis.FormattingEnabled = True
        Me.d_bis.Items.AddRange(New Object() {"00", "01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23"})
        Me.d_bis.Location = New System.Drawing.Point(245, 99)
        Me.d_bis.Name = "d_bis"
        Me.d_bis.Size = New System.Drawing.Size(43, 21)
        Me.d_bis.TabIndex = 49
        '
        'd_von
        '
        Me.d_von.FormattingEnabled = True
        Me.d_von.Items.AddRange(New Object() {"00", "01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23"})
        Me.d_von.Location = New System.Drawing.Point(179, 99)
        Me.d_von.Name = "d_von"
        Me.d_von.Size = New System.Drawing.Size(42, 21)
        Me.d_von.TabIndex = 48
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(222, 101)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(20, 13)
        Me.Label22.TabIndex = 47
        Me.Label22.Text = "bis"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(108, 102)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(69, 13)
        Me.Label23.TabIndex = 46
        Me.Label23.Text = "Zeitraum von"
        '
        'mi_bis
        '
        Me.mi_bis.FormattingEnabled = True
        Me.mi_bis.Items.AddRange(New Object() {"00", "01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23"})
        Me.mi_bis.Location = New System.Drawing.Point(245, 77)
        Me.mi_bis.Name = "mi_bis"
        Me.mi_bis.Size = New System.Drawing.Size(43, 21)
        Me.mi_bis.TabIndex = 45
        '
        'mi_von
        '
        Me.mi_von.FormattingEnabled = True
        Me.mi_von.Items.AddRange(New Object() {"00", "01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23"})
        Me.mi_von.Location = New System.Drawing.Point(179, 77)
        Me.mi_von.Name = "mi_von"
        Me.mi_von.Size = New System.Drawing.Size(42, 21)
        Me.mi_von.TabIndex = 44
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(222, 80)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(20, 13)
        Me.Label20.TabIndex = 43
        Me.Label20.Text = "bis"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(108, 79)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(69, 13)
        Me.Label21.TabIndex = 42
        Me.Label21.Text = "Zeitraum von"
        '
        'di_bis
        '
        Me.di_bis.FormattingEnabled = True
        Me.di_bis.Items.AddRange(New Object() {"00", "01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23"})
        Me.di_bis.Location = New System.Drawing.Point(245, 55)
        Me.di_bis.Name = "di_bis"
        Me.di_bis.Size = New System.Drawing.Size(43, 21)
        Me.di_bis.TabIndex = 41
        '
        'di_von
        '
        Me.di_von.FormattingEnabled = True
        Me.di_von.Items.AddRange(New Object() {"00", "01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23"})
        Me.di_von.Location = New System.Drawing.Point(179, 55)
        Me.di_von.Name = "di_von"
        Me.di_von.Size = New System.Drawing.Size(42, 21)
        Me.di_von.TabIndex = 40
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(222, 58)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(20, 13)
        Me.Label30.TabIndex = 39
        Me.Label30.Text = "bis"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(108, 56)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(69, 13)
        Me.Label31.TabIndex = 38
        Me.Label31.Text = "Zeitraum von"
        '
        'mo_bis
        '
        Me.mo_bis.FormattingEnabled = True
        Me.mo_bis.Items.AddRange(New Object() {"00", "01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23"})
        Me.mo_bis.Location = New System.Drawing.Point(245, 33)
        Me.mo_bis.Name = "mo_bis"
        Me.mo_bis.Size = New System.Drawing.Size(43, 21)
        Me.mo_bis.TabIndex = 17
        '
        'mo_von
        '
        Me.mo_von.FormattingEnabled = True
        Me.mo_von.Items.AddRange(New Object() {"00", "01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23"})
        Me.mo_von.Location = New System.Drawing.Point(179, 33)
        Me.mo_von.Name = "mo_von"
        Me.mo_von.Size = New System.Drawing.Size(42, 21)
        Me.mo_von.TabIndex = 16
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(222, 36)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(20, 13)
        Me.Label19.TabIndex = 15
        Me.Label19.Text = "bis"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(108, 35)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(69, 13)
        Me.Label18.TabIndex = 14
        Me.Label18.Text = "Zeitraum von"
        '
        'mi
        '
        Me.mi.AutoSize = True
        Me.mi.Location = New System.Drawing.Point(15, 77)
        Me.mi.Name = "mi"
        Me.mi.Size = New System.Drawing.Size(69, 17)
        Me.mi.TabIndex = 13
        Me.mi.Text = "Mittwoch"
        Me.mi.UseVisualStyleBackColor = True
        '
        'd
        '
        Me.d.AutoSize = True
        Me.d.Location = New System.Drawing.Point(15, 100)
        Me.d.Name = "d"
        Me.d.Size = New System.Drawing.Size(81, 17)
        Me.d.TabIndex = 12
        Me.d.Text = "Donnerstag"
        Me.d.UseVisualStyleBackColor = True
        '
        'fr
        '
        Me.fr.AutoSize = True
        Me.fr.Location = New System.Drawing.Point(15, 123)
        Me.fr.Name = "fr"
        Me.fr.Size = New System.Drawing.Size(58, 17)
        Me.fr.TabIndex = 11
        Me.fr.Text = "Freitag"
        Me.fr.UseVisualStyleBackColor = True
        '
        'sa
        '
        Me.sa.AutoSize = True
        Me.sa.Location = New System.Drawing.Point(15, 146)
        Me.sa.Name = "sa"
        Me.sa.Size = New System.Drawing.Size(67, 17)
        Me.sa.TabIndex = 10
        Me.sa.Text = "Samstag"
        Me.sa.UseVisualStyleBackColor = True
        '
        'so
        '
        Me.so.AutoSize = True
        Me.so.Location = New System.Drawing.Point(15, 169)
        Me.so.Name = "so"
        Me.so.Size = New System.Drawing.Size(66, 17)
        Me.so.TabIndex = 9
        Me.so.Text = "Sonntag"
        Me.so.UseVisualStyleBackColor = True
        '
        'di
        '
        Me.di.AutoSize = True
        Me.di.Location = New System.Drawing.Point(15, 54)
        Me.di.Name = "di"
        Me.di.Size = New System.Drawing.Size(68, 17)
        Me.di.TabIndex = 8
        Me.di.Text = "Dienstag"
        Me.di.UseVisualStyleBackColor = True
        '
        'mo
        '
        Me.mo.AutoSize = True
        Me.mo.Location = New System.Drawing.Point(15, 33)
        Me.mo.Name = "mo"
        Me.mo.Size = New System.Drawing.Size(62, 17)
        Me.mo.TabIndex = 7
        Me.mo.Text = "Montag"
        Me.mo.UseVisualStyleBackColor = True
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.Panel3)
        Me.TabPage4.Controls.Add(Me.Label46)
        Me.TabPage4.Controls.Add(Me.Label47)
        Me.TabPage4.Controls.Add(Me.Button_aktuallisieren)
        Me.TabPage4.Controls.Add(Me.Button_loeschen)
        Me.TabPage4.Controls.Add(Me.CheckBox1)
        Me.TabPage4.Controls.Add(Me.ListBox3)
        Me.TabPage4.Controls.Add(Me.TreeView1)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(501, 448)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Bilder-Archiv"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.Location = New System.Drawing.Point(214, 55)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(283, 368)
        Me.Panel3.TabIndex = 11
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(291, 34)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(45, 13)
        Me.Label46.TabIndex = 10
        Me.Label46.Text = "Label46"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(213, 34)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(79, 13)
        Me.Label47.TabIndex = 9
        Me.Label47.Text = "letzte Meldung:"
        '
        'Button_aktuallisieren
        '
        Me.Button_aktuallisieren.Location = New System.Drawing.Point(397, 28)
        Me.Button_aktuallisieren.Name = "Button_aktuallisieren"
        Me.Button_aktuallisieren.Size = New System.Drawing.Size(103, 21)
        Me.Button_aktuallisieren.TabIndex = 8
        Me.Button_aktuallisieren.Text = "Anz. aktualisieren"
        Me.Button_aktuallisieren.UseVisualStyleBackColor = True
        '
        'Button_loeschen
        '
        Me.Button_loeschen.Location = New System.Drawing.Point(385, 3)
        Me.Button_loeschen.Name = "Button_loeschen"
        Me.Button_loeschen.Size = New System.Drawing.Size(115, 20)
        Me.Button_loeschen.TabIndex = 4
        Me.Button_loeschen.Text = "Auswahl löschen"
        Me.Button_loeschen.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(216, 6)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(136, 17)
        Me.CheckBox1.TabIndex = 3
        Me.CheckBox1.Text = "alle Boxen demarkieren"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'ListBox3
        '
        Me.ListBox3.FormattingEnabled = True
        Me.ListBox3.Location = New System.Drawing.Point(212, 55)
        Me.ListBox3.Name = "ListBox3"
        Me.ListBox3.Size = New System.Drawing.Size(288, 108)
        Me.ListBox3.TabIndex = 1
        Me.ListBox3.Visible = False
        '
        'TreeView1
        '
        Me.TreeView1.CheckBoxes = True
        Me.TreeView1.Location = New System.Drawing.Point(-1, 0)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.ShowRootLines = False
        Me.TreeView1.Size = New System.Drawing.Size(212, 423)
        Me.TreeView1.TabIndex = 0
        '
        'TabPage8
        '
        Me.TabPage8.Controls.Add(Me.Button16)
        Me.TabPage8.Controls.Add(Me.Label50)
        Me.TabPage8.Controls.Add(Me.Label49)
        Me.TabPage8.Controls.Add(Me.ListBox4)
        Me.TabPage8.Location = New System.Drawing.Point(4, 22)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Size = New System.Drawing.Size(501, 448)
        Me.TabPage8.TabIndex = 7
        Me.TabPage8.Text = "Protokoll"
        Me.TabPage8.UseVisualStyleBackColor = True
        '
        'Button16
        '
        Me.Button16.Location = New System.Drawing.Point(397, 7)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(101, 21)
        Me.Button16.TabIndex = 3
        Me.Button16.Text = "aktualisieren"
        Me.Button16.UseVisualStyleBackColor = True
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(87, 10)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(0, 13)
        Me.Label50.TabIndex = 2
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(13, 10)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(74, 13)
        Me.Label49.TabIndex = 1
        Me.Label49.Text = "Protokoll vom:"
        '
        'ListBox4
        '
        Me.ListBox4.FormattingEnabled = True
        Me.ListBox4.Location = New System.Drawing.Point(13, 34)
        Me.ListBox4.Name = "ListBox4"
        Me.ListBox4.Size = New System.Drawing.Size(485, 368)
        Me.ListBox4.TabIndex = 0
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.Label57)
        Me.TabPage5.Controls.Add(Me.PictureBox5)
        Me.TabPage5.Controls.Add(Me.Label56)
        Me.TabPage5.Controls.Add(Me.Label55)
        Me.TabPage5.Controls.Add(Me.Label39)
        Me.TabPage5.Controls.Add(Me.Button9)
        Me.TabPage5.Controls.Add(Me.TextBox2)
        Me.TabPage5.Controls.Add(Me.Label1)
        Me.TabPage5.Controls.Add(Me.RichTextBox3)
        Me.TabPage5.Controls.Add(Me.Label2)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(501, 448)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Info/Hilfe"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(268, 216)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(165, 13)
        Me.Label57.TabIndex = 22
        Me.Label57.Text = "an die eMail zahlung@shop.example."
        '
        'PictureBox5
        '
        Me.PictureBox5.ErrorImage = CType(resources.GetObject("PictureBox5.ErrorImage"), System.Drawing.Image)
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(155, 206)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(105, 31)
        Me.PictureBox5.TabIndex = 21
        Me.PictureBox5.TabStop = False
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(22, 216)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(127, 13)
        Me.Label56.TabIndex = 20
        Me.Label56.Text = "überweisen das Geld per "
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(22, 178)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(28, 13)
        Me.Label55.TabIndex = 19
        Me.Label55.Text = "oder"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(20, 301)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(63, 13)
        Me.Label39.TabIndex = 18
        Me.Label39.Text = "Viel Freude."
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(383, 137)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(50, 20)
        Me.Button9.TabIndex = 17
        Me.Button9.Text = "kaufen"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(165, 137)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(212, 20)
        Me.TextBox2.TabIndex = 16
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(22, 140)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(137, 13)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "eMail-Adresse für den Kauf:"
        '
        'RichTextBox3
        '
        Me.RichTextBox3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox3.Location = New System.Drawing.Point(24, 44)
        Me.RichTextBox3.Name = "RichTextBox3"
        Me.RichTextBox3.Size = New System.Drawing.Size(418, 87)
        Me.RichTextBox3.TabIndex = 1
        Me.RichTextBox3.Text = ""
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(21, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(51, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Info/Hilfe"
        '
        'ListBox2
        '
        Me.ListBox2.FormattingEnabled = True
        Me.ListBox2.Location = New System.Drawing.Point(666, 56)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.Size = New System.Drawing.Size(328, 342)
        Me.ListBox2.TabIndex = 102
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Location = New System.Drawing.Point(666, 404)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(612, 433)
        Me.ListBox1.TabIndex = 101
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.SystemColors.Window
        Me.PictureBox1.ErrorImage = CType(resources.GetObject("PictureBox1.ErrorImage"), System.Drawing.Image)
        Me.PictureBox1.ImageLocation = "email.jpg"
        Me.PictureBox1.InitialImage = CType(resources.GetObject("PictureBox1.InitialImage"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(5, 57)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(37, 29)
        Me.PictureBox1.TabIndex = 99
        Me.PictureBox1.TabStop = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "emailnew.png")
        Me.ImageList1.Images.SetKeyName(1, "ftp.jpg")
        Me.ImageList1.Images.SetKeyName(2, "wecker_new.png")
        Me.ImageList1.Images.SetKeyName(3, "webcam.png.ico")
        '
        'timer_start
        '
        Me.timer_start.Interval = 500
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.BackColor = System.Drawing.Color.White
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.IpwebcamanzeigenToolStripMenuItem, Me.ProgrammBeendenToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(182, 48)
        '
        'IpwebcamanzeigenToolStripMenuItem
        '
        Me.IpwebcamanzeigenToolStripMenuItem.Name = "IpwebcamanzeigenToolStripMenuItem"
        Me.IpwebcamanzeigenToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.IpwebcamanzeigenToolStripMenuItem.Text = "ipwebcam-anzeigen"
        '
        'ProgrammBeendenToolStripMenuItem
        '
        Me.ProgrammBeendenToolStripMenuItem.Name = "ProgrammBeendenToolStripMenuItem"
        Me.ProgrammBeendenToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.ProgrammBeendenToolStripMenuItem.Text = "programm beenden"
        '
        'checkZP
        '
        Me.checkZP.Enabled = True
        Me.checkZP.Interval = 1000
        '
        'checkIP
        '
        Me.checkIP.Enabled = True
        Me.checkIP.Interval = 18500000
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "ordner_24x24.ico")
        Me.ImageList2.Images.SetKeyName(1, "favicon.ico")
        Me.ImageList2.Images.SetKeyName(2, "bildordner_32x32.ico")
        Me.ImageList2.Images.SetKeyName(3, "bild_32x32.ico")
        Me.ImageList2.Images.SetKeyName(4, "run_32x32.ico")
        Me.ImageList2.Images.SetKeyName(5, "ordneropen_24x24.ico")
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.Text = "NotifyIcon1"
        Me.NotifyIcon1.Visible = True
        '
        'Timer1
        '
        Me.Timer1.Interval = 500
        '
        'countZeit
        '
        Me.countZeit.Enabled = True
        Me.countZeit.Interval = 60000
        '
        'Timer2
        '
        Me.Timer2.Interval = 2000
        '
        'FileSystemWatcher1
        '
        Me.FileSystemWatcher1.EnableRaisingEvents = True
        Me.FileSystemWatcher1.Filter = "*.jpg"
        Me.FileSystemWatcher1.IncludeSubdirectories = True
        Me.FileSystemWatcher1.SynchronizingObject = Me
        '
        'timer_loginFenster
        '
        Me.timer_loginFenster.Interval = 1000
        '
        'FormEmail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(595, 514)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.PictureBox4)
        Me.Controls.Add(Me.PictureBox10)
        Me.Controls.Add(Me.Button14)
        Me.Controls.Add(Me.ListBox5)
        Me.Controls.Add(Me.Button17)
        Me.Controls.Add(Me.Button15)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.PictureBox9)
        Me.Controls.Add(Me.PictureBox8)
        Me.Controls.Add(Me.Label34)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button8)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.Label32)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.ListBox2)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Name = "FormEmail"
        Me.Text = "Form1"
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage7.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.grobplaner.ResumeLayout(False)
        Me.grobplaner.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage8.ResumeLayout(False)
        Me.TabPage8.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.FileSystemWatcher1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
