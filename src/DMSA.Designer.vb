<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DMSA
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DMSA))
        Me.Connected = New System.Windows.Forms.Label()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.LabelTimer = New System.Windows.Forms.Timer(Me.components)
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.DRO1 = New System.Windows.Forms.Label()
        Me.MG1 = New System.Windows.Forms.RichTextBox()
        Me.MG2 = New System.Windows.Forms.RichTextBox()
        Me.MG3 = New System.Windows.Forms.RichTextBox()
        Me.MG4 = New System.Windows.Forms.RichTextBox()
        Me.DRO2 = New System.Windows.Forms.Label()
        Me.DRO3 = New System.Windows.Forms.Label()
        Me.DRO4 = New System.Windows.Forms.Label()
        Me.RESET1 = New System.Windows.Forms.Button()
        Me.RESET2 = New System.Windows.Forms.Button()
        Me.RESET3 = New System.Windows.Forms.Button()
        Me.RESET4 = New System.Windows.Forms.Button()
        Me.ReadDRO = New System.Windows.Forms.Timer(Me.components)
        Me.BTNPIN = New System.Windows.Forms.Button()
        Me.PinValue = New System.Windows.Forms.RichTextBox()
        Me.MathBox1 = New System.Windows.Forms.ComboBox()
        Me.MathBox2 = New System.Windows.Forms.ComboBox()
        Me.MathBox3 = New System.Windows.Forms.ComboBox()
        Me.MathBox4 = New System.Windows.Forms.ComboBox()
        Me.READ_MATH = New System.Windows.Forms.Timer(Me.components)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.BTN_CHANGE_NAME = New System.Windows.Forms.Button()
        Me.BT_NAME_BOX = New System.Windows.Forms.RichTextBox()
        Me.protocoll_u = New System.Windows.Forms.ComboBox()
        Me.protocoll_z = New System.Windows.Forms.ComboBox()
        Me.protocoll_y = New System.Windows.Forms.ComboBox()
        Me.protocoll_x = New System.Windows.Forms.ComboBox()
        Me.READ_PROTOCOLL = New System.Windows.Forms.Timer(Me.components)
        Me.Einheit1 = New System.Windows.Forms.ComboBox()
        Me.Einheit2 = New System.Windows.Forms.ComboBox()
        Me.Einheit3 = New System.Windows.Forms.ComboBox()
        Me.Einheit4 = New System.Windows.Forms.ComboBox()
        Me.READ_UNIT = New System.Windows.Forms.Timer(Me.components)
        Me.Schriftart = New System.Windows.Forms.ComboBox()
        Me.READ_FONT = New System.Windows.Forms.Timer(Me.components)
        Me.RELOAD_READ = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'Connected
        '
        Me.Connected.AutoSize = True
        Me.Connected.BackColor = System.Drawing.Color.Silver
        Me.Connected.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Connected.ForeColor = System.Drawing.Color.DarkRed
        Me.Connected.Location = New System.Drawing.Point(12, 9)
        Me.Connected.Name = "Connected"
        Me.Connected.Size = New System.Drawing.Size(124, 20)
        Me.Connected.TabIndex = 126
        Me.Connected.Text = "Nicht verbunden"
        '
        'LinkLabel2
        '
        Me.LinkLabel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel2.LinkColor = System.Drawing.Color.White
        Me.LinkLabel2.Location = New System.Drawing.Point(12, 536)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(75, 16)
        Me.LinkLabel2.TabIndex = 127
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "ZalriVik"
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1350
        '
        'LabelTimer
        '
        Me.LabelTimer.Enabled = True
        Me.LabelTimer.Interval = 200
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "E²PromMatix"
        Me.NotifyIcon1.Visible = True
        '
        'DRO1
        '
        Me.DRO1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DRO1.AutoSize = True
        Me.DRO1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DRO1.ForeColor = System.Drawing.Color.White
        Me.DRO1.Location = New System.Drawing.Point(12, 51)
        Me.DRO1.Name = "DRO1"
        Me.DRO1.Size = New System.Drawing.Size(232, 25)
        Me.DRO1.TabIndex = 129
        Me.DRO1.Text = "Messgerät 1 (X-Achse)"
        '
        'MG1
        '
        Me.MG1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MG1.DetectUrls = False
        Me.MG1.Enabled = False
        Me.MG1.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MG1.Location = New System.Drawing.Point(12, 79)
        Me.MG1.Multiline = False
        Me.MG1.Name = "MG1"
        Me.MG1.Size = New System.Drawing.Size(560, 58)
        Me.MG1.TabIndex = 130
        Me.MG1.Text = ""
        '
        'MG2
        '
        Me.MG2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MG2.Enabled = False
        Me.MG2.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MG2.Location = New System.Drawing.Point(12, 198)
        Me.MG2.Multiline = False
        Me.MG2.Name = "MG2"
        Me.MG2.Size = New System.Drawing.Size(560, 58)
        Me.MG2.TabIndex = 131
        Me.MG2.Text = ""
        '
        'MG3
        '
        Me.MG3.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MG3.Enabled = False
        Me.MG3.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MG3.Location = New System.Drawing.Point(12, 316)
        Me.MG3.Multiline = False
        Me.MG3.Name = "MG3"
        Me.MG3.Size = New System.Drawing.Size(560, 58)
        Me.MG3.TabIndex = 132
        Me.MG3.Text = ""
        '
        'MG4
        '
        Me.MG4.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MG4.Enabled = False
        Me.MG4.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MG4.Location = New System.Drawing.Point(12, 435)
        Me.MG4.Multiline = False
        Me.MG4.Name = "MG4"
        Me.MG4.Size = New System.Drawing.Size(560, 58)
        Me.MG4.TabIndex = 133
        Me.MG4.Text = ""
        '
        'DRO2
        '
        Me.DRO2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DRO2.AutoSize = True
        Me.DRO2.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DRO2.ForeColor = System.Drawing.Color.White
        Me.DRO2.Location = New System.Drawing.Point(12, 170)
        Me.DRO2.Name = "DRO2"
        Me.DRO2.Size = New System.Drawing.Size(233, 25)
        Me.DRO2.TabIndex = 134
        Me.DRO2.Text = "Messgerät 2 (Y-Achse)"
        '
        'DRO3
        '
        Me.DRO3.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DRO3.AutoSize = True
        Me.DRO3.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DRO3.ForeColor = System.Drawing.Color.White
        Me.DRO3.Location = New System.Drawing.Point(12, 288)
        Me.DRO3.Name = "DRO3"
        Me.DRO3.Size = New System.Drawing.Size(231, 25)
        Me.DRO3.TabIndex = 135
        Me.DRO3.Text = "Messgerät 3 (Z-Achse)"
        '
        'DRO4
        '
        Me.DRO4.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DRO4.AutoSize = True
        Me.DRO4.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DRO4.ForeColor = System.Drawing.Color.White
        Me.DRO4.Location = New System.Drawing.Point(12, 407)
        Me.DRO4.Name = "DRO4"
        Me.DRO4.Size = New System.Drawing.Size(233, 25)
        Me.DRO4.TabIndex = 136
        Me.DRO4.Text = "Messgerät 4 (U-Achse)"
        '
        'RESET1
        '
        Me.RESET1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.RESET1.BackColor = System.Drawing.Color.White
        Me.RESET1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RESET1.ForeColor = System.Drawing.Color.Black
        Me.RESET1.Location = New System.Drawing.Point(471, 51)
        Me.RESET1.Name = "RESET1"
        Me.RESET1.Size = New System.Drawing.Size(101, 26)
        Me.RESET1.TabIndex = 137
        Me.RESET1.Text = "RESET"
        Me.RESET1.UseVisualStyleBackColor = False
        '
        'RESET2
        '
        Me.RESET2.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.RESET2.BackColor = System.Drawing.Color.White
        Me.RESET2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RESET2.ForeColor = System.Drawing.Color.Black
        Me.RESET2.Location = New System.Drawing.Point(471, 170)
        Me.RESET2.Name = "RESET2"
        Me.RESET2.Size = New System.Drawing.Size(101, 26)
        Me.RESET2.TabIndex = 138
        Me.RESET2.Text = "RESET"
        Me.RESET2.UseVisualStyleBackColor = False
        '
        'RESET3
        '
        Me.RESET3.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.RESET3.BackColor = System.Drawing.Color.White
        Me.RESET3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RESET3.ForeColor = System.Drawing.Color.Black
        Me.RESET3.Location = New System.Drawing.Point(471, 288)
        Me.RESET3.Name = "RESET3"
        Me.RESET3.Size = New System.Drawing.Size(101, 26)
        Me.RESET3.TabIndex = 139
        Me.RESET3.Text = "RESET"
        Me.RESET3.UseVisualStyleBackColor = False
        '
        'RESET4
        '
        Me.RESET4.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.RESET4.BackColor = System.Drawing.Color.White
        Me.RESET4.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RESET4.ForeColor = System.Drawing.Color.Black
        Me.RESET4.Location = New System.Drawing.Point(471, 407)
        Me.RESET4.Name = "RESET4"
        Me.RESET4.Size = New System.Drawing.Size(101, 26)
        Me.RESET4.TabIndex = 140
        Me.RESET4.Text = "RESET"
        Me.RESET4.UseVisualStyleBackColor = False
        '
        'ReadDRO
        '
        Me.ReadDRO.Enabled = True
        Me.ReadDRO.Interval = 1
        '
        'BTNPIN
        '
        Me.BTNPIN.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.BTNPIN.BackColor = System.Drawing.Color.White
        Me.BTNPIN.ForeColor = System.Drawing.Color.Black
        Me.BTNPIN.Location = New System.Drawing.Point(239, 5)
        Me.BTNPIN.Name = "BTNPIN"
        Me.BTNPIN.Size = New System.Drawing.Size(99, 21)
        Me.BTNPIN.TabIndex = 142
        Me.BTNPIN.Text = "BT-PIN ändern"
        Me.BTNPIN.UseVisualStyleBackColor = False
        '
        'PinValue
        '
        Me.PinValue.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.PinValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PinValue.Location = New System.Drawing.Point(142, 4)
        Me.PinValue.MaxLength = 4
        Me.PinValue.Multiline = False
        Me.PinValue.Name = "PinValue"
        Me.PinValue.Size = New System.Drawing.Size(87, 25)
        Me.PinValue.TabIndex = 141
        Me.PinValue.Text = ""
        '
        'MathBox1
        '
        Me.MathBox1.FormattingEnabled = True
        Me.MathBox1.Items.AddRange(New Object() {"NORMAL", "HALB", "VIERTEL", "DOPPELT", "Y-ACHSE ADDIEREN", "Y-ACHSE SUBTRAHIEREN", "Y-ACHSE MULTIPLIZIEREN", "Y-ACHSE DIVIDIEREN"})
        Me.MathBox1.Location = New System.Drawing.Point(279, 52)
        Me.MathBox1.Name = "MathBox1"
        Me.MathBox1.Size = New System.Drawing.Size(186, 21)
        Me.MathBox1.TabIndex = 146
        Me.MathBox1.Text = "NORMAL"
        '
        'MathBox2
        '
        Me.MathBox2.FormattingEnabled = True
        Me.MathBox2.Items.AddRange(New Object() {"NORMAL", "HALB", "VIERTEL", "DOPPELT", "Z-ACHSE ADDIEREN", "Z-ACHSE SUBTRAHIEREN", "Z-ACHSE MULTIPLIZIEREN", "Z-ACHSE DIVIDIEREN"})
        Me.MathBox2.Location = New System.Drawing.Point(279, 174)
        Me.MathBox2.Name = "MathBox2"
        Me.MathBox2.Size = New System.Drawing.Size(186, 21)
        Me.MathBox2.TabIndex = 147
        Me.MathBox2.Text = "NORMAL"
        '
        'MathBox3
        '
        Me.MathBox3.FormattingEnabled = True
        Me.MathBox3.Items.AddRange(New Object() {"NORMAL", "HALB", "VIERTEL", "DOPPELT", "U-ACHSE ADDIEREN", "U-ACHSE SUBTRAHIEREN", "U-ACHSE MULTIPLIZIEREN", "U-ACHSE DIVIDIEREN"})
        Me.MathBox3.Location = New System.Drawing.Point(279, 289)
        Me.MathBox3.Name = "MathBox3"
        Me.MathBox3.Size = New System.Drawing.Size(186, 21)
        Me.MathBox3.TabIndex = 148
        Me.MathBox3.Text = "NORMAL"
        '
        'MathBox4
        '
        Me.MathBox4.FormattingEnabled = True
        Me.MathBox4.Items.AddRange(New Object() {"NORMAL", "HALB", "VIERTEL", "DOPPELT", "X-ACHSE ADDIEREN", "X-ACHSE SUBTRAHIEREN", "X-ACHSE MULTIPLIZIEREN", "X-ACHSE DIVIDIEREN"})
        Me.MathBox4.Location = New System.Drawing.Point(279, 408)
        Me.MathBox4.Name = "MathBox4"
        Me.MathBox4.Size = New System.Drawing.Size(186, 21)
        Me.MathBox4.TabIndex = 149
        Me.MathBox4.Text = "NORMAL"
        '
        'READ_MATH
        '
        Me.READ_MATH.Interval = 5
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(327, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 13)
        Me.Label1.TabIndex = 150
        Me.Label1.Text = "MATHEFUNKTION"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(327, 158)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 13)
        Me.Label2.TabIndex = 151
        Me.Label2.Text = "MATHEFUNKTION"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(327, 273)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 13)
        Me.Label3.TabIndex = 152
        Me.Label3.Text = "MATHEFUNKTION"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(327, 392)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(100, 13)
        Me.Label4.TabIndex = 153
        Me.Label4.Text = "MATHEFUNKTION"
        '
        'BTN_CHANGE_NAME
        '
        Me.BTN_CHANGE_NAME.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.BTN_CHANGE_NAME.BackColor = System.Drawing.Color.White
        Me.BTN_CHANGE_NAME.ForeColor = System.Drawing.Color.Black
        Me.BTN_CHANGE_NAME.Location = New System.Drawing.Point(471, 6)
        Me.BTN_CHANGE_NAME.Name = "BTN_CHANGE_NAME"
        Me.BTN_CHANGE_NAME.Size = New System.Drawing.Size(99, 21)
        Me.BTN_CHANGE_NAME.TabIndex = 155
        Me.BTN_CHANGE_NAME.Text = "BT-NAME ändern"
        Me.BTN_CHANGE_NAME.UseVisualStyleBackColor = False
        '
        'BT_NAME_BOX
        '
        Me.BT_NAME_BOX.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.BT_NAME_BOX.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BT_NAME_BOX.Location = New System.Drawing.Point(434, 5)
        Me.BT_NAME_BOX.MaxLength = 1
        Me.BT_NAME_BOX.Multiline = False
        Me.BT_NAME_BOX.Name = "BT_NAME_BOX"
        Me.BT_NAME_BOX.Size = New System.Drawing.Size(31, 25)
        Me.BT_NAME_BOX.TabIndex = 154
        Me.BT_NAME_BOX.Text = ""
        '
        'protocoll_u
        '
        Me.protocoll_u.FormattingEnabled = True
        Me.protocoll_u.Items.AddRange(New Object() {"1x24 Bit (WAB, SINO) Protokoll", "2x24 Bit Protokoll", "Mitutoyo Protokoll", "Digitrix Protokoll", "7BCD Protokoll", "6BCD Protokoll", "6x4 Protokoll"})
        Me.protocoll_u.Location = New System.Drawing.Point(12, 499)
        Me.protocoll_u.Name = "protocoll_u"
        Me.protocoll_u.Size = New System.Drawing.Size(186, 21)
        Me.protocoll_u.TabIndex = 156
        Me.protocoll_u.Text = "1x24 Bit (WABECO) Protokoll"
        '
        'protocoll_z
        '
        Me.protocoll_z.FormattingEnabled = True
        Me.protocoll_z.Items.AddRange(New Object() {"1x24 Bit (WAB, SINO) Protokoll", "2x24 Bit Protokoll", "Mitutoyo Protokoll", "Digitrix Protokoll", "7BCD Protokoll", "6BCD Protokoll", "6x4 Protokoll"})
        Me.protocoll_z.Location = New System.Drawing.Point(12, 380)
        Me.protocoll_z.Name = "protocoll_z"
        Me.protocoll_z.Size = New System.Drawing.Size(186, 21)
        Me.protocoll_z.TabIndex = 157
        Me.protocoll_z.Text = "1x24 Bit (WABECO) Protokoll"
        '
        'protocoll_y
        '
        Me.protocoll_y.FormattingEnabled = True
        Me.protocoll_y.Items.AddRange(New Object() {"1x24 Bit (WAB, SINO) Protokoll", "2x24 Bit Protokoll", "Mitutoyo Protokoll", "Digitrix Protokoll", "7BCD Protokoll", "6BCD Protokoll", "6x4 Protokoll"})
        Me.protocoll_y.Location = New System.Drawing.Point(12, 262)
        Me.protocoll_y.Name = "protocoll_y"
        Me.protocoll_y.Size = New System.Drawing.Size(186, 21)
        Me.protocoll_y.TabIndex = 158
        Me.protocoll_y.Text = "1x24 Bit (WABECO) Protokoll"
        '
        'protocoll_x
        '
        Me.protocoll_x.FormattingEnabled = True
        Me.protocoll_x.Items.AddRange(New Object() {"1x24 Bit (WAB, SINO) Protokoll", "2x24 Bit Protokoll", "Mitutoyo Protokoll", "Digitrix Protokoll", "7BCD Protokoll", "6BCD Protokoll", "6x4 Protokoll"})
        Me.protocoll_x.Location = New System.Drawing.Point(12, 143)
        Me.protocoll_x.Name = "protocoll_x"
        Me.protocoll_x.Size = New System.Drawing.Size(186, 21)
        Me.protocoll_x.TabIndex = 159
        Me.protocoll_x.Text = "1x24 Bit (WABECO) Protokoll"
        '
        'READ_PROTOCOLL
        '
        Me.READ_PROTOCOLL.Interval = 12
        '
        'Einheit1
        '
        Me.Einheit1.FormattingEnabled = True
        Me.Einheit1.Items.AddRange(New Object() {"Einheit auto", "Einheit mm", "Einheit Inch"})
        Me.Einheit1.Location = New System.Drawing.Point(204, 143)
        Me.Einheit1.Name = "Einheit1"
        Me.Einheit1.Size = New System.Drawing.Size(84, 21)
        Me.Einheit1.TabIndex = 160
        Me.Einheit1.Text = "Einheit auto"
        '
        'Einheit2
        '
        Me.Einheit2.FormattingEnabled = True
        Me.Einheit2.Items.AddRange(New Object() {"Einheit auto", "Einheit mm", "Einheit Inch"})
        Me.Einheit2.Location = New System.Drawing.Point(204, 262)
        Me.Einheit2.Name = "Einheit2"
        Me.Einheit2.Size = New System.Drawing.Size(84, 21)
        Me.Einheit2.TabIndex = 161
        Me.Einheit2.Text = "Einheit auto"
        '
        'Einheit3
        '
        Me.Einheit3.FormattingEnabled = True
        Me.Einheit3.Items.AddRange(New Object() {"Einheit auto", "Einheit mm", "Einheit Inch"})
        Me.Einheit3.Location = New System.Drawing.Point(204, 380)
        Me.Einheit3.Name = "Einheit3"
        Me.Einheit3.Size = New System.Drawing.Size(84, 21)
        Me.Einheit3.TabIndex = 162
        Me.Einheit3.Text = "Einheit auto"
        '
        'Einheit4
        '
        Me.Einheit4.FormattingEnabled = True
        Me.Einheit4.Items.AddRange(New Object() {"Einheit auto", "Einheit mm", "Einheit Inch"})
        Me.Einheit4.Location = New System.Drawing.Point(204, 499)
        Me.Einheit4.Name = "Einheit4"
        Me.Einheit4.Size = New System.Drawing.Size(84, 21)
        Me.Einheit4.TabIndex = 163
        Me.Einheit4.Text = "Einheit auto"
        '
        'READ_UNIT
        '
        Me.READ_UNIT.Interval = 22
        '
        'Schriftart
        '
        Me.Schriftart.FormattingEnabled = True
        Me.Schriftart.Items.AddRange(New Object() {"BOLD", "CALIBRI"})
        Me.Schriftart.Location = New System.Drawing.Point(343, 5)
        Me.Schriftart.Name = "Schriftart"
        Me.Schriftart.Size = New System.Drawing.Size(84, 21)
        Me.Schriftart.TabIndex = 164
        Me.Schriftart.Text = "BOLD"
        '
        'READ_FONT
        '
        Me.READ_FONT.Interval = 22
        '
        'RELOAD_READ
        '
        Me.RELOAD_READ.Interval = 1555
        '
        'DMSA
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(584, 561)
        Me.Controls.Add(Me.Schriftart)
        Me.Controls.Add(Me.Einheit4)
        Me.Controls.Add(Me.Einheit3)
        Me.Controls.Add(Me.Einheit2)
        Me.Controls.Add(Me.Einheit1)
        Me.Controls.Add(Me.protocoll_x)
        Me.Controls.Add(Me.protocoll_y)
        Me.Controls.Add(Me.protocoll_z)
        Me.Controls.Add(Me.protocoll_u)
        Me.Controls.Add(Me.BTN_CHANGE_NAME)
        Me.Controls.Add(Me.BT_NAME_BOX)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.MathBox4)
        Me.Controls.Add(Me.MathBox3)
        Me.Controls.Add(Me.MathBox2)
        Me.Controls.Add(Me.MathBox1)
        Me.Controls.Add(Me.BTNPIN)
        Me.Controls.Add(Me.PinValue)
        Me.Controls.Add(Me.RESET4)
        Me.Controls.Add(Me.RESET3)
        Me.Controls.Add(Me.RESET2)
        Me.Controls.Add(Me.RESET1)
        Me.Controls.Add(Me.DRO4)
        Me.Controls.Add(Me.DRO3)
        Me.Controls.Add(Me.DRO2)
        Me.Controls.Add(Me.MG4)
        Me.Controls.Add(Me.MG3)
        Me.Controls.Add(Me.MG2)
        Me.Controls.Add(Me.MG1)
        Me.Controls.Add(Me.DRO1)
        Me.Controls.Add(Me.LinkLabel2)
        Me.Controls.Add(Me.Connected)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(600, 600)
        Me.Name = "DMSA"
        Me.Text = "garleVex DMSA"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Connected As System.Windows.Forms.Label
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents LabelTimer As System.Windows.Forms.Timer
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents DRO1 As System.Windows.Forms.Label
    Friend WithEvents MG1 As System.Windows.Forms.RichTextBox
    Friend WithEvents MG2 As System.Windows.Forms.RichTextBox
    Friend WithEvents MG3 As System.Windows.Forms.RichTextBox
    Friend WithEvents MG4 As System.Windows.Forms.RichTextBox
    Friend WithEvents DRO2 As System.Windows.Forms.Label
    Friend WithEvents DRO3 As System.Windows.Forms.Label
    Friend WithEvents DRO4 As System.Windows.Forms.Label
    Friend WithEvents RESET1 As System.Windows.Forms.Button
    Friend WithEvents RESET2 As System.Windows.Forms.Button
    Friend WithEvents RESET3 As System.Windows.Forms.Button
    Friend WithEvents RESET4 As System.Windows.Forms.Button
    Friend WithEvents ReadDRO As System.Windows.Forms.Timer
    Friend WithEvents BTNPIN As System.Windows.Forms.Button
    Friend WithEvents PinValue As System.Windows.Forms.RichTextBox
    Friend WithEvents MathBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents MathBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents MathBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents MathBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents READ_MATH As System.Windows.Forms.Timer
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents BTN_CHANGE_NAME As System.Windows.Forms.Button
    Friend WithEvents BT_NAME_BOX As System.Windows.Forms.RichTextBox
    Friend WithEvents protocoll_u As System.Windows.Forms.ComboBox
    Friend WithEvents protocoll_z As System.Windows.Forms.ComboBox
    Friend WithEvents protocoll_y As System.Windows.Forms.ComboBox
    Friend WithEvents protocoll_x As System.Windows.Forms.ComboBox
    Friend WithEvents READ_PROTOCOLL As System.Windows.Forms.Timer
    Friend WithEvents Einheit1 As System.Windows.Forms.ComboBox
    Friend WithEvents Einheit2 As System.Windows.Forms.ComboBox
    Friend WithEvents Einheit3 As System.Windows.Forms.ComboBox
    Friend WithEvents Einheit4 As System.Windows.Forms.ComboBox
    Friend WithEvents READ_UNIT As System.Windows.Forms.Timer
    Friend WithEvents Schriftart As System.Windows.Forms.ComboBox
    Friend WithEvents READ_FONT As System.Windows.Forms.Timer
    Friend WithEvents RELOAD_READ As System.Windows.Forms.Timer
End Class
