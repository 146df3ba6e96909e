Partial Class SMART_S
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SMART_S))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GetPath1 = New System.Windows.Forms.Button()
        Me.Slot1A = New System.Windows.Forms.TextBox()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.Label2 = New System.Windows.Forms.Label()
        Me.FreeSecondsLabel = New System.Windows.Forms.Label()
        Me.CalcFreeTimeTimer = New System.Windows.Forms.Timer(Me.components)
        Me.CreateSoundFile = New System.Windows.Forms.Button()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Slot1L = New System.Windows.Forms.TextBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Slot1E = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Slot2E = New System.Windows.Forms.TextBox()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Slot2L = New System.Windows.Forms.TextBox()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Slot2A = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Slot3E = New System.Windows.Forms.TextBox()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Slot3L = New System.Windows.Forms.TextBox()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Slot3A = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Slot4E = New System.Windows.Forms.TextBox()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Slot4L = New System.Windows.Forms.TextBox()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Slot4A = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.Slot5E = New System.Windows.Forms.TextBox()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Slot5L = New System.Windows.Forms.TextBox()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.Slot5A = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.Slot6E = New System.Windows.Forms.TextBox()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.Slot6L = New System.Windows.Forms.TextBox()
        Me.Button17 = New System.Windows.Forms.Button()
        Me.Slot6A = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Button18 = New System.Windows.Forms.Button()
        Me.Slot7E = New System.Windows.Forms.TextBox()
        Me.Button19 = New System.Windows.Forms.Button()
        Me.Slot7L = New System.Windows.Forms.TextBox()
        Me.Button20 = New System.Windows.Forms.Button()
        Me.Slot7A = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Button21 = New System.Windows.Forms.Button()
        Me.Slot8E = New System.Windows.Forms.TextBox()
        Me.Button22 = New System.Windows.Forms.Button()
        Me.Slot8L = New System.Windows.Forms.TextBox()
        Me.Button23 = New System.Windows.Forms.Button()
        Me.Slot8A = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Button24 = New System.Windows.Forms.Button()
        Me.Slot9E = New System.Windows.Forms.TextBox()
        Me.Button25 = New System.Windows.Forms.Button()
        Me.Slot9L = New System.Windows.Forms.TextBox()
        Me.Button26 = New System.Windows.Forms.Button()
        Me.Slot9A = New System.Windows.Forms.TextBox()
        Me.Slot10A = New System.Windows.Forms.TextBox()
        Me.Button30 = New System.Windows.Forms.Button()
        Me.Slot10L = New System.Windows.Forms.TextBox()
        Me.Button31 = New System.Windows.Forms.Button()
        Me.Slot10E = New System.Windows.Forms.TextBox()
        Me.Button32 = New System.Windows.Forms.Button()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Button27 = New System.Windows.Forms.Button()
        Me.Slot11E = New System.Windows.Forms.TextBox()
        Me.Button28 = New System.Windows.Forms.Button()
        Me.Slot11L = New System.Windows.Forms.TextBox()
        Me.Button29 = New System.Windows.Forms.Button()
        Me.Slot11A = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Button33 = New System.Windows.Forms.Button()
        Me.Slot12E = New System.Windows.Forms.TextBox()
        Me.Button34 = New System.Windows.Forms.Button()
        Me.Slot12L = New System.Windows.Forms.TextBox()
        Me.Button35 = New System.Windows.Forms.Button()
        Me.Slot12A = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Button36 = New System.Windows.Forms.Button()
        Me.SlotBE = New System.Windows.Forms.TextBox()
        Me.Button37 = New System.Windows.Forms.Button()
        Me.SlotBL = New System.Windows.Forms.TextBox()
        Me.Button38 = New System.Windows.Forms.Button()
        Me.SlotBA = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Button41 = New System.Windows.Forms.Button()
        Me.SlotFahrt = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Button44 = New System.Windows.Forms.Button()
        Me.SlotLast = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Button47 = New System.Windows.Forms.Button()
        Me.SlotRoll = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Button48 = New System.Windows.Forms.Button()
        Me.SlotFAE = New System.Windows.Forms.TextBox()
        Me.Button49 = New System.Windows.Forms.Button()
        Me.SlotFSL = New System.Windows.Forms.TextBox()
        Me.Button50 = New System.Windows.Forms.Button()
        Me.SlotFAA = New System.Windows.Forms.TextBox()
        Me.Button39 = New System.Windows.Forms.Button()
        Me.SlotSwitch = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.SoundType = New System.Windows.Forms.ComboBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Button40 = New System.Windows.Forms.Button()
        Me.Slot_FadeLtoF = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Button42 = New System.Windows.Forms.Button()
        Me.Slot_FadeFtoL = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(111, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(574, 25)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Erstellen Sie Ihre Sounddatei für die SMART Soundmodule"
        '
        'GetPath1
        '
        Me.GetPath1.Location = New System.Drawing.Point(79, 133)
        Me.GetPath1.Name = "GetPath1"
        Me.GetPath1.Size = New System.Drawing.Size(59, 20)
        Me.GetPath1.TabIndex = 6
        Me.GetPath1.Text = "Wählen"
        Me.GetPath1.UseVisualStyleBackColor = True
        '
        'Slot1A
        '
        Me.Slot1A.Location = New System.Drawing.Point(12, 133)
        Me.Slot1A.Name = "Slot1A"
        Me.Slot1A.Size = New System.Drawing.Size(61, 20)
        Me.Slot1A.TabIndex = 5
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel1.LinkColor = System.Drawing.Color.White
        Me.LinkLabel1.Location = New System.Drawing.Point(756, 662)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(60, 16)
        Me.LinkLabel1.TabIndex = 108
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
        Me.LinkLabel2.LinkColor = System.Drawing.Color.White
        Me.LinkLabel2.Location = New System.Drawing.Point(12, 662)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(75, 16)
        Me.LinkLabel2.TabIndex = 107
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "ZalriVik"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "MDUpdater"
        Me.NotifyIcon1.Visible = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(111, 55)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(228, 25)
        Me.Label2.TabIndex = 109
        Me.Label2.Text = "Freier Speicher (Byte):"
        '
        'FreeSecondsLabel
        '
        Me.FreeSecondsLabel.AutoSize = True
        Me.FreeSecondsLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FreeSecondsLabel.ForeColor = System.Drawing.Color.White
        Me.FreeSecondsLabel.Location = New System.Drawing.Point(376, 55)
        Me.FreeSecondsLabel.Name = "FreeSecondsLabel"
        Me.FreeSecondsLabel.Size = New System.Drawing.Size(24, 25)
        Me.FreeSecondsLabel.TabIndex = 110
        Me.FreeSecondsLabel.Text = "?"
        '
        'CalcFreeTimeTimer
        '
        Me.CalcFreeTimeTimer.Enabled = True
        Me.CalcFreeTimeTimer.Interval = 250
        '
        'CreateSoundFile
        '
        Me.CreateSoundFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CreateSoundFile.Location = New System.Drawing.Point(286, 621)
        Me.CreateSoundFile.Name = "CreateSoundFile"
        Me.CreateSoundFile.Size = New System.Drawing.Size(208, 54)
        Me.CreateSoundFile.TabIndex = 111
        Me.CreateSoundFile.Text = "Sounddatei Erstellen!"
        Me.CreateSoundFile.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(792, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(24, 25)
        Me.Label3.TabIndex = 125
        Me.Label3.Text = "?"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(12, 105)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 25)
        Me.Label5.TabIndex = 127
        Me.Label5.Text = "Anfang"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(162, 105)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(60, 25)
        Me.Label6.TabIndex = 128
        Me.Label6.Text = "Loop"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(313, 105)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(62, 25)
        Me.Label7.TabIndex = 129
        Me.Label7.Text = "Ende"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(228, 133)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(59, 20)
        Me.Button1.TabIndex = 131
        Me.Button1.Text = "Wählen"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Slot1L
        '
        Me.Slot1L.Location = New System.Drawing.Point(161, 133)
        Me.Slot1L.Name = "Slot1L"
        Me.Slot1L.Size = New System.Drawing.Size(61, 20)
        Me.Slot1L.TabIndex = 130
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(381, 133)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(59, 20)
        Me.Button2.TabIndex = 133
        Me.Button2.Text = "Wählen"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Slot1E
        '
        Me.Slot1E.Location = New System.Drawing.Point(314, 133)
        Me.Slot1E.Name = "Slot1E"
        Me.Slot1E.Size = New System.Drawing.Size(61, 20)
        Me.Slot1E.TabIndex = 132
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(461, 133)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(94, 20)
        Me.Label8.TabIndex = 134
        Me.Label8.Text = "Soundslot 1"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(461, 153)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(94, 20)
        Me.Label4.TabIndex = 141
        Me.Label4.Text = "Soundslot 2"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(381, 153)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(59, 20)
        Me.Button3.TabIndex = 140
        Me.Button3.Text = "Wählen"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Slot2E
        '
        Me.Slot2E.Location = New System.Drawing.Point(314, 153)
        Me.Slot2E.Name = "Slot2E"
        Me.Slot2E.Size = New System.Drawing.Size(61, 20)
        Me.Slot2E.TabIndex = 139
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(228, 153)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(59, 20)
        Me.Button4.TabIndex = 138
        Me.Button4.Text = "Wählen"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Slot2L
        '
        Me.Slot2L.Location = New System.Drawing.Point(161, 153)
        Me.Slot2L.Name = "Slot2L"
        Me.Slot2L.Size = New System.Drawing.Size(61, 20)
        Me.Slot2L.TabIndex = 137
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(79, 153)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(59, 20)
        Me.Button5.TabIndex = 136
        Me.Button5.Text = "Wählen"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Slot2A
        '
        Me.Slot2A.Location = New System.Drawing.Point(12, 153)
        Me.Slot2A.Name = "Slot2A"
        Me.Slot2A.Size = New System.Drawing.Size(61, 20)
        Me.Slot2A.TabIndex = 135
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.Location = New System.Drawing.Point(461, 173)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(94, 20)
        Me.Label9.TabIndex = 148
        Me.Label9.Text = "Soundslot 3"
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(381, 173)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(59, 20)
        Me.Button6.TabIndex = 147
        Me.Button6.Text = "Wählen"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Slot3E
        '
        Me.Slot3E.Location = New System.Drawing.Point(314, 173)
        Me.Slot3E.Name = "Slot3E"
        Me.Slot3E.Size = New System.Drawing.Size(61, 20)
        Me.Slot3E.TabIndex = 146
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(228, 173)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(59, 20)
        Me.Button7.TabIndex = 145
        Me.Button7.Text = "Wählen"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Slot3L
        '
        Me.Slot3L.Location = New System.Drawing.Point(161, 173)
        Me.Slot3L.Name = "Slot3L"
        Me.Slot3L.Size = New System.Drawing.Size(61, 20)
        Me.Slot3L.TabIndex = 144
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(79, 173)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(59, 20)
        Me.Button8.TabIndex = 143
        Me.Button8.Text = "Wählen"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Slot3A
        '
        Me.Slot3A.Location = New System.Drawing.Point(12, 173)
        Me.Slot3A.Name = "Slot3A"
        Me.Slot3A.Size = New System.Drawing.Size(61, 20)
        Me.Slot3A.TabIndex = 142
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.White
        Me.Label10.Location = New System.Drawing.Point(461, 193)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(94, 20)
        Me.Label10.TabIndex = 155
        Me.Label10.Text = "Soundslot 4"
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(381, 193)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(59, 20)
        Me.Button9.TabIndex = 154
        Me.Button9.Text = "Wählen"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Slot4E
        '
        Me.Slot4E.Location = New System.Drawing.Point(314, 193)
        Me.Slot4E.Name = "Slot4E"
        Me.Slot4E.Size = New System.Drawing.Size(61, 20)
        Me.Slot4E.TabIndex = 153
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(228, 193)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(59, 20)
        Me.Button10.TabIndex = 152
        Me.Button10.Text = "Wählen"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Slot4L
        '
        Me.Slot4L.Location = New System.Drawing.Point(161, 193)
        Me.Slot4L.Name = "Slot4L"
        Me.Slot4L.Size = New System.Drawing.Size(61, 20)
        Me.Slot4L.TabIndex = 151
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(79, 193)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(59, 20)
        Me.Button11.TabIndex = 150
        Me.Button11.Text = "Wählen"
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Slot4A
        '
        Me.Slot4A.Location = New System.Drawing.Point(12, 193)
        Me.Slot4A.Name = "Slot4A"
        Me.Slot4A.Size = New System.Drawing.Size(61, 20)
        Me.Slot4A.TabIndex = 149
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.White
        Me.Label11.Location = New System.Drawing.Point(461, 213)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(94, 20)
        Me.Label11.TabIndex = 162
        Me.Label11.Text = "Soundslot 5"
        '
        'Button12
        '
        Me.Button12.Location = New System.Drawing.Point(381, 213)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(59, 20)
        Me.Button12.TabIndex = 161
        Me.Button12.Text = "Wählen"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'Slot5E
        '
        Me.Slot5E.Location = New System.Drawing.Point(314, 213)
        Me.Slot5E.Name = "Slot5E"
        Me.Slot5E.Size = New System.Drawing.Size(61, 20)
        Me.Slot5E.TabIndex = 160
        '
        'Button13
        '
        Me.Button13.Location = New System.Drawing.Point(228, 213)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(59, 20)
        Me.Button13.TabIndex = 159
        Me.Button13.Text = "Wählen"
        Me.Button13.UseVisualStyleBackColor = True
        '
        'Slot5L
        '
        Me.Slot5L.Location = New System.Drawing.Point(161, 213)
        Me.Slot5L.Name = "Slot5L"
        Me.Slot5L.Size = New System.Drawing.Size(61, 20)
        Me.Slot5L.TabIndex = 158
        '
        'Button14
        '
        Me.Button14.Location = New System.Drawing.Point(79, 213)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(59, 20)
        Me.Button14.TabIndex = 157
        Me.Button14.Text = "Wählen"
        Me.Button14.UseVisualStyleBackColor = True
        '
        'Slot5A
        '
        Me.Slot5A.Location = New System.Drawing.Point(12, 213)
        Me.Slot5A.Name = "Slot5A"
        Me.Slot5A.Size = New System.Drawing.Size(61, 20)
        Me.Slot5A.TabIndex = 156
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.White
        Me.Label12.Location = New System.Drawing.Point(461, 233)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(94, 20)
        Me.Label12.TabIndex = 169
        Me.Label12.Text = "Soundslot 6"
        '
        'Button15
        '
        Me.Button15.Location = New System.Drawing.Point(381, 233)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(59, 20)
        Me.Button15.TabIndex = 168
        Me.Button15.Text = "Wählen"
        Me.Button15.UseVisualStyleBackColor = True
        '
        'Slot6E
        '
        Me.Slot6E.Location = New System.Drawing.Point(314, 233)
        Me.Slot6E.Name = "Slot6E"
        Me.Slot6E.Size = New System.Drawing.Size(61, 20)
        Me.Slot6E.TabIndex = 167
        '
        'Button16
        '
        Me.Button16.Location = New System.Drawing.Point(228, 233)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(59, 20)
        Me.Button16.TabIndex = 166
        Me.Button16.Text = "Wählen"
        Me.Button16.UseVisualStyleBackColor = True
        '
        'Slot6L
        '
        Me.Slot6L.Location = New System.Drawing.Point(161, 233)
        Me.Slot6L.Name = "Slot6L"
        Me.Slot6L.Size = New System.Drawing.Size(61, 20)
        Me.Slot6L.TabIndex = 165
        '
        'Button17
        '
        Me.Button17.Location = New System.Drawing.Point(79, 233)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(59, 20)
        Me.Button17.TabIndex = 164
        Me.Button17.Text = "Wählen"
        Me.Button17.UseVisualStyleBackColor = True
        '
        'Slot6A
        '
        Me.Slot6A.Location = New System.Drawing.Point(12, 233)
        Me.Slot6A.Name = "Slot6A"
        Me.Slot6A.Size = New System.Drawing.Size(61, 20)
        Me.Slot6A.TabIndex = 163
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.White
        Me.Label13.Location = New System.Drawing.Point(461, 253)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(94, 20)
        Me.Label13.TabIndex = 176
        Me.Label13.Text = "Soundslot 7"
        '
        'Button18
        '
        Me.Button18.Location = New System.Drawing.Point(381, 253)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(59, 20)
        Me.Button18.TabIndex = 175
        Me.Button18.Text = "Wählen"
        Me.Button18.UseVisualStyleBackColor = True
        '
        'Slot7E
        '
        Me.Slot7E.Location = New System.Drawing.Point(314, 253)
        Me.Slot7E.Name = "Slot7E"
        Me.Slot7E.Size = New System.Drawing.Size(61, 20)
        Me.Slot7E.TabIndex = 174
        '
        'Button19
        '
        Me.Button19.Location = New System.Drawing.Point(228, 253)
        Me.Button19.Name = "Button19"
        Me.Button19.Size = New System.Drawing.Size(59, 20)
        Me.Button19.TabIndex = 173
        Me.Button19.Text = "Wählen"
        Me.Button19.UseVisualStyleBackColor = True
        '
        'Slot7L
        '
        Me.Slot7L.Location = New System.Drawing.Point(161, 253)
        Me.Slot7L.Name = "Slot7L"
        Me.Slot7L.Size = New System.Drawing.Size(61, 20)
        Me.Slot7L.TabIndex = 172
        '
        'Button20
        '
        Me.Button20.Location = New System.Drawing.Point(79, 253)
        Me.Button20.Name = "Button20"
        Me.Button20.Size = New System.Drawing.Size(59, 20)
        Me.Button20.TabIndex = 171
        Me.Button20.Text = "Wählen"
        Me.Button20.UseVisualStyleBackColor = True
        '
        'Slot7A
        '
        Me.Slot7A.Location = New System.Drawing.Point(12, 253)
        Me.Slot7A.Name = "Slot7A"
        Me.Slot7A.Size = New System.Drawing.Size(61, 20)
        Me.Slot7A.TabIndex = 170
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.White
        Me.Label14.Location = New System.Drawing.Point(461, 273)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(94, 20)
        Me.Label14.TabIndex = 183
        Me.Label14.Text = "Soundslot 8"
        '
        'Button21
        '
        Me.Button21.Location = New System.Drawing.Point(381, 273)
        Me.Button21.Name = "Button21"
        Me.Button21.Size = New System.Drawing.Size(59, 20)
        Me.Button21.TabIndex = 182
        Me.Button21.Text = "Wählen"
        Me.Button21.UseVisualStyleBackColor = True
        '
        'Slot8E
        '
        Me.Slot8E.Location = New System.Drawing.Point(314, 273)
        Me.Slot8E.Name = "Slot8E"
        Me.Slot8E.Size = New System.Drawing.Size(61, 20)
        Me.Slot8E.TabIndex = 181
        '
        'Button22
        '
        Me.Button22.Location = New System.Drawing.Point(228, 273)
        Me.Button22.Name = "Button22"
        Me.Button22.Size = New System.Drawing.Size(59, 20)
        Me.Button22.TabIndex = 180
        Me.Button22.Text = "Wählen"
        Me.Button22.UseVisualStyleBackColor = True
        '
        'Slot8L
        '
        Me.Slot8L.Location = New System.Drawing.Point(161, 273)
        Me.Slot8L.Name = "Slot8L"
        Me.Slot8L.Size = New System.Drawing.Size(61, 20)
        Me.Slot8L.TabIndex = 179
        '
        'Button23
        '
        Me.Button23.Location = New System.Drawing.Point(79, 273)
        Me.Button23.Name = "Button23"
        Me.Button23.Size = New System.Drawing.Size(59, 20)
        Me.Button23.TabIndex = 178
        Me.Button23.Text = "Wählen"
        Me.Button23.UseVisualStyleBackColor = True
        '
        'Slot8A
        '
        Me.Slot8A.Location = New System.Drawing.Point(12, 273)
        Me.Slot8A.Name = "Slot8A"
        Me.Slot8A.Size = New System.Drawing.Size(61, 20)
        Me.Slot8A.TabIndex = 177
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.White
        Me.Label15.Location = New System.Drawing.Point(461, 293)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(94, 20)
        Me.Label15.TabIndex = 190
        Me.Label15.Text = "Soundslot 9"
        '
        'Button24
        '
        Me.Button24.Location = New System.Drawing.Point(381, 293)
        Me.Button24.Name = "Button24"
        Me.Button24.Size = New System.Drawing.Size(59, 20)
        Me.Button24.TabIndex = 189
        Me.Button24.Text = "Wählen"
        Me.Button24.UseVisualStyleBackColor = True
        '
        'Slot9E
        '
        Me.Slot9E.Location = New System.Drawing.Point(314, 293)
        Me.Slot9E.Name = "Slot9E"
        Me.Slot9E.Size = New System.Drawing.Size(61, 20)
        Me.Slot9E.TabIndex = 188
        '
        'Button25
        '
        Me.Button25.Location = New System.Drawing.Point(228, 293)
        Me.Button25.Name = "Button25"
        Me.Button25.Size = New System.Drawing.Size(59, 20)
        Me.Button25.TabIndex = 187
        Me.Button25.Text = "Wählen"
        Me.Button25.UseVisualStyleBackColor = True
        '
        'Slot9L
        '
        Me.Slot9L.Location = New System.Drawing.Point(161, 293)
        Me.Slot9L.Name = "Slot9L"
        Me.Slot9L.Size = New System.Drawing.Size(61, 20)
        Me.Slot9L.TabIndex = 186
        '
        'Button26
        '
        Me.Button26.Location = New System.Drawing.Point(79, 293)
        Me.Button26.Name = "Button26"
        Me.Button26.Size = New System.Drawing.Size(59, 20)
        Me.Button26.TabIndex = 185
        Me.Button26.Text = "Wählen"
        Me.Button26.UseVisualStyleBackColor = True
        '
        'Slot9A
        '
        Me.Slot9A.Location = New System.Drawing.Point(12, 293)
        Me.Slot9A.Name = "Slot9A"
        Me.Slot9A.Size = New System.Drawing.Size(61, 20)
        Me.Slot9A.TabIndex = 184
        '
        'Slot10A
        '
        Me.Slot10A.Location = New System.Drawing.Point(12, 313)
        Me.Slot10A.Name = "Slot10A"
        Me.Slot10A.Size = New System.Drawing.Size(61, 20)
        Me.Slot10A.TabIndex = 191
        '
        'Button30
        '
        Me.Button30.Location = New System.Drawing.Point(79, 313)
        Me.Button30.Name = "Button30"
        Me.Button30.Size = New System.Drawing.Size(59, 20)
        Me.Button30.TabIndex = 192
        Me.Button30.Text = "Wählen"
        Me.Button30.UseVisualStyleBackColor = True
        '
        'Slot10L
        '
        Me.Slot10L.Location = New System.Drawing.Point(161, 313)
        Me.Slot10L.Name = "Slot10L"
        Me.Slot10L.Size = New System.Drawing.Size(61, 20)
        Me.Slot10L.TabIndex = 193
        '
        'Button31
        '
        Me.Button31.Location = New System.Drawing.Point(228, 313)
        Me.Button31.Name = "Button31"
        Me.Button31.Size = New System.Drawing.Size(59, 20)
        Me.Button31.TabIndex = 194
        Me.Button31.Text = "Wählen"
        Me.Button31.UseVisualStyleBackColor = True
        '
        'Slot10E
        '
        Me.Slot10E.Location = New System.Drawing.Point(314, 313)
        Me.Slot10E.Name = "Slot10E"
        Me.Slot10E.Size = New System.Drawing.Size(61, 20)
        Me.Slot10E.TabIndex = 195
        '
        'Button32
        '
        Me.Button32.Location = New System.Drawing.Point(381, 313)
        Me.Button32.Name = "Button32"
        Me.Button32.Size = New System.Drawing.Size(59, 20)
        Me.Button32.TabIndex = 196
        Me.Button32.Text = "Wählen"
        Me.Button32.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.White
        Me.Label17.Location = New System.Drawing.Point(461, 313)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(103, 20)
        Me.Label17.TabIndex = 197
        Me.Label17.Text = "Soundslot 10"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.White
        Me.Label16.Location = New System.Drawing.Point(461, 333)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(103, 20)
        Me.Label16.TabIndex = 204
        Me.Label16.Text = "Soundslot 11"
        '
        'Button27
        '
        Me.Button27.Location = New System.Drawing.Point(381, 333)
        Me.Button27.Name = "Button27"
        Me.Button27.Size = New System.Drawing.Size(59, 20)
        Me.Button27.TabIndex = 203
        Me.Button27.Text = "Wählen"
        Me.Button27.UseVisualStyleBackColor = True
        '
        'Slot11E
        '
        Me.Slot11E.Location = New System.Drawing.Point(314, 333)
        Me.Slot11E.Name = "Slot11E"
        Me.Slot11E.Size = New System.Drawing.Size(61, 20)
        Me.Slot11E.TabIndex = 202
        '
        'Button28
        '
        Me.Button28.Location = New System.Drawing.Point(228, 333)
        Me.Button28.Name = "Button28"
        Me.Button28.Size = New System.Drawing.Size(59, 20)
        Me.Button28.TabIndex = 201
        Me.Button28.Text = "Wählen"
        Me.Button28.UseVisualStyleBackColor = True
        '
        'Slot11L
        '
        Me.Slot11L.Location = New System.Drawing.Point(161, 333)
        Me.Slot11L.Name = "Slot11L"
        Me.Slot11L.Size = New System.Drawing.Size(61, 20)
        Me.Slot11L.TabIndex = 200
        '
        'Button29
        '
        Me.Button29.Location = New System.Drawing.Point(79, 333)
        Me.Button29.Name = "Button29"
        Me.Button29.Size = New System.Drawing.Size(59, 20)
        Me.Button29.TabIndex = 199
        Me.Button29.Text = "Wählen"
        Me.Button29.UseVisualStyleBackColor = True
        '
        'Slot11A
        '
        Me.Slot11A.Location = New System.Drawing.Point(12, 333)
        Me.Slot11A.Name = "Slot11A"
        Me.Slot11A.Size = New System.Drawing.Size(61, 20)
        Me.Slot11A.TabIndex = 198
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.White
        Me.Label18.Location = New System.Drawing.Point(461, 353)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(103, 20)
        Me.Label18.TabIndex = 211
        Me.Label18.Text = "Soundslot 12"
        '
        'Button33
        '
        Me.Button33.Location = New System.Drawing.Point(381, 353)
        Me.Button33.Name = "Button33"
        Me.Button33.Size = New System.Drawing.Size(59, 20)
        Me.Button33.TabIndex = 210
        Me.Button33.Text = "Wählen"
        Me.Button33.UseVisualStyleBackColor = True
        '
        'Slot12E
        '
        Me.Slot12E.Location = New System.Drawing.Point(314, 353)
        Me.Slot12E.Name = "Slot12E"
        Me.Slot12E.Size = New System.Drawing.Size(61, 20)
        Me.Slot12E.TabIndex = 209
        '
        'Button34
        '
        Me.Button34.Location = New System.Drawing.Point(228, 353)
        Me.Button34.Name = "Button34"
        Me.Button34.Size = New System.Drawing.Size(59, 20)
        Me.Button34.TabIndex = 208
        Me.Button34.Text = "Wählen"
        Me.Button34.UseVisualStyleBackColor = True
        '
        'Slot12L
        '
        Me.Slot12L.Location = New System.Drawing.Point(161, 353)
        Me.Slot12L.Name = "Slot12L"
        Me.Slot12L.Size = New System.Drawing.Size(61, 20)
        Me.Slot12L.TabIndex = 207
        '
        'Button35
        '
        Me.Button35.Location = New System.Drawing.Point(79, 353)
        Me.Button35.Name = "Button35"
        Me.Button35.Size = New System.Drawing.Size(59, 20)
        Me.Button35.TabIndex = 206
        Me.Button35.Text = "Wählen"
        Me.Button35.UseVisualStyleBackColor = True
        '
        'Slot12A
        '
        Me.Slot12A.Location = New System.Drawing.Point(12, 353)
        Me.Slot12A.Name = "Slot12A"
        Me.Slot12A.Size = New System.Drawing.Size(61, 20)
        Me.Slot12A.TabIndex = 205
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.White
        Me.Label19.Location = New System.Drawing.Point(461, 391)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(121, 20)
        Me.Label19.TabIndex = 218
        Me.Label19.Text = "Bremsgeräusch"
        '
        'Button36
        '
        Me.Button36.Location = New System.Drawing.Point(381, 391)
        Me.Button36.Name = "Button36"
        Me.Button36.Size = New System.Drawing.Size(59, 20)
        Me.Button36.TabIndex = 217
        Me.Button36.Text = "Wählen"
        Me.Button36.UseVisualStyleBackColor = True
        '
        'SlotBE
        '
        Me.SlotBE.Location = New System.Drawing.Point(314, 391)
        Me.SlotBE.Name = "SlotBE"
        Me.SlotBE.Size = New System.Drawing.Size(61, 20)
        Me.SlotBE.TabIndex = 216
        '
        'Button37
        '
        Me.Button37.Location = New System.Drawing.Point(228, 391)
        Me.Button37.Name = "Button37"
        Me.Button37.Size = New System.Drawing.Size(59, 20)
        Me.Button37.TabIndex = 215
        Me.Button37.Text = "Wählen"
        Me.Button37.UseVisualStyleBackColor = True
        '
        'SlotBL
        '
        Me.SlotBL.Location = New System.Drawing.Point(161, 391)
        Me.SlotBL.Name = "SlotBL"
        Me.SlotBL.Size = New System.Drawing.Size(61, 20)
        Me.SlotBL.TabIndex = 214
        '
        'Button38
        '
        Me.Button38.Location = New System.Drawing.Point(79, 391)
        Me.Button38.Name = "Button38"
        Me.Button38.Size = New System.Drawing.Size(59, 20)
        Me.Button38.TabIndex = 213
        Me.Button38.Text = "Wählen"
        Me.Button38.UseVisualStyleBackColor = True
        '
        'SlotBA
        '
        Me.SlotBA.Location = New System.Drawing.Point(12, 391)
        Me.SlotBA.Name = "SlotBA"
        Me.SlotBA.Size = New System.Drawing.Size(61, 20)
        Me.SlotBA.TabIndex = 212
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.White
        Me.Label20.Location = New System.Drawing.Point(461, 454)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(150, 20)
        Me.Label20.TabIndex = 225
        Me.Label20.Text = "Fahrgeräusch Fahrt"
        '
        'Button41
        '
        Me.Button41.Location = New System.Drawing.Point(228, 455)
        Me.Button41.Name = "Button41"
        Me.Button41.Size = New System.Drawing.Size(59, 20)
        Me.Button41.TabIndex = 220
        Me.Button41.Text = "Wählen"
        Me.Button41.UseVisualStyleBackColor = True
        '
        'SlotFahrt
        '
        Me.SlotFahrt.Location = New System.Drawing.Point(161, 455)
        Me.SlotFahrt.Name = "SlotFahrt"
        Me.SlotFahrt.Size = New System.Drawing.Size(61, 20)
        Me.SlotFahrt.TabIndex = 219
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.White
        Me.Label21.Location = New System.Drawing.Point(461, 474)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(143, 20)
        Me.Label21.TabIndex = 232
        Me.Label21.Text = "Fahrgeräusch Last"
        '
        'Button44
        '
        Me.Button44.Location = New System.Drawing.Point(228, 475)
        Me.Button44.Name = "Button44"
        Me.Button44.Size = New System.Drawing.Size(59, 20)
        Me.Button44.TabIndex = 227
        Me.Button44.Text = "Wählen"
        Me.Button44.UseVisualStyleBackColor = True
        '
        'SlotLast
        '
        Me.SlotLast.Location = New System.Drawing.Point(161, 475)
        Me.SlotLast.Name = "SlotLast"
        Me.SlotLast.Size = New System.Drawing.Size(61, 20)
        Me.SlotLast.TabIndex = 226
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.White
        Me.Label22.Location = New System.Drawing.Point(461, 494)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(170, 20)
        Me.Label22.TabIndex = 239
        Me.Label22.Text = "Fahrgeräusch Leerlauf"
        '
        'Button47
        '
        Me.Button47.Location = New System.Drawing.Point(228, 495)
        Me.Button47.Name = "Button47"
        Me.Button47.Size = New System.Drawing.Size(59, 20)
        Me.Button47.TabIndex = 234
        Me.Button47.Text = "Wählen"
        Me.Button47.UseVisualStyleBackColor = True
        '
        'SlotRoll
        '
        Me.SlotRoll.Location = New System.Drawing.Point(161, 495)
        Me.SlotRoll.Name = "SlotRoll"
        Me.SlotRoll.Size = New System.Drawing.Size(61, 20)
        Me.SlotRoll.TabIndex = 233
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.White
        Me.Label23.Location = New System.Drawing.Point(461, 434)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(298, 20)
        Me.Label23.TabIndex = 246
        Me.Label23.Text = "Fahrgeräusch Aufrüsten/Stand/Abrüsten"
        '
        'Button48
        '
        Me.Button48.Location = New System.Drawing.Point(381, 434)
        Me.Button48.Name = "Button48"
        Me.Button48.Size = New System.Drawing.Size(59, 20)
        Me.Button48.TabIndex = 245
        Me.Button48.Text = "Wählen"
        Me.Button48.UseVisualStyleBackColor = True
        '
        'SlotFAE
        '
        Me.SlotFAE.Location = New System.Drawing.Point(314, 434)
        Me.SlotFAE.Name = "SlotFAE"
        Me.SlotFAE.Size = New System.Drawing.Size(61, 20)
        Me.SlotFAE.TabIndex = 244
        '
        'Button49
        '
        Me.Button49.Location = New System.Drawing.Point(228, 434)
        Me.Button49.Name = "Button49"
        Me.Button49.Size = New System.Drawing.Size(59, 20)
        Me.Button49.TabIndex = 243
        Me.Button49.Text = "Wählen"
        Me.Button49.UseVisualStyleBackColor = True
        '
        'SlotFSL
        '
        Me.SlotFSL.Location = New System.Drawing.Point(161, 434)
        Me.SlotFSL.Name = "SlotFSL"
        Me.SlotFSL.Size = New System.Drawing.Size(61, 20)
        Me.SlotFSL.TabIndex = 242
        '
        'Button50
        '
        Me.Button50.Location = New System.Drawing.Point(79, 434)
        Me.Button50.Name = "Button50"
        Me.Button50.Size = New System.Drawing.Size(59, 20)
        Me.Button50.TabIndex = 241
        Me.Button50.Text = "Wählen"
        Me.Button50.UseVisualStyleBackColor = True
        '
        'SlotFAA
        '
        Me.SlotFAA.Location = New System.Drawing.Point(12, 434)
        Me.SlotFAA.Name = "SlotFAA"
        Me.SlotFAA.Size = New System.Drawing.Size(61, 20)
        Me.SlotFAA.TabIndex = 240
        '
        'Button39
        '
        Me.Button39.Location = New System.Drawing.Point(79, 577)
        Me.Button39.Name = "Button39"
        Me.Button39.Size = New System.Drawing.Size(59, 20)
        Me.Button39.TabIndex = 248
        Me.Button39.Text = "Wählen"
        Me.Button39.UseVisualStyleBackColor = True
        '
        'SlotSwitch
        '
        Me.SlotSwitch.Location = New System.Drawing.Point(12, 577)
        Me.SlotSwitch.Name = "SlotSwitch"
        Me.SlotSwitch.Size = New System.Drawing.Size(61, 20)
        Me.SlotSwitch.TabIndex = 247
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.White
        Me.Label24.Location = New System.Drawing.Point(461, 577)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(186, 20)
        Me.Label24.TabIndex = 249
        Me.Label24.Text = "Schaltgeräusch/Getriebe"
        '
        'SoundType
        '
        Me.SoundType.FormattingEnabled = True
        Me.SoundType.Items.AddRange(New Object() {"Dampf", "Diesel", "E-Lok", "Zweikraftlok"})
        Me.SoundType.Location = New System.Drawing.Point(638, 132)
        Me.SoundType.Name = "SoundType"
        Me.SoundType.Size = New System.Drawing.Size(178, 21)
        Me.SoundType.TabIndex = 250
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.Color.White
        Me.Label25.Location = New System.Drawing.Point(633, 104)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(103, 25)
        Me.Label25.TabIndex = 251
        Me.Label25.Text = "Soundtyp"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.White
        Me.Label26.Location = New System.Drawing.Point(461, 520)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(340, 20)
        Me.Label26.TabIndex = 254
        Me.Label26.Text = "Fahrgeräusch Überblenden Langsam->Schnell"
        '
        'Button40
        '
        Me.Button40.Location = New System.Drawing.Point(228, 521)
        Me.Button40.Name = "Button40"
        Me.Button40.Size = New System.Drawing.Size(59, 20)
        Me.Button40.TabIndex = 253
        Me.Button40.Text = "Wählen"
        Me.Button40.UseVisualStyleBackColor = True
        '
        'Slot_FadeLtoF
        '
        Me.Slot_FadeLtoF.Location = New System.Drawing.Point(161, 521)
        Me.Slot_FadeLtoF.Name = "Slot_FadeLtoF"
        Me.Slot_FadeLtoF.Size = New System.Drawing.Size(61, 20)
        Me.Slot_FadeLtoF.TabIndex = 252
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.Color.White
        Me.Label27.Location = New System.Drawing.Point(461, 546)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(348, 20)
        Me.Label27.TabIndex = 257
        Me.Label27.Text = "Fahrgeräusch Überblenden Schnell -> Langsam"
        '
        'Button42
        '
        Me.Button42.Location = New System.Drawing.Point(228, 547)
        Me.Button42.Name = "Button42"
        Me.Button42.Size = New System.Drawing.Size(59, 20)
        Me.Button42.TabIndex = 256
        Me.Button42.Text = "Wählen"
        Me.Button42.UseVisualStyleBackColor = True
        '
        'Slot_FadeFtoL
        '
        Me.Slot_FadeFtoL.Location = New System.Drawing.Point(161, 547)
        Me.Slot_FadeFtoL.Name = "Slot_FadeFtoL"
        Me.Slot_FadeFtoL.Size = New System.Drawing.Size(61, 20)
        Me.Slot_FadeFtoL.TabIndex = 255
        '
        'SMART_S
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(828, 687)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.Button42)
        Me.Controls.Add(Me.Slot_FadeFtoL)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.Button40)
        Me.Controls.Add(Me.Slot_FadeLtoF)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.SoundType)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.Button39)
        Me.Controls.Add(Me.SlotSwitch)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.Button48)
        Me.Controls.Add(Me.SlotFAE)
        Me.Controls.Add(Me.Button49)
        Me.Controls.Add(Me.SlotFSL)
        Me.Controls.Add(Me.Button50)
        Me.Controls.Add(Me.SlotFAA)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.Button47)
        Me.Controls.Add(Me.SlotRoll)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.Button44)
        Me.Controls.Add(Me.SlotLast)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.Button41)
        Me.Controls.Add(Me.SlotFahrt)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Button36)
        Me.Controls.Add(Me.SlotBE)
        Me.Controls.Add(Me.Button37)
        Me.Controls.Add(Me.SlotBL)
        Me.Controls.Add(Me.Button38)
        Me.Controls.Add(Me.SlotBA)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.Button33)
        Me.Controls.Add(Me.Slot12E)
        Me.Controls.Add(Me.Button34)
        Me.Controls.Add(Me.Slot12L)
        Me.Controls.Add(Me.Button35)
        Me.Controls.Add(Me.Slot12A)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Button27)
        Me.Controls.Add(Me.Slot11E)
        Me.Controls.Add(Me.Button28)
        Me.Controls.Add(Me.Slot11L)
        Me.Controls.Add(Me.Button29)
        Me.Controls.Add(Me.Slot11A)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Button32)
        Me.Controls.Add(Me.Slot10E)
        Me.Controls.Add(Me.Button31)
        Me.Controls.Add(Me.Slot10L)
        Me.Controls.Add(Me.Button30)
        Me.Controls.Add(Me.Slot10A)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Button24)
        Me.Controls.Add(Me.Slot9E)
        Me.Controls.Add(Me.Button25)
        Me.Controls.Add(Me.Slot9L)
        Me.Controls.Add(Me.Button26)
        Me.Controls.Add(Me.Slot9A)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Button21)
        Me.Controls.Add(Me.Slot8E)
        Me.Controls.Add(Me.Button22)
        Me.Controls.Add(Me.Slot8L)
        Me.Controls.Add(Me.Button23)
        Me.Controls.Add(Me.Slot8A)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Button18)
        Me.Controls.Add(Me.Slot7E)
        Me.Controls.Add(Me.Button19)
        Me.Controls.Add(Me.Slot7L)
        Me.Controls.Add(Me.Button20)
        Me.Controls.Add(Me.Slot7A)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Button15)
        Me.Controls.Add(Me.Slot6E)
        Me.Controls.Add(Me.Button16)
        Me.Controls.Add(Me.Slot6L)
        Me.Controls.Add(Me.Button17)
        Me.Controls.Add(Me.Slot6A)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Button12)
        Me.Controls.Add(Me.Slot5E)
        Me.Controls.Add(Me.Button13)
        Me.Controls.Add(Me.Slot5L)
        Me.Controls.Add(Me.Button14)
        Me.Controls.Add(Me.Slot5A)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Button9)
        Me.Controls.Add(Me.Slot4E)
        Me.Controls.Add(Me.Button10)
        Me.Controls.Add(Me.Slot4L)
        Me.Controls.Add(Me.Button11)
        Me.Controls.Add(Me.Slot4A)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Slot3E)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.Slot3L)
        Me.Controls.Add(Me.Button8)
        Me.Controls.Add(Me.Slot3A)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Slot2E)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Slot2L)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Slot2A)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Slot1E)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Slot1L)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.CreateSoundFile)
        Me.Controls.Add(Me.FreeSecondsLabel)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.LinkLabel2)
        Me.Controls.Add(Me.GetPath1)
        Me.Controls.Add(Me.Slot1A)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(844, 726)
        Me.MinimumSize = New System.Drawing.Size(844, 726)
        Me.Name = "SMART_S"
        Me.Text = "SMART SoundCreator"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
