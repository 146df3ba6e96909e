Partial Class SmartController
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SmartController))
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.cvaddr = New System.Windows.Forms.TextBox()
        Me.cvread = New System.Windows.Forms.Button()
        Me.cvwrite = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cvValue = New System.Windows.Forms.TextBox()
        Me.RegisterValue = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.RegisterWrite = New System.Windows.Forms.Button()
        Me.RegisterRead = New System.Windows.Forms.Button()
        Me.RegisterRegValue = New System.Windows.Forms.TextBox()
        Me.RW_LB = New System.Windows.Forms.Label()
        Me.Connected = New System.Windows.Forms.Label()
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.LabelTimer = New System.Windows.Forms.Timer(Me.components)
        Me.LangeAdrr = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Weichenaddr = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.CheckBox6 = New System.Windows.Forms.CheckBox()
        Me.CheckBox7 = New System.Windows.Forms.CheckBox()
        Me.CheckBox8 = New System.Windows.Forms.CheckBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.LinkLabel3 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel4 = New System.Windows.Forms.LinkLabel()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.SpeedStep = New System.Windows.Forms.TrackBar()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.SwitchRight = New System.Windows.Forms.Button()
        Me.SwitchLeft = New System.Windows.Forms.Button()
        Me.SwitchAddr = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.RocoMode = New System.Windows.Forms.CheckBox()
        Me.F0 = New System.Windows.Forms.CheckBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.LokAdresse = New System.Windows.Forms.TextBox()
        Me.F2 = New System.Windows.Forms.CheckBox()
        Me.F3 = New System.Windows.Forms.CheckBox()
        Me.F4 = New System.Windows.Forms.CheckBox()
        Me.F8 = New System.Windows.Forms.CheckBox()
        Me.F7 = New System.Windows.Forms.CheckBox()
        Me.F6 = New System.Windows.Forms.CheckBox()
        Me.F5 = New System.Windows.Forms.CheckBox()
        Me.F1 = New System.Windows.Forms.CheckBox()
        Me.F9 = New System.Windows.Forms.CheckBox()
        Me.F16 = New System.Windows.Forms.CheckBox()
        Me.F15 = New System.Windows.Forms.CheckBox()
        Me.F14 = New System.Windows.Forms.CheckBox()
        Me.F13 = New System.Windows.Forms.CheckBox()
        Me.F12 = New System.Windows.Forms.CheckBox()
        Me.F11 = New System.Windows.Forms.CheckBox()
        Me.F10 = New System.Windows.Forms.CheckBox()
        Me.F17 = New System.Windows.Forms.CheckBox()
        Me.F24 = New System.Windows.Forms.CheckBox()
        Me.F23 = New System.Windows.Forms.CheckBox()
        Me.F22 = New System.Windows.Forms.CheckBox()
        Me.F21 = New System.Windows.Forms.CheckBox()
        Me.F20 = New System.Windows.Forms.CheckBox()
        Me.F19 = New System.Windows.Forms.CheckBox()
        Me.F18 = New System.Windows.Forms.CheckBox()
        Me.F25 = New System.Windows.Forms.CheckBox()
        Me.F28 = New System.Windows.Forms.CheckBox()
        Me.F27 = New System.Windows.Forms.CheckBox()
        Me.F26 = New System.Windows.Forms.CheckBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.DriveSteps = New System.Windows.Forms.ComboBox()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.Label23 = New System.Windows.Forms.Label()
        Me.flashbutton = New System.Windows.Forms.Button()
        Me.TextBoxFlash = New System.Windows.Forms.TextBox()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.LinkLabel5 = New System.Windows.Forms.LinkLabel()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.ToggleTest = New System.Windows.Forms.CheckBox()
        Me.StopTest = New System.Windows.Forms.Button()
        Me.readLIstCV = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.WriteLokAddr = New System.Windows.Forms.Button()
        Me.TimerCheckCurrent = New System.Windows.Forms.Timer(Me.components)
        Me.DriveRight = New System.Windows.Forms.Button()
        Me.DriveStop = New System.Windows.Forms.Button()
        Me.DriveLeft = New System.Windows.Forms.Button()
        Me.POM_SW_VAL = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.POM_SW_ADR = New System.Windows.Forms.TextBox()
        Me.POM_LOC_VALUE = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.POM_LOC_ADDR = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.ResetDatenPaket = New System.Windows.Forms.Button()
        Me.ResetPakets = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.DatenPakets = New System.Windows.Forms.TextBox()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.CheckBox9 = New System.Windows.Forms.CheckBox()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.MSTtoggleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProtokollTrack = New System.Windows.Forms.ComboBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.CurentMaxLabel = New System.Windows.Forms.Label()
        Me.CurrentTrackbar = New System.Windows.Forms.TrackBar()
        CType(Me.SpeedStep, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.CurrentTrackbar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LinkLabel1
        '
        Me.LinkLabel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Location = New System.Drawing.Point(962, 699)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(60, 16)
        Me.LinkLabel1.TabIndex = 110
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Software"
        '
        'LinkLabel2
        '
        Me.LinkLabel2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel2.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel2.Location = New System.Drawing.Point(9, 699)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(75, 16)
        Me.LinkLabel2.TabIndex = 109
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "ZalriVik"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(7, 94)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(101, 25)
        Me.Label4.TabIndex = 118
        Me.Label4.Text = "CV Menü"
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "NotifyIcon1"
        Me.NotifyIcon1.Visible = True
        '
        'cvaddr
        '
        Me.cvaddr.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cvaddr.Location = New System.Drawing.Point(12, 157)
        Me.cvaddr.Name = "cvaddr"
        Me.cvaddr.Size = New System.Drawing.Size(75, 26)
        Me.cvaddr.TabIndex = 122
        '
        'cvread
        '
        Me.cvread.Location = New System.Drawing.Point(12, 189)
        Me.cvread.Name = "cvread"
        Me.cvread.Size = New System.Drawing.Size(75, 23)
        Me.cvread.TabIndex = 123
        Me.cvread.Text = "CV lesen"
        Me.cvread.UseVisualStyleBackColor = True
        '
        'cvwrite
        '
        Me.cvwrite.Location = New System.Drawing.Point(103, 189)
        Me.cvwrite.Name = "cvwrite"
        Me.cvwrite.Size = New System.Drawing.Size(81, 23)
        Me.cvwrite.TabIndex = 124
        Me.cvwrite.Text = "CV schreiben"
        Me.cvwrite.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(8, 132)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(31, 20)
        Me.Label6.TabIndex = 125
        Me.Label6.Text = "CV"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(99, 132)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(43, 20)
        Me.Label7.TabIndex = 126
        Me.Label7.Text = "Wert"
        '
        'cvValue
        '
        Me.cvValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cvValue.Location = New System.Drawing.Point(103, 157)
        Me.cvValue.Name = "cvValue"
        Me.cvValue.Size = New System.Drawing.Size(81, 26)
        Me.cvValue.TabIndex = 127
        '
        'RegisterValue
        '
        Me.RegisterValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RegisterValue.Location = New System.Drawing.Point(103, 250)
        Me.RegisterValue.Name = "RegisterValue"
        Me.RegisterValue.Size = New System.Drawing.Size(81, 26)
        Me.RegisterValue.TabIndex = 134
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(99, 225)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(43, 20)
        Me.Label2.TabIndex = 133
        Me.Label2.Text = "Wert"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 225)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(69, 20)
        Me.Label3.TabIndex = 132
        Me.Label3.Text = "Register"
        '
        'RegisterWrite
        '
        Me.RegisterWrite.Location = New System.Drawing.Point(103, 282)
        Me.RegisterWrite.Name = "RegisterWrite"
        Me.RegisterWrite.Size = New System.Drawing.Size(81, 37)
        Me.RegisterWrite.TabIndex = 131
        Me.RegisterWrite.Text = "Register schreiben"
        Me.RegisterWrite.UseVisualStyleBackColor = True
        '
        'RegisterRead
        '
        Me.RegisterRead.Location = New System.Drawing.Point(12, 282)
        Me.RegisterRead.Name = "RegisterRead"
        Me.RegisterRead.Size = New System.Drawing.Size(75, 37)
        Me.RegisterRead.TabIndex = 130
        Me.RegisterRead.Text = "Register lesen"
        Me.RegisterRead.UseVisualStyleBackColor = True
        '
        'RegisterRegValue
        '
        Me.RegisterRegValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RegisterRegValue.Location = New System.Drawing.Point(12, 250)
        Me.RegisterRegValue.Name = "RegisterRegValue"
        Me.RegisterRegValue.Size = New System.Drawing.Size(75, 26)
        Me.RegisterRegValue.TabIndex = 129
        '
        'RW_LB
        '
        Me.RW_LB.AutoSize = True
        Me.RW_LB.BackColor = System.Drawing.Color.White
        Me.RW_LB.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RW_LB.ForeColor = System.Drawing.Color.Green
        Me.RW_LB.Location = New System.Drawing.Point(500, 9)
        Me.RW_LB.Name = "RW_LB"
        Me.RW_LB.Size = New System.Drawing.Size(31, 20)
        Me.RW_LB.TabIndex = 135
        Me.RW_LB.Text = "OK"
        '
        'Connected
        '
        Me.Connected.AutoSize = True
        Me.Connected.BackColor = System.Drawing.Color.White
        Me.Connected.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Connected.ForeColor = System.Drawing.Color.DarkRed
        Me.Connected.Location = New System.Drawing.Point(788, 9)
        Me.Connected.Name = "Connected"
        Me.Connected.Size = New System.Drawing.Size(128, 20)
        Me.Connected.TabIndex = 136
        Me.Connected.Text = "Nicht Verbunden"
        '
        'SerialPort1
        '
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'LabelTimer
        '
        Me.LabelTimer.Enabled = True
        Me.LabelTimer.Interval = WaitTime
        '
        'LangeAdrr
        '
        Me.LangeAdrr.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LangeAdrr.Location = New System.Drawing.Point(311, 157)
        Me.LangeAdrr.Name = "LangeAdrr"
        Me.LangeAdrr.Size = New System.Drawing.Size(75, 26)
        Me.LangeAdrr.TabIndex = 137
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(311, 189)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 138
        Me.Button1.Text = "Berechnen"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(308, 132)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(221, 20)
        Me.Label1.TabIndex = 139
        Me.Label1.Text = "Lange Lokadresse berechnen"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(310, 321)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 140
        Me.Button2.Text = "Berechnen"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Weichenaddr
        '
        Me.Weichenaddr.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Weichenaddr.Location = New System.Drawing.Point(310, 289)
        Me.Weichenaddr.Name = "Weichenaddr"
        Me.Weichenaddr.Size = New System.Drawing.Size(75, 26)
        Me.Weichenaddr.TabIndex = 141
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(307, 264)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(208, 20)
        Me.Label5.TabIndex = 142
        Me.Label5.Text = "Weichenadresse berechnen"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(392, 160)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(66, 20)
        Me.Label8.TabIndex = 143
        Me.Label8.Text = "CV17 = "
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(392, 189)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(66, 20)
        Me.Label9.TabIndex = 144
        Me.Label9.Text = "CV18 = "
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(391, 292)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(87, 20)
        Me.Label10.TabIndex = 145
        Me.Label10.Text = "CV hoch = "
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(391, 321)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(74, 20)
        Me.Label11.TabIndex = 146
        Me.Label11.Text = "CV tief = "
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(8, 347)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(230, 20)
        Me.Label12.TabIndex = 147
        Me.Label12.Text = "Bitstellung (bspw. CV29, CV49)"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(12, 371)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(44, 17)
        Me.CheckBox1.TabIndex = 148
        Me.CheckBox1.Text = "Bit7"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(62, 371)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(44, 17)
        Me.CheckBox2.TabIndex = 149
        Me.CheckBox2.Text = "Bit6"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Location = New System.Drawing.Point(112, 371)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(44, 17)
        Me.CheckBox3.TabIndex = 150
        Me.CheckBox3.Text = "Bit5"
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.Location = New System.Drawing.Point(162, 371)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(44, 17)
        Me.CheckBox4.TabIndex = 151
        Me.CheckBox4.Text = "Bit4"
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'CheckBox5
        '
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.Location = New System.Drawing.Point(212, 371)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(44, 17)
        Me.CheckBox5.TabIndex = 152
        Me.CheckBox5.Text = "Bit3"
        Me.CheckBox5.UseVisualStyleBackColor = True
        '
        'CheckBox6
        '
        Me.CheckBox6.AutoSize = True
        Me.CheckBox6.Location = New System.Drawing.Point(262, 371)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(44, 17)
        Me.CheckBox6.TabIndex = 153
        Me.CheckBox6.Text = "Bit2"
        Me.CheckBox6.UseVisualStyleBackColor = True
        '
        'CheckBox7
        '
        Me.CheckBox7.AutoSize = True
        Me.CheckBox7.Location = New System.Drawing.Point(312, 371)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(44, 17)
        Me.CheckBox7.TabIndex = 154
        Me.CheckBox7.Text = "Bit1"
        Me.CheckBox7.UseVisualStyleBackColor = True
        '
        'CheckBox8
        '
        Me.CheckBox8.AutoSize = True
        Me.CheckBox8.Location = New System.Drawing.Point(362, 371)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Size = New System.Drawing.Size(44, 17)
        Me.CheckBox8.TabIndex = 155
        Me.CheckBox8.Text = "Bit0"
        Me.CheckBox8.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(11, 650)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(144, 46)
        Me.Button3.TabIndex = 156
        Me.Button3.Text = "Decoderinfos lesen"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(7, 498)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(81, 20)
        Me.Label13.TabIndex = 157
        Me.Label13.Text = "Hersteller:"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(7, 518)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(67, 20)
        Me.Label14.TabIndex = 158
        Me.Label14.Text = "Version:"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(7, 538)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(108, 20)
        Me.Label15.TabIndex = 159
        Me.Label15.Text = "Decodertyp 1:"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(7, 558)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(108, 20)
        Me.Label16.TabIndex = 160
        Me.Label16.Text = "Decodertyp 2:"
        '
        'LinkLabel3
        '
        Me.LinkLabel3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LinkLabel3.AutoSize = True
        Me.LinkLabel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel3.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel3.Location = New System.Drawing.Point(7, 586)
        Me.LinkLabel3.Name = "LinkLabel3"
        Me.LinkLabel3.Size = New System.Drawing.Size(244, 20)
        Me.LinkLabel3.TabIndex = 163
        Me.LinkLabel3.TabStop = True
        Me.LinkLabel3.Text = "Bedienungsanleitung runterladen"
        '
        'LinkLabel4
        '
        Me.LinkLabel4.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LinkLabel4.AutoSize = True
        Me.LinkLabel4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel4.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel4.Location = New System.Drawing.Point(7, 616)
        Me.LinkLabel4.Name = "LinkLabel4"
        Me.LinkLabel4.Size = New System.Drawing.Size(206, 20)
        Me.LinkLabel4.TabIndex = 164
        Me.LinkLabel4.TabStop = True
        Me.LinkLabel4.Text = "Decodervorlage runterladen"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(573, 128)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(139, 25)
        Me.Label17.TabIndex = 166
        Me.Label17.Text = "Fahr/Testpult"
        '
        'SpeedStep
        '
        Me.SpeedStep.Location = New System.Drawing.Point(571, 591)
        Me.SpeedStep.Maximum = 128
        Me.SpeedStep.Name = "SpeedStep"
        Me.SpeedStep.Size = New System.Drawing.Size(446, 45)
        Me.SpeedStep.TabIndex = 0
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(574, 166)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(193, 20)
        Me.Label18.TabIndex = 168
        Me.Label18.Text = "Weichen/Zubehördecoder"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(567, 271)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(89, 20)
        Me.Label19.TabIndex = 169
        Me.Label19.Text = "Lokfahrpult"
        '
        'SwitchRight
        '
        Me.SwitchRight.Location = New System.Drawing.Point(659, 194)
        Me.SwitchRight.Name = "SwitchRight"
        Me.SwitchRight.Size = New System.Drawing.Size(75, 23)
        Me.SwitchRight.TabIndex = 170
        Me.SwitchRight.Text = "RECHTS"
        Me.SwitchRight.UseVisualStyleBackColor = True
        '
        'SwitchLeft
        '
        Me.SwitchLeft.Location = New System.Drawing.Point(578, 194)
        Me.SwitchLeft.Name = "SwitchLeft"
        Me.SwitchLeft.Size = New System.Drawing.Size(75, 23)
        Me.SwitchLeft.TabIndex = 171
        Me.SwitchLeft.Text = "LINKS"
        Me.SwitchLeft.UseVisualStyleBackColor = True
        '
        'SwitchAddr
        '
        Me.SwitchAddr.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SwitchAddr.Location = New System.Drawing.Point(836, 194)
        Me.SwitchAddr.Name = "SwitchAddr"
        Me.SwitchAddr.Size = New System.Drawing.Size(75, 26)
        Me.SwitchAddr.TabIndex = 172
        Me.SwitchAddr.Text = "1"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(758, 197)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(72, 20)
        Me.Label20.TabIndex = 173
        Me.Label20.Text = "Adresse:"
        '
        'RocoMode
        '
        Me.RocoMode.AutoSize = True
        Me.RocoMode.Location = New System.Drawing.Point(927, 198)
        Me.RocoMode.Name = "RocoMode"
        Me.RocoMode.Size = New System.Drawing.Size(87, 17)
        Me.RocoMode.TabIndex = 174
        Me.RocoMode.Text = "Roco-Modus"
        Me.RocoMode.UseVisualStyleBackColor = True
        '
        'F0
        '
        Me.F0.AutoSize = True
        Me.F0.Location = New System.Drawing.Point(726, 302)
        Me.F0.Name = "F0"
        Me.F0.Size = New System.Drawing.Size(70, 17)
        Me.F0.TabIndex = 175
        Me.F0.Text = "F0 (Licht)"
        Me.F0.UseVisualStyleBackColor = True
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(567, 302)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(72, 20)
        Me.Label21.TabIndex = 177
        Me.Label21.Text = "Adresse:"
        '
        'LokAdresse
        '
        Me.LokAdresse.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LokAdresse.Location = New System.Drawing.Point(645, 299)
        Me.LokAdresse.Name = "LokAdresse"
        Me.LokAdresse.Size = New System.Drawing.Size(75, 26)
        Me.LokAdresse.TabIndex = 176
        Me.LokAdresse.Text = "3"
        '
        'F2
        '
        Me.F2.AutoSize = True
        Me.F2.Location = New System.Drawing.Point(571, 371)
        Me.F2.Name = "F2"
        Me.F2.Size = New System.Drawing.Size(38, 17)
        Me.F2.TabIndex = 178
        Me.F2.Text = "F2"
        Me.F2.UseVisualStyleBackColor = True
        '
        'F3
        '
        Me.F3.AutoSize = True
        Me.F3.Location = New System.Drawing.Point(571, 394)
        Me.F3.Name = "F3"
        Me.F3.Size = New System.Drawing.Size(38, 17)
        Me.F3.TabIndex = 179
        Me.F3.Text = "F3"
        Me.F3.UseVisualStyleBackColor = True
        '
        'F4
        '
        Me.F4.AutoSize = True
        Me.F4.Location = New System.Drawing.Point(571, 417)
        Me.F4.Name = "F4"
        Me.F4.Size = New System.Drawing.Size(38, 17)
        Me.F4.TabIndex = 180
        Me.F4.Text = "F4"
        Me.F4.UseVisualStyleBackColor = True
        '
        'F8
        '
        Me.F8.AutoSize = True
        Me.F8.Location = New System.Drawing.Point(571, 509)
        Me.F8.Name = "F8"
        Me.F8.Size = New System.Drawing.Size(38, 17)
        Me.F8.TabIndex = 184
        Me.F8.Text = "F8"
        Me.F8.UseVisualStyleBackColor = True
        '
        'F7
        '
        Me.F7.AutoSize = True
        Me.F7.Location = New System.Drawing.Point(571, 486)
        Me.F7.Name = "F7"
        Me.F7.Size = New System.Drawing.Size(38, 17)
        Me.F7.TabIndex = 183
        Me.F7.Text = "F7"
        Me.F7.UseVisualStyleBackColor = True
        '
        'F6
        '
        Me.F6.AutoSize = True
        Me.F6.Location = New System.Drawing.Point(571, 463)
        Me.F6.Name = "F6"
        Me.F6.Size = New System.Drawing.Size(38, 17)
        Me.F6.TabIndex = 182
        Me.F6.Text = "F6"
        Me.F6.UseVisualStyleBackColor = True
        '
        'F5
        '
        Me.F5.AutoSize = True
        Me.F5.Location = New System.Drawing.Point(571, 440)
        Me.F5.Name = "F5"
        Me.F5.Size = New System.Drawing.Size(38, 17)
        Me.F5.TabIndex = 181
        Me.F5.Text = "F5"
        Me.F5.UseVisualStyleBackColor = True
        '
        'F1
        '
        Me.F1.AutoSize = True
        Me.F1.Location = New System.Drawing.Point(571, 348)
        Me.F1.Name = "F1"
        Me.F1.Size = New System.Drawing.Size(38, 17)
        Me.F1.TabIndex = 185
        Me.F1.Text = "F1"
        Me.F1.UseVisualStyleBackColor = True
        '
        'F9
        '
        Me.F9.AutoSize = True
        Me.F9.Location = New System.Drawing.Point(652, 348)
        Me.F9.Name = "F9"
        Me.F9.Size = New System.Drawing.Size(38, 17)
        Me.F9.TabIndex = 193
        Me.F9.Text = "F9"
        Me.F9.UseVisualStyleBackColor = True
        '
        'F16
        '
        Me.F16.AutoSize = True
        Me.F16.Location = New System.Drawing.Point(652, 509)
        Me.F16.Name = "F16"
        Me.F16.Size = New System.Drawing.Size(44, 17)
        Me.F16.TabIndex = 192
        Me.F16.Text = "F16"
        Me.F16.UseVisualStyleBackColor = True
        '
        'F15
        '
        Me.F15.AutoSize = True
        Me.F15.Location = New System.Drawing.Point(652, 486)
        Me.F15.Name = "F15"
        Me.F15.Size = New System.Drawing.Size(44, 17)
        Me.F15.TabIndex = 191
        Me.F15.Text = "F15"
        Me.F15.UseVisualStyleBackColor = True
        '
        'F14
        '
        Me.F14.AutoSize = True
        Me.F14.Location = New System.Drawing.Point(652, 463)
        Me.F14.Name = "F14"
        Me.F14.Size = New System.Drawing.Size(44, 17)
        Me.F14.TabIndex = 190
        Me.F14.Text = "F14"
        Me.F14.UseVisualStyleBackColor = True
        '
        'F13
        '
        Me.F13.AutoSize = True
        Me.F13.Location = New System.Drawing.Point(652, 440)
        Me.F13.Name = "F13"
        Me.F13.Size = New System.Drawing.Size(44, 17)
        Me.F13.TabIndex = 189
        Me.F13.Text = "F13"
        Me.F13.UseVisualStyleBackColor = True
        '
        'F12
        '
        Me.F12.AutoSize = True
        Me.F12.Location = New System.Drawing.Point(652, 417)
        Me.F12.Name = "F12"
        Me.F12.Size = New System.Drawing.Size(44, 17)
        Me.F12.TabIndex = 188
        Me.F12.Text = "F12"
        Me.F12.UseVisualStyleBackColor = True
        '
        'F11
        '
        Me.F11.AutoSize = True
        Me.F11.Location = New System.Drawing.Point(652, 394)
        Me.F11.Name = "F11"
        Me.F11.Size = New System.Drawing.Size(44, 17)
        Me.F11.TabIndex = 187
        Me.F11.Text = "F11"
        Me.F11.UseVisualStyleBackColor = True
        '
        'F10
        '
        Me.F10.AutoSize = True
        Me.F10.Location = New System.Drawing.Point(652, 371)
        Me.F10.Name = "F10"
        Me.F10.Size = New System.Drawing.Size(44, 17)
        Me.F10.TabIndex = 186
        Me.F10.Text = "F10"
        Me.F10.UseVisualStyleBackColor = True
        '
        'F17
        '
        Me.F17.AutoSize = True
        Me.F17.Location = New System.Drawing.Point(728, 348)
        Me.F17.Name = "F17"
        Me.F17.Size = New System.Drawing.Size(44, 17)
        Me.F17.TabIndex = 201
        Me.F17.Text = "F17"
        Me.F17.UseVisualStyleBackColor = True
        '
        'F24
        '
        Me.F24.AutoSize = True
        Me.F24.Location = New System.Drawing.Point(728, 509)
        Me.F24.Name = "F24"
        Me.F24.Size = New System.Drawing.Size(44, 17)
        Me.F24.TabIndex = WaitTime
        Me.F24.Text = "F24"
        Me.F24.UseVisualStyleBackColor = True
        '
        'F23
        '
        Me.F23.AutoSize = True
        Me.F23.Location = New System.Drawing.Point(728, 486)
        Me.F23.Name = "F23"
        Me.F23.Size = New System.Drawing.Size(44, 17)
        Me.F23.TabIndex = 199
        Me.F23.Text = "F23"
        Me.F23.UseVisualStyleBackColor = True
        '
        'F22
        '
        Me.F22.AutoSize = True
        Me.F22.Location = New System.Drawing.Point(728, 463)
        Me.F22.Name = "F22"
        Me.F22.Size = New System.Drawing.Size(44, 17)
        Me.F22.TabIndex = 198
        Me.F22.Text = "F22"
        Me.F22.UseVisualStyleBackColor = True
        '
        'F21
        '
        Me.F21.AutoSize = True
        Me.F21.Location = New System.Drawing.Point(728, 440)
        Me.F21.Name = "F21"
        Me.F21.Size = New System.Drawing.Size(44, 17)
        Me.F21.TabIndex = 197
        Me.F21.Text = "F21"
        Me.F21.UseVisualStyleBackColor = True
        '
        'F20
        '
        Me.F20.AutoSize = True
        Me.F20.Location = New System.Drawing.Point(728, 417)
        Me.F20.Name = "F20"
        Me.F20.Size = New System.Drawing.Size(44, 17)
        Me.F20.TabIndex = 196
        Me.F20.Text = "F20"
        Me.F20.UseVisualStyleBackColor = True
        '
        'F19
        '
        Me.F19.AutoSize = True
        Me.F19.Location = New System.Drawing.Point(728, 394)
        Me.F19.Name = "F19"
        Me.F19.Size = New System.Drawing.Size(44, 17)
        Me.F19.TabIndex = 195
        Me.F19.Text = "F19"
        Me.F19.UseVisualStyleBackColor = True
        '
        'F18
        '
        Me.F18.AutoSize = True
        Me.F18.Location = New System.Drawing.Point(728, 371)
        Me.F18.Name = "F18"
        Me.F18.Size = New System.Drawing.Size(44, 17)
        Me.F18.TabIndex = 194
        Me.F18.Text = "F18"
        Me.F18.UseVisualStyleBackColor = True
        '
        'F25
        '
        Me.F25.AutoSize = True
        Me.F25.Location = New System.Drawing.Point(804, 348)
        Me.F25.Name = "F25"
        Me.F25.Size = New System.Drawing.Size(44, 17)
        Me.F25.TabIndex = 209
        Me.F25.Text = "F25"
        Me.F25.UseVisualStyleBackColor = True
        '
        'F28
        '
        Me.F28.AutoSize = True
        Me.F28.Location = New System.Drawing.Point(804, 417)
        Me.F28.Name = "F28"
        Me.F28.Size = New System.Drawing.Size(44, 17)
        Me.F28.TabIndex = 204
        Me.F28.Text = "F28"
        Me.F28.UseVisualStyleBackColor = True
        '
        'F27
        '
        Me.F27.AutoSize = True
        Me.F27.Location = New System.Drawing.Point(804, 394)
        Me.F27.Name = "F27"
        Me.F27.Size = New System.Drawing.Size(44, 17)
        Me.F27.TabIndex = 203
        Me.F27.Text = "F27"
        Me.F27.UseVisualStyleBackColor = True
        '
        'F26
        '
        Me.F26.AutoSize = True
        Me.F26.Location = New System.Drawing.Point(804, 371)
        Me.F26.Name = "F26"
        Me.F26.Size = New System.Drawing.Size(44, 17)
        Me.F26.TabIndex = 202
        Me.F26.Text = "F26"
        Me.F26.UseVisualStyleBackColor = True
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(574, 561)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(91, 20)
        Me.Label22.TabIndex = 211
        Me.Label22.Text = "Fahrstufen:"
        '
        'DriveSteps
        '
        Me.DriveSteps.FormattingEnabled = True
        Me.DriveSteps.Items.AddRange(New Object() {"14", "28", "128"})
        Me.DriveSteps.Location = New System.Drawing.Point(671, 560)
        Me.DriveSteps.Name = "DriveSteps"
        Me.DriveSteps.Size = New System.Drawing.Size(89, 21)
        Me.DriveSteps.TabIndex = 212
        Me.DriveSteps.Text = "128"
        '
        'Timer2
        '
        Me.Timer2.Interval = 70
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(8, 407)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(409, 20)
        Me.Label23.TabIndex = 213
        Me.Label23.Text = "CV-Liste lesen/schreiben (Format: Zeilenweise CV,Wert):"
        '
        'flashbutton
        '
        Me.flashbutton.Location = New System.Drawing.Point(389, 434)
        Me.flashbutton.Name = "flashbutton"
        Me.flashbutton.Size = New System.Drawing.Size(108, 20)
        Me.flashbutton.TabIndex = 215
        Me.flashbutton.Text = "Datei auswählen"
        Me.flashbutton.UseVisualStyleBackColor = True
        '
        'TextBoxFlash
        '
        Me.TextBoxFlash.Location = New System.Drawing.Point(11, 434)
        Me.TextBoxFlash.Name = "TextBoxFlash"
        Me.TextBoxFlash.Size = New System.Drawing.Size(372, 20)
        Me.TextBoxFlash.TabIndex = 214
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'LinkLabel5
        '
        Me.LinkLabel5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LinkLabel5.AutoSize = True
        Me.LinkLabel5.BackColor = System.Drawing.Color.White
        Me.LinkLabel5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel5.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel5.Location = New System.Drawing.Point(387, 9)
        Me.LinkLabel5.Name = "LinkLabel5"
        Me.LinkLabel5.Size = New System.Drawing.Size(61, 20)
        Me.LinkLabel5.TabIndex = 216
        Me.LinkLabel5.TabStop = True
        Me.LinkLabel5.Text = "HILFE"
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(11, 460)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(108, 20)
        Me.Button4.TabIndex = 217
        Me.Button4.Text = "CV-Liste schreiben"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'ToggleTest
        '
        Me.ToggleTest.AutoSize = True
        Me.ToggleTest.Location = New System.Drawing.Point(927, 223)
        Me.ToggleTest.Name = "ToggleTest"
        Me.ToggleTest.Size = New System.Drawing.Size(83, 17)
        Me.ToggleTest.TabIndex = 218
        Me.ToggleTest.Text = "Toggle-Test"
        Me.ToggleTest.UseVisualStyleBackColor = True
        '
        'StopTest
        '
        Me.StopTest.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StopTest.Location = New System.Drawing.Point(693, 640)
        Me.StopTest.Name = "StopTest"
        Me.StopTest.Size = New System.Drawing.Size(125, 58)
        Me.StopTest.TabIndex = 219
        Me.StopTest.Text = "STOP TESTPULT"
        Me.StopTest.UseVisualStyleBackColor = True
        '
        'readLIstCV
        '
        Me.readLIstCV.Location = New System.Drawing.Point(130, 460)
        Me.readLIstCV.Name = "readLIstCV"
        Me.readLIstCV.Size = New System.Drawing.Size(108, 20)
        Me.readLIstCV.TabIndex = 220
        Me.readLIstCV.Text = "CV-Liste lesen"
        Me.readLIstCV.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(311, 218)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(81, 36)
        Me.Button5.TabIndex = 222
        Me.Button5.Text = "Lokadresse lesen"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'WriteLokAddr
        '
        Me.WriteLokAddr.Location = New System.Drawing.Point(398, 218)
        Me.WriteLokAddr.Name = "WriteLokAddr"
        Me.WriteLokAddr.Size = New System.Drawing.Size(81, 36)
        Me.WriteLokAddr.TabIndex = 223
        Me.WriteLokAddr.Text = "Lokadresse schreiben"
        Me.WriteLokAddr.UseVisualStyleBackColor = True
        '
        'TimerCheckCurrent
        '
        Me.TimerCheckCurrent.Interval = 1500
        '
        'DriveRight
        '
        Me.DriveRight.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DriveRight.Location = New System.Drawing.Point(785, 558)
        Me.DriveRight.Name = "DriveRight"
        Me.DriveRight.Size = New System.Drawing.Size(38, 23)
        Me.DriveRight.TabIndex = 225
        Me.DriveRight.Text = "<"
        Me.DriveRight.UseVisualStyleBackColor = True
        '
        'DriveStop
        '
        Me.DriveStop.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DriveStop.Location = New System.Drawing.Point(829, 558)
        Me.DriveStop.Name = "DriveStop"
        Me.DriveStop.Size = New System.Drawing.Size(60, 23)
        Me.DriveStop.TabIndex = 226
        Me.DriveStop.Text = "STOP"
        Me.DriveStop.UseVisualStyleBackColor = True
        '
        'DriveLeft
        '
        Me.DriveLeft.BackColor = System.Drawing.Color.Gainsboro
        Me.DriveLeft.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DriveLeft.Location = New System.Drawing.Point(895, 558)
        Me.DriveLeft.Name = "DriveLeft"
        Me.DriveLeft.Size = New System.Drawing.Size(38, 23)
        Me.DriveLeft.TabIndex = 227
        Me.DriveLeft.Text = ">"
        Me.DriveLeft.UseVisualStyleBackColor = False
        '
        'POM_SW_VAL
        '
        Me.POM_SW_VAL.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.POM_SW_VAL.Location = New System.Drawing.Point(754, 234)
        Me.POM_SW_VAL.Name = "POM_SW_VAL"
        Me.POM_SW_VAL.Size = New System.Drawing.Size(75, 26)
        Me.POM_SW_VAL.TabIndex = 232
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(705, 235)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(43, 20)
        Me.Label24.TabIndex = 231
        Me.Label24.Text = "Wert"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(581, 235)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(31, 20)
        Me.Label25.TabIndex = 230
        Me.Label25.Text = "CV"
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(839, 228)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(75, 37)
        Me.Button6.TabIndex = 229
        Me.Button6.Text = "POM schreiben"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'POM_SW_ADR
        '
        Me.POM_SW_ADR.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.POM_SW_ADR.Location = New System.Drawing.Point(618, 232)
        Me.POM_SW_ADR.Name = "POM_SW_ADR"
        Me.POM_SW_ADR.Size = New System.Drawing.Size(75, 26)
        Me.POM_SW_ADR.TabIndex = 228
        '
        'POM_LOC_VALUE
        '
        Me.POM_LOC_VALUE.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.POM_LOC_VALUE.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.POM_LOC_VALUE.Location = New System.Drawing.Point(937, 327)
        Me.POM_LOC_VALUE.Name = "POM_LOC_VALUE"
        Me.POM_LOC_VALUE.Size = New System.Drawing.Size(75, 26)
        Me.POM_LOC_VALUE.TabIndex = 237
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(888, 328)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(43, 20)
        Me.Label26.TabIndex = 236
        Me.Label26.Text = "Wert"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(900, 298)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(31, 20)
        Me.Label27.TabIndex = 235
        Me.Label27.Text = "CV"
        '
        'Button7
        '
        Me.Button7.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button7.Location = New System.Drawing.Point(937, 358)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(75, 37)
        Me.Button7.TabIndex = 234
        Me.Button7.Text = "POM schreiben"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'POM_LOC_ADDR
        '
        Me.POM_LOC_ADDR.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.POM_LOC_ADDR.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.POM_LOC_ADDR.Location = New System.Drawing.Point(937, 295)
        Me.POM_LOC_ADDR.Name = "POM_LOC_ADDR"
        Me.POM_LOC_ADDR.Size = New System.Drawing.Size(75, 26)
        Me.POM_LOC_ADDR.TabIndex = 233
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(12, 12)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(213, 20)
        Me.Label28.TabIndex = 240
        Me.Label28.Text = "Reset-Pakete (Standard: 12)"
        '
        'ResetDatenPaket
        '
        Me.ResetDatenPaket.Location = New System.Drawing.Point(226, 72)
        Me.ResetDatenPaket.Name = "ResetDatenPaket"
        Me.ResetDatenPaket.Size = New System.Drawing.Size(75, 23)
        Me.ResetDatenPaket.TabIndex = 239
        Me.ResetDatenPaket.Text = "ändern"
        Me.ResetDatenPaket.UseVisualStyleBackColor = True
        '
        'ResetPakets
        '
        Me.ResetPakets.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ResetPakets.Location = New System.Drawing.Point(226, 9)
        Me.ResetPakets.Name = "ResetPakets"
        Me.ResetPakets.Size = New System.Drawing.Size(75, 26)
        Me.ResetPakets.TabIndex = 238
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(12, 40)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(210, 20)
        Me.Label29.TabIndex = 242
        Me.Label29.Text = "Daten-Pakete (Standard 15)"
        '
        'DatenPakets
        '
        Me.DatenPakets.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DatenPakets.Location = New System.Drawing.Point(226, 40)
        Me.DatenPakets.Name = "DatenPakets"
        Me.DatenPakets.Size = New System.Drawing.Size(75, 26)
        Me.DatenPakets.TabIndex = 241
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(262, 460)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(108, 20)
        Me.Button9.TabIndex = 362
        Me.Button9.Text = "Liste erstellen"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(389, 460)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(108, 20)
        Me.Button8.TabIndex = 361
        Me.Button8.Text = "ABBRUCH"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'CheckBox9
        '
        Me.CheckBox9.AutoSize = True
        Me.CheckBox9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox9.Location = New System.Drawing.Point(389, 49)
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox9.Size = New System.Drawing.Size(240, 20)
        Me.CheckBox9.TabIndex = 363
        Me.CheckBox9.Text = "NACHRICHTEN ABSCHALTEN"
        Me.CheckBox9.UseVisualStyleBackColor = True
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MSTtoggleToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1034, 24)
        Me.MenuStrip1.TabIndex = 364
        Me.MenuStrip1.Text = "MenuStrip1"
        Me.MenuStrip1.Visible = False
        '
        'MSTtoggleToolStripMenuItem
        '
        Me.MSTtoggleToolStripMenuItem.Name = "MSTtoggleToolStripMenuItem"
        Me.MSTtoggleToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Alt) _
            Or System.Windows.Forms.Keys.M), System.Windows.Forms.Keys)
        Me.MSTtoggleToolStripMenuItem.Size = New System.Drawing.Size(76, 20)
        Me.MSTtoggleToolStripMenuItem.Text = "MSTtoggle"
        '
        'ProtokollTrack
        '
        Me.ProtokollTrack.Enabled = False
        Me.ProtokollTrack.FormattingEnabled = True
        Me.ProtokollTrack.Items.AddRange(New Object() {"DCC", "MOTOROLA", "SELECTRIX"})
        Me.ProtokollTrack.Location = New System.Drawing.Point(868, 49)
        Me.ProtokollTrack.Name = "ProtokollTrack"
        Me.ProtokollTrack.Size = New System.Drawing.Size(122, 21)
        Me.ProtokollTrack.TabIndex = 368
        Me.ProtokollTrack.Text = "DCC"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(788, 49)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(74, 20)
        Me.Label31.TabIndex = 367
        Me.Label31.Text = "Protokoll:"
        '
        'CurentMaxLabel
        '
        Me.CurentMaxLabel.AutoSize = True
        Me.CurentMaxLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CurentMaxLabel.Location = New System.Drawing.Point(672, 79)
        Me.CurentMaxLabel.Name = "CurentMaxLabel"
        Me.CurentMaxLabel.Size = New System.Drawing.Size(133, 20)
        Me.CurentMaxLabel.TabIndex = 370
        Me.CurentMaxLabel.Text = "Test-Limit 500mA"
        '
        'CurrentTrackbar
        '
        Me.CurrentTrackbar.LargeChange = 50
        Me.CurrentTrackbar.Location = New System.Drawing.Point(815, 76)
        Me.CurrentTrackbar.Maximum = 1000
        Me.CurrentTrackbar.Minimum = 100
        Me.CurrentTrackbar.Name = "CurrentTrackbar"
        Me.CurrentTrackbar.Size = New System.Drawing.Size(207, 45)
        Me.CurrentTrackbar.TabIndex = 369
        Me.CurrentTrackbar.Value = 500
        '
        'SmartController
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1034, 724)
        Me.Controls.Add(Me.CurentMaxLabel)
        Me.Controls.Add(Me.CurrentTrackbar)
        Me.Controls.Add(Me.ProtokollTrack)
        Me.Controls.Add(Me.Label31)
        Me.Controls.Add(Me.CheckBox9)
        Me.Controls.Add(Me.Button9)
        Me.Controls.Add(Me.Button8)
        Me.Controls.Add(Me.Label29)
        Me.Controls.Add(Me.DatenPakets)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.ResetDatenPaket)
        Me.Controls.Add(Me.ResetPakets)
        Me.Controls.Add(Me.POM_LOC_VALUE)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.POM_LOC_ADDR)
        Me.Controls.Add(Me.POM_SW_VAL)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.POM_SW_ADR)
        Me.Controls.Add(Me.DriveLeft)
        Me.Controls.Add(Me.DriveStop)
        Me.Controls.Add(Me.DriveRight)
        Me.Controls.Add(Me.WriteLokAddr)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.readLIstCV)
        Me.Controls.Add(Me.StopTest)
        Me.Controls.Add(Me.ToggleTest)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.LinkLabel5)
        Me.Controls.Add(Me.flashbutton)
        Me.Controls.Add(Me.TextBoxFlash)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.DriveSteps)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.F25)
        Me.Controls.Add(Me.F28)
        Me.Controls.Add(Me.F27)
        Me.Controls.Add(Me.F26)
        Me.Controls.Add(Me.F17)
        Me.Controls.Add(Me.F24)
        Me.Controls.Add(Me.F23)
        Me.Controls.Add(Me.F22)
        Me.Controls.Add(Me.F21)
        Me.Controls.Add(Me.F20)
        Me.Controls.Add(Me.F19)
        Me.Controls.Add(Me.F18)
        Me.Controls.Add(Me.F9)
        Me.Controls.Add(Me.F16)
        Me.Controls.Add(Me.F15)
        Me.Controls.Add(Me.F14)
        Me.Controls.Add(Me.F13)
        Me.Controls.Add(Me.F12)
        Me.Controls.Add(Me.F11)
        Me.Controls.Add(Me.F10)
        Me.Controls.Add(Me.F1)
        Me.Controls.Add(Me.F8)
        Me.Controls.Add(Me.F7)
        Me.Controls.Add(Me.F6)
        Me.Controls.Add(Me.F5)
        Me.Controls.Add(Me.F4)
        Me.Controls.Add(Me.F3)
        Me.Controls.Add(Me.F2)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.LokAdresse)
        Me.Controls.Add(Me.F0)
        Me.Controls.Add(Me.RocoMode)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.SwitchAddr)
        Me.Controls.Add(Me.SwitchLeft)
        Me.Controls.Add(Me.SwitchRight)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.SpeedStep)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.LinkLabel4)
        Me.Controls.Add(Me.LinkLabel3)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.CheckBox8)
        Me.Controls.Add(Me.CheckBox7)
        Me.Controls.Add(Me.CheckBox6)
        Me.Controls.Add(Me.CheckBox5)
        Me.Controls.Add(Me.CheckBox4)
        Me.Controls.Add(Me.CheckBox3)
        Me.Controls.Add(Me.CheckBox2)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Weichenaddr)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.LangeAdrr)
        Me.Controls.Add(Me.Connected)
        Me.Controls.Add(Me.RW_LB)
        Me.Controls.Add(Me.RegisterValue)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.RegisterWrite)
        Me.Controls.Add(Me.RegisterRead)
        Me.Controls.Add(Me.RegisterRegValue)
        Me.Controls.Add(Me.cvValue)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.cvwrite)
        Me.Controls.Add(Me.cvread)
        Me.Controls.Add(Me.cvaddr)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.LinkLabel2)
        Me.Controls.Add(Me.MenuStrip1)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(1050, 763)
        Me.Name = "SmartController"
        Me.Text = "CV-Programmer (Programmer unterstützt Programmiervorlagen)"
        CType(Me.SpeedStep, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.CurrentTrackbar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
