Partial Class HouseControl
    Inherits System.Windows.Forms.Form

    'HINWEIS: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(HouseControl))
        Me.MenuStrips = New System.Windows.Forms.MenuStrip()
        Me.EinstellungenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TürÖffnenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.AlleLichterAusschaltenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AlleRolladenHochfahrenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RolladenStoppenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RolladenRunterfahrenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.RegensensorMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ÖffnungsmelderAktivierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UrlaubsmodusAktivierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MechanischerGongAktiviertToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PIRSchaltzeitenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PIR1StripMenue = New System.Windows.Forms.ToolStripMenuItem()
        Me.TimeBox1 = New System.Windows.Forms.ToolStripTextBox()
        Me.SchaltzeitSchreibenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelligkeitPIR1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.BrightnessLevelBoxPIR1 = New System.Windows.Forms.ToolStripTextBox()
        Me.SchwelleSetzenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeaktivierenToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PIR1aktivieren = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeaktivierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PIR2StripMenue = New System.Windows.Forms.ToolStripMenuItem()
        Me.TimeBox2 = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelligkeitPIR2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.BrightnessLevelBoxPIR2 = New System.Windows.Forms.ToolStripTextBox()
        Me.SchwelleSetzenToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeaktivierenToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PIR2aktivieren = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeaktivierenToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PIR3StripMenue = New System.Windows.Forms.ToolStripMenuItem()
        Me.TimeBox3 = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelligkeitPIR3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.BrightnessLevelBoxPIR3 = New System.Windows.Forms.ToolStripTextBox()
        Me.SchwelleSetzenToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeaktivierenToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PIR3aktivieren = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeaktivierenToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PIR4StripMenue = New System.Windows.Forms.ToolStripMenuItem()
        Me.TimeBox4 = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelligkeitPIR4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.BrightnessLevelBoxPIR4 = New System.Windows.Forms.ToolStripTextBox()
        Me.SchwelleSetzenToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeaktivierenToolStripMenuItem7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PIR4aktivieren = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeaktivierenToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PIR5StripMenue = New System.Windows.Forms.ToolStripMenuItem()
        Me.TimeBox5 = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripMenuItem28 = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelligkeitPIR5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripTextBox4 = New System.Windows.Forms.ToolStripTextBox()
        Me.SchwellePIR5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem31 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PIR5aktivieren = New System.Windows.Forms.ToolStripMenuItem()
        Me.PIR5deaktivieren = New System.Windows.Forms.ToolStripMenuItem()
        Me.PIR6StripMenue = New System.Windows.Forms.ToolStripMenuItem()
        Me.TimeBox6 = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripMenuItem19 = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelligkeitPIR6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.BrightnessLevelBox6 = New System.Windows.Forms.ToolStripTextBox()
        Me.SchwellePIR6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem22 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PIR6aktivieren = New System.Windows.Forms.ToolStripMenuItem()
        Me.PIR6deaktivieren = New System.Windows.Forms.ToolStripMenuItem()
        Me.PIR7StripMenue = New System.Windows.Forms.ToolStripMenuItem()
        Me.TimeBox7 = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripMenuItem46 = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelligkeitPIR7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.BrightnessLevelBox7 = New System.Windows.Forms.ToolStripTextBox()
        Me.SchwellePIR7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem49 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PIR7aktivieren = New System.Windows.Forms.ToolStripMenuItem()
        Me.PIR7deaktivieren = New System.Windows.Forms.ToolStripMenuItem()
        Me.PIR8StripMenue = New System.Windows.Forms.ToolStripMenuItem()
        Me.TimeBox8 = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripMenuItem37 = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelligkeitPIR8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.BrightnessLevelBox8 = New System.Windows.Forms.ToolStripTextBox()
        Me.SchwellePIR8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem40 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PIR8aktivieren = New System.Windows.Forms.ToolStripMenuItem()
        Me.PIR8deaktivieren = New System.Windows.Forms.ToolStripMenuItem()
        Me.LeuchtmittelKonfigurierenDimmerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LampTypeDecke1 = New System.Windows.Forms.ToolStripComboBox()
        Me.LampTypeDecke2 = New System.Windows.Forms.ToolStripComboBox()
        Me.LampTypeWand = New System.Windows.Forms.ToolStripComboBox()
        Me.LampTypeVerbraucher = New System.Windows.Forms.ToolStripComboBox()
        Me.LeuchtmittelEinstellenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ErrorwarnungEntgegennehmenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KontrastZurücksetzenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.NeustartToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.VersionAuslesenToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.WerkseinstellungenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImNetzwerkAnmeldenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.linkhelp = New System.Windows.Forms.LinkLabel()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.SliderZimmer = New System.Windows.Forms.TrackBar()
        Me.SliderObjekt = New System.Windows.Forms.TrackBar()
        Me.SliderBrightness = New System.Windows.Forms.TrackBar()
        Me.prgLabel = New System.Windows.Forms.Label()
        Me.LabelHelligkeit = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.LabelZimmer = New System.Windows.Forms.Label()
        Me.LabelObjekt = New System.Windows.Forms.Label()
        Me.button_upORswitch = New System.Windows.Forms.Button()
        Me.button_down = New System.Windows.Forms.Button()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.CheckBoxLDR = New System.Windows.Forms.CheckBox()
        Me.ZeigerFarbe = New System.Windows.Forms.Label()
        Me.Timer4 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer5 = New System.Windows.Forms.Timer(Me.components)
        Me.LabelUP = New System.Windows.Forms.Label()
        Me.LabelDOWN = New System.Windows.Forms.Label()
        Me.CheckBoxTIME = New System.Windows.Forms.CheckBox()
        Me.TimeBoxUP = New System.Windows.Forms.RichTextBox()
        Me.TimeBoxDOWN = New System.Windows.Forms.RichTextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.CheckBoxALLTIME = New System.Windows.Forms.CheckBox()
        Me.CheckBoxLDRALL = New System.Windows.Forms.CheckBox()
        Me.CheckBoxcard = New System.Windows.Forms.CheckBox()
        Me.Timer7 = New System.Windows.Forms.Timer(Me.components)
        Me.btn_setTime = New System.Windows.Forms.Button()
        Me.btnLDRSet = New System.Windows.Forms.Button()
        Me.LabelLDRDOWN = New System.Windows.Forms.Label()
        Me.LabelLDRUP = New System.Windows.Forms.Label()
        Me.BoxLDRUP = New System.Windows.Forms.ComboBox()
        Me.BoxLDRDown = New System.Windows.Forms.ComboBox()
        Me.TastbetriebSingle = New System.Windows.Forms.CheckBox()
        Me.TastbetriebALL = New System.Windows.Forms.CheckBox()
        Me.IPKamera = New System.Windows.Forms.CheckBox()
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TimerGetVersion = New System.Windows.Forms.Timer(Me.components)
        Me.PIR_STATE_READ = New System.Windows.Forms.Timer(Me.components)
        Me.CheckVersionNowForUpdate = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStrips.SuspendLayout()
        CType(Me.SliderZimmer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SliderObjekt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SliderBrightness, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrips
        '
        Me.MenuStrips.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EinstellungenToolStripMenuItem})
        Me.MenuStrips.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrips.Name = "MenuStrips"
        Me.MenuStrips.Size = New System.Drawing.Size(306, 24)
        Me.MenuStrips.TabIndex = 76
        Me.MenuStrips.Text = "MenuStrip1"
        '
        'EinstellungenToolStripMenuItem
        '
        Me.EinstellungenToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TürÖffnenToolStripMenuItem, Me.ToolStripSeparator2, Me.AlleLichterAusschaltenToolStripMenuItem, Me.AlleRolladenHochfahrenToolStripMenuItem, Me.RolladenStoppenToolStripMenuItem, Me.RolladenRunterfahrenToolStripMenuItem, Me.ToolStripSeparator3, Me.RegensensorMenu, Me.ÖffnungsmelderAktivierenToolStripMenuItem, Me.UrlaubsmodusAktivierenToolStripMenuItem, Me.MechanischerGongAktiviertToolStripMenuItem, Me.PIRSchaltzeitenToolStripMenuItem, Me.LeuchtmittelKonfigurierenDimmerToolStripMenuItem, Me.ToolStripSeparator1, Me.ErrorwarnungEntgegennehmenToolStripMenuItem, Me.KontrastZurücksetzenToolStripMenuItem, Me.ToolStripSeparator4, Me.NeustartToolStripMenuItem1, Me.VersionAuslesenToolStripMenuItem1, Me.WerkseinstellungenToolStripMenuItem, Me.ImNetzwerkAnmeldenToolStripMenuItem})
        Me.EinstellungenToolStripMenuItem.Name = "EinstellungenToolStripMenuItem"
        Me.EinstellungenToolStripMenuItem.Size = New System.Drawing.Size(90, 20)
        Me.EinstellungenToolStripMenuItem.Text = "Einstellungen"
        '
        'TürÖffnenToolStripMenuItem
        '
        Me.TürÖffnenToolStripMenuItem.Name = "TürÖffnenToolStripMenuItem"
        Me.TürÖffnenToolStripMenuItem.Size = New System.Drawing.Size(269, 22)
        Me.TürÖffnenToolStripMenuItem.Text = "Tür öffnen"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(266, 6)
        '
        'AlleLichterAusschaltenToolStripMenuItem
        '
        Me.AlleLichterAusschaltenToolStripMenuItem.Name = "AlleLichterAusschaltenToolStripMenuItem"
        Me.AlleLichterAusschaltenToolStripMenuItem.Size = New System.Drawing.Size(269, 22)
        Me.AlleLichterAusschaltenToolStripMenuItem.Text = "Alle Lichter ausschalten"
        '
        'AlleRolladenHochfahrenToolStripMenuItem
        '
        Me.AlleRolladenHochfahrenToolStripMenuItem.Name = "AlleRolladenHochfahrenToolStripMenuItem"
        Me.AlleRolladenHochfahrenToolStripMenuItem.Size = New System.Drawing.Size(269, 22)
        Me.AlleRolladenHochfahrenToolStripMenuItem.Text = "Alle Rollladen hochfahren"
        '
        'RolladenStoppenToolStripMenuItem
        '
        Me.RolladenStoppenToolStripMenuItem.Name = "RolladenStoppenToolStripMenuItem"
        Me.RolladenStoppenToolStripMenuItem.Size = New System.Drawing.Size(269, 22)
        Me.RolladenStoppenToolStripMenuItem.Text = "Alle Rollladen stoppen"
        '
        'RolladenRunterfahrenToolStripMenuItem
        '
        Me.RolladenRunterfahrenToolStripMenuItem.Name = "RolladenRunterfahrenToolStripMenuItem"
        Me.RolladenRunterfahrenToolStripMenuItem.Size = New System.Drawing.Size(269, 22)
        Me.RolladenRunterfahrenToolStripMenuItem.Text = "Alle Rollladen runterfahren"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(266, 6)
        '
        'RegensensorMenu
        '
        Me.RegensensorMenu.Name = "RegensensorMenu"
        Me.RegensensorMenu.Size = New System.Drawing.Size(269, 22)
        Me.RegensensorMenu.Text = "Regensensor aktivieren"
        '
        'ÖffnungsmelderAktivierenToolStripMenuItem
        '
        Me.ÖffnungsmelderAktivierenToolStripMenuItem.Name = "ÖffnungsmelderAktivierenToolStripMenuItem"
        Me.ÖffnungsmelderAktivierenToolStripMenuItem.Size = New System.Drawing.Size(269, 22)
        Me.ÖffnungsmelderAktivierenToolStripMenuItem.Text = "Alarmsystem aktivieren"
        '
        'UrlaubsmodusAktivierenToolStripMenuItem
        '
        Me.UrlaubsmodusAktivierenToolStripMenuItem.Name = "UrlaubsmodusAktivierenToolStripMenuItem"
        Me.UrlaubsmodusAktivierenToolStripMenuItem.Size = New System.Drawing.Size(269, 22)
        Me.UrlaubsmodusAktivierenToolStripMenuItem.Text = "Urlaubsmodus aktivieren"
        '
        'MechanischerGongAktiviertToolStripMenuItem
        '
        Me.MechanischerGongAktiviertToolStripMenuItem.Name = "MechanischerGongAktiviertToolStripMenuItem"
        Me.MechanischerGongAktiviertToolStripMenuItem.Size = New System.Drawing.Size(269, 22)
        Me.MechanischerGongAktiviertToolStripMenuItem.Text = "Melodischer-Gong aktiviert"
        '
        'PIRSchaltzeitenToolStripMenuItem
        '
        Me.PIRSchaltzeitenToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PIR1StripMenue, Me.PIR2StripMenue, Me.PIR3StripMenue, Me.PIR4StripMenue, Me.PIR5StripMenue, Me.PIR6StripMenue, Me.PIR7StripMenue, Me.PIR8StripMenue})
        Me.PIRSchaltzeitenToolStripMenuItem.Name = "PIRSchaltzeitenToolStripMenuItem"
        Me.PIRSchaltzeitenToolStripMenuItem.Size = New System.Drawing.Size(269, 22)
        Me.PIRSchaltzeitenToolStripMenuItem.Text = "Bewegungsmelder konfigurieren"
        '
        'PIR1StripMenue
        '
        Me.PIR1StripMenue.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TimeBox1, Me.SchaltzeitSchreibenToolStripMenuItem, Me.HelligkeitPIR1, Me.PIR1aktivieren, Me.DeaktivierenToolStripMenuItem})
        Me.PIR1StripMenue.Name = "PIR1StripMenue"
        Me.PIR1StripMenue.Size = New System.Drawing.Size(146, 22)
        Me.PIR1StripMenue.Text = "PIR 1 (inaktiv)"
        '
        'TimeBox1
        '
        Me.TimeBox1.Name = "TimeBox1"
        Me.TimeBox1.Size = New System.Drawing.Size(180, 23)
        Me.TimeBox1.Text = "in Sekunden"
        '
        'SchaltzeitSchreibenToolStripMenuItem
        '
        Me.SchaltzeitSchreibenToolStripMenuItem.Name = "SchaltzeitSchreibenToolStripMenuItem"
        Me.SchaltzeitSchreibenToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.SchaltzeitSchreibenToolStripMenuItem.Text = "Schaltzeit ändern"
        '
        'HelligkeitPIR1
        '
        Me.HelligkeitPIR1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BrightnessLevelBoxPIR1, Me.SchwelleSetzenToolStripMenuItem, Me.DeaktivierenToolStripMenuItem4})
        Me.HelligkeitPIR1.Name = "HelligkeitPIR1"
        Me.HelligkeitPIR1.Size = New System.Drawing.Size(240, 22)
        Me.HelligkeitPIR1.Text = "Helligkeitseinstellung (inaktiv)"
        '
        'BrightnessLevelBoxPIR1
        '
        Me.BrightnessLevelBoxPIR1.Name = "BrightnessLevelBoxPIR1"
        Me.BrightnessLevelBoxPIR1.Size = New System.Drawing.Size(100, 23)
        Me.BrightnessLevelBoxPIR1.Text = "1"
        '
        'SchwelleSetzenToolStripMenuItem
        '
        Me.SchwelleSetzenToolStripMenuItem.Name = "SchwelleSetzenToolStripMenuItem"
        Me.SchwelleSetzenToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.SchwelleSetzenToolStripMenuItem.Text = "Setzen und aktivieren"
        '
        'DeaktivierenToolStripMenuItem4
        '
        Me.DeaktivierenToolStripMenuItem4.Name = "DeaktivierenToolStripMenuItem4"
        Me.DeaktivierenToolStripMenuItem4.Size = New System.Drawing.Size(186, 22)
        Me.DeaktivierenToolStripMenuItem4.Text = "Deaktivieren"
        '
        'PIR1aktivieren
        '
        Me.PIR1aktivieren.Name = "PIR1aktivieren"
        Me.PIR1aktivieren.Size = New System.Drawing.Size(240, 22)
        Me.PIR1aktivieren.Text = "PIR aktivieren"
        '
        'DeaktivierenToolStripMenuItem
        '
        Me.DeaktivierenToolStripMenuItem.Name = "DeaktivierenToolStripMenuItem"
        Me.DeaktivierenToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.DeaktivierenToolStripMenuItem.Text = "PIR deaktivieren"
        '
        'PIR2StripMenue
        '
        Me.PIR2StripMenue.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TimeBox2, Me.ToolStripMenuItem4, Me.HelligkeitPIR2, Me.PIR2aktivieren, Me.DeaktivierenToolStripMenuItem1})
        Me.PIR2StripMenue.Name = "PIR2StripMenue"
        Me.PIR2StripMenue.Size = New System.Drawing.Size(146, 22)
        Me.PIR2StripMenue.Text = "PIR 2 (inaktiv)"
        '
        'TimeBox2
        '
        Me.TimeBox2.Name = "TimeBox2"
        Me.TimeBox2.Size = New System.Drawing.Size(180, 23)
        Me.TimeBox2.Text = "in Sekunden"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(240, 22)
        Me.ToolStripMenuItem4.Text = "Schaltzeit ändern"
        '
        'HelligkeitPIR2
        '
        Me.HelligkeitPIR2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BrightnessLevelBoxPIR2, Me.SchwelleSetzenToolStripMenuItem1, Me.DeaktivierenToolStripMenuItem5})
        Me.HelligkeitPIR2.Name = "HelligkeitPIR2"
        Me.HelligkeitPIR2.Size = New System.Drawing.Size(240, 22)
        Me.HelligkeitPIR2.Text = "Helligkeitseinstellung (inaktiv)"
        '
        'BrightnessLevelBoxPIR2
        '
        Me.BrightnessLevelBoxPIR2.Name = "BrightnessLevelBoxPIR2"
        Me.BrightnessLevelBoxPIR2.Size = New System.Drawing.Size(100, 23)
        Me.BrightnessLevelBoxPIR2.Text = "1"
        '
        'SchwelleSetzenToolStripMenuItem1
        '
        Me.SchwelleSetzenToolStripMenuItem1.Name = "SchwelleSetzenToolStripMenuItem1"
        Me.SchwelleSetzenToolStripMenuItem1.Size = New System.Drawing.Size(186, 22)
        Me.SchwelleSetzenToolStripMenuItem1.Text = "Setzen und aktivieren"
        '
        'DeaktivierenToolStripMenuItem5
        '
        Me.DeaktivierenToolStripMenuItem5.Name = "DeaktivierenToolStripMenuItem5"
        Me.DeaktivierenToolStripMenuItem5.Size = New System.Drawing.Size(186, 22)
        Me.DeaktivierenToolStripMenuItem5.Text = "Deaktivieren"
        '
        'PIR2aktivieren
        '
        Me.PIR2aktivieren.Name = "PIR2aktivieren"
        Me.PIR2aktivieren.Size = New System.Drawing.Size(240, 22)
        Me.PIR2aktivieren.Text = "PIR aktivieren"
        '
        'DeaktivierenToolStripMenuItem1
        '
        Me.DeaktivierenToolStripMenuItem1.Name = "DeaktivierenToolStripMenuItem1"
        Me.DeaktivierenToolStripMenuItem1.Size = New System.Drawing.Size(240, 22)
        Me.DeaktivierenToolStripMenuItem1.Text = "PIR deaktivieren"
        '
        'PIR3StripMenue
        '
        Me.PIR3StripMenue.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TimeBox3, Me.ToolStripMenuItem8, Me.HelligkeitPIR3, Me.PIR3aktivieren, Me.DeaktivierenToolStripMenuItem2})
        Me.PIR3StripMenue.Name = "PIR3StripMenue"
        Me.PIR3StripMenue.Size = New System.Drawing.Size(146, 22)
        Me.PIR3StripMenue.Text = "PIR 3 (inaktiv)"
        '
        'TimeBox3
        '
        Me.TimeBox3.Name = "TimeBox3"
        Me.TimeBox3.Size = New System.Drawing.Size(180, 23)
        Me.TimeBox3.Text = "in Sekunden"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(240, 22)
        Me.ToolStripMenuItem8.Text = "Schaltzeit ändern"
        '
        'HelligkeitPIR3
        '
        Me.HelligkeitPIR3.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BrightnessLevelBoxPIR3, Me.SchwelleSetzenToolStripMenuItem2, Me.DeaktivierenToolStripMenuItem6})
        Me.HelligkeitPIR3.Name = "HelligkeitPIR3"
        Me.HelligkeitPIR3.Size = New System.Drawing.Size(240, 22)
        Me.HelligkeitPIR3.Text = "Helligkeitseinstellung (inaktiv)"
        '
        'BrightnessLevelBoxPIR3
        '
        Me.BrightnessLevelBoxPIR3.Name = "BrightnessLevelBoxPIR3"
        Me.BrightnessLevelBoxPIR3.Size = New System.Drawing.Size(100, 23)
        Me.BrightnessLevelBoxPIR3.Text = "1"
        '
        'SchwelleSetzenToolStripMenuItem2
        '
        Me.SchwelleSetzenToolStripMenuItem2.Name = "SchwelleSetzenToolStripMenuItem2"
        Me.SchwelleSetzenToolStripMenuItem2.Size = New System.Drawing.Size(186, 22)
        Me.SchwelleSetzenToolStripMenuItem2.Text = "Setzen und aktivieren"
        '
        'DeaktivierenToolStripMenuItem6
        '
        Me.DeaktivierenToolStripMenuItem6.Name = "DeaktivierenToolStripMenuItem6"
        Me.DeaktivierenToolStripMenuItem6.Size = New System.Drawing.Size(186, 22)
        Me.DeaktivierenToolStripMenuItem6.Text = "Deaktivieren"
        '
        'PIR3aktivieren
        '
        Me.PIR3aktivieren.Name = "PIR3aktivieren"
        Me.PIR3aktivieren.Size = New System.Drawing.Size(240, 22)
        Me.PIR3aktivieren.Text = "PIR aktivieren"
        '
        'DeaktivierenToolStripMenuItem2
        '
        Me.DeaktivierenToolStripMenuItem2.Name = "DeaktivierenToolStripMenuItem2"
        Me.DeaktivierenToolStripMenuItem2.Size = New System.Drawing.Size(240, 22)
        Me.DeaktivierenToolStripMenuItem2.Text = "PIR deaktivieren"
        '
        'PIR4StripMenue
        '
        Me.PIR4StripMenue.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TimeBox4, Me.ToolStripMenuItem12, Me.HelligkeitPIR4, Me.PIR4aktivieren, Me.DeaktivierenToolStripMenuItem3})
        Me.PIR4StripMenue.Name = "PIR4StripMenue"
        Me.PIR4StripMenue.Size = New System.Drawing.Size(146, 22)
        Me.PIR4StripMenue.Text = "PIR 4 (inaktiv)"
        '
        'TimeBox4
        '
        Me.TimeBox4.Name = "TimeBox4"
        Me.TimeBox4.Size = New System.Drawing.Size(180, 23)
        Me.TimeBox4.Text = "in Sekunden"
        '
        'ToolStripMenuItem12
        '
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem12.Size = New System.Drawing.Size(240, 22)
        Me.ToolStripMenuItem12.Text = "Schaltzeit ändern"
        '
        'HelligkeitPIR4
        '
        Me.HelligkeitPIR4.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BrightnessLevelBoxPIR4, Me.SchwelleSetzenToolStripMenuItem3, Me.DeaktivierenToolStripMenuItem7})
        Me.HelligkeitPIR4.Name = "HelligkeitPIR4"
        Me.HelligkeitPIR4.Size = New System.Drawing.Size(240, 22)
        Me.HelligkeitPIR4.Text = "Helligkeitseinstellung (inaktiv)"
        '
        'BrightnessLevelBoxPIR4
        '
        Me.BrightnessLevelBoxPIR4.Name = "BrightnessLevelBoxPIR4"
        Me.BrightnessLevelBoxPIR4.Size = New System.Drawing.Size(100, 23)
        Me.BrightnessLevelBoxPIR4.Text = "1"
        '
        'SchwelleSetzenToolStripMenuItem3
        '
        Me.SchwelleSetzenToolStripMenuItem3.Name = "SchwelleSetzenToolStripMenuItem3"
        Me.SchwelleSetzenToolStripMenuItem3.Size = New System.Drawing.Size(186, 22)
        Me.SchwelleSetzenToolStripMenuItem3.Text = "Setzen und aktivieren"
        '
        'DeaktivierenToolStripMenuItem7
        '
        Me.DeaktivierenToolStripMenuItem7.Name = "DeaktivierenToolStripMenuItem7"
        Me.DeaktivierenToolStripMenuItem7.Size = New System.Drawing.Size(186, 22)
        Me.DeaktivierenToolStripMenuItem7.Text = "Deaktivieren"
        '
        'PIR4aktivieren
        '
        Me.PIR4aktivieren.Name = "PIR4aktivieren"
        Me.PIR4aktivieren.Size = New System.Drawing.Size(240, 22)
        Me.PIR4aktivieren.Text = "PIR aktivieren"
        '
        'DeaktivierenToolStripMenuItem3
        '
        Me.DeaktivierenToolStripMenuItem3.Name = "DeaktivierenToolStripMenuItem3"
        Me.DeaktivierenToolStripMenuItem3.Size = New System.Drawing.Size(240, 22)
        Me.DeaktivierenToolStripMenuItem3.Text = "PIR deaktivieren"
        '
        'PIR5StripMenue
        '
        Me.PIR5StripMenue.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TimeBox5, Me.ToolStripMenuItem28, Me.HelligkeitPIR5, Me.PIR5aktivieren, Me.PIR5deaktivieren})
        Me.PIR5StripMenue.Name = "PIR5StripMenue"
        Me.PIR5StripMenue.Size = New System.Drawing.Size(146, 22)
        Me.PIR5StripMenue.Text = "PIR 5 (inaktiv)"
        '
        'TimeBox5
        '
        Me.TimeBox5.Name = "TimeBox5"
        Me.TimeBox5.Size = New System.Drawing.Size(180, 23)
        Me.TimeBox5.Text = "in Sekunden"
        '
        'ToolStripMenuItem28
        '
        Me.ToolStripMenuItem28.Name = "ToolStripMenuItem28"
        Me.ToolStripMenuItem28.Size = New System.Drawing.Size(240, 22)
        Me.ToolStripMenuItem28.Text = "Schaltzeit ändern"
        '
        'HelligkeitPIR5
        '
        Me.HelligkeitPIR5.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripTextBox4, Me.SchwellePIR5, Me.ToolStripMenuItem31})
        Me.HelligkeitPIR5.Name = "HelligkeitPIR5"
        Me.HelligkeitPIR5.Size = New System.Drawing.Size(240, 22)
        Me.HelligkeitPIR5.Text = "Helligkeitseinstellung (inaktiv)"
        '
        'ToolStripTextBox4
        '
        Me.ToolStripTextBox4.Name = "ToolStripTextBox4"
        Me.ToolStripTextBox4.Size = New System.Drawing.Size(100, 23)
        Me.ToolStripTextBox4.Text = "1"
        '
        'SchwellePIR5
        '
        Me.SchwellePIR5.Name = "SchwellePIR5"
        Me.SchwellePIR5.Size = New System.Drawing.Size(186, 22)
        Me.SchwellePIR5.Text = "Setzen und aktivieren"
        '
        'ToolStripMenuItem31
        '
        Me.ToolStripMenuItem31.Name = "ToolStripMenuItem31"
        Me.ToolStripMenuItem31.Size = New System.Drawing.Size(186, 22)
        Me.ToolStripMenuItem31.Text = "Deaktivieren"
        '
        'PIR5aktivieren
        '
        Me.PIR5aktivieren.Name = "PIR5aktivieren"
        Me.PIR5aktivieren.Size = New System.Drawing.Size(240, 22)
        Me.PIR5aktivieren.Text = "PIR aktivieren"
        '
        'PIR5deaktivieren
        '
        Me.PIR5deaktivieren.Name = "PIR5deaktivieren"
        Me.PIR5deaktivieren.Size = New System.Drawing.Size(240, 22)
        Me.PIR5deaktivieren.Text = "PIR deaktivieren"
        '
        'PIR6StripMenue
        '
        Me.PIR6StripMenue.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TimeBox6, Me.ToolStripMenuItem19, Me.HelligkeitPIR6, Me.PIR6aktivieren, Me.PIR6deaktivieren})
        Me.PIR6StripMenue.Name = "PIR6StripMenue"
        Me.PIR6StripMenue.Size = New System.Drawing.Size(146, 22)
        Me.PIR6StripMenue.Text = "PIR 6 (inaktiv)"
        '
        'TimeBox6
        '
        Me.TimeBox6.Name = "TimeBox6"
        Me.TimeBox6.Size = New System.Drawing.Size(180, 23)
        Me.TimeBox6.Text = "in Sekunden"
        '
        'ToolStripMenuItem19
        '
        Me.ToolStripMenuItem19.Name = "ToolStripMenuItem19"
        Me.ToolStripMenuItem19.Size = New System.Drawing.Size(240, 22)
        Me.ToolStripMenuItem19.Text = "Schaltzeit ändern"
        '
        'HelligkeitPIR6
        '
        Me.HelligkeitPIR6.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BrightnessLevelBox6, Me.SchwellePIR6, Me.ToolStripMenuItem22})
        Me.HelligkeitPIR6.Name = "HelligkeitPIR6"
        Me.HelligkeitPIR6.Size = New System.Drawing.Size(240, 22)
        Me.HelligkeitPIR6.Text = "Helligkeitseinstellung (inaktiv)"
        '
        'BrightnessLevelBox6
        '
        Me.BrightnessLevelBox6.Name = "BrightnessLevelBox6"
        Me.BrightnessLevelBox6.Size = New System.Drawing.Size(100, 23)
        Me.BrightnessLevelBox6.Text = "1"
        '
        'SchwellePIR6
        '
        Me.SchwellePIR6.Name = "SchwellePIR6"
        Me.SchwellePIR6.Size = New System.Drawing.Size(186, 22)
        Me.SchwellePIR6.Text = "Setzen und aktivieren"
        '
        'ToolStripMenuItem22
        '
        Me.ToolStripMenuItem22.Name = "ToolStripMenuItem22"
        Me.ToolStripMenuItem22.Size = New System.Drawing.Size(186, 22)
        Me.ToolStripMenuItem22.Text = "Deaktivieren"
        '
        'PIR6aktivieren
        '
        Me.PIR6aktivieren.Name = "PIR6aktivieren"
        Me.PIR6aktivieren.Size = New System.Drawing.Size(240, 22)
        Me.PIR6aktivieren.Text = "PIR aktivieren"
        '
        'PIR6deaktivieren
        '
        Me.PIR6deaktivieren.Name = "PIR6deaktivieren"
        Me.PIR6deaktivieren.Size = New System.Drawing.Size(240, 22)
        Me.PIR6deaktivieren.Text = "PIR deaktivieren"
        '
        'PIR7StripMenue
        '
        Me.PIR7StripMenue.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TimeBox7, Me.ToolStripMenuItem46, Me.HelligkeitPIR7, Me.PIR7aktivieren, Me.PIR7deaktivieren})
        Me.PIR7StripMenue.Name = "PIR7StripMenue"
        Me.PIR7StripMenue.Size = New System.Drawing.Size(146, 22)
        Me.PIR7StripMenue.Text = "PIR 7 (inaktiv)"
        '
        'TimeBox7
        '
        Me.TimeBox7.Name = "TimeBox7"
        Me.TimeBox7.Size = New System.Drawing.Size(180, 23)
        Me.TimeBox7.Text = "in Sekunden"
        '
        'ToolStripMenuItem46
        '
        Me.ToolStripMenuItem46.Name = "ToolStripMenuItem46"
        Me.ToolStripMenuItem46.Size = New System.Drawing.Size(240, 22)
        Me.ToolStripMenuItem46.Text = "Schaltzeit ändern"
        '
        'HelligkeitPIR7
        '
        Me.HelligkeitPIR7.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BrightnessLevelBox7, Me.SchwellePIR7, Me.ToolStripMenuItem49})
        Me.HelligkeitPIR7.Name = "HelligkeitPIR7"
        Me.HelligkeitPIR7.Size = New System.Drawing.Size(240, 22)
        Me.HelligkeitPIR7.Text = "Helligkeitseinstellung (inaktiv)"
        '
        'BrightnessLevelBox7
        '
        Me.BrightnessLevelBox7.Name = "BrightnessLevelBox7"
        Me.BrightnessLevelBox7.Size = New System.Drawing.Size(100, 23)
        Me.BrightnessLevelBox7.Text = "1"
        '
        'SchwellePIR7
        '
        Me.SchwellePIR7.Name = "SchwellePIR7"
        Me.SchwellePIR7.Size = New System.Drawing.Size(186, 22)
        Me.SchwellePIR7.Text = "Setzen und aktivieren"
        '
        'ToolStripMenuItem49
        '
        Me.ToolStripMenuItem49.Name = "ToolStripMenuItem49"
        Me.ToolStripMenuItem49.Size = New System.Drawing.Size(186, 22)
        Me.ToolStripMenuItem49.Text = "Deaktivieren"
        '
        'PIR7aktivieren
        '
        Me.PIR7aktivieren.Name = "PIR7aktivieren"
        Me.PIR7aktivieren.Size = New System.Drawing.Size(240, 22)
        Me.PIR7aktivieren.Text = "PIR aktivieren"
        '
        'PIR7deaktivieren
        '
        Me.PIR7deaktivieren.Name = "PIR7deaktivieren"
        Me.PIR7deaktivieren.Size = New System.Drawing.Size(240, 22)
        Me.PIR7deaktivieren.Text = "PIR deaktivieren"
        '
        'PIR8StripMenue
        '
        Me.PIR8StripMenue.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TimeBox8, Me.ToolStripMenuItem37, Me.HelligkeitPIR8, Me.PIR8aktivieren, Me.PIR8deaktivieren})
        Me.PIR8StripMenue.Name = "PIR8StripMenue"
        Me.PIR8StripMenue.Size = New System.Drawing.Size(146, 22)
        Me.PIR8StripMenue.Text = "PIR 8 (inaktiv)"
        '
        'TimeBox8
        '
        Me.TimeBox8.Name = "TimeBox8"
        Me.TimeBox8.Size = New System.Drawing.Size(180, 23)
        Me.TimeBox8.Text = "in Sekunden"
        '
        'ToolStripMenuItem37
        '
        Me.ToolStripMenuItem37.Name = "ToolStripMenuItem37"
        Me.ToolStripMenuItem37.Size = New System.Drawing.Size(240, 22)
        Me.ToolStripMenuItem37.Text = "Schaltzeit ändern"
        '
        'HelligkeitPIR8
        '
        Me.HelligkeitPIR8.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BrightnessLevelBox8, Me.SchwellePIR8, Me.ToolStripMenuItem40})
        Me.HelligkeitPIR8.Name = "HelligkeitPIR8"
        Me.HelligkeitPIR8.Size = New System.Drawing.Size(240, 22)
        Me.HelligkeitPIR8.Text = "Helligkeitseinstellung (inaktiv)"
        '
        'BrightnessLevelBox8
        '
        Me.BrightnessLevelBox8.Name = "BrightnessLevelBox8"
        Me.BrightnessLevelBox8.Size = New System.Drawing.Size(100, 23)
        Me.BrightnessLevelBox8.Text = "1"
        '
        'SchwellePIR8
        '
        Me.SchwellePIR8.Name = "SchwellePIR8"
        Me.SchwellePIR8.Size = New System.Drawing.Size(186, 22)
        Me.SchwellePIR8.Text = "Setzen und aktivieren"
        '
        'ToolStripMenuItem40
        '
        Me.ToolStripMenuItem40.Name = "ToolStripMenuItem40"
        Me.ToolStripMenuItem40.Size = New System.Drawing.Size(186, 22)
        Me.ToolStripMenuItem40.Text = "Deaktivieren"
        '
        'PIR8aktivieren
        '
        Me.PIR8aktivieren.Name = "PIR8aktivieren"
        Me.PIR8aktivieren.Size = New System.Drawing.Size(240, 22)
        Me.PIR8aktivieren.Text = "PIR aktivieren"
        '
        'PIR8deaktivieren
        '
        Me.PIR8deaktivieren.Name = "PIR8deaktivieren"
        Me.PIR8deaktivieren.Size = New System.Drawing.Size(240, 22)
        Me.PIR8deaktivieren.Text = "PIR deaktivieren"
        '
        'LeuchtmittelKonfigurierenDimmerToolStripMenuItem
        '
        Me.LeuchtmittelKonfigurierenDimmerToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LampTypeDecke1, Me.LampTypeDecke2, Me.LampTypeWand, Me.LampTypeVerbraucher, Me.LeuchtmittelEinstellenToolStripMenuItem})
        Me.LeuchtmittelKonfigurierenDimmerToolStripMenuItem.Name = "LeuchtmittelKonfigurierenDimmerToolStripMenuItem"
        Me.LeuchtmittelKonfigurierenDimmerToolStripMenuItem.Size = New System.Drawing.Size(269, 22)
        Me.LeuchtmittelKonfigurierenDimmerToolStripMenuItem.Text = "Leuchtmittel konfigurieren (Dimmer)"
        '
        'LampTypeDecke1
        '
        Me.LampTypeDecke1.Items.AddRange(New Object() {"Decke 1 (Glühlampe)", "Decke 1 (LED)", "Decke 1 (Leuchtstoff)"})
        Me.LampTypeDecke1.Name = "LampTypeDecke1"
        Me.LampTypeDecke1.Size = New System.Drawing.Size(180, 23)
        Me.LampTypeDecke1.Text = "Decke 1 (Glühlampe)"
        '
        'LampTypeDecke2
        '
        Me.LampTypeDecke2.Items.AddRange(New Object() {"Decke 2 (Glühlampe)", "Decke 2 (LED)", "Decke 2 (Leuchtstoff)"})
        Me.LampTypeDecke2.Name = "LampTypeDecke2"
        Me.LampTypeDecke2.Size = New System.Drawing.Size(180, 23)
        Me.LampTypeDecke2.Text = "Decke 2 (Glühlampe)"
        '
        'LampTypeWand
        '
        Me.LampTypeWand.Items.AddRange(New Object() {"Wand (Glühlampe)", "Wand (LED)", "Wand (Leuchtstoff)"})
        Me.LampTypeWand.Name = "LampTypeWand"
        Me.LampTypeWand.Size = New System.Drawing.Size(180, 23)
        Me.LampTypeWand.Text = "Wand (Glühlampe)"
        '
        'LampTypeVerbraucher
        '
        Me.LampTypeVerbraucher.Items.AddRange(New Object() {"Verbraucher (Glühlampe)", "Verbraucher (LED)", "Verbraucher (Leuchtstoff)"})
        Me.LampTypeVerbraucher.Name = "LampTypeVerbraucher"
        Me.LampTypeVerbraucher.Size = New System.Drawing.Size(180, 23)
        Me.LampTypeVerbraucher.Text = "Verbraucher (Glühlampe)"
        '
        'LeuchtmittelEinstellenToolStripMenuItem
        '
        Me.LeuchtmittelEinstellenToolStripMenuItem.Name = "LeuchtmittelEinstellenToolStripMenuItem"
        Me.LeuchtmittelEinstellenToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.LeuchtmittelEinstellenToolStripMenuItem.Text = "Leuchtmittel einstellen"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(266, 6)
        '
        'ErrorwarnungEntgegennehmenToolStripMenuItem
        '
        Me.ErrorwarnungEntgegennehmenToolStripMenuItem.Name = "ErrorwarnungEntgegennehmenToolStripMenuItem"
        Me.ErrorwarnungEntgegennehmenToolStripMenuItem.Size = New System.Drawing.Size(269, 22)
        Me.ErrorwarnungEntgegennehmenToolStripMenuItem.Text = "Fehlermeldung lesen"
        '
        'KontrastZurücksetzenToolStripMenuItem
        '
        Me.KontrastZurücksetzenToolStripMenuItem.Name = "KontrastZurücksetzenToolStripMenuItem"
        Me.KontrastZurücksetzenToolStripMenuItem.Size = New System.Drawing.Size(269, 22)
        Me.KontrastZurücksetzenToolStripMenuItem.Text = "Kontrast zurücksetzen"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(266, 6)
        '
        'NeustartToolStripMenuItem1
        '
        Me.NeustartToolStripMenuItem1.Name = "NeustartToolStripMenuItem1"
        Me.NeustartToolStripMenuItem1.Size = New System.Drawing.Size(269, 22)
        Me.NeustartToolStripMenuItem1.Text = "Neustart"
        '
        'VersionAuslesenToolStripMenuItem1
        '
        Me.VersionAuslesenToolStripMenuItem1.Name = "VersionAuslesenToolStripMenuItem1"
        Me.VersionAuslesenToolStripMenuItem1.Size = New System.Drawing.Size(269, 22)
        Me.VersionAuslesenToolStripMenuItem1.Text = "Version auslesen"
        '
        'WerkseinstellungenToolStripMenuItem
        '
        Me.WerkseinstellungenToolStripMenuItem.Name = "WerkseinstellungenToolStripMenuItem"
        Me.WerkseinstellungenToolStripMenuItem.Size = New System.Drawing.Size(269, 22)
        Me.WerkseinstellungenToolStripMenuItem.Text = "Werkseinstellung"
        '
        'ImNetzwerkAnmeldenToolStripMenuItem
        '
        Me.ImNetzwerkAnmeldenToolStripMenuItem.Name = "ImNetzwerkAnmeldenToolStripMenuItem"
        Me.ImNetzwerkAnmeldenToolStripMenuItem.Size = New System.Drawing.Size(269, 22)
        Me.ImNetzwerkAnmeldenToolStripMenuItem.Text = "Netzwerkregistrierung"
        '
        'linkhelp
        '
        Me.linkhelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.linkhelp.AutoSize = True
        Me.linkhelp.BackColor = System.Drawing.Color.WhiteSmoke
        Me.linkhelp.DisabledLinkColor = System.Drawing.Color.Black
        Me.linkhelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.linkhelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.linkhelp.LinkColor = System.Drawing.Color.Black
        Me.linkhelp.Location = New System.Drawing.Point(289, 4)
        Me.linkhelp.Name = "linkhelp"
        Me.linkhelp.Size = New System.Drawing.Size(15, 16)
        Me.linkhelp.TabIndex = 77
        Me.linkhelp.TabStop = True
        Me.linkhelp.Text = "?"
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 2000
        '
        'SliderZimmer
        '
        Me.SliderZimmer.Location = New System.Drawing.Point(47, 111)
        Me.SliderZimmer.Maximum = 15
        Me.SliderZimmer.Name = "SliderZimmer"
        Me.SliderZimmer.Size = New System.Drawing.Size(217, 45)
        Me.SliderZimmer.TabIndex = 86
        '
        'SliderObjekt
        '
        Me.SliderObjekt.Location = New System.Drawing.Point(47, 228)
        Me.SliderObjekt.Maximum = 15
        Me.SliderObjekt.Name = "SliderObjekt"
        Me.SliderObjekt.Size = New System.Drawing.Size(217, 45)
        Me.SliderObjekt.TabIndex = 87
        '
        'SliderBrightness
        '
        Me.SliderBrightness.Location = New System.Drawing.Point(47, 425)
        Me.SliderBrightness.Maximum = 15
        Me.SliderBrightness.Name = "SliderBrightness"
        Me.SliderBrightness.Size = New System.Drawing.Size(217, 45)
        Me.SliderBrightness.TabIndex = 88
        Me.SliderBrightness.Visible = False
        '
        'prgLabel
        '
        Me.prgLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.prgLabel.AutoSize = True
        Me.prgLabel.Location = New System.Drawing.Point(275, 34)
        Me.prgLabel.Name = "prgLabel"
        Me.prgLabel.Size = New System.Drawing.Size(19, 13)
        Me.prgLabel.TabIndex = 89
        Me.prgLabel.Text = ">>"
        '
        'LabelHelligkeit
        '
        Me.LabelHelligkeit.AutoSize = True
        Me.LabelHelligkeit.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelHelligkeit.ForeColor = System.Drawing.Color.White
        Me.LabelHelligkeit.Location = New System.Drawing.Point(109, 397)
        Me.LabelHelligkeit.Name = "LabelHelligkeit"
        Me.LabelHelligkeit.Size = New System.Drawing.Size(100, 25)
        Me.LabelHelligkeit.TabIndex = 90
        Me.LabelHelligkeit.Text = "Helligkeit"
        Me.LabelHelligkeit.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(43, 198)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(59, 20)
        Me.Label1.TabIndex = 90
        Me.Label1.Text = "Objekt:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(43, 79)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(70, 20)
        Me.Label3.TabIndex = 91
        Me.Label3.Text = "Zimmer: "
        '
        'LabelZimmer
        '
        Me.LabelZimmer.AutoSize = True
        Me.LabelZimmer.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelZimmer.ForeColor = System.Drawing.Color.White
        Me.LabelZimmer.Location = New System.Drawing.Point(110, 79)
        Me.LabelZimmer.Name = "LabelZimmer"
        Me.LabelZimmer.Size = New System.Drawing.Size(115, 20)
        Me.LabelZimmer.TabIndex = 92
        Me.LabelZimmer.Text = "Wohnzimmer 1"
        '
        'LabelObjekt
        '
        Me.LabelObjekt.AutoSize = True
        Me.LabelObjekt.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelObjekt.ForeColor = System.Drawing.Color.White
        Me.LabelObjekt.Location = New System.Drawing.Point(110, 198)
        Me.LabelObjekt.Name = "LabelObjekt"
        Me.LabelObjekt.Size = New System.Drawing.Size(79, 20)
        Me.LabelObjekt.TabIndex = 93
        Me.LabelObjekt.Text = SwitchType1
        '
        'button_upORswitch
        '
        Me.button_upORswitch.BackColor = System.Drawing.Color.White
        Me.button_upORswitch.ForeColor = System.Drawing.Color.Black
        Me.button_upORswitch.Location = New System.Drawing.Point(101, 312)
        Me.button_upORswitch.Name = "button_upORswitch"
        Me.button_upORswitch.Size = New System.Drawing.Size(116, 45)
        Me.button_upORswitch.TabIndex = 94
        Me.button_upORswitch.Text = "hochfahren"
        Me.button_upORswitch.UseVisualStyleBackColor = False
        '
        'button_down
        '
        Me.button_down.BackColor = System.Drawing.Color.White
        Me.button_down.ForeColor = System.Drawing.Color.Black
        Me.button_down.Location = New System.Drawing.Point(101, 363)
        Me.button_down.Name = "button_down"
        Me.button_down.Size = New System.Drawing.Size(116, 45)
        Me.button_down.TabIndex = 95
        Me.button_down.Text = "runterfahren"
        Me.button_down.UseVisualStyleBackColor = False
        '
        'LinkLabel2
        '
        Me.LinkLabel2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel2.LinkColor = System.Drawing.Color.White
        Me.LinkLabel2.Location = New System.Drawing.Point(12, 536)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(61, 16)
        Me.LinkLabel2.TabIndex = 96
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "MDTerm"
        '
        'CheckBoxLDR
        '
        Me.CheckBoxLDR.AutoSize = True
        Me.CheckBoxLDR.ForeColor = System.Drawing.Color.White
        Me.CheckBoxLDR.Location = New System.Drawing.Point(330, 192)
        Me.CheckBoxLDR.Name = "CheckBoxLDR"
        Me.CheckBoxLDR.Size = New System.Drawing.Size(118, 17)
        Me.CheckBoxLDR.TabIndex = 99
        Me.CheckBoxLDR.Text = "Helligkeitsgesteuert"
        Me.CheckBoxLDR.UseVisualStyleBackColor = True
        '
        'ZeigerFarbe
        '
        Me.ZeigerFarbe.AutoSize = True
        Me.ZeigerFarbe.BackColor = System.Drawing.SystemColors.Control
        Me.ZeigerFarbe.Location = New System.Drawing.Point(101, 5)
        Me.ZeigerFarbe.Name = "ZeigerFarbe"
        Me.ZeigerFarbe.Size = New System.Drawing.Size(19, 13)
        Me.ZeigerFarbe.TabIndex = 100
        Me.ZeigerFarbe.Text = "    "
        Me.ZeigerFarbe.Visible = False
        '
        'Timer4
        '
        Me.Timer4.Enabled = True
        Me.Timer4.Interval = 300
        '
        'Timer5
        '
        Me.Timer5.Enabled = True
        Me.Timer5.Interval = 500
        '
        'LabelUP
        '
        Me.LabelUP.AutoSize = True
        Me.LabelUP.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelUP.ForeColor = System.Drawing.Color.White
        Me.LabelUP.Location = New System.Drawing.Point(351, 320)
        Me.LabelUP.Name = "LabelUP"
        Me.LabelUP.Size = New System.Drawing.Size(47, 20)
        Me.LabelUP.TabIndex = 101
        Me.LabelUP.Text = "Hoch"
        '
        'LabelDOWN
        '
        Me.LabelDOWN.AutoSize = True
        Me.LabelDOWN.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelDOWN.ForeColor = System.Drawing.Color.White
        Me.LabelDOWN.Location = New System.Drawing.Point(448, 320)
        Me.LabelDOWN.Name = "LabelDOWN"
        Me.LabelDOWN.Size = New System.Drawing.Size(58, 20)
        Me.LabelDOWN.TabIndex = 102
        Me.LabelDOWN.Text = "Runter"
        '
        'CheckBoxTIME
        '
        Me.CheckBoxTIME.AutoSize = True
        Me.CheckBoxTIME.ForeColor = System.Drawing.Color.White
        Me.CheckBoxTIME.Location = New System.Drawing.Point(330, 238)
        Me.CheckBoxTIME.Name = "CheckBoxTIME"
        Me.CheckBoxTIME.Size = New System.Drawing.Size(88, 17)
        Me.CheckBoxTIME.TabIndex = 104
        Me.CheckBoxTIME.Text = "Zeitgesteuert"
        Me.CheckBoxTIME.UseVisualStyleBackColor = True
        '
        'TimeBoxUP
        '
        Me.TimeBoxUP.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TimeBoxUP.Location = New System.Drawing.Point(331, 343)
        Me.TimeBoxUP.Name = "TimeBoxUP"
        Me.TimeBoxUP.Size = New System.Drawing.Size(87, 25)
        Me.TimeBoxUP.TabIndex = 105
        Me.TimeBoxUP.Text = "09:00"
        '
        'TimeBoxDOWN
        '
        Me.TimeBoxDOWN.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TimeBoxDOWN.Location = New System.Drawing.Point(434, 343)
        Me.TimeBoxDOWN.Name = "TimeBoxDOWN"
        Me.TimeBoxDOWN.Size = New System.Drawing.Size(87, 25)
        Me.TimeBoxDOWN.TabIndex = 106
        Me.TimeBoxDOWN.Text = "19:00"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(326, 61)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(187, 25)
        Me.Label6.TabIndex = 107
        Me.Label6.Text = "Programmiermenü"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(327, 90)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(263, 20)
        Me.Label5.TabIndex = 108
        Me.Label5.Text = "Wählen Sie links Zimmer und Objekt"
        '
        'CheckBoxALLTIME
        '
        Me.CheckBoxALLTIME.AutoSize = True
        Me.CheckBoxALLTIME.ForeColor = System.Drawing.Color.White
        Me.CheckBoxALLTIME.Location = New System.Drawing.Point(330, 261)
        Me.CheckBoxALLTIME.Name = "CheckBoxALLTIME"
        Me.CheckBoxALLTIME.Size = New System.Drawing.Size(158, 17)
        Me.CheckBoxALLTIME.TabIndex = 109
        Me.CheckBoxALLTIME.Text = "Zeitgesteuert (alle Rolladen)"
        Me.CheckBoxALLTIME.UseVisualStyleBackColor = True
        '
        'CheckBoxLDRALL
        '
        Me.CheckBoxLDRALL.AutoSize = True
        Me.CheckBoxLDRALL.ForeColor = System.Drawing.Color.White
        Me.CheckBoxLDRALL.Location = New System.Drawing.Point(330, 215)
        Me.CheckBoxLDRALL.Name = "CheckBoxLDRALL"
        Me.CheckBoxLDRALL.Size = New System.Drawing.Size(188, 17)
        Me.CheckBoxLDRALL.TabIndex = 110
        Me.CheckBoxLDRALL.Text = "Helligkeitsgesteuert (alle Rolladen)"
        Me.CheckBoxLDRALL.UseVisualStyleBackColor = True
        '
        'CheckBoxcard
        '
        Me.CheckBoxcard.AutoSize = True
        Me.CheckBoxcard.ForeColor = System.Drawing.Color.White
        Me.CheckBoxcard.Location = New System.Drawing.Point(331, 124)
        Me.CheckBoxcard.Name = "CheckBoxcard"
        Me.CheckBoxcard.Size = New System.Drawing.Size(125, 17)
        Me.CheckBoxcard.TabIndex = 111
        Me.CheckBoxcard.Text = "Dimmkarte aktivieren"
        Me.CheckBoxcard.UseVisualStyleBackColor = True
        '
        'Timer7
        '
        Me.Timer7.Interval = 85
        '
        'btn_setTime
        '
        Me.btn_setTime.BackColor = System.Drawing.Color.White
        Me.btn_setTime.ForeColor = System.Drawing.Color.Black
        Me.btn_setTime.Location = New System.Drawing.Point(365, 376)
        Me.btn_setTime.Name = "btn_setTime"
        Me.btn_setTime.Size = New System.Drawing.Size(120, 36)
        Me.btn_setTime.TabIndex = 112
        Me.btn_setTime.Text = "Schaltzeiten einstellen"
        Me.btn_setTime.UseVisualStyleBackColor = False
        '
        'btnLDRSet
        '
        Me.btnLDRSet.BackColor = System.Drawing.Color.White
        Me.btnLDRSet.ForeColor = System.Drawing.Color.Black
        Me.btnLDRSet.Location = New System.Drawing.Point(365, 486)
        Me.btnLDRSet.Name = "btnLDRSet"
        Me.btnLDRSet.Size = New System.Drawing.Size(120, 36)
        Me.btnLDRSet.TabIndex = 115
        Me.btnLDRSet.Text = "Helligkeitsschwelle setzen"
        Me.btnLDRSet.UseVisualStyleBackColor = False
        '
        'LabelLDRDOWN
        '
        Me.LabelLDRDOWN.AutoSize = True
        Me.LabelLDRDOWN.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelLDRDOWN.ForeColor = System.Drawing.Color.White
        Me.LabelLDRDOWN.Location = New System.Drawing.Point(458, 438)
        Me.LabelLDRDOWN.Name = "LabelLDRDOWN"
        Me.LabelLDRDOWN.Size = New System.Drawing.Size(58, 20)
        Me.LabelLDRDOWN.TabIndex = 117
        Me.LabelLDRDOWN.Text = "Runter"
        '
        'LabelLDRUP
        '
        Me.LabelLDRUP.AutoSize = True
        Me.LabelLDRUP.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelLDRUP.ForeColor = System.Drawing.Color.White
        Me.LabelLDRUP.Location = New System.Drawing.Point(341, 438)
        Me.LabelLDRUP.Name = "LabelLDRUP"
        Me.LabelLDRUP.Size = New System.Drawing.Size(47, 20)
        Me.LabelLDRUP.TabIndex = 116
        Me.LabelLDRUP.Text = "Hoch"
        '
        'BoxLDRUP
        '
        Me.BoxLDRUP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.BoxLDRUP.FormattingEnabled = True
        Me.BoxLDRUP.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.BoxLDRUP.Location = New System.Drawing.Point(331, 459)
        Me.BoxLDRUP.Name = "BoxLDRUP"
        Me.BoxLDRUP.Size = New System.Drawing.Size(67, 21)
        Me.BoxLDRUP.TabIndex = 118
        '
        'BoxLDRDown
        '
        Me.BoxLDRDown.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.BoxLDRDown.FormattingEnabled = True
        Me.BoxLDRDown.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.BoxLDRDown.Location = New System.Drawing.Point(454, 459)
        Me.BoxLDRDown.Name = "BoxLDRDown"
        Me.BoxLDRDown.Size = New System.Drawing.Size(67, 21)
        Me.BoxLDRDown.TabIndex = 119
        '
        'TastbetriebSingle
        '
        Me.TastbetriebSingle.AutoSize = True
        Me.TastbetriebSingle.Enabled = False
        Me.TastbetriebSingle.ForeColor = System.Drawing.Color.White
        Me.TastbetriebSingle.Location = New System.Drawing.Point(331, 146)
        Me.TastbetriebSingle.Name = "TastbetriebSingle"
        Me.TastbetriebSingle.Size = New System.Drawing.Size(128, 17)
        Me.TastbetriebSingle.TabIndex = 120
        Me.TastbetriebSingle.Text = "Tastbetrieb aktivieren"
        Me.TastbetriebSingle.UseVisualStyleBackColor = True
        '
        'TastbetriebALL
        '
        Me.TastbetriebALL.AutoSize = True
        Me.TastbetriebALL.Enabled = False
        Me.TastbetriebALL.ForeColor = System.Drawing.Color.White
        Me.TastbetriebALL.Location = New System.Drawing.Point(330, 169)
        Me.TastbetriebALL.Name = "TastbetriebALL"
        Me.TastbetriebALL.Size = New System.Drawing.Size(165, 17)
        Me.TastbetriebALL.TabIndex = 121
        Me.TastbetriebALL.Text = "Tastbetrieb (alle Verbraucher)"
        Me.TastbetriebALL.UseVisualStyleBackColor = True
        '
        'IPKamera
        '
        Me.IPKamera.AutoSize = True
        Me.IPKamera.ForeColor = System.Drawing.Color.White
        Me.IPKamera.Location = New System.Drawing.Point(330, 290)
        Me.IPKamera.Name = "IPKamera"
        Me.IPKamera.Size = New System.Drawing.Size(124, 17)
        Me.IPKamera.TabIndex = 122
        Me.IPKamera.Text = "IP-Kamera aktivieren"
        Me.IPKamera.UseVisualStyleBackColor = True
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.BalloonTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "HouseControl"
        Me.NotifyIcon1.Visible = True
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(61, 4)
        '
        'TimerGetVersion
        '
        Me.TimerGetVersion.Enabled = True
        Me.TimerGetVersion.Interval = 3500
        '
        'PIR_STATE_READ
        '
        Me.PIR_STATE_READ.Enabled = True
        Me.PIR_STATE_READ.Interval = 4250
        '
        'CheckVersionNowForUpdate
        '
        Me.CheckVersionNowForUpdate.Interval = 2850
        '
        'HouseControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(306, 561)
        Me.Controls.Add(Me.IPKamera)
        Me.Controls.Add(Me.TastbetriebALL)
        Me.Controls.Add(Me.TastbetriebSingle)
        Me.Controls.Add(Me.BoxLDRDown)
        Me.Controls.Add(Me.BoxLDRUP)
        Me.Controls.Add(Me.LabelLDRDOWN)
        Me.Controls.Add(Me.LabelLDRUP)
        Me.Controls.Add(Me.btnLDRSet)
        Me.Controls.Add(Me.btn_setTime)
        Me.Controls.Add(Me.CheckBoxcard)
        Me.Controls.Add(Me.CheckBoxLDRALL)
        Me.Controls.Add(Me.CheckBoxALLTIME)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.TimeBoxDOWN)
        Me.Controls.Add(Me.TimeBoxUP)
        Me.Controls.Add(Me.CheckBoxTIME)
        Me.Controls.Add(Me.LabelDOWN)
        Me.Controls.Add(Me.LabelUP)
        Me.Controls.Add(Me.ZeigerFarbe)
        Me.Controls.Add(Me.CheckBoxLDR)
        Me.Controls.Add(Me.LinkLabel2)
        Me.Controls.Add(Me.button_down)
        Me.Controls.Add(Me.button_upORswitch)
        Me.Controls.Add(Me.LabelObjekt)
        Me.Controls.Add(Me.LabelZimmer)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.LabelHelligkeit)
        Me.Controls.Add(Me.prgLabel)
        Me.Controls.Add(Me.SliderBrightness)
        Me.Controls.Add(Me.SliderObjekt)
        Me.Controls.Add(Me.SliderZimmer)
        Me.Controls.Add(Me.linkhelp)
        Me.Controls.Add(Me.MenuStrips)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(662, 600)
        Me.MinimumSize = New System.Drawing.Size(322, 600)
        Me.Name = "HouseControl"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "HouseControl"
        Me.MenuStrips.ResumeLayout(False)
        Me.MenuStrips.PerformLayout()
        CType(Me.SliderZimmer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SliderObjekt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SliderBrightness, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
