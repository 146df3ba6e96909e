Partial Class MDHouseBasic
    Inherits System.Windows.Forms.Form

    'HINWEIS: Für die Prozedur ist der Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form Designer möglich.
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MDHouseBasic))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.DateiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RollladeAktivierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DimmbarkeitAktivierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DimmingKanal2AktivierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SchrankenmodusAktivierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.LichtsensorKonfigurierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelligkeitsschwelleSetzenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelligkeitsComboBox = New System.Windows.Forms.ToolStripComboBox()
        Me.LichtsensorAktivierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BewegungsmelderKonfigurierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BewegungsmelderzeitEinstellenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SchaltzeitInSekToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PIR_TIME = New System.Windows.Forms.ToolStripTextBox()
        Me.ZeitEinstellenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BewegungsComboBox = New System.Windows.Forms.ToolStripComboBox()
        Me.BewegungsmelderAktivierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TouchSensorComboBox = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ZeitsteuerungKanal1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZeitenÄndernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TimeCntrl1Act = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZeitsteuerungKanal2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZeitenÄndernToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TimeCntrl2Act = New System.Windows.Forms.ToolStripMenuItem()
        Me.BewHelligkeitssensorZeitsteuerungToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZeitenÄndernToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TimeCntrl_SENS_Act = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.LampentypEinstellenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripComboBox1 = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripComboBox2 = New System.Windows.Forms.ToolStripComboBox()
        Me.ProzentDrive = New System.Windows.Forms.ToolStripComboBox()
        Me.RollladenfahrzeitKonfigurierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.VersionAuslesenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WerkseinstellungToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NamenKonfigurierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GerätAusListeLöschenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GerätInListeAufnehmenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GerätenamenKonfigurierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GerätelisteFürHandyübertragungAnzeigenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GerätelisteVomHandyÜbertragenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NetzwerkregistrationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DebugModeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LinkLabel4 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.TrackBar1 = New System.Windows.Forms.TrackBar()
        Me.POWER_1 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Up = New System.Windows.Forms.Button()
        Me.Stopp = New System.Windows.Forms.Button()
        Me.Down = New System.Windows.Forms.Button()
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.TimerCalcRollTime = New System.Windows.Forms.Timer(Me.components)
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.POWER_2 = New System.Windows.Forms.Button()
        Me.TrackBar2 = New System.Windows.Forms.TrackBar()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.LabelChannel1 = New System.Windows.Forms.Label()
        Me.SendTrackBarValue1 = New System.Windows.Forms.Timer(Me.components)
        Me.GetStates = New System.Windows.Forms.Timer(Me.components)
        Me.CheckDeviceVersion_NOW = New System.Windows.Forms.Timer(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.CheckDeviceVersion = New System.Windows.Forms.Timer(Me.components)
        Me.SendTrackBarValue2 = New System.Windows.Forms.Timer(Me.components)
        Me.WLAN_DEVICES = New System.Windows.Forms.ComboBox()
        Me.HumidyLabel = New System.Windows.Forms.Label()
        Me.TempLabel = New System.Windows.Forms.Label()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.LabelFeuchtTrocken = New System.Windows.Forms.Label()
        Me.TimerGetIntern = New System.Windows.Forms.Timer(Me.components)
        Me.UDP_RECEIVE_HANDLER = New System.Windows.Forms.Timer(Me.components)
        Me.TimerGetIP = New System.Windows.Forms.Timer(Me.components)
        Me.SearchDevices = New System.Windows.Forms.LinkLabel()
        Me.TimerSearchOver = New System.Windows.Forms.Timer(Me.components)
        Me.ReloadDevices = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStrip1.SuspendLayout()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBar2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DateiToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(389, 24)
        Me.MenuStrip1.TabIndex = 75
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'DateiToolStripMenuItem
        '
        Me.DateiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RollladeAktivierenToolStripMenuItem, Me.DimmbarkeitAktivierenToolStripMenuItem, Me.DimmingKanal2AktivierenToolStripMenuItem, Me.SchrankenmodusAktivierenToolStripMenuItem, Me.ToolStripSeparator4, Me.LichtsensorKonfigurierenToolStripMenuItem, Me.BewegungsmelderKonfigurierenToolStripMenuItem, Me.TouchSensorComboBox, Me.ToolStripSeparator1, Me.ZeitsteuerungKanal1ToolStripMenuItem, Me.ZeitsteuerungKanal2ToolStripMenuItem, Me.BewHelligkeitssensorZeitsteuerungToolStripMenuItem, Me.ToolStripSeparator3, Me.LampentypEinstellenToolStripMenuItem, Me.ProzentDrive, Me.RollladenfahrzeitKonfigurierenToolStripMenuItem, Me.ToolStripSeparator2, Me.VersionAuslesenToolStripMenuItem, Me.WerkseinstellungToolStripMenuItem, Me.NamenKonfigurierenToolStripMenuItem, Me.NetzwerkregistrationToolStripMenuItem, Me.DebugModeToolStripMenuItem})
        Me.DateiToolStripMenuItem.Name = "DateiToolStripMenuItem"
        Me.DateiToolStripMenuItem.Size = New System.Drawing.Size(90, 20)
        Me.DateiToolStripMenuItem.Text = "Einstellungen"
        '
        'RollladeAktivierenToolStripMenuItem
        '
        Me.RollladeAktivierenToolStripMenuItem.Name = "RollladeAktivierenToolStripMenuItem"
        Me.RollladeAktivierenToolStripMenuItem.Size = New System.Drawing.Size(310, 22)
        Me.RollladeAktivierenToolStripMenuItem.Text = "Rolllade aktivieren"
        Me.RollladeAktivierenToolStripMenuItem.Visible = False
        '
        'DimmbarkeitAktivierenToolStripMenuItem
        '
        Me.DimmbarkeitAktivierenToolStripMenuItem.Name = "DimmbarkeitAktivierenToolStripMenuItem"
        Me.DimmbarkeitAktivierenToolStripMenuItem.Size = New System.Drawing.Size(310, 22)
        Me.DimmbarkeitAktivierenToolStripMenuItem.Text = "Dimming aktivieren"
        '
        'DimmingKanal2AktivierenToolStripMenuItem
        '
        Me.DimmingKanal2AktivierenToolStripMenuItem.Name = "DimmingKanal2AktivierenToolStripMenuItem"
        Me.DimmingKanal2AktivierenToolStripMenuItem.Size = New System.Drawing.Size(310, 22)
        Me.DimmingKanal2AktivierenToolStripMenuItem.Text = "Dimming Kanal 2 aktivieren"
        '
        'SchrankenmodusAktivierenToolStripMenuItem
        '
        Me.SchrankenmodusAktivierenToolStripMenuItem.Name = "SchrankenmodusAktivierenToolStripMenuItem"
        Me.SchrankenmodusAktivierenToolStripMenuItem.Size = New System.Drawing.Size(310, 22)
        Me.SchrankenmodusAktivierenToolStripMenuItem.Text = "Schrankenmodus aktivieren"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(307, 6)
        '
        'LichtsensorKonfigurierenToolStripMenuItem
        '
        Me.LichtsensorKonfigurierenToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelligkeitsschwelleSetzenToolStripMenuItem, Me.HelligkeitsComboBox, Me.LichtsensorAktivierenToolStripMenuItem})
        Me.LichtsensorKonfigurierenToolStripMenuItem.Name = "LichtsensorKonfigurierenToolStripMenuItem"
        Me.LichtsensorKonfigurierenToolStripMenuItem.Size = New System.Drawing.Size(310, 22)
        Me.LichtsensorKonfigurierenToolStripMenuItem.Text = "Helligkeitssensor konfigurieren (aktiv)"
        '
        'HelligkeitsschwelleSetzenToolStripMenuItem
        '
        Me.HelligkeitsschwelleSetzenToolStripMenuItem.Name = "HelligkeitsschwelleSetzenToolStripMenuItem"
        Me.HelligkeitsschwelleSetzenToolStripMenuItem.Size = New System.Drawing.Size(310, 22)
        Me.HelligkeitsschwelleSetzenToolStripMenuItem.Text = "Schaltschwellen ändern"
        '
        'HelligkeitsComboBox
        '
        Me.HelligkeitsComboBox.Items.AddRange(New Object() {"Helligkeitssensor deaktiviert", "Helligkeitssensor Kanal 1 aktiv", "Helligkeitssensor Kanal 2 aktiv", "Helligkeitssensor Kanäle 1,2 aktiv"})
        Me.HelligkeitsComboBox.Name = "HelligkeitsComboBox"
        Me.HelligkeitsComboBox.Size = New System.Drawing.Size(250, 23)
        Me.HelligkeitsComboBox.Visible = False
        '
        'LichtsensorAktivierenToolStripMenuItem
        '
        Me.LichtsensorAktivierenToolStripMenuItem.Name = "LichtsensorAktivierenToolStripMenuItem"
        Me.LichtsensorAktivierenToolStripMenuItem.Size = New System.Drawing.Size(310, 22)
        Me.LichtsensorAktivierenToolStripMenuItem.Text = "aktivieren"
        '
        'BewegungsmelderKonfigurierenToolStripMenuItem
        '
        Me.BewegungsmelderKonfigurierenToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BewegungsmelderzeitEinstellenToolStripMenuItem, Me.BewegungsComboBox, Me.BewegungsmelderAktivierenToolStripMenuItem})
        Me.BewegungsmelderKonfigurierenToolStripMenuItem.Name = "BewegungsmelderKonfigurierenToolStripMenuItem"
        Me.BewegungsmelderKonfigurierenToolStripMenuItem.Size = New System.Drawing.Size(310, 22)
        Me.BewegungsmelderKonfigurierenToolStripMenuItem.Text = "Bewegungsmelder konfigurieren (aktiv)"
        '
        'BewegungsmelderzeitEinstellenToolStripMenuItem
        '
        Me.BewegungsmelderzeitEinstellenToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SchaltzeitInSekToolStripMenuItem, Me.PIR_TIME, Me.ZeitEinstellenToolStripMenuItem})
        Me.BewegungsmelderzeitEinstellenToolStripMenuItem.Name = "BewegungsmelderzeitEinstellenToolStripMenuItem"
        Me.BewegungsmelderzeitEinstellenToolStripMenuItem.Size = New System.Drawing.Size(310, 22)
        Me.BewegungsmelderzeitEinstellenToolStripMenuItem.Text = "Zeit ändern (akt.: 30 sek.)"
        '
        'SchaltzeitInSekToolStripMenuItem
        '
        Me.SchaltzeitInSekToolStripMenuItem.Enabled = False
        Me.SchaltzeitInSekToolStripMenuItem.Name = "SchaltzeitInSekToolStripMenuItem"
        Me.SchaltzeitInSekToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.SchaltzeitInSekToolStripMenuItem.Text = "Schaltzeit in Sekunden"
        '
        'PIR_TIME
        '
        Me.PIR_TIME.ForeColor = System.Drawing.Color.DarkGray
        Me.PIR_TIME.Name = "PIR_TIME"
        Me.PIR_TIME.Size = New System.Drawing.Size(130, 23)
        Me.PIR_TIME.Text = "bspw. 35"
        '
        'ZeitEinstellenToolStripMenuItem
        '
        Me.ZeitEinstellenToolStripMenuItem.Name = "ZeitEinstellenToolStripMenuItem"
        Me.ZeitEinstellenToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.ZeitEinstellenToolStripMenuItem.Text = "Zeit einstellen"
        '
        'BewegungsComboBox
        '
        Me.BewegungsComboBox.Items.AddRange(New Object() {"Bewegungsmelder deaktiviert", "Bewegungsmelder Kanal 1 aktiv", "Bewegungsmelder Kanal 2 aktiv", "Bewegungsmelder Kanäle 1,2 aktiv"})
        Me.BewegungsComboBox.Name = "BewegungsComboBox"
        Me.BewegungsComboBox.Size = New System.Drawing.Size(250, 23)
        Me.BewegungsComboBox.Visible = False
        '
        'BewegungsmelderAktivierenToolStripMenuItem
        '
        Me.BewegungsmelderAktivierenToolStripMenuItem.Name = "BewegungsmelderAktivierenToolStripMenuItem"
        Me.BewegungsmelderAktivierenToolStripMenuItem.Size = New System.Drawing.Size(310, 22)
        Me.BewegungsmelderAktivierenToolStripMenuItem.Text = "aktivieren"
        '
        'TouchSensorComboBox
        '
        Me.TouchSensorComboBox.Items.AddRange(New Object() {"Touchsensor deaktiviert", "Touchsensor Kanal 1 aktiv", "Touchsensor Kanal 2 aktiv", "Touchsensor Kanäle 1,2 aktiv"})
        Me.TouchSensorComboBox.Name = "TouchSensorComboBox"
        Me.TouchSensorComboBox.Size = New System.Drawing.Size(250, 23)
        Me.TouchSensorComboBox.Visible = False
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(307, 6)
        '
        'ZeitsteuerungKanal1ToolStripMenuItem
        '
        Me.ZeitsteuerungKanal1ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ZeitenÄndernToolStripMenuItem, Me.TimeCntrl1Act})
        Me.ZeitsteuerungKanal1ToolStripMenuItem.Name = "ZeitsteuerungKanal1ToolStripMenuItem"
        Me.ZeitsteuerungKanal1ToolStripMenuItem.Size = New System.Drawing.Size(310, 22)
        Me.ZeitsteuerungKanal1ToolStripMenuItem.Text = "Zeitsteuerung"
        '
        'ZeitenÄndernToolStripMenuItem
        '
        Me.ZeitenÄndernToolStripMenuItem.Name = "ZeitenÄndernToolStripMenuItem"
        Me.ZeitenÄndernToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.ZeitenÄndernToolStripMenuItem.Text = "Zeiten ändern"
        '
        'TimeCntrl1Act
        '
        Me.TimeCntrl1Act.Name = "TimeCntrl1Act"
        Me.TimeCntrl1Act.Size = New System.Drawing.Size(147, 22)
        Me.TimeCntrl1Act.Text = "aktivieren"
        '
        'ZeitsteuerungKanal2ToolStripMenuItem
        '
        Me.ZeitsteuerungKanal2ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ZeitenÄndernToolStripMenuItem1, Me.TimeCntrl2Act})
        Me.ZeitsteuerungKanal2ToolStripMenuItem.Name = "ZeitsteuerungKanal2ToolStripMenuItem"
        Me.ZeitsteuerungKanal2ToolStripMenuItem.Size = New System.Drawing.Size(310, 22)
        Me.ZeitsteuerungKanal2ToolStripMenuItem.Text = "Zeitsteuerung Kanal 2 "
        Me.ZeitsteuerungKanal2ToolStripMenuItem.Visible = False
        '
        'ZeitenÄndernToolStripMenuItem1
        '
        Me.ZeitenÄndernToolStripMenuItem1.Name = "ZeitenÄndernToolStripMenuItem1"
        Me.ZeitenÄndernToolStripMenuItem1.Size = New System.Drawing.Size(147, 22)
        Me.ZeitenÄndernToolStripMenuItem1.Text = "Zeiten ändern"
        '
        'TimeCntrl2Act
        '
        Me.TimeCntrl2Act.Name = "TimeCntrl2Act"
        Me.TimeCntrl2Act.Size = New System.Drawing.Size(147, 22)
        Me.TimeCntrl2Act.Text = "aktivieren"
        '
        'BewHelligkeitssensorZeitsteuerungToolStripMenuItem
        '
        Me.BewHelligkeitssensorZeitsteuerungToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ZeitenÄndernToolStripMenuItem2, Me.TimeCntrl_SENS_Act})
        Me.BewHelligkeitssensorZeitsteuerungToolStripMenuItem.Name = "BewHelligkeitssensorZeitsteuerungToolStripMenuItem"
        Me.BewHelligkeitssensorZeitsteuerungToolStripMenuItem.Size = New System.Drawing.Size(310, 22)
        Me.BewHelligkeitssensorZeitsteuerungToolStripMenuItem.Text = "Zeitsteuerung Beweg. / Helligkeitss. "
        '
        'ZeitenÄndernToolStripMenuItem2
        '
        Me.ZeitenÄndernToolStripMenuItem2.Name = "ZeitenÄndernToolStripMenuItem2"
        Me.ZeitenÄndernToolStripMenuItem2.Size = New System.Drawing.Size(147, 22)
        Me.ZeitenÄndernToolStripMenuItem2.Text = "Zeiten ändern"
        '
        'TimeCntrl_SENS_Act
        '
        Me.TimeCntrl_SENS_Act.Name = "TimeCntrl_SENS_Act"
        Me.TimeCntrl_SENS_Act.Size = New System.Drawing.Size(147, 22)
        Me.TimeCntrl_SENS_Act.Text = "aktivieren"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(307, 6)
        '
        'LampentypEinstellenToolStripMenuItem
        '
        Me.LampentypEinstellenToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripComboBox1, Me.ToolStripComboBox2})
        Me.LampentypEinstellenToolStripMenuItem.Name = "LampentypEinstellenToolStripMenuItem"
        Me.LampentypEinstellenToolStripMenuItem.Size = New System.Drawing.Size(310, 22)
        Me.LampentypEinstellenToolStripMenuItem.Text = "Lampentyp einstellen"
        '
        'ToolStripComboBox1
        '
        Me.ToolStripComboBox1.Items.AddRange(New Object() {"Glühlampe", "LED", "Leuchtstoff"})
        Me.ToolStripComboBox1.Name = "ToolStripComboBox1"
        Me.ToolStripComboBox1.Size = New System.Drawing.Size(121, 23)
        '
        'ToolStripComboBox2
        '
        Me.ToolStripComboBox2.Items.AddRange(New Object() {"Kanal 2: Glühlampe", "Kanal 2: LED", "Kanal 2: Leuchtstoff"})
        Me.ToolStripComboBox2.Name = "ToolStripComboBox2"
        Me.ToolStripComboBox2.Size = New System.Drawing.Size(121, 23)
        '
        'ProzentDrive
        '
        Me.ProzentDrive.Name = "ProzentDrive"
        Me.ProzentDrive.Size = New System.Drawing.Size(250, 23)
        '
        'RollladenfahrzeitKonfigurierenToolStripMenuItem
        '
        Me.RollladenfahrzeitKonfigurierenToolStripMenuItem.Name = "RollladenfahrzeitKonfigurierenToolStripMenuItem"
        Me.RollladenfahrzeitKonfigurierenToolStripMenuItem.Size = New System.Drawing.Size(310, 22)
        Me.RollladenfahrzeitKonfigurierenToolStripMenuItem.Text = "Rollladenfahrzeit einstellen (akt.: 35 sek.)"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(307, 6)
        '
        'VersionAuslesenToolStripMenuItem
        '
        Me.VersionAuslesenToolStripMenuItem.Name = "VersionAuslesenToolStripMenuItem"
        Me.VersionAuslesenToolStripMenuItem.Size = New System.Drawing.Size(310, 22)
        Me.VersionAuslesenToolStripMenuItem.Text = "Version auslesen"
        '
        'WerkseinstellungToolStripMenuItem
        '
        Me.WerkseinstellungToolStripMenuItem.Name = "WerkseinstellungToolStripMenuItem"
        Me.WerkseinstellungToolStripMenuItem.Size = New System.Drawing.Size(310, 22)
        Me.WerkseinstellungToolStripMenuItem.Text = "Werkseinstellung"
        '
        'NamenKonfigurierenToolStripMenuItem
        '
        Me.NamenKonfigurierenToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GerätAusListeLöschenToolStripMenuItem, Me.GerätInListeAufnehmenToolStripMenuItem, Me.GerätenamenKonfigurierenToolStripMenuItem, Me.GerätelisteFürHandyübertragungAnzeigenToolStripMenuItem, Me.GerätelisteVomHandyÜbertragenToolStripMenuItem})
        Me.NamenKonfigurierenToolStripMenuItem.Name = "NamenKonfigurierenToolStripMenuItem"
        Me.NamenKonfigurierenToolStripMenuItem.Size = New System.Drawing.Size(310, 22)
        Me.NamenKonfigurierenToolStripMenuItem.Text = "Gerätemanagment"
        '
        'GerätAusListeLöschenToolStripMenuItem
        '
        Me.GerätAusListeLöschenToolStripMenuItem.Name = "GerätAusListeLöschenToolStripMenuItem"
        Me.GerätAusListeLöschenToolStripMenuItem.Size = New System.Drawing.Size(255, 22)
        Me.GerätAusListeLöschenToolStripMenuItem.Text = "Gerät aus Liste löschen"
        '
        'GerätInListeAufnehmenToolStripMenuItem
        '
        Me.GerätInListeAufnehmenToolStripMenuItem.Name = "GerätInListeAufnehmenToolStripMenuItem"
        Me.GerätInListeAufnehmenToolStripMenuItem.Size = New System.Drawing.Size(255, 22)
        Me.GerätInListeAufnehmenToolStripMenuItem.Text = "Gerät in Liste aufnehmen"
        Me.GerätInListeAufnehmenToolStripMenuItem.Visible = False
        '
        'GerätenamenKonfigurierenToolStripMenuItem
        '
        Me.GerätenamenKonfigurierenToolStripMenuItem.Name = "GerätenamenKonfigurierenToolStripMenuItem"
        Me.GerätenamenKonfigurierenToolStripMenuItem.Size = New System.Drawing.Size(255, 22)
        Me.GerätenamenKonfigurierenToolStripMenuItem.Text = "Gerätenamen konfigurieren"
        '
        'GerätelisteFürHandyübertragungAnzeigenToolStripMenuItem
        '
        Me.GerätelisteFürHandyübertragungAnzeigenToolStripMenuItem.Name = "GerätelisteFürHandyübertragungAnzeigenToolStripMenuItem"
        Me.GerätelisteFürHandyübertragungAnzeigenToolStripMenuItem.Size = New System.Drawing.Size(255, 22)
        Me.GerätelisteFürHandyübertragungAnzeigenToolStripMenuItem.Text = "Geräteliste auf Handy übertragen"
        Me.GerätelisteFürHandyübertragungAnzeigenToolStripMenuItem.Visible = False
        '
        'GerätelisteVomHandyÜbertragenToolStripMenuItem
        '
        Me.GerätelisteVomHandyÜbertragenToolStripMenuItem.Name = "GerätelisteVomHandyÜbertragenToolStripMenuItem"
        Me.GerätelisteVomHandyÜbertragenToolStripMenuItem.Size = New System.Drawing.Size(255, 22)
        Me.GerätelisteVomHandyÜbertragenToolStripMenuItem.Text = "Geräteliste vom Handy übertragen"
        Me.GerätelisteVomHandyÜbertragenToolStripMenuItem.Visible = False
        '
        'NetzwerkregistrationToolStripMenuItem
        '
        Me.NetzwerkregistrationToolStripMenuItem.Name = "NetzwerkregistrationToolStripMenuItem"
        Me.NetzwerkregistrationToolStripMenuItem.Size = New System.Drawing.Size(310, 22)
        Me.NetzwerkregistrationToolStripMenuItem.Text = "Netzwerkregistrierung"
        '
        'DebugModeToolStripMenuItem
        '
        Me.DebugModeToolStripMenuItem.Name = "DebugModeToolStripMenuItem"
        Me.DebugModeToolStripMenuItem.ShortcutKeys = CType((((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Alt) _
            Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.DebugModeToolStripMenuItem.Size = New System.Drawing.Size(310, 22)
        Me.DebugModeToolStripMenuItem.Text = "Debug_Mode"
        Me.DebugModeToolStripMenuItem.Visible = False
        '
        'LinkLabel4
        '
        Me.LinkLabel4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LinkLabel4.AutoSize = True
        Me.LinkLabel4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.LinkLabel4.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel4.Location = New System.Drawing.Point(373, 5)
        Me.LinkLabel4.Name = "LinkLabel4"
        Me.LinkLabel4.Size = New System.Drawing.Size(13, 13)
        Me.LinkLabel4.TabIndex = 81
        Me.LinkLabel4.TabStop = True
        Me.LinkLabel4.Text = "?"
        '
        'LinkLabel2
        '
        Me.LinkLabel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel2.LinkColor = System.Drawing.Color.White
        Me.LinkLabel2.Location = New System.Drawing.Point(20, 266)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(61, 16)
        Me.LinkLabel2.TabIndex = 84
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "MDTerm"
        '
        'TrackBar1
        '
        Me.TrackBar1.Location = New System.Drawing.Point(80, 204)
        Me.TrackBar1.Maximum = 16
        Me.TrackBar1.Minimum = 1
        Me.TrackBar1.Name = "TrackBar1"
        Me.TrackBar1.Size = New System.Drawing.Size(217, 45)
        Me.TrackBar1.TabIndex = 85
        Me.TrackBar1.Value = 1
        '
        'POWER_1
        '
        Me.POWER_1.BackColor = System.Drawing.Color.White
        Me.POWER_1.ForeColor = System.Drawing.Color.Black
        Me.POWER_1.Location = New System.Drawing.Point(137, 105)
        Me.POWER_1.Name = "POWER_1"
        Me.POWER_1.Size = New System.Drawing.Size(116, 49)
        Me.POWER_1.TabIndex = 86
        Me.POWER_1.Text = "EINSCHALTEN"
        Me.POWER_1.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(144, 177)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 25)
        Me.Label1.TabIndex = 87
        Me.Label1.Text = "Helligkeit"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(86, 231)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(13, 16)
        Me.Label2.TabIndex = 88
        Me.Label2.Text = "1"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(270, 231)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(22, 16)
        Me.Label3.TabIndex = 89
        Me.Label3.Text = "16"
        '
        'Up
        '
        Me.Up.BackColor = System.Drawing.Color.White
        Me.Up.ForeColor = System.Drawing.Color.Black
        Me.Up.Location = New System.Drawing.Point(13, 149)
        Me.Up.Name = "Up"
        Me.Up.Size = New System.Drawing.Size(116, 49)
        Me.Up.TabIndex = 90
        Me.Up.Text = "HOCHFAHREN"
        Me.Up.UseVisualStyleBackColor = False
        Me.Up.Visible = False
        '
        'Stopp
        '
        Me.Stopp.BackColor = System.Drawing.Color.White
        Me.Stopp.ForeColor = System.Drawing.Color.Black
        Me.Stopp.Location = New System.Drawing.Point(137, 149)
        Me.Stopp.Name = "Stopp"
        Me.Stopp.Size = New System.Drawing.Size(116, 49)
        Me.Stopp.TabIndex = 91
        Me.Stopp.Text = "STOPP"
        Me.Stopp.UseVisualStyleBackColor = False
        Me.Stopp.Visible = False
        '
        'Down
        '
        Me.Down.BackColor = System.Drawing.Color.White
        Me.Down.ForeColor = System.Drawing.Color.Black
        Me.Down.Location = New System.Drawing.Point(259, 149)
        Me.Down.Name = "Down"
        Me.Down.Size = New System.Drawing.Size(116, 49)
        Me.Down.TabIndex = 92
        Me.Down.Text = "RUNTERFAHREN"
        Me.Down.UseVisualStyleBackColor = False
        Me.Down.Visible = False
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "HouseBasic"
        '
        'TimerCalcRollTime
        '
        Me.TimerCalcRollTime.Interval = 1000
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(276, 426)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(22, 16)
        Me.Label4.TabIndex = 97
        Me.Label4.Text = "16"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(92, 426)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(13, 16)
        Me.Label5.TabIndex = 96
        Me.Label5.Text = "1"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(144, 372)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(100, 25)
        Me.Label6.TabIndex = 95
        Me.Label6.Text = "Helligkeit"
        '
        'POWER_2
        '
        Me.POWER_2.BackColor = System.Drawing.Color.White
        Me.POWER_2.ForeColor = System.Drawing.Color.Black
        Me.POWER_2.Location = New System.Drawing.Point(137, 302)
        Me.POWER_2.Name = "POWER_2"
        Me.POWER_2.Size = New System.Drawing.Size(116, 49)
        Me.POWER_2.TabIndex = 94
        Me.POWER_2.Text = "EINSCHALTEN"
        Me.POWER_2.UseVisualStyleBackColor = False
        '
        'TrackBar2
        '
        Me.TrackBar2.Location = New System.Drawing.Point(86, 399)
        Me.TrackBar2.Maximum = 16
        Me.TrackBar2.Minimum = 1
        Me.TrackBar2.Name = "TrackBar2"
        Me.TrackBar2.Size = New System.Drawing.Size(217, 45)
        Me.TrackBar2.TabIndex = 93
        Me.TrackBar2.Value = 1
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(20, 302)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(85, 20)
        Me.Label7.TabIndex = 98
        Me.Label7.Text = "Kanal 2"
        '
        'LabelChannel1
        '
        Me.LabelChannel1.AutoSize = True
        Me.LabelChannel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelChannel1.ForeColor = System.Drawing.Color.White
        Me.LabelChannel1.Location = New System.Drawing.Point(20, 105)
        Me.LabelChannel1.Name = "LabelChannel1"
        Me.LabelChannel1.Size = New System.Drawing.Size(85, 20)
        Me.LabelChannel1.TabIndex = 99
        Me.LabelChannel1.Text = "Kanal 1"
        Me.LabelChannel1.Visible = False
        '
        'GetStates
        '
        Me.GetStates.Interval = 2350
        '
        'CheckDeviceVersion_NOW
        '
        Me.CheckDeviceVersion_NOW.Interval = 2850
        '
        'Timer1
        '
        Me.Timer1.Interval = 2850
        '
        'CheckDeviceVersion
        '
        Me.CheckDeviceVersion.Interval = 30
        '
        'WLAN_DEVICES
        '
        Me.WLAN_DEVICES.FormattingEnabled = True
        Me.WLAN_DEVICES.Location = New System.Drawing.Point(137, 2)
        Me.WLAN_DEVICES.Name = "WLAN_DEVICES"
        Me.WLAN_DEVICES.Size = New System.Drawing.Size(230, 21)
        Me.WLAN_DEVICES.TabIndex = 110
        '
        'HumidyLabel
        '
        Me.HumidyLabel.AutoSize = True
        Me.HumidyLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HumidyLabel.ForeColor = System.Drawing.Color.White
        Me.HumidyLabel.Location = New System.Drawing.Point(28, 48)
        Me.HumidyLabel.Name = "HumidyLabel"
        Me.HumidyLabel.Size = New System.Drawing.Size(154, 20)
        Me.HumidyLabel.TabIndex = 111
        Me.HumidyLabel.Text = "Luftfeuchtigkeit: -%"
        '
        'TempLabel
        '
        Me.TempLabel.AutoSize = True
        Me.TempLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TempLabel.ForeColor = System.Drawing.Color.White
        Me.TempLabel.Location = New System.Drawing.Point(210, 48)
        Me.TempLabel.Name = "TempLabel"
        Me.TempLabel.Size = New System.Drawing.Size(130, 20)
        Me.TempLabel.TabIndex = 112
        Me.TempLabel.Text = "Temperatur: -°C"
        '
        'LabelFeuchtTrocken
        '
        Me.LabelFeuchtTrocken.AutoSize = True
        Me.LabelFeuchtTrocken.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelFeuchtTrocken.ForeColor = System.Drawing.Color.IndianRed
        Me.LabelFeuchtTrocken.Location = New System.Drawing.Point(53, 68)
        Me.LabelFeuchtTrocken.Name = "LabelFeuchtTrocken"
        Me.LabelFeuchtTrocken.Size = New System.Drawing.Size(87, 20)
        Me.LabelFeuchtTrocken.TabIndex = 113
        Me.LabelFeuchtTrocken.Text = "zu trocken"
        Me.LabelFeuchtTrocken.Visible = False
        '
        'TimerGetIntern
        '
        Me.TimerGetIntern.Interval = 300
        '
        'UDP_RECEIVE_HANDLER
        '
        Me.UDP_RECEIVE_HANDLER.Interval = 10
        '
        'TimerGetIP
        '
        Me.TimerGetIP.Interval = 10
        '
        'SearchDevices
        '
        Me.SearchDevices.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SearchDevices.AutoSize = True
        Me.SearchDevices.BackColor = System.Drawing.Color.WhiteSmoke
        Me.SearchDevices.LinkColor = System.Drawing.Color.Black
        Me.SearchDevices.Location = New System.Drawing.Point(99, 5)
        Me.SearchDevices.Name = "SearchDevices"
        Me.SearchDevices.Size = New System.Drawing.Size(32, 13)
        Me.SearchDevices.TabIndex = 114
        Me.SearchDevices.TabStop = True
        Me.SearchDevices.Text = "FIND"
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
        'MDHouseBasic
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(389, 291)
        Me.Controls.Add(Me.SearchDevices)
        Me.Controls.Add(Me.LabelFeuchtTrocken)
        Me.Controls.Add(Me.TempLabel)
        Me.Controls.Add(Me.HumidyLabel)
        Me.Controls.Add(Me.WLAN_DEVICES)
        Me.Controls.Add(Me.LabelChannel1)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.POWER_2)
        Me.Controls.Add(Me.TrackBar2)
        Me.Controls.Add(Me.Down)
        Me.Controls.Add(Me.Stopp)
        Me.Controls.Add(Me.Up)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.POWER_1)
        Me.Controls.Add(Me.TrackBar1)
        Me.Controls.Add(Me.LinkLabel2)
        Me.Controls.Add(Me.LinkLabel4)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(405, 530)
        Me.MinimumSize = New System.Drawing.Size(405, 330)
        Me.Name = "MDHouseBasic"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "HouseBasic"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBar2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
