Partial Class MDLightPilot
    Inherits System.Windows.Forms.Form

    'HINWEIS: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MDLightPilot))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btniceblau = New System.Windows.Forms.Button()
        Me.btnveilch = New System.Windows.Forms.Button()
        Me.btnweiss = New System.Windows.Forms.Button()
        Me.btnlila = New System.Windows.Forms.Button()
        Me.btncyan = New System.Windows.Forms.Button()
        Me.btngelb = New System.Windows.Forms.Button()
        Me.btnrose = New System.Windows.Forms.Button()
        Me.btngrun = New System.Windows.Forms.Button()
        Me.btnsmartgrun = New System.Windows.Forms.Button()
        Me.btnlimette = New System.Windows.Forms.Button()
        Me.btnwarmweiss = New System.Windows.Forms.Button()
        Me.btnlighblau = New System.Windows.Forms.Button()
        Me.btnorange = New System.Windows.Forms.Button()
        Me.btnblutorage = New System.Windows.Forms.Button()
        Me.btnblau = New System.Windows.Forms.Button()
        Me.btnrot = New System.Windows.Forms.Button()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.DateiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GerätAusschaltenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.TimeMode = New System.Windows.Forms.ToolStripMenuItem()
        Me.SmoothModeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SmoothFarbeÜberspringenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SensorikEinToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FadeModusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FarbauswahlAktivierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LichtMusterStrip = New System.Windows.Forms.ToolStripMenuItem()
        Me.Muster_Wellen = New System.Windows.Forms.ToolStripMenuItem()
        Me.Muster_Tanz = New System.Windows.Forms.ToolStripMenuItem()
        Me.Muster_Tempo = New System.Windows.Forms.ToolStripMenuItem()
        Me.WeckerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WeckerAusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WeckzeitStrip = New System.Windows.Forms.ToolStripTextBox()
        Me.Weckfarbe = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.FadeZeitEinstellenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FadeZeitVerringernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZeitsteuerungTimerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnschaltenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TimerON = New System.Windows.Forms.ToolStripTextBox()
        Me.AusschaltenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TimerOFF = New System.Windows.Forms.ToolStripTextBox()
        Me.TimerColor = New System.Windows.Forms.ToolStripComboBox()
        Me.TimerControlActive = New System.Windows.Forms.ToolStripMenuItem()
        Me.SleepTimerMenüToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SleepTimerSleepTime = New System.Windows.Forms.ToolStripTextBox()
        Me.SleepTimerCombo = New System.Windows.Forms.ToolStripComboBox()
        Me.SleepTimerAktived = New System.Windows.Forms.ToolStripMenuItem()
        Me.SmoothZeitErhöhenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SmoothTimeBox = New System.Windows.Forms.ToolStripTextBox()
        Me.SmoothZeitEinstellenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZeitphasenmodusKonfigurierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.Bonusfarbe1SpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Bonusfarbe2SpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Bonusfarbe3SpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.SearchDevices = New System.Windows.Forms.ToolStripMenuItem()
        Me.GerätLöschenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteDevice = New System.Windows.Forms.ToolStripMenuItem()
        Me.RenameDevice = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.VersionAuslesenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WerkseinstellungToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImNetzwerkAnmeldenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DebugModeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TrennenVerbinden = New System.Windows.Forms.ToolStripMenuItem()
        Me.LinkLabel4 = New System.Windows.Forms.LinkLabel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SliderBrighness = New System.Windows.Forms.TrackBar()
        Me.GetDevices = New System.Windows.Forms.Timer(Me.components)
        Me.Bonus1 = New System.Windows.Forms.Button()
        Me.Bonus2 = New System.Windows.Forms.Button()
        Me.Bonus3 = New System.Windows.Forms.Button()
        Me.ColorMirroring = New System.Windows.Forms.Timer(Me.components)
        Me.ZeigerFarbe = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.toolboxcom = New System.Windows.Forms.ComboBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.CheckBox6 = New System.Windows.Forms.CheckBox()
        Me.CheckBox7 = New System.Windows.Forms.CheckBox()
        Me.CheckBox8 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxALL = New System.Windows.Forms.CheckBox()
        Me.WLAN_DEVICES = New System.Windows.Forms.ComboBox()
        Me.limogelb = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.NumericUpDown2 = New System.Windows.Forms.NumericUpDown()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.NumericUpDown3 = New System.Windows.Forms.NumericUpDown()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.NumericUpDown4 = New System.Windows.Forms.NumericUpDown()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.NumericUpDown5 = New System.Windows.Forms.NumericUpDown()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.NumericUpDown6 = New System.Windows.Forms.NumericUpDown()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.NumericUpDown7 = New System.Windows.Forms.NumericUpDown()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.NumericUpDown8 = New System.Windows.Forms.NumericUpDown()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.NumericUpDown9 = New System.Windows.Forms.NumericUpDown()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.NumericUpDown10 = New System.Windows.Forms.NumericUpDown()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.NumericUpDown11 = New System.Windows.Forms.NumericUpDown()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.NumericUpDown12 = New System.Windows.Forms.NumericUpDown()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.ComboBox4 = New System.Windows.Forms.ComboBox()
        Me.ComboBox5 = New System.Windows.Forms.ComboBox()
        Me.ComboBox6 = New System.Windows.Forms.ComboBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.SendTimePhases = New System.Windows.Forms.Button()
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.SendTrackBarValue = New System.Windows.Forms.Timer(Me.components)
        Me.GetStates = New System.Windows.Forms.Timer(Me.components)
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.CheckConnection = New System.Windows.Forms.Timer(Me.components)
        Me.CheckDeviceVersion_NOW = New System.Windows.Forms.Timer(Me.components)
        Me.RGB_LABEL = New System.Windows.Forms.Label()
        Me.UDP_RECEIVE_HANDLER = New System.Windows.Forms.Timer(Me.components)
        Me.TimerSearchOver = New System.Windows.Forms.Timer(Me.components)
        Me.ReloadDevices = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStrip1.SuspendLayout()
        CType(Me.SliderBrighness, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(282, 138)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 25)
        Me.Label1.TabIndex = 47
        Me.Label1.Text = "Farben"
        '
        'btniceblau
        '
        Me.btniceblau.BackColor = System.Drawing.Color.White
        Me.btniceblau.ForeColor = System.Drawing.Color.DeepSkyBlue
        Me.btniceblau.Location = New System.Drawing.Point(442, 341)
        Me.btniceblau.Name = "btniceblau"
        Me.btniceblau.Size = New System.Drawing.Size(116, 49)
        Me.btniceblau.TabIndex = 41
        Me.btniceblau.Text = "eisblau"
        Me.btniceblau.UseVisualStyleBackColor = False
        '
        'btnveilch
        '
        Me.btnveilch.BackColor = System.Drawing.Color.White
        Me.btnveilch.ForeColor = System.Drawing.Color.Plum
        Me.btnveilch.Location = New System.Drawing.Point(441, 286)
        Me.btnveilch.Name = "btnveilch"
        Me.btnveilch.Size = New System.Drawing.Size(116, 49)
        Me.btnveilch.TabIndex = 40
        Me.btnveilch.Text = "veilchen"
        Me.btnveilch.UseVisualStyleBackColor = False
        '
        'btnweiss
        '
        Me.btnweiss.BackColor = System.Drawing.Color.White
        Me.btnweiss.ForeColor = System.Drawing.Color.Black
        Me.btnweiss.Location = New System.Drawing.Point(442, 231)
        Me.btnweiss.Name = "btnweiss"
        Me.btnweiss.Size = New System.Drawing.Size(116, 49)
        Me.btnweiss.TabIndex = 39
        Me.btnweiss.Text = "weiss"
        Me.btnweiss.UseVisualStyleBackColor = False
        '
        'btnlila
        '
        Me.btnlila.BackColor = System.Drawing.Color.White
        Me.btnlila.ForeColor = System.Drawing.Color.BlueViolet
        Me.btnlila.Location = New System.Drawing.Point(76, 231)
        Me.btnlila.Name = "btnlila"
        Me.btnlila.Size = New System.Drawing.Size(116, 49)
        Me.btnlila.TabIndex = 38
        Me.btnlila.Text = "lila"
        Me.btnlila.UseVisualStyleBackColor = False
        '
        'btncyan
        '
        Me.btncyan.BackColor = System.Drawing.Color.White
        Me.btncyan.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btncyan.Location = New System.Drawing.Point(197, 341)
        Me.btncyan.Name = "btncyan"
        Me.btncyan.Size = New System.Drawing.Size(116, 49)
        Me.btncyan.TabIndex = 37
        Me.btncyan.Text = "cyan"
        Me.btncyan.UseVisualStyleBackColor = False
        '
        'btngelb
        '
        Me.btngelb.BackColor = System.Drawing.Color.White
        Me.btngelb.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btngelb.ForeColor = System.Drawing.Color.Gold
        Me.btngelb.Location = New System.Drawing.Point(197, 286)
        Me.btngelb.Name = "btngelb"
        Me.btngelb.Size = New System.Drawing.Size(116, 49)
        Me.btngelb.TabIndex = 36
        Me.btngelb.Text = "gelb"
        Me.btngelb.UseVisualStyleBackColor = False
        '
        'btnrose
        '
        Me.btnrose.BackColor = System.Drawing.Color.White
        Me.btnrose.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnrose.Location = New System.Drawing.Point(442, 176)
        Me.btnrose.Name = "btnrose"
        Me.btnrose.Size = New System.Drawing.Size(116, 49)
        Me.btnrose.TabIndex = 35
        Me.btnrose.Text = "rosé"
        Me.btnrose.UseVisualStyleBackColor = False
        '
        'btngrun
        '
        Me.btngrun.BackColor = System.Drawing.Color.White
        Me.btngrun.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btngrun.Location = New System.Drawing.Point(198, 176)
        Me.btngrun.Name = "btngrun"
        Me.btngrun.Size = New System.Drawing.Size(116, 49)
        Me.btngrun.TabIndex = 34
        Me.btngrun.Text = "grün"
        Me.btngrun.UseVisualStyleBackColor = False
        '
        'btnsmartgrun
        '
        Me.btnsmartgrun.BackColor = System.Drawing.Color.White
        Me.btnsmartgrun.ForeColor = System.Drawing.Color.YellowGreen
        Me.btnsmartgrun.Location = New System.Drawing.Point(319, 341)
        Me.btnsmartgrun.Name = "btnsmartgrun"
        Me.btnsmartgrun.Size = New System.Drawing.Size(116, 49)
        Me.btnsmartgrun.TabIndex = 33
        Me.btnsmartgrun.Text = "smartgrün"
        Me.btnsmartgrun.UseVisualStyleBackColor = False
        '
        'btnlimette
        '
        Me.btnlimette.BackColor = System.Drawing.Color.White
        Me.btnlimette.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnlimette.ForeColor = System.Drawing.Color.LimeGreen
        Me.btnlimette.Location = New System.Drawing.Point(319, 286)
        Me.btnlimette.Name = "btnlimette"
        Me.btnlimette.Size = New System.Drawing.Size(116, 49)
        Me.btnlimette.TabIndex = 32
        Me.btnlimette.Text = "limette"
        Me.btnlimette.UseVisualStyleBackColor = False
        '
        'btnwarmweiss
        '
        Me.btnwarmweiss.BackColor = System.Drawing.Color.White
        Me.btnwarmweiss.ForeColor = System.Drawing.Color.Black
        Me.btnwarmweiss.Location = New System.Drawing.Point(320, 231)
        Me.btnwarmweiss.Name = "btnwarmweiss"
        Me.btnwarmweiss.Size = New System.Drawing.Size(116, 49)
        Me.btnwarmweiss.TabIndex = 31
        Me.btnwarmweiss.Text = "warmweiss"
        Me.btnwarmweiss.UseVisualStyleBackColor = False
        '
        'btnlighblau
        '
        Me.btnlighblau.BackColor = System.Drawing.Color.White
        Me.btnlighblau.ForeColor = System.Drawing.Color.LightSkyBlue
        Me.btnlighblau.Location = New System.Drawing.Point(198, 231)
        Me.btnlighblau.Name = "btnlighblau"
        Me.btnlighblau.Size = New System.Drawing.Size(116, 49)
        Me.btnlighblau.TabIndex = 30
        Me.btnlighblau.Text = "hellblau"
        Me.btnlighblau.UseVisualStyleBackColor = False
        '
        'btnorange
        '
        Me.btnorange.BackColor = System.Drawing.Color.White
        Me.btnorange.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnorange.Location = New System.Drawing.Point(76, 341)
        Me.btnorange.Name = "btnorange"
        Me.btnorange.Size = New System.Drawing.Size(116, 49)
        Me.btnorange.TabIndex = 29
        Me.btnorange.Text = "orange"
        Me.btnorange.UseVisualStyleBackColor = False
        '
        'btnblutorage
        '
        Me.btnblutorage.BackColor = System.Drawing.Color.White
        Me.btnblutorage.ForeColor = System.Drawing.Color.OrangeRed
        Me.btnblutorage.Location = New System.Drawing.Point(76, 286)
        Me.btnblutorage.Name = "btnblutorage"
        Me.btnblutorage.Size = New System.Drawing.Size(116, 49)
        Me.btnblutorage.TabIndex = 28
        Me.btnblutorage.Text = "blutorange"
        Me.btnblutorage.UseVisualStyleBackColor = False
        '
        'btnblau
        '
        Me.btnblau.BackColor = System.Drawing.Color.White
        Me.btnblau.ForeColor = System.Drawing.Color.Blue
        Me.btnblau.Location = New System.Drawing.Point(320, 176)
        Me.btnblau.Name = "btnblau"
        Me.btnblau.Size = New System.Drawing.Size(116, 49)
        Me.btnblau.TabIndex = 27
        Me.btnblau.Text = "blau"
        Me.btnblau.UseVisualStyleBackColor = False
        '
        'btnrot
        '
        Me.btnrot.BackColor = System.Drawing.Color.White
        Me.btnrot.ForeColor = System.Drawing.Color.Red
        Me.btnrot.Location = New System.Drawing.Point(76, 176)
        Me.btnrot.Name = "btnrot"
        Me.btnrot.Size = New System.Drawing.Size(116, 49)
        Me.btnrot.TabIndex = 26
        Me.btnrot.Text = "rot"
        Me.btnrot.UseVisualStyleBackColor = False
        '
        'LinkLabel1
        '
        Me.LinkLabel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel1.LinkColor = System.Drawing.Color.White
        Me.LinkLabel1.Location = New System.Drawing.Point(562, 574)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(58, 16)
        Me.LinkLabel1.TabIndex = 49
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Website"
        '
        'LinkLabel2
        '
        Me.LinkLabel2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel2.LinkColor = System.Drawing.Color.White
        Me.LinkLabel2.Location = New System.Drawing.Point(12, 574)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(75, 16)
        Me.LinkLabel2.TabIndex = 52
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "ZalriVik"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DateiToolStripMenuItem, Me.TrennenVerbinden})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(632, 24)
        Me.MenuStrip1.TabIndex = 74
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'DateiToolStripMenuItem
        '
        Me.DateiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GerätAusschaltenToolStripMenuItem, Me.ToolStripSeparator4, Me.TimeMode, Me.SmoothModeToolStripMenuItem, Me.SmoothFarbeÜberspringenToolStripMenuItem, Me.SensorikEinToolStripMenuItem, Me.FadeModusToolStripMenuItem, Me.FarbauswahlAktivierenToolStripMenuItem, Me.LichtMusterStrip, Me.WeckerToolStripMenuItem, Me.ToolStripSeparator3, Me.FadeZeitEinstellenToolStripMenuItem, Me.FadeZeitVerringernToolStripMenuItem, Me.ZeitsteuerungTimerToolStripMenuItem, Me.SleepTimerMenüToolStripMenuItem, Me.SmoothZeitErhöhenToolStripMenuItem, Me.ZeitphasenmodusKonfigurierenToolStripMenuItem, Me.ToolStripSeparator1, Me.Bonusfarbe1SpeichernToolStripMenuItem, Me.Bonusfarbe2SpeichernToolStripMenuItem, Me.Bonusfarbe3SpeichernToolStripMenuItem, Me.ToolStripSeparator2, Me.SearchDevices, Me.GerätLöschenToolStripMenuItem, Me.ToolStripSeparator5, Me.VersionAuslesenToolStripMenuItem, Me.WerkseinstellungToolStripMenuItem, Me.ImNetzwerkAnmeldenToolStripMenuItem, Me.DebugModeToolStripMenuItem})
        Me.DateiToolStripMenuItem.Name = "DateiToolStripMenuItem"
        Me.DateiToolStripMenuItem.Size = New System.Drawing.Size(90, 20)
        Me.DateiToolStripMenuItem.Text = "Einstellungen"
        '
        'GerätAusschaltenToolStripMenuItem
        '
        Me.GerätAusschaltenToolStripMenuItem.Name = "GerätAusschaltenToolStripMenuItem"
        Me.GerätAusschaltenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D0), System.Windows.Forms.Keys)
        Me.GerätAusschaltenToolStripMenuItem.Size = New System.Drawing.Size(295, 22)
        Me.GerätAusschaltenToolStripMenuItem.Text = "Stand-By"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(292, 6)
        '
        'TimeMode
        '
        Me.TimeMode.Name = "TimeMode"
        Me.TimeMode.Size = New System.Drawing.Size(295, 22)
        Me.TimeMode.Text = "Uhrzeitmodus"
        Me.TimeMode.Visible = False
        '
        'SmoothModeToolStripMenuItem
        '
        Me.SmoothModeToolStripMenuItem.Name = "SmoothModeToolStripMenuItem"
        Me.SmoothModeToolStripMenuItem.Size = New System.Drawing.Size(295, 22)
        Me.SmoothModeToolStripMenuItem.Text = "Smooth-Mode"
        '
        'SmoothFarbeÜberspringenToolStripMenuItem
        '
        Me.SmoothFarbeÜberspringenToolStripMenuItem.Name = "SmoothFarbeÜberspringenToolStripMenuItem"
        Me.SmoothFarbeÜberspringenToolStripMenuItem.Size = New System.Drawing.Size(295, 22)
        Me.SmoothFarbeÜberspringenToolStripMenuItem.Text = "Smooth-Farbe überspringen"
        '
        'SensorikEinToolStripMenuItem
        '
        Me.SensorikEinToolStripMenuItem.Name = "SensorikEinToolStripMenuItem"
        Me.SensorikEinToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.SensorikEinToolStripMenuItem.Size = New System.Drawing.Size(295, 22)
        Me.SensorikEinToolStripMenuItem.Text = "Sensorik einschalten"
        '
        'FadeModusToolStripMenuItem
        '
        Me.FadeModusToolStripMenuItem.Name = "FadeModusToolStripMenuItem"
        Me.FadeModusToolStripMenuItem.Size = New System.Drawing.Size(295, 22)
        Me.FadeModusToolStripMenuItem.Text = "Fade-Modus aktivieren"
        '
        'FarbauswahlAktivierenToolStripMenuItem
        '
        Me.FarbauswahlAktivierenToolStripMenuItem.Name = "FarbauswahlAktivierenToolStripMenuItem"
        Me.FarbauswahlAktivierenToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Alt) _
                    Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.FarbauswahlAktivierenToolStripMenuItem.Size = New System.Drawing.Size(295, 22)
        Me.FarbauswahlAktivierenToolStripMenuItem.Text = "Farbauswahl aktivieren"
        '
        'LichtMusterStrip
        '
        Me.LichtMusterStrip.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Muster_Wellen, Me.Muster_Tanz, Me.Muster_Tempo})
        Me.LichtMusterStrip.Name = "LichtMusterStrip"
        Me.LichtMusterStrip.Size = New System.Drawing.Size(295, 22)
        Me.LichtMusterStrip.Text = "Lichtmuster"
        '
        'Muster_Wellen
        '
        Me.Muster_Wellen.Name = "Muster_Wellen"
        Me.Muster_Wellen.Size = New System.Drawing.Size(110, 22)
        Me.Muster_Wellen.Text = "Wellen"
        '
        'Muster_Tanz
        '
        Me.Muster_Tanz.Name = "Muster_Tanz"
        Me.Muster_Tanz.Size = New System.Drawing.Size(110, 22)
        Me.Muster_Tanz.Text = "Tanz"
        '
        'Muster_Tempo
        '
        Me.Muster_Tempo.Name = "Muster_Tempo"
        Me.Muster_Tempo.Size = New System.Drawing.Size(110, 22)
        Me.Muster_Tempo.Text = "Tempo"
        '
        'WeckerToolStripMenuItem
        '
        Me.WeckerToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.WeckerAusToolStripMenuItem, Me.WeckzeitStrip, Me.Weckfarbe})
        Me.WeckerToolStripMenuItem.Name = "WeckerToolStripMenuItem"
        Me.WeckerToolStripMenuItem.Size = New System.Drawing.Size(295, 22)
        Me.WeckerToolStripMenuItem.Text = "Wecker"
        '
        'WeckerAusToolStripMenuItem
        '
        Me.WeckerAusToolStripMenuItem.Name = "WeckerAusToolStripMenuItem"
        Me.WeckerAusToolStripMenuItem.Size = New System.Drawing.Size(272, 22)
        Me.WeckerAusToolStripMenuItem.Text = "Wecker aktivieren"
        '
        'WeckzeitStrip
        '
        Me.WeckzeitStrip.Name = "WeckzeitStrip"
        Me.WeckzeitStrip.Size = New System.Drawing.Size(152, 23)
        Me.WeckzeitStrip.Text = "06:30"
        '
        'Weckfarbe
        '
        Me.Weckfarbe.Items.AddRange(New Object() {"aus", "rot", "grün", "blau", "rosé", "lila", "hellblau", "warmweiss", "weiss", "blutorange", "gelb", "limogelb", "limette", "veilchen", "orange", "cyan", "smartgrün", "eisblau", "abendblau", "BONUSFARBE 1", "BONUSFARBE 2", "BONUSFARBE 3"})
        Me.Weckfarbe.Name = "Weckfarbe"
        Me.Weckfarbe.Size = New System.Drawing.Size(212, 23)
        Me.Weckfarbe.Text = "Weckfarbe wählen"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(292, 6)
        '
        'FadeZeitEinstellenToolStripMenuItem
        '
        Me.FadeZeitEinstellenToolStripMenuItem.Name = "FadeZeitEinstellenToolStripMenuItem"
        Me.FadeZeitEinstellenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.FadeZeitEinstellenToolStripMenuItem.Size = New System.Drawing.Size(295, 22)
        Me.FadeZeitEinstellenToolStripMenuItem.Text = "Fade-Zeit erhöhen"
        '
        'FadeZeitVerringernToolStripMenuItem
        '
        Me.FadeZeitVerringernToolStripMenuItem.Name = "FadeZeitVerringernToolStripMenuItem"
        Me.FadeZeitVerringernToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.FadeZeitVerringernToolStripMenuItem.Size = New System.Drawing.Size(295, 22)
        Me.FadeZeitVerringernToolStripMenuItem.Text = "Fade-Zeit verringern"
        '
        'ZeitsteuerungTimerToolStripMenuItem
        '
        Me.ZeitsteuerungTimerToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AnschaltenToolStripMenuItem, Me.AusschaltenToolStripMenuItem, Me.TimerColor, Me.TimerControlActive})
        Me.ZeitsteuerungTimerToolStripMenuItem.Name = "ZeitsteuerungTimerToolStripMenuItem"
        Me.ZeitsteuerungTimerToolStripMenuItem.Size = New System.Drawing.Size(295, 22)
        Me.ZeitsteuerungTimerToolStripMenuItem.Text = "Zeitsteuerung/Timer"
        '
        'AnschaltenToolStripMenuItem
        '
        Me.AnschaltenToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TimerON})
        Me.AnschaltenToolStripMenuItem.Name = "AnschaltenToolStripMenuItem"
        Me.AnschaltenToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.AnschaltenToolStripMenuItem.Text = "anschalten"
        '
        'TimerON
        '
        Me.TimerON.Name = "TimerON"
        Me.TimerON.Size = New System.Drawing.Size(100, 23)
        Me.TimerON.Text = "18:00"
        '
        'AusschaltenToolStripMenuItem
        '
        Me.AusschaltenToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TimerOFF})
        Me.AusschaltenToolStripMenuItem.Name = "AusschaltenToolStripMenuItem"
        Me.AusschaltenToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.AusschaltenToolStripMenuItem.Text = "ausschalten"
        '
        'TimerOFF
        '
        Me.TimerOFF.Name = "TimerOFF"
        Me.TimerOFF.Size = New System.Drawing.Size(100, 23)
        Me.TimerOFF.Text = "20:00"
        '
        'TimerColor
        '
        Me.TimerColor.Items.AddRange(New Object() {"aus", "SMOOTH", "rot", "grün", "blau", "rosé", "lila", "hellblau", "warmweiss", "weiss", "blutorange", "gelb", "limogelb", "limette", "veilchen", "orange", "cyan", "smartgrün", "eisblau", "abendblau", "BONUSFARBE 1", "BONUSFARBE 2", "BONUSFARBE 3"})
        Me.TimerColor.Name = "TimerColor"
        Me.TimerColor.Size = New System.Drawing.Size(121, 23)
        Me.TimerColor.Text = "Farbe auswählen"
        '
        'TimerControlActive
        '
        Me.TimerControlActive.Name = "TimerControlActive"
        Me.TimerControlActive.Size = New System.Drawing.Size(181, 22)
        Me.TimerControlActive.Text = "Timer aktivieren"
        '
        'SleepTimerMenüToolStripMenuItem
        '
        Me.SleepTimerMenüToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SleepTimerSleepTime, Me.SleepTimerCombo, Me.SleepTimerAktived})
        Me.SleepTimerMenüToolStripMenuItem.Name = "SleepTimerMenüToolStripMenuItem"
        Me.SleepTimerMenüToolStripMenuItem.Size = New System.Drawing.Size(295, 22)
        Me.SleepTimerMenüToolStripMenuItem.Text = "Sleep-Timer einstellen"
        '
        'SleepTimerSleepTime
        '
        Me.SleepTimerSleepTime.Name = "SleepTimerSleepTime"
        Me.SleepTimerSleepTime.Size = New System.Drawing.Size(180, 23)
        Me.SleepTimerSleepTime.Text = "Sleepzeit in Minuten"
        '
        'SleepTimerCombo
        '
        Me.SleepTimerCombo.Items.AddRange(New Object() {"Einfachmodus", "Permanentmodus"})
        Me.SleepTimerCombo.Name = "SleepTimerCombo"
        Me.SleepTimerCombo.Size = New System.Drawing.Size(121, 23)
        '
        'SleepTimerAktived
        '
        Me.SleepTimerAktived.Name = "SleepTimerAktived"
        Me.SleepTimerAktived.Size = New System.Drawing.Size(240, 22)
        Me.SleepTimerAktived.Text = "Sleep-Timer aktivieren"
        '
        'SmoothZeitErhöhenToolStripMenuItem
        '
        Me.SmoothZeitErhöhenToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SmoothTimeBox, Me.SmoothZeitEinstellenToolStripMenuItem})
        Me.SmoothZeitErhöhenToolStripMenuItem.Name = "SmoothZeitErhöhenToolStripMenuItem"
        Me.SmoothZeitErhöhenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.H), System.Windows.Forms.Keys)
        Me.SmoothZeitErhöhenToolStripMenuItem.ShowShortcutKeys = False
        Me.SmoothZeitErhöhenToolStripMenuItem.Size = New System.Drawing.Size(295, 22)
        Me.SmoothZeitErhöhenToolStripMenuItem.Text = "Smooth-Zeit einstellen"
        '
        'SmoothTimeBox
        '
        Me.SmoothTimeBox.Name = "SmoothTimeBox"
        Me.SmoothTimeBox.Size = New System.Drawing.Size(150, 23)
        Me.SmoothTimeBox.Text = "Zeit in Minuten"
        '
        'SmoothZeitEinstellenToolStripMenuItem
        '
        Me.SmoothZeitEinstellenToolStripMenuItem.Name = "SmoothZeitEinstellenToolStripMenuItem"
        Me.SmoothZeitEinstellenToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
        Me.SmoothZeitEinstellenToolStripMenuItem.Text = "Smooth-Zeit ändern"
        '
        'ZeitphasenmodusKonfigurierenToolStripMenuItem
        '
        Me.ZeitphasenmodusKonfigurierenToolStripMenuItem.Name = "ZeitphasenmodusKonfigurierenToolStripMenuItem"
        Me.ZeitphasenmodusKonfigurierenToolStripMenuItem.Size = New System.Drawing.Size(295, 22)
        Me.ZeitphasenmodusKonfigurierenToolStripMenuItem.Text = "Zeitphasen konfigurieren"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(292, 6)
        '
        'Bonusfarbe1SpeichernToolStripMenuItem
        '
        Me.Bonusfarbe1SpeichernToolStripMenuItem.Name = "Bonusfarbe1SpeichernToolStripMenuItem"
        Me.Bonusfarbe1SpeichernToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D1), System.Windows.Forms.Keys)
        Me.Bonusfarbe1SpeichernToolStripMenuItem.Size = New System.Drawing.Size(295, 22)
        Me.Bonusfarbe1SpeichernToolStripMenuItem.Text = "Bonusfarbe 1 speichern"
        '
        'Bonusfarbe2SpeichernToolStripMenuItem
        '
        Me.Bonusfarbe2SpeichernToolStripMenuItem.Name = "Bonusfarbe2SpeichernToolStripMenuItem"
        Me.Bonusfarbe2SpeichernToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D2), System.Windows.Forms.Keys)
        Me.Bonusfarbe2SpeichernToolStripMenuItem.Size = New System.Drawing.Size(295, 22)
        Me.Bonusfarbe2SpeichernToolStripMenuItem.Text = "Bonusfarbe 2 speichern"
        '
        'Bonusfarbe3SpeichernToolStripMenuItem
        '
        Me.Bonusfarbe3SpeichernToolStripMenuItem.Name = "Bonusfarbe3SpeichernToolStripMenuItem"
        Me.Bonusfarbe3SpeichernToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D3), System.Windows.Forms.Keys)
        Me.Bonusfarbe3SpeichernToolStripMenuItem.Size = New System.Drawing.Size(295, 22)
        Me.Bonusfarbe3SpeichernToolStripMenuItem.Text = "Bonusfarbe 3 speichern"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(292, 6)
        '
        'SearchDevices
        '
        Me.SearchDevices.Name = "SearchDevices"
        Me.SearchDevices.Size = New System.Drawing.Size(295, 22)
        Me.SearchDevices.Text = "Gerätesuche starten"
        '
        'GerätLöschenToolStripMenuItem
        '
        Me.GerätLöschenToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DeleteDevice, Me.RenameDevice})
        Me.GerätLöschenToolStripMenuItem.Name = "GerätLöschenToolStripMenuItem"
        Me.GerätLöschenToolStripMenuItem.Size = New System.Drawing.Size(295, 22)
        Me.GerätLöschenToolStripMenuItem.Text = "Gerätekonfiguration"
        '
        'DeleteDevice
        '
        Me.DeleteDevice.Name = "DeleteDevice"
        Me.DeleteDevice.Size = New System.Drawing.Size(176, 22)
        Me.DeleteDevice.Text = "Gerät löschen"
        '
        'RenameDevice
        '
        Me.RenameDevice.Name = "RenameDevice"
        Me.RenameDevice.Size = New System.Drawing.Size(176, 22)
        Me.RenameDevice.Text = "Gerät umbenennen"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(292, 6)
        '
        'VersionAuslesenToolStripMenuItem
        '
        Me.VersionAuslesenToolStripMenuItem.Name = "VersionAuslesenToolStripMenuItem"
        Me.VersionAuslesenToolStripMenuItem.Size = New System.Drawing.Size(295, 22)
        Me.VersionAuslesenToolStripMenuItem.Text = "Version auslesen"
        '
        'WerkseinstellungToolStripMenuItem
        '
        Me.WerkseinstellungToolStripMenuItem.Name = "WerkseinstellungToolStripMenuItem"
        Me.WerkseinstellungToolStripMenuItem.Size = New System.Drawing.Size(295, 22)
        Me.WerkseinstellungToolStripMenuItem.Text = "Werkseinstellung"
        '
        'ImNetzwerkAnmeldenToolStripMenuItem
        '
        Me.ImNetzwerkAnmeldenToolStripMenuItem.Name = "ImNetzwerkAnmeldenToolStripMenuItem"
        Me.ImNetzwerkAnmeldenToolStripMenuItem.Size = New System.Drawing.Size(295, 22)
        Me.ImNetzwerkAnmeldenToolStripMenuItem.Text = "Netzwerkregistrierung"
        '
        'DebugModeToolStripMenuItem
        '
        Me.DebugModeToolStripMenuItem.Name = "DebugModeToolStripMenuItem"
        Me.DebugModeToolStripMenuItem.ShortcutKeys = CType((((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.Alt) _
                    Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.DebugModeToolStripMenuItem.Size = New System.Drawing.Size(295, 22)
        Me.DebugModeToolStripMenuItem.Text = "Debug_Mode"
        Me.DebugModeToolStripMenuItem.Visible = False
        '
        'TrennenVerbinden
        '
        Me.TrennenVerbinden.Checked = True
        Me.TrennenVerbinden.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TrennenVerbinden.Name = "TrennenVerbinden"
        Me.TrennenVerbinden.Size = New System.Drawing.Size(96, 20)
        Me.TrennenVerbinden.Text = "Verbinden USB"
        '
        'LinkLabel4
        '
        Me.LinkLabel4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LinkLabel4.AutoSize = True
        Me.LinkLabel4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.LinkLabel4.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel4.Location = New System.Drawing.Point(616, 5)
        Me.LinkLabel4.Name = "LinkLabel4"
        Me.LinkLabel4.Size = New System.Drawing.Size(13, 13)
        Me.LinkLabel4.TabIndex = 80
        Me.LinkLabel4.TabStop = True
        Me.LinkLabel4.Text = "?"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(272, 489)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 25)
        Me.Label2.TabIndex = 89
        Me.Label2.Text = "Helligkeit"
        '
        'SliderBrighness
        '
        Me.SliderBrighness.LargeChange = 20
        Me.SliderBrighness.Location = New System.Drawing.Point(197, 535)
        Me.SliderBrighness.Maximum = 51
        Me.SliderBrighness.Minimum = 2
        Me.SliderBrighness.Name = "SliderBrighness"
        Me.SliderBrighness.Size = New System.Drawing.Size(239, 45)
        Me.SliderBrighness.TabIndex = 90
        Me.SliderBrighness.TickFrequency = 10
        Me.SliderBrighness.Value = 5
        '
        'GetDevices
        '
        Me.GetDevices.Enabled = True
        Me.GetDevices.Interval = 1550
        '
        'Bonus1
        '
        Me.Bonus1.BackColor = System.Drawing.Color.White
        Me.Bonus1.ForeColor = System.Drawing.Color.Black
        Me.Bonus1.Location = New System.Drawing.Point(197, 396)
        Me.Bonus1.Name = "Bonus1"
        Me.Bonus1.Size = New System.Drawing.Size(116, 49)
        Me.Bonus1.TabIndex = 91
        Me.Bonus1.Text = "BONUSFARBE 1"
        Me.Bonus1.UseVisualStyleBackColor = False
        '
        'Bonus2
        '
        Me.Bonus2.BackColor = System.Drawing.Color.White
        Me.Bonus2.ForeColor = System.Drawing.Color.Black
        Me.Bonus2.Location = New System.Drawing.Point(319, 396)
        Me.Bonus2.Name = "Bonus2"
        Me.Bonus2.Size = New System.Drawing.Size(116, 49)
        Me.Bonus2.TabIndex = 92
        Me.Bonus2.Text = "BONUSFARBE 2"
        Me.Bonus2.UseVisualStyleBackColor = False
        '
        'Bonus3
        '
        Me.Bonus3.BackColor = System.Drawing.Color.White
        Me.Bonus3.ForeColor = System.Drawing.Color.Black
        Me.Bonus3.Location = New System.Drawing.Point(441, 396)
        Me.Bonus3.Name = "Bonus3"
        Me.Bonus3.Size = New System.Drawing.Size(116, 49)
        Me.Bonus3.TabIndex = 93
        Me.Bonus3.Text = "BONUSFARBE 3"
        Me.Bonus3.UseVisualStyleBackColor = False
        '
        'ColorMirroring
        '
        Me.ColorMirroring.Interval = 15
        '
        'ZeigerFarbe
        '
        Me.ZeigerFarbe.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ZeigerFarbe.AutoSize = True
        Me.ZeigerFarbe.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ZeigerFarbe.Location = New System.Drawing.Point(578, 5)
        Me.ZeigerFarbe.Name = "ZeigerFarbe"
        Me.ZeigerFarbe.Size = New System.Drawing.Size(19, 13)
        Me.ZeigerFarbe.TabIndex = 94
        Me.ZeigerFarbe.Text = "    "
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label3.Location = New System.Drawing.Point(511, 5)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(61, 13)
        Me.Label3.TabIndex = 95
        Me.Label3.Text = "Zeigerfarbe"
        '
        'toolboxcom
        '
        Me.toolboxcom.FormattingEnabled = True
        Me.toolboxcom.Location = New System.Drawing.Point(198, 2)
        Me.toolboxcom.Name = "toolboxcom"
        Me.toolboxcom.Size = New System.Drawing.Size(130, 21)
        Me.toolboxcom.TabIndex = 98
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Checked = True
        Me.CheckBox1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1.Location = New System.Drawing.Point(15, 35)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(62, 17)
        Me.CheckBox1.TabIndex = 100
        Me.CheckBox1.Text = "Kanal 1"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Checked = True
        Me.CheckBox2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox2.Location = New System.Drawing.Point(15, 58)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(62, 17)
        Me.CheckBox2.TabIndex = 101
        Me.CheckBox2.Text = "Kanal 2"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Checked = True
        Me.CheckBox3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox3.Location = New System.Drawing.Point(15, 81)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(62, 17)
        Me.CheckBox3.TabIndex = 102
        Me.CheckBox3.Text = "Kanal 3"
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.Checked = True
        Me.CheckBox4.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox4.Location = New System.Drawing.Point(15, 104)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(62, 17)
        Me.CheckBox4.TabIndex = 103
        Me.CheckBox4.Text = "Kanal 4"
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'CheckBox5
        '
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.Checked = True
        Me.CheckBox5.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox5.Location = New System.Drawing.Point(102, 35)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(62, 17)
        Me.CheckBox5.TabIndex = 104
        Me.CheckBox5.Text = "Kanal 5"
        Me.CheckBox5.UseVisualStyleBackColor = True
        '
        'CheckBox6
        '
        Me.CheckBox6.AutoSize = True
        Me.CheckBox6.Checked = True
        Me.CheckBox6.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox6.Location = New System.Drawing.Point(102, 59)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(62, 17)
        Me.CheckBox6.TabIndex = 105
        Me.CheckBox6.Text = "Kanal 6"
        Me.CheckBox6.UseVisualStyleBackColor = True
        '
        'CheckBox7
        '
        Me.CheckBox7.AutoSize = True
        Me.CheckBox7.Checked = True
        Me.CheckBox7.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox7.Location = New System.Drawing.Point(102, 82)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(62, 17)
        Me.CheckBox7.TabIndex = 106
        Me.CheckBox7.Text = "Kanal 7"
        Me.CheckBox7.UseVisualStyleBackColor = True
        '
        'CheckBox8
        '
        Me.CheckBox8.AutoSize = True
        Me.CheckBox8.Checked = True
        Me.CheckBox8.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox8.Location = New System.Drawing.Point(102, 104)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Size = New System.Drawing.Size(62, 17)
        Me.CheckBox8.TabIndex = 107
        Me.CheckBox8.Text = "Kanal 8"
        Me.CheckBox8.UseVisualStyleBackColor = True
        '
        'CheckBoxALL
        '
        Me.CheckBoxALL.AutoSize = True
        Me.CheckBoxALL.Checked = True
        Me.CheckBoxALL.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxALL.Location = New System.Drawing.Point(183, 35)
        Me.CheckBoxALL.Name = "CheckBoxALL"
        Me.CheckBoxALL.Size = New System.Drawing.Size(85, 17)
        Me.CheckBoxALL.TabIndex = 108
        Me.CheckBoxALL.Text = "Alle Kanaäle"
        Me.CheckBoxALL.UseVisualStyleBackColor = True
        '
        'WLAN_DEVICES
        '
        Me.WLAN_DEVICES.FormattingEnabled = True
        Me.WLAN_DEVICES.Items.AddRange(New Object() {"aerolightPro (unbenannt)", "aerolight (unbenannt)", "aerolightCompact (unbenannt)", "smartlight (unbenannt)", "LaserLight (unbenannt)"})
        Me.WLAN_DEVICES.Location = New System.Drawing.Point(334, 2)
        Me.WLAN_DEVICES.Name = "WLAN_DEVICES"
        Me.WLAN_DEVICES.Size = New System.Drawing.Size(170, 21)
        Me.WLAN_DEVICES.TabIndex = 109
        '
        'limogelb
        '
        Me.limogelb.BackColor = System.Drawing.Color.White
        Me.limogelb.ForeColor = System.Drawing.Color.DarkKhaki
        Me.limogelb.Location = New System.Drawing.Point(75, 396)
        Me.limogelb.Name = "limogelb"
        Me.limogelb.Size = New System.Drawing.Size(116, 49)
        Me.limogelb.TabIndex = 110
        Me.limogelb.Text = "limogelb"
        Me.limogelb.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(727, 212)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(25, 18)
        Me.Label4.TabIndex = 111
        Me.Label4.Text = "Ab"
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Location = New System.Drawing.Point(757, 212)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {23, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(45, 20)
        Me.NumericUpDown1.TabIndex = 112
        Me.NumericUpDown1.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(808, 212)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(55, 18)
        Me.Label5.TabIndex = 113
        Me.Label5.Text = "Uhr bis"
        '
        'NumericUpDown2
        '
        Me.NumericUpDown2.Location = New System.Drawing.Point(866, 211)
        Me.NumericUpDown2.Maximum = New Decimal(New Integer() {23, 0, 0, 0})
        Me.NumericUpDown2.Name = "NumericUpDown2"
        Me.NumericUpDown2.Size = New System.Drawing.Size(45, 20)
        Me.NumericUpDown2.TabIndex = 114
        Me.NumericUpDown2.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(917, 212)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(102, 18)
        Me.Label6.TabIndex = 115
        Me.Label6.Text = "Uhr mit Farbe:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(917, 240)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(102, 18)
        Me.Label7.TabIndex = 120
        Me.Label7.Text = "Uhr mit Farbe:"
        '
        'NumericUpDown3
        '
        Me.NumericUpDown3.Location = New System.Drawing.Point(866, 239)
        Me.NumericUpDown3.Maximum = New Decimal(New Integer() {23, 0, 0, 0})
        Me.NumericUpDown3.Name = "NumericUpDown3"
        Me.NumericUpDown3.Size = New System.Drawing.Size(45, 20)
        Me.NumericUpDown3.TabIndex = 119
        Me.NumericUpDown3.Value = New Decimal(New Integer() {9, 0, 0, 0})
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(808, 239)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(55, 18)
        Me.Label8.TabIndex = 118
        Me.Label8.Text = "Uhr bis"
        '
        'NumericUpDown4
        '
        Me.NumericUpDown4.Location = New System.Drawing.Point(757, 238)
        Me.NumericUpDown4.Maximum = New Decimal(New Integer() {23, 0, 0, 0})
        Me.NumericUpDown4.Name = "NumericUpDown4"
        Me.NumericUpDown4.Size = New System.Drawing.Size(45, 20)
        Me.NumericUpDown4.TabIndex = 117
        Me.NumericUpDown4.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.Location = New System.Drawing.Point(727, 239)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(25, 18)
        Me.Label9.TabIndex = 116
        Me.Label9.Text = "Ab"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.White
        Me.Label10.Location = New System.Drawing.Point(917, 267)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(102, 18)
        Me.Label10.TabIndex = 125
        Me.Label10.Text = "Uhr mit Farbe:"
        '
        'NumericUpDown5
        '
        Me.NumericUpDown5.Location = New System.Drawing.Point(866, 266)
        Me.NumericUpDown5.Maximum = New Decimal(New Integer() {23, 0, 0, 0})
        Me.NumericUpDown5.Name = "NumericUpDown5"
        Me.NumericUpDown5.Size = New System.Drawing.Size(45, 20)
        Me.NumericUpDown5.TabIndex = 124
        Me.NumericUpDown5.Value = New Decimal(New Integer() {11, 0, 0, 0})
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.White
        Me.Label11.Location = New System.Drawing.Point(808, 267)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(55, 18)
        Me.Label11.TabIndex = 123
        Me.Label11.Text = "Uhr bis"
        '
        'NumericUpDown6
        '
        Me.NumericUpDown6.Location = New System.Drawing.Point(757, 267)
        Me.NumericUpDown6.Maximum = New Decimal(New Integer() {23, 0, 0, 0})
        Me.NumericUpDown6.Name = "NumericUpDown6"
        Me.NumericUpDown6.Size = New System.Drawing.Size(45, 20)
        Me.NumericUpDown6.TabIndex = 122
        Me.NumericUpDown6.Value = New Decimal(New Integer() {9, 0, 0, 0})
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.White
        Me.Label12.Location = New System.Drawing.Point(727, 267)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(25, 18)
        Me.Label12.TabIndex = 121
        Me.Label12.Text = "Ab"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.White
        Me.Label13.Location = New System.Drawing.Point(917, 294)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(102, 18)
        Me.Label13.TabIndex = 130
        Me.Label13.Text = "Uhr mit Farbe:"
        '
        'NumericUpDown7
        '
        Me.NumericUpDown7.Location = New System.Drawing.Point(866, 293)
        Me.NumericUpDown7.Maximum = New Decimal(New Integer() {23, 0, 0, 0})
        Me.NumericUpDown7.Name = "NumericUpDown7"
        Me.NumericUpDown7.Size = New System.Drawing.Size(45, 20)
        Me.NumericUpDown7.TabIndex = 129
        Me.NumericUpDown7.Value = New Decimal(New Integer() {17, 0, 0, 0})
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.White
        Me.Label14.Location = New System.Drawing.Point(808, 294)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(55, 18)
        Me.Label14.TabIndex = 128
        Me.Label14.Text = "Uhr bis"
        '
        'NumericUpDown8
        '
        Me.NumericUpDown8.Location = New System.Drawing.Point(757, 293)
        Me.NumericUpDown8.Maximum = New Decimal(New Integer() {23, 0, 0, 0})
        Me.NumericUpDown8.Name = "NumericUpDown8"
        Me.NumericUpDown8.Size = New System.Drawing.Size(45, 20)
        Me.NumericUpDown8.TabIndex = 127
        Me.NumericUpDown8.Value = New Decimal(New Integer() {11, 0, 0, 0})
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.White
        Me.Label15.Location = New System.Drawing.Point(726, 294)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(25, 18)
        Me.Label15.TabIndex = 126
        Me.Label15.Text = "Ab"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.White
        Me.Label16.Location = New System.Drawing.Point(917, 321)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(102, 18)
        Me.Label16.TabIndex = 135
        Me.Label16.Text = "Uhr mit Farbe:"
        '
        'NumericUpDown9
        '
        Me.NumericUpDown9.Location = New System.Drawing.Point(866, 320)
        Me.NumericUpDown9.Maximum = New Decimal(New Integer() {23, 0, 0, 0})
        Me.NumericUpDown9.Name = "NumericUpDown9"
        Me.NumericUpDown9.Size = New System.Drawing.Size(45, 20)
        Me.NumericUpDown9.TabIndex = 134
        Me.NumericUpDown9.Value = New Decimal(New Integer() {21, 0, 0, 0})
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.White
        Me.Label17.Location = New System.Drawing.Point(808, 321)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(55, 18)
        Me.Label17.TabIndex = 133
        Me.Label17.Text = "Uhr bis"
        '
        'NumericUpDown10
        '
        Me.NumericUpDown10.Location = New System.Drawing.Point(757, 321)
        Me.NumericUpDown10.Maximum = New Decimal(New Integer() {23, 0, 0, 0})
        Me.NumericUpDown10.Name = "NumericUpDown10"
        Me.NumericUpDown10.Size = New System.Drawing.Size(45, 20)
        Me.NumericUpDown10.TabIndex = 132
        Me.NumericUpDown10.Value = New Decimal(New Integer() {17, 0, 0, 0})
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.White
        Me.Label18.Location = New System.Drawing.Point(726, 322)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(25, 18)
        Me.Label18.TabIndex = 131
        Me.Label18.Text = "Ab"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.White
        Me.Label19.Location = New System.Drawing.Point(917, 348)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(102, 18)
        Me.Label19.TabIndex = 140
        Me.Label19.Text = "Uhr mit Farbe:"
        '
        'NumericUpDown11
        '
        Me.NumericUpDown11.Location = New System.Drawing.Point(866, 347)
        Me.NumericUpDown11.Maximum = New Decimal(New Integer() {23, 0, 0, 0})
        Me.NumericUpDown11.Name = "NumericUpDown11"
        Me.NumericUpDown11.Size = New System.Drawing.Size(45, 20)
        Me.NumericUpDown11.TabIndex = 139
        Me.NumericUpDown11.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.White
        Me.Label20.Location = New System.Drawing.Point(808, 347)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(55, 18)
        Me.Label20.TabIndex = 138
        Me.Label20.Text = "Uhr bis"
        '
        'NumericUpDown12
        '
        Me.NumericUpDown12.Location = New System.Drawing.Point(757, 346)
        Me.NumericUpDown12.Maximum = New Decimal(New Integer() {23, 0, 0, 0})
        Me.NumericUpDown12.Name = "NumericUpDown12"
        Me.NumericUpDown12.Size = New System.Drawing.Size(45, 20)
        Me.NumericUpDown12.TabIndex = 137
        Me.NumericUpDown12.Value = New Decimal(New Integer() {21, 0, 0, 0})
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.White
        Me.Label21.Location = New System.Drawing.Point(726, 346)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(25, 18)
        Me.Label21.TabIndex = 136
        Me.Label21.Text = "Ab"
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"aus", "rot", "grün", "blau", "rosé", "lila", "hellblau", "warmweiss", "weiss", "blutorange", "gelb", "limogelb", "limette", "veilchen", "orange", "cyan", "smartgrün", "eisblau", "abendblau", "BONUSFARBE 1", "BONUSFARBE 2", "BONUSFARBE 3"})
        Me.ComboBox1.Location = New System.Drawing.Point(1025, 211)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(98, 21)
        Me.ComboBox1.TabIndex = 141
        Me.ComboBox1.Text = "abendblau"
        '
        'ComboBox2
        '
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Items.AddRange(New Object() {"aus", "rot", "grün", "blau", "rosé", "lila", "hellblau", "warmweiss", "weiss", "blutorange", "gelb", "limogelb", "limette", "veilchen", "orange", "cyan", "smartgrün", "eisblau", "abendblau", "BONUSFARBE 1", "BONUSFARBE 2", "BONUSFARBE 3"})
        Me.ComboBox2.Location = New System.Drawing.Point(1025, 238)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(98, 21)
        Me.ComboBox2.TabIndex = 142
        Me.ComboBox2.Text = "limette"
        '
        'ComboBox3
        '
        Me.ComboBox3.FormattingEnabled = True
        Me.ComboBox3.Items.AddRange(New Object() {"aus", "rot", "grün", "blau", "rosé", "lila", "hellblau", "warmweiss", "weiss", "blutorange", "gelb", "limogelb", "limette", "veilchen", "orange", "cyan", "smartgrün", "eisblau", "abendblau", "BONUSFARBE 1", "BONUSFARBE 2", "BONUSFARBE 3"})
        Me.ComboBox3.Location = New System.Drawing.Point(1025, 265)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(98, 21)
        Me.ComboBox3.TabIndex = 143
        Me.ComboBox3.Text = "gelb"
        '
        'ComboBox4
        '
        Me.ComboBox4.FormattingEnabled = True
        Me.ComboBox4.Items.AddRange(New Object() {"aus", "rot", "grün", "blau", "rosé", "lila", "hellblau", "warmweiss", "weiss", "blutorange", "gelb", "limogelb", "limette", "veilchen", "orange", "cyan", "smartgrün", "eisblau", "abendblau", "BONUSFARBE 1", "BONUSFARBE 2", "BONUSFARBE 3"})
        Me.ComboBox4.Location = New System.Drawing.Point(1025, 292)
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.Size = New System.Drawing.Size(98, 21)
        Me.ComboBox4.TabIndex = 144
        Me.ComboBox4.Text = "warmweiss"
        '
        'ComboBox5
        '
        Me.ComboBox5.FormattingEnabled = True
        Me.ComboBox5.Items.AddRange(New Object() {"aus", "rot", "grün", "blau", "rosé", "lila", "hellblau", "warmweiss", "weiss", "blutorange", "gelb", "limogelb", "limette", "veilchen", "orange", "cyan", "smartgrün", "eisblau", "abendblau", "BONUSFARBE 1", "BONUSFARBE 2", "BONUSFARBE 3"})
        Me.ComboBox5.Location = New System.Drawing.Point(1025, 319)
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox5.Size = New System.Drawing.Size(98, 21)
        Me.ComboBox5.TabIndex = 145
        Me.ComboBox5.Text = "orange"
        '
        'ComboBox6
        '
        Me.ComboBox6.FormattingEnabled = True
        Me.ComboBox6.Items.AddRange(New Object() {"aus", "rot", "grün", "blau", "rosé", "lila", "hellblau", "warmweiss", "weiss", "blutorange", "gelb", "limogelb", "limette", "veilchen", "orange", "cyan", "smartgrün", "eisblau", "abendblau", "BONUSFARBE 1", "BONUSFARBE 2", "BONUSFARBE 3"})
        Me.ComboBox6.Location = New System.Drawing.Point(1025, 346)
        Me.ComboBox6.Name = "ComboBox6"
        Me.ComboBox6.Size = New System.Drawing.Size(98, 21)
        Me.ComboBox6.TabIndex = 146
        Me.ComboBox6.Text = "blutorange"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.White
        Me.Label22.Location = New System.Drawing.Point(755, 166)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(339, 20)
        Me.Label22.TabIndex = 147
        Me.Label22.Text = "Konfigurieren Sie die Zeitphasen und Farben"
        '
        'SendTimePhases
        '
        Me.SendTimePhases.BackColor = System.Drawing.Color.White
        Me.SendTimePhases.ForeColor = System.Drawing.Color.Black
        Me.SendTimePhases.Location = New System.Drawing.Point(836, 396)
        Me.SendTimePhases.Name = "SendTimePhases"
        Me.SendTimePhases.Size = New System.Drawing.Size(183, 30)
        Me.SendTimePhases.TabIndex = 148
        Me.SendTimePhases.Text = "Zeiten und Farben übernehmen"
        Me.SendTimePhases.UseVisualStyleBackColor = False
        '
        'SendTrackBarValue
        '
        Me.SendTrackBarValue.Interval = 135
        '
        'GetStates
        '
        Me.GetStates.Interval = 4000
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = My.Resources.Resources.MDaerolightFarbkreis
        Me.PictureBox1.Location = New System.Drawing.Point(655, 51)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(531, 518)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 96
        Me.PictureBox1.TabStop = False
        '
        'CheckConnection
        '
        Me.CheckConnection.Enabled = True
        Me.CheckConnection.Interval = 250
        '
        'CheckDeviceVersion_NOW
        '
        Me.CheckDeviceVersion_NOW.Interval = 2850
        '
        'RGB_LABEL
        '
        Me.RGB_LABEL.AutoSize = True
        Me.RGB_LABEL.ForeColor = System.Drawing.Color.Maroon
        Me.RGB_LABEL.Location = New System.Drawing.Point(307, 86)
        Me.RGB_LABEL.Name = "RGB_LABEL"
        Me.RGB_LABEL.Size = New System.Drawing.Size(30, 13)
        Me.RGB_LABEL.TabIndex = 149
        Me.RGB_LABEL.Text = "RGB"
        Me.RGB_LABEL.Visible = False
        '
        'UDP_RECEIVE_HANDLER
        '
        Me.UDP_RECEIVE_HANDLER.Interval = 10
        '
        'TimerSearchOver
        '
        Me.TimerSearchOver.Interval = 10000
        '
        'ReloadDevices
        '
        Me.ReloadDevices.Enabled = True
        Me.ReloadDevices.Interval = 350
        '
        'MDLightPilot
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(632, 599)
        Me.Controls.Add(Me.RGB_LABEL)
        Me.Controls.Add(Me.SendTimePhases)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.ComboBox6)
        Me.Controls.Add(Me.ComboBox5)
        Me.Controls.Add(Me.ComboBox4)
        Me.Controls.Add(Me.ComboBox3)
        Me.Controls.Add(Me.ComboBox2)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.NumericUpDown11)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.NumericUpDown12)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.NumericUpDown9)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.NumericUpDown10)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.NumericUpDown7)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.NumericUpDown8)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.NumericUpDown5)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.NumericUpDown6)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.NumericUpDown3)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.NumericUpDown4)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.NumericUpDown2)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.NumericUpDown1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.limogelb)
        Me.Controls.Add(Me.WLAN_DEVICES)
        Me.Controls.Add(Me.CheckBoxALL)
        Me.Controls.Add(Me.CheckBox8)
        Me.Controls.Add(Me.CheckBox7)
        Me.Controls.Add(Me.CheckBox6)
        Me.Controls.Add(Me.CheckBox5)
        Me.Controls.Add(Me.CheckBox4)
        Me.Controls.Add(Me.CheckBox3)
        Me.Controls.Add(Me.CheckBox2)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.toolboxcom)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ZeigerFarbe)
        Me.Controls.Add(Me.Bonus3)
        Me.Controls.Add(Me.Bonus2)
        Me.Controls.Add(Me.Bonus1)
        Me.Controls.Add(Me.SliderBrighness)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.LinkLabel4)
        Me.Controls.Add(Me.LinkLabel2)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btniceblau)
        Me.Controls.Add(Me.btnveilch)
        Me.Controls.Add(Me.btnweiss)
        Me.Controls.Add(Me.btnlila)
        Me.Controls.Add(Me.btncyan)
        Me.Controls.Add(Me.btngelb)
        Me.Controls.Add(Me.btnrose)
        Me.Controls.Add(Me.btngrun)
        Me.Controls.Add(Me.btnsmartgrun)
        Me.Controls.Add(Me.btnlimette)
        Me.Controls.Add(Me.btnwarmweiss)
        Me.Controls.Add(Me.btnlighblau)
        Me.Controls.Add(Me.btnorange)
        Me.Controls.Add(Me.btnblutorage)
        Me.Controls.Add(Me.btnblau)
        Me.Controls.Add(Me.btnrot)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(1264, 638)
        Me.MinimumSize = New System.Drawing.Size(648, 638)
        Me.Name = "MDLightPilot"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "LightPilot"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.SliderBrighness, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
