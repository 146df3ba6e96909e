Partial Class MDUpdater
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich. Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MDUpdater))
        Me.TextBoxFlash = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.flashbutton = New System.Windows.Forms.Button()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.MenuStrips = New System.Windows.Forms.MenuStrip()
        Me.TrennenVerbinden = New System.Windows.Forms.ToolStripMenuItem()
        Me.ParseDateiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.linkhelp = New System.Windows.Forms.LinkLabel()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.labelState = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.labeldeviceused = New System.Windows.Forms.Label()
        Me.start_updatebtn = New System.Windows.Forms.Button()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.Process1 = New System.Diagnostics.Process()
        Me.LabelProgState = New System.Windows.Forms.Label()
        Me.HEXpercent = New System.Windows.Forms.Label()
        Me.Progress_HEX = New System.Windows.Forms.ProgressBar()
        Me.COM_BOX = New System.Windows.Forms.ComboBox()
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.SoundFileCreate = New System.Windows.Forms.Button()
        Me.NoEEProm = New System.Windows.Forms.CheckBox()
        Me.TimerDataReceived = New System.Windows.Forms.Timer(Me.components)
        Me.TimerSendData = New System.Windows.Forms.Timer(Me.components)
        Me.TimerErrorOccoured = New System.Windows.Forms.Timer(Me.components)
        Me.IP_TEXTBOX = New System.Windows.Forms.TextBox()
        Me.LabelIP = New System.Windows.Forms.Label()
        Me.Timer7 = New System.Windows.Forms.Timer(Me.components)
        Me.TimerUDPTimeOut = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStrips.SuspendLayout()
        Me.SuspendLayout()
        '
        'TextBoxFlash
        '
        Me.TextBoxFlash.Location = New System.Drawing.Point(41, 104)
        Me.TextBoxFlash.Name = "TextBoxFlash"
        Me.TextBoxFlash.Size = New System.Drawing.Size(449, 20)
        Me.TextBoxFlash.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(40, 85)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(99, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Firmware-Datei"
        '
        'flashbutton
        '
        Me.flashbutton.Enabled = False
        Me.flashbutton.Location = New System.Drawing.Point(509, 104)
        Me.flashbutton.Name = "flashbutton"
        Me.flashbutton.Size = New System.Drawing.Size(108, 20)
        Me.flashbutton.TabIndex = 4
        Me.flashbutton.Text = "Datei auswählen"
        Me.flashbutton.UseVisualStyleBackColor = True
        '
        'LinkLabel2
        '
        Me.LinkLabel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel2.LinkColor = System.Drawing.Color.White
        Me.LinkLabel2.Location = New System.Drawing.Point(12, 297)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(75, 16)
        Me.LinkLabel2.TabIndex = 97
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "ZalriVik"
        '
        'MenuStrips
        '
        Me.MenuStrips.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TrennenVerbinden})
        Me.MenuStrips.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrips.Name = "MenuStrips"
        Me.MenuStrips.Size = New System.Drawing.Size(655, 25)
        Me.MenuStrips.TabIndex = 98
        Me.MenuStrips.Text = "MenuStrip1"
        '
        'TrennenVerbinden
        '
        Me.TrennenVerbinden.BackColor = System.Drawing.Color.DarkGray
        Me.TrennenVerbinden.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ParseDateiToolStripMenuItem})
        Me.TrennenVerbinden.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TrennenVerbinden.ForeColor = System.Drawing.Color.White
        Me.TrennenVerbinden.Name = "TrennenVerbinden"
        Me.TrennenVerbinden.Size = New System.Drawing.Size(79, 21)
        Me.TrennenVerbinden.Text = "Verbinden"
        '
        'ParseDateiToolStripMenuItem
        '
        Me.ParseDateiToolStripMenuItem.Name = "ParseDateiToolStripMenuItem"
        Me.ParseDateiToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.ParseDateiToolStripMenuItem.Size = New System.Drawing.Size(276, 22)
        Me.ParseDateiToolStripMenuItem.Text = "ParseDatei"
        Me.ParseDateiToolStripMenuItem.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label3.Location = New System.Drawing.Point(296, 5)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(70, 13)
        Me.Label3.TabIndex = 87
        Me.Label3.Text = "Updatestatus"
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
        Me.linkhelp.Location = New System.Drawing.Point(653, 3)
        Me.linkhelp.Name = "linkhelp"
        Me.linkhelp.Size = New System.Drawing.Size(15, 16)
        Me.linkhelp.TabIndex = 101
        Me.linkhelp.TabStop = True
        Me.linkhelp.Text = "?"
        '
        'Timer1
        '
        '
        'Timer2
        '
        Me.Timer2.Enabled = True
        Me.Timer2.Interval = 1650
        '
        'labelState
        '
        Me.labelState.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelState.AutoSize = True
        Me.labelState.BackColor = System.Drawing.Color.WhiteSmoke
        Me.labelState.Location = New System.Drawing.Point(382, 5)
        Me.labelState.MaximumSize = New System.Drawing.Size(50, 13)
        Me.labelState.MinimumSize = New System.Drawing.Size(50, 13)
        Me.labelState.Name = "labelState"
        Me.labelState.Size = New System.Drawing.Size(50, 13)
        Me.labelState.TabIndex = 102
        Me.labelState.Text = "    "
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label4.Location = New System.Drawing.Point(430, 5)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(78, 13)
        Me.Label4.TabIndex = 103
        Me.Label4.Text = "Verbunden mit:"
        '
        'labeldeviceused
        '
        Me.labeldeviceused.AutoSize = True
        Me.labeldeviceused.BackColor = System.Drawing.Color.WhiteSmoke
        Me.labeldeviceused.Location = New System.Drawing.Point(507, 5)
        Me.labeldeviceused.MaximumSize = New System.Drawing.Size(125, 13)
        Me.labeldeviceused.MinimumSize = New System.Drawing.Size(125, 13)
        Me.labeldeviceused.Name = "labeldeviceused"
        Me.labeldeviceused.Size = New System.Drawing.Size(125, 13)
        Me.labeldeviceused.TabIndex = 104
        Me.labeldeviceused.Text = "unbekannt"
        '
        'start_updatebtn
        '
        Me.start_updatebtn.BackColor = System.Drawing.Color.White
        Me.start_updatebtn.Enabled = False
        Me.start_updatebtn.ForeColor = System.Drawing.Color.Black
        Me.start_updatebtn.Location = New System.Drawing.Point(204, 170)
        Me.start_updatebtn.Name = "start_updatebtn"
        Me.start_updatebtn.Size = New System.Drawing.Size(212, 45)
        Me.start_updatebtn.TabIndex = 105
        Me.start_updatebtn.Text = "Aktualisierung starten"
        Me.start_updatebtn.UseVisualStyleBackColor = False
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel1.LinkColor = System.Drawing.Color.White
        Me.LinkLabel1.Location = New System.Drawing.Point(583, 297)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(60, 16)
        Me.LinkLabel1.TabIndex = 106
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Software"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Process1
        '
        Me.Process1.StartInfo.Domain = ""
        Me.Process1.StartInfo.LoadUserProfile = False
        Me.Process1.StartInfo.Password = Nothing
        Me.Process1.StartInfo.StandardErrorEncoding = Nothing
        Me.Process1.StartInfo.StandardOutputEncoding = Nothing
        Me.Process1.StartInfo.UserName = ""
        Me.Process1.SynchronizingObject = Me
        '
        'LabelProgState
        '
        Me.LabelProgState.AutoSize = True
        Me.LabelProgState.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelProgState.ForeColor = System.Drawing.Color.White
        Me.LabelProgState.Location = New System.Drawing.Point(80, 241)
        Me.LabelProgState.Name = "LabelProgState"
        Me.LabelProgState.Size = New System.Drawing.Size(197, 24)
        Me.LabelProgState.TabIndex = 107
        Me.LabelProgState.Text = "Programmierfortschritt:"
        Me.LabelProgState.Visible = False
        '
        'HEXpercent
        '
        Me.HEXpercent.AutoSize = True
        Me.HEXpercent.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HEXpercent.ForeColor = System.Drawing.Color.White
        Me.HEXpercent.Location = New System.Drawing.Point(283, 241)
        Me.HEXpercent.Name = "HEXpercent"
        Me.HEXpercent.Size = New System.Drawing.Size(35, 24)
        Me.HEXpercent.TabIndex = 110
        Me.HEXpercent.Text = "0%"
        Me.HEXpercent.Visible = False
        '
        'Progress_HEX
        '
        Me.Progress_HEX.Location = New System.Drawing.Point(341, 241)
        Me.Progress_HEX.Maximum = 100000000
        Me.Progress_HEX.Name = "Progress_HEX"
        Me.Progress_HEX.Size = New System.Drawing.Size(189, 23)
        Me.Progress_HEX.Step = 1
        Me.Progress_HEX.TabIndex = 112
        Me.Progress_HEX.Visible = False
        '
        'COM_BOX
        '
        Me.COM_BOX.FormattingEnabled = True
        Me.COM_BOX.Location = New System.Drawing.Point(93, 2)
        Me.COM_BOX.Name = "COM_BOX"
        Me.COM_BOX.Size = New System.Drawing.Size(189, 21)
        Me.COM_BOX.TabIndex = 113
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "SmartUpdater"
        Me.NotifyIcon1.Visible = True
        '
        'SoundFileCreate
        '
        Me.SoundFileCreate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SoundFileCreate.BackColor = System.Drawing.Color.White
        Me.SoundFileCreate.Location = New System.Drawing.Point(12, 29)
        Me.SoundFileCreate.Name = "SoundFileCreate"
        Me.SoundFileCreate.Size = New System.Drawing.Size(647, 22)
        Me.SoundFileCreate.TabIndex = 114
        Me.SoundFileCreate.Text = "Sound-File (.mds) erstellen (für u.a. smartlight)"
        Me.SoundFileCreate.UseVisualStyleBackColor = False
        '
        'NoEEProm
        '
        Me.NoEEProm.AutoSize = True
        Me.NoEEProm.Checked = True
        Me.NoEEProm.CheckState = System.Windows.Forms.CheckState.Checked
        Me.NoEEProm.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NoEEProm.ForeColor = System.Drawing.Color.White
        Me.NoEEProm.Location = New System.Drawing.Point(39, 131)
        Me.NoEEProm.Name = "NoEEProm"
        Me.NoEEProm.Size = New System.Drawing.Size(225, 20)
        Me.NoEEProm.TabIndex = 115
        Me.NoEEProm.Text = "Systemeinstellungen beibehalten"
        Me.NoEEProm.UseVisualStyleBackColor = True
        '
        'TimerDataReceived
        '
        Me.TimerDataReceived.Interval = 15
        '
        'TimerSendData
        '
        Me.TimerSendData.Interval = 12
        '
        'TimerErrorOccoured
        '
        Me.TimerErrorOccoured.Interval = 30000
        '
        'IP_TEXTBOX
        '
        Me.IP_TEXTBOX.Location = New System.Drawing.Point(120, 57)
        Me.IP_TEXTBOX.Name = "IP_TEXTBOX"
        Me.IP_TEXTBOX.Size = New System.Drawing.Size(86, 20)
        Me.IP_TEXTBOX.TabIndex = 116
        Me.IP_TEXTBOX.Text = "192.168.0.111"
        Me.IP_TEXTBOX.Visible = False
        '
        'LabelIP
        '
        Me.LabelIP.AutoSize = True
        Me.LabelIP.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelIP.ForeColor = System.Drawing.Color.White
        Me.LabelIP.Location = New System.Drawing.Point(12, 58)
        Me.LabelIP.Name = "LabelIP"
        Me.LabelIP.Size = New System.Drawing.Size(102, 16)
        Me.LabelIP.TabIndex = 117
        Me.LabelIP.Text = "garleVex WLAN IP"
        Me.LabelIP.Visible = False
        '
        'Timer7
        '
        '
        'TimerUDPTimeOut
        '
        Me.TimerUDPTimeOut.Interval = 3000
        '
        'MDUpdater
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(655, 322)
        Me.Controls.Add(Me.LabelIP)
        Me.Controls.Add(Me.IP_TEXTBOX)
        Me.Controls.Add(Me.NoEEProm)
        Me.Controls.Add(Me.SoundFileCreate)
        Me.Controls.Add(Me.COM_BOX)
        Me.Controls.Add(Me.Progress_HEX)
        Me.Controls.Add(Me.HEXpercent)
        Me.Controls.Add(Me.LabelProgState)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.start_updatebtn)
        Me.Controls.Add(Me.labeldeviceused)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.labelState)
        Me.Controls.Add(Me.linkhelp)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.MenuStrips)
        Me.Controls.Add(Me.LinkLabel2)
        Me.Controls.Add(Me.flashbutton)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBoxFlash)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(671, 361)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(671, 361)
        Me.Name = "MDUpdater"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Firmware-Aktualisierung"
        Me.MenuStrips.ResumeLayout(False)
        Me.MenuStrips.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TextBoxFlash As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents flashbutton As Button
    Friend WithEvents LinkLabel2 As LinkLabel
    Friend WithEvents MenuStrips As MenuStrip
    Friend WithEvents TrennenVerbinden As ToolStripMenuItem
    Friend WithEvents Label3 As Label
    Friend WithEvents linkhelp As LinkLabel
    Friend WithEvents Timer1 As Timer
    Friend WithEvents SerialPort1 As IO.Ports.SerialPort
    Friend WithEvents Timer2 As Timer
    Friend WithEvents labelState As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents labeldeviceused As Label
    Friend WithEvents start_updatebtn As Button
    Friend WithEvents LinkLabel1 As LinkLabel
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents SaveFileDialog1 As SaveFileDialog
    Friend WithEvents Process1 As Process
    Friend WithEvents LabelProgState As Label
    Friend WithEvents HEXpercent As Label
    Friend WithEvents Progress_HEX As ProgressBar
    Friend WithEvents COM_BOX As ComboBox
    Friend WithEvents NotifyIcon1 As NotifyIcon
    Friend WithEvents ParseDateiToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SoundFileCreate As Button
End Class
