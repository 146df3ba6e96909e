Imports System.IO
Imports System.Threading
Imports Microsoft.Win32

Partial Public Class MDLightPilot
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Legt die versteckte Gerätedatei aus der Standardliste an, wenn sie fehlt ("name|-"; ein
    ''' smartlight bekommt seine " Sound"-Zeile), und übernimmt sonst ihre Geräte in die Liste. Gerät,
    ''' Kanäle und USB-Port kommen aus den Einstellungen; die Auswahl des Geräts baut die Form auf.
    ''' </summary>
    Private Sub MDLightPilot_Load(sender As Object, e As EventArgs) Handles Me.Load
        Form1.FollowPowerModes(Me, AddressOf PowerChanged)
        notifyIcon1.Icon = Me.Icon
        notifyIcon1.Text = "LightPilot"

        ' If the device file is missing, it is built from the entries the list already holds at
        ' load, so those defaults become the file's first lines. For example, "smartlight
        ' (unbenannt)" is written as "smartlight (unbenannt)|-" followed by "smartlight
        ' (unbenannt) Sound|-".
        If File.Exists(pathLP_DEVICES) = False Then
            Dim buff As String = ""
            For Each dev As String In WLAN_DEVICES.Items
                buff = buff & dev & "|-" & vbNewLine
                If InStr(1, dev, "smartlight") > 0 Then
                    buff = buff & dev & " Sound|-" & vbNewLine
                End If
            Next
            ' There is no old file to delete here, so the file is written directly and then marked
            ' hidden.
            File.WriteAllText(pathLP_DEVICES, buff)
            Dim info As IO.FileInfo = My.Computer.FileSystem.GetFileInfo(pathLP_DEVICES)
            info.Attributes = info.Attributes Or IO.FileAttributes.Hidden
        Else
            ' Only the part before the first "|" counts as the name. Empty lines, " Sound"
            ' companion lines and names already in the list are skipped. File entries are
            ' therefore appended after the defaults and never doubled.
            For Each line As String In File.ReadAllLines(pathLP_DEVICES)
                Dim dev As String = line.Split("|"c)(0)
                If dev <> "" And Not dev.EndsWith(" Sound") And Not WLAN_DEVICES.Items.Contains(dev) Then
                    WLAN_DEVICES.Items.Add(dev)
                End If
            Next
        End If

        ' Kanal 1 ist Bit 0, Kanal 8 Bit 7 (wie GetChannelValue)
        Dim Channels As Byte = My.Settings.ChannelsLightPilot
        ' CheckBoxALL is set before the single boxes because its handler copies its state to all
        ' eight. The lines after it then set each box from its own bit. For example, Channels = 5
        ' (bits 0 and 2) checks boxes 1 and 3 and leaves ALL unchecked.
        CheckBoxALL.Checked = (Channels = 255)
        CheckBox1.Checked = (Channels And 1) > 0
        CheckBox2.Checked = (Channels And 2) > 0
        CheckBox3.Checked = (Channels And 4) > 0
        CheckBox4.Checked = (Channels And 8) > 0
        CheckBox5.Checked = (Channels And 16) > 0
        CheckBox6.Checked = (Channels And 32) > 0
        CheckBox7.Checked = (Channels And 64) > 0
        CheckBox8.Checked = (Channels And 128) > 0

        ' The saved port text is restored as it was stored by toolboxcom_SelectedIndexChanged.
        toolboxcom.Text = My.Settings.LightPilotCOM

        ' Either branch raises WLAN_DEVICES_SelectedIndexChanged, which saves the choice and calls
        ' MakeFormForDevice. The fallback to index 0 expects at least one entry in the list.
        If WLAN_DEVICES.Items.Contains(My.Settings.DeviceLightPilot) Then
            WLAN_DEVICES.SelectedItem = My.Settings.DeviceLightPilot
        Else
            WLAN_DEVICES.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' All timers are stopped before the connection is closed, so no tick can send or poll while
    ''' the form is being torn down.
    ''' </summary>
    Private Sub MDLightPilot_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        GetStates.Stop()
        GetDevices.Stop()
        CheckDeviceVersion_NOW.Stop()
        UDP_RECEIVE_HANDLER.Stop()
        TimerSearchOver.Stop()
        ColorMirroring.Stop()
        CloseConnectivity()
        ' GetComs is Nothing until the first GetDevices tick. Join waits for the most recently
        ' started port scan to finish before the settings are saved and Form1 is closed.
        If GetComs IsNot Nothing Then GetComs.Join()
        ' Hiding the tray icon on close keeps it from lingering in the notification area after the
        ' form is gone.
        notifyIcon1.Visible = False
        My.Settings.Save()
        Form1.Close()
    End Sub

    ''' <summary>
    ''' Das Tray-Symbol folgt der Sichtbarkeit; versteckt fragt die Form weder Ports noch Zustände ab.
    ''' </summary>
    Private Sub MDLightPilot_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged, LinkLabel2.VisibleChanged
        ' The handler reads only Me.Visible, so the LinkLabel2 event just re-applies the form's
        ' own state.
        notifyIcon1.Visible = Me.Visible
        If Me.Visible Then
            GetDevices.Start()
            ' State polling runs only while method is True. The port scan runs whenever the form
            ' is visible.
            If method = True Then GetStates.Start()
        Else
            GetStates.Stop()
            GetDevices.Stop()
        End If
    End Sub

    Private Sub PowerChanged(ByVal sender As Object, ByVal e As Microsoft.Win32.PowerModeChangedEventArgs) Handles RunningMode.PowerModeChanged
        ' ResumeLayout without an argument also performs any layout that was held back while the
        ' system was suspended.
        If e.Mode = PowerModes.Resume Then
            Me.ResumeLayout()
        ElseIf e.Mode = PowerModes.Suspend Then
            Me.SuspendLayout()
        End If
    End Sub

    '########################## Farben, Kanäle, Helligkeit ##########################

    ''' <summary>
    ''' Die Beschriftung jeder Farbtaste ist ihr Farbname, GetColorCharacter gibt den Code dazu.
    ''' </summary>
    Private Sub ColorButton_Click(sender As Object, e As EventArgs) Handles btnblau.Click, btnrose.Click, btnblutorage.Click, btngelb.Click, btnorange.Click, btncyan.Click, btnlighblau.Click, btnlila.Click, btnwarmweiss.Click, btnweiss.Click, btnlimette.Click, btnveilch.Click, btnsmartgrun.Click, btniceblau.Click, limogelb.Click, Bonus1.Click, Bonus2.Click, Bonus3.Click
        ' The button's caption is the lookup key, so changing a caption changes the code that is
        ' sent. Afterwards the slider is put back into brightness mode.
        SendSingleValue(GetColorCharacter(CType(sender, Button).Text))
        ChangeSliderMode("E")
    End Sub

    Private Sub CheckBoxALL_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxALL.CheckedChanged
        ' Each assignment raises that box's CheckedChanged, so the channel setting can be saved up
        ' to eight times in a row. Unchecking a single box does not clear CheckBoxALL.
        CheckBox1.Checked = CheckBoxALL.Checked
        CheckBox2.Checked = CheckBoxALL.Checked
        CheckBox3.Checked = CheckBoxALL.Checked
        CheckBox4.Checked = CheckBoxALL.Checked
        CheckBox5.Checked = CheckBoxALL.Checked
        CheckBox6.Checked = CheckBoxALL.Checked
        CheckBox7.Checked = CheckBoxALL.Checked
        CheckBox8.Checked = CheckBoxALL.Checked
    End Sub

    ''' <summary>
    ''' Die Kanäle gehen mit dem nächsten Farbbefehl zum Gerät (SendSingleValue) und werden gemerkt.
    ''' </summary>
    Private Sub CheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged, CheckBox2.CheckedChanged, CheckBox3.CheckedChanged, CheckBox4.CheckedChanged, CheckBox5.CheckedChanged, CheckBox6.CheckedChanged, CheckBox7.CheckedChanged, CheckBox8.CheckedChanged
        ' The channel byte is persisted only when the selected name contains "aerolightPro" or the
        ' USB port is open. Otherwise a change lasts only until the form is reloaded.
        If InStr(1, WLAN_DEVICES.Text, "aerolightPro") > 0 Or SerialPort1.IsOpen = True Then
            My.Settings.ChannelsLightPilot = GetChannelValue()
        End If
    End Sub

    Private Sub SliderBrighness_Scroll(sender As Object, e As EventArgs) Handles SliderBrighness.Scroll
        If CheckIfDeviceIsExisting() Then
            ' Every scroll overwrites TrackBarValue, and the timer is started only if it is idle.
            ' Dragging from 10 to 30 within one interval therefore sends only "E30".
            TrackBarValue = SliderBrighness.Value
            If SendTrackBarValue.Enabled = False Then
                SendTrackBarValue.Start()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sendet nur den letzten Reglerwert: "E" 1-51 (Helligkeit) oder "T" 0-127 (Lautstärke).
    ''' </summary>
    Private Sub SendTrackBarValue_Tick(sender As Object, e As EventArgs) Handles SendTrackBarValue.Tick
        ' Stopping the timer first makes each start fire once. The next scroll starts it again.
        SendTrackBarValue.Stop()
        SendLikeWLAN_STRING(SliderCharacter & TrackBarValue, NormalUserID, NOReceiveData, method)
    End Sub

    '########################## Farbauswahl ##########################

    Private Sub FarbauswahlAktivierenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FarbauswahlAktivierenToolStripMenuItem.Click
        ' The timer's state is the on/off flag. Turning mirroring on widens the form to its
        ' maximum size and brings PictureBox1 in front of the time-phase controls that share that
        ' area.
        If ColorMirroring.Enabled = False Then
            FarbauswahlAktivierenToolStripMenuItem.Text = "Farbauswahl deaktivieren"
            Me.Size = MaximumSize()
            PictureBox1.Visible = True
            PictureBox1.BringToFront()
            ColorMirroring.Start()
        Else
            EndColorMirroring()
        End If
    End Sub

    ''' <summary>
    ''' Die Farbe unter dem Mauszeiger; eine neue geht als "C" + RRGGBB + Kanalbyte zum Gerät.
    ''' </summary>
    Private Sub ColorMirroring_Tick(sender As Object, e As EventArgs) Handles ColorMirroring.Tick
        ' A 1x1 bitmap receives the screen pixel under the cursor on every tick and is disposed
        ' immediately afterwards.
        Dim Pixel As New Bitmap(1, 1)
        Using g As Graphics = Graphics.FromImage(Pixel)
            g.CopyFromScreen(Cursor.Position, Point.Empty, New Size(1, 1))
        End Using
        Dim PixelColor As Color = Pixel.GetPixel(0, 0)
        Pixel.Dispose()
        ZeigerFarbe.BackColor = PixelColor
        RGB_LABEL.Text = PixelColor.R & ", " & PixelColor.G & ", " & PixelColor.B
        ' A send happens only when the colour changes, so a still mouse causes no traffic. For
        ' example, (255, 128, 0) with all channels on sends "CFF8000" followed by Chr(255).
        If PixelColor <> PixelColorSending Then
            PixelColorSending = PixelColor
            SendLikeWLAN_STRING("C" & PixelColor.R.ToString("X2") & PixelColor.G.ToString("X2") & PixelColor.B.ToString("X2") & Chr(GetChannelValue()), NormalUserID, NOReceiveData, method)
        End If
    End Sub

    ''' <summary>
    ''' Speichert die zuletzt gewählte Farbe als Bonusfarbe 1-3 ("B" + Nummer + RRGGBB).
    ''' </summary>
    Private Sub BonusfarbeSpeichern_Click(sender As Object, e As EventArgs) Handles Bonusfarbe1SpeichernToolStripMenuItem.Click, Bonusfarbe2SpeichernToolStripMenuItem.Click, Bonusfarbe3SpeichernToolStripMenuItem.Click
        If CheckIfDeviceIsExisting() Then
            ' Character 11 of the caption is the digit: "Bonusfarbe 2 speichern" gives "2".
            ' Captions must keep that layout. The stored colour is the last one sent while
            ' mirroring, e.g. "B2FF8000".
            Dim Nummer As String = CType(sender, ToolStripMenuItem).Text.Substring(11, 1)
            SendLikeWLAN_STRING("B" & Nummer & PixelColorSending.R.ToString("X2") & PixelColorSending.G.ToString("X2") & PixelColorSending.B.ToString("X2"), NormalUserID, NOReceiveData, method)
            notifyIcon1.ShowBalloonTip(1500, "LightPilot", "Bonusfarbe " & Nummer & " gespeichert", ToolTipIcon.Info)
        End If
    End Sub

    '########################## Modi ##########################

    Private Sub GerätAusschaltenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GerätAusschaltenToolStripMenuItem.Click
        ' "0" is sent for an aerolightPro or when the caption reads "Licht ausschalten"; any other
        ' case sends "P".
        If ConnectedDevice = "aerolightPro" Or GerätAusschaltenToolStripMenuItem.Text = "Licht ausschalten" Then
            SendSingleValue("0")
        Else
            SendSingleValue("P")
        End If
        SetValuesFromDevice()
    End Sub

    Private Sub SmoothModeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SmoothModeToolStripMenuItem.Click
        ' SMOOTH goes through the same colour-code lookup as the colour buttons, so it also resets
        ' the slider to brightness.
        SendSingleValue(GetColorCharacter("SMOOTH"))
        ChangeSliderMode("E")
    End Sub

    ''' <summary>
    ''' Die Menüs der Modi senden ihren Befehl (Liste im Stand-in stubs/Devices/LightMode.vb); zeigt der
    ''' Zustand die Änderung, lesen sie ihn danach gleich, statt auf GetStates zu warten.
    ''' </summary>
    Private Sub SmoothFarbeÜberspringenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SmoothFarbeÜberspringenToolStripMenuItem.Click
        If CheckIfDeviceIsExisting() Then
            SendLikeWLAN_STRING("N", NormalUserID, NOReceiveData, method)
        End If
    End Sub

    Private Sub SensorikEinToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SensorikEinToolStripMenuItem.Click
        If CheckIfDeviceIsExisting() Then
            ' The caption decides the command: "Sensorik einschalten" sends "I1" and any other
            ' caption sends "I0". The caption must therefore reflect the device's current state.
            SendLikeWLAN_STRING(IIf(SensorikEinToolStripMenuItem.Text = "Sensorik einschalten", "I1", "I0"), NormalUserID, NOReceiveData, method)
            SetValuesFromDevice()
        End If
    End Sub

    Private Sub FadeModusToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FadeModusToolStripMenuItem.Click
        If CheckIfDeviceIsExisting() Then
            ' Here the caption "Fade-Modus aktivieren" sends "M0" and any other caption sends
            ' "M1".
            SendLikeWLAN_STRING(IIf(FadeModusToolStripMenuItem.Text = "Fade-Modus aktivieren", "M0", "M1"), NormalUserID, NOReceiveData, method)
            SetValuesFromDevice()
        End If
    End Sub

    Private Sub FadeZeitEinstellenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FadeZeitEinstellenToolStripMenuItem.Click
        If CheckIfDeviceIsExisting() Then
            ' "J+" and "J-" adjust the fade time step by step without reading the state back.
            SendLikeWLAN_STRING("J+", NormalUserID, NOReceiveData, method)
        End If
    End Sub

    Private Sub FadeZeitVerringernToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FadeZeitVerringernToolStripMenuItem.Click
        If CheckIfDeviceIsExisting() Then
            SendLikeWLAN_STRING("J-", NormalUserID, NOReceiveData, method)
        End If
    End Sub

    Private Sub SmoothZeitEinstellenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SmoothZeitEinstellenToolStripMenuItem.Click
        If CheckIfDeviceIsExisting() Then
            ' Val reads leading digits and CInt rounds. "12 s" sends "V12", empty or non-numeric
            ' text sends "V0", and "2.6" sends "V3".
            SendLikeWLAN_STRING("V" & CInt(Val(SmoothTimeBox.Text)), NormalUserID, NOReceiveData, method)
            SetValuesFromDevice()
        End If
    End Sub

    ''' <summary>
    ''' Muster 1-3 in der Reihenfolge des Menüs (Wellen, Tanz/Feuer, Tempo/Wald).
    ''' </summary>
    Private Sub Muster_Click(sender As Object, e As EventArgs) Handles Muster_Wellen.Click, Muster_Tanz.Click, Muster_Tempo.Click
        If CheckIfDeviceIsExisting() Then
            ' The pattern number is the item's position in LichtMusterStrip plus one, so
            ' Muster_Tanz at index 1 sends "O2". An item placed in front of the three patterns
            ' would shift the numbers, and an item missing from the dropdown sends "O0".
            SendLikeWLAN_STRING("O" & (LichtMusterStrip.DropDownItems.IndexOf(sender) + 1), NormalUserID, NOReceiveData, method)
            SetValuesFromDevice()
        End If
    End Sub

    Private Sub TimeMode_Click(sender As Object, e As EventArgs) Handles TimeMode.Click
        If CheckIfDeviceIsExisting() Then
            SendLikeWLAN_STRING("K", NormalUserID, NOReceiveData, method)
            SetValuesFromDevice()
        End If
    End Sub

    '########################## Wecker, Timer, Sleep-Timer, Zeitphasen ##########################

    Private Sub WeckerAusToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles WeckerAusToolStripMenuItem.Click
        If CheckIfDeviceIsExisting() Then
            If WeckerAusToolStripMenuItem.Text = "Wecker aktivieren" Then
                ' The device receives the wake time minus 30 minutes as HHmm. "07:00" sends
                ' "0630", and "00:15" wraps to "2345". Text that TimeSpan.Parse cannot read throws
                ' here.
                SendLikeWLAN_STRING("W1" & GetColorCharacter(Weckfarbe.Text) & Date.Today.Add(TimeSpan.Parse(WeckzeitStrip.Text)).AddMinutes(-30).ToString("HHmm"), NormalUserID, NOReceiveData, method)
            Else
                SendLikeWLAN_STRING("W0", NormalUserID, NOReceiveData, method)
            End If
            SetValuesFromDevice()
        End If
    End Sub

    Private Sub TimerControlActive_Click(sender As Object, e As EventArgs) Handles TimerControlActive.Click
        If CheckIfDeviceIsExisting() Then
            If TimerControlActive.Text = "Timer aktivieren" Then
                ' Colons are only stripped, so "06:30" and "22:00" give "Q1" plus the colour code
                ' plus "06302200". Text without colons is passed through unchanged.
                SendLikeWLAN_STRING("Q1" & GetColorCharacter(TimerColor.Text) & TimerON.Text.Replace(":", "") & TimerOFF.Text.Replace(":", ""), NormalUserID, NOReceiveData, method)
            Else
                SendLikeWLAN_STRING("Q0", NormalUserID, NOReceiveData, method)
            End If
            SetValuesFromDevice()
        End If
    End Sub

    ''' <summary>
    ''' Minuten und Modus (0 Einfachmodus, 1 Permanentmodus) als "L" + Minuten + "," + Modus.
    ''' </summary>
    Private Sub SleepTimerAktived_Click(sender As Object, e As EventArgs) Handles SleepTimerAktived.Click
        If CheckIfDeviceIsExisting() Then
            ' For example, 30 minutes in Permanentmodus sends "L30,1". With no mode selected,
            ' SelectedIndex is -1 and the command ends in ",-1".
            SendLikeWLAN_STRING("L" & CInt(Val(SleepTimerSleepTime.Text)) & "," & SleepTimerCombo.SelectedIndex, NormalUserID, NOReceiveData, method)
            SetValuesFromDevice()
        End If
    End Sub

    Private Sub ZeitphasenmodusKonfigurierenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ZeitphasenmodusKonfigurierenToolStripMenuItem.Click
        ' The form's size is the toggle. Opening hides PictureBox1 so the time-phase controls
        ' show, and it sets ChangeTimeModeValues before reading the device state. The same pair is
        ' used after sending the phases and after a factory reset.
        If Me.Size = MinimumSize() Then
            EndColorMirroring()
            Me.Size = MaximumSize()
            PictureBox1.Visible = False
            ChangeTimeModeValues = True
            SetValuesFromDevice()
        Else
            Me.Size = MinimumSize()
        End If
    End Sub

    ''' <summary>
    ''' Die Umkehrung der Anzeige in SetValuesFromDevice: sechs Stunden als Chr(48 + h), dann die
    ''' sechs Farbcodes.
    ''' </summary>
    Private Sub SendTimePhases_Click(sender As Object, e As EventArgs) Handles SendTimePhases.Click
        If CheckIfDeviceIsExisting() Then
            ' Only NumericUpDown1, 2, 3, 5, 7 and 9 are sent, one character each. Hour 6 becomes
            ' "6", 10 becomes ":" (48 + 10 = 58), and 18 becomes "B" (48 + 18 = 66).
            SendLikeWLAN_STRING("A" & Chr(48 + NumericUpDown1.Value) & Chr(48 + NumericUpDown2.Value) & Chr(48 + NumericUpDown3.Value) &
                                Chr(48 + NumericUpDown5.Value) & Chr(48 + NumericUpDown7.Value) & Chr(48 + NumericUpDown9.Value) &
                                GetColorCharacter(ComboBox1.Text) & GetColorCharacter(ComboBox2.Text) & GetColorCharacter(ComboBox3.Text) &
                                GetColorCharacter(ComboBox4.Text) & GetColorCharacter(ComboBox5.Text) & GetColorCharacter(ComboBox6.Text), NormalUserID, NOReceiveData, method)
            ChangeTimeModeValues = True
            SetValuesFromDevice()
        End If
    End Sub

    '########################## Gerät ##########################

    Private Sub VersionAuslesenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VersionAuslesenToolStripMenuItem.Click
        ' The menu passes False; the one-shot timer that runs after a rename passes True.
        CheckDeviceVersionForUpdate(False)
    End Sub

    Private Sub WerkseinstellungToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles WerkseinstellungToolStripMenuItem.Click
        If CheckIfDeviceIsExisting() Then
            SendLikeWLAN_STRING("D", NormalUserID, NOReceiveData, method)
            notifyIcon1.ShowBalloonTip(1500, "LightPilot", "Werkseinstellung wurde geladen", ToolTipIcon.Info)
            ' After a reset, the time-phase fields are flagged so the following read fills them
            ' again.
            ChangeTimeModeValues = True
            SetValuesFromDevice()
        End If
    End Sub

    ''' <summary>
    ''' Strg+Umschalt+Alt+D: zeigt oder verbirgt RGB_LABEL, die Werte der Farbe unter dem Zeiger.
    ''' </summary>
    Private Sub DebugModeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DebugModeToolStripMenuItem.Click
        DEBUG = Not DEBUG
        RGB_LABEL.Visible = DEBUG
    End Sub

    ''' <summary>
    ''' Sucht alle Geräte ("Y"); gefundene kommen in Liste und Gerätedatei (UDP_RECEIVE_HANDLER).
    ''' </summary>
    Private Sub SearchDevices_Click(sender As Object, e As EventArgs) Handles SearchDevices.Click
        ' The search stops version checks and state polling and does not restart them. It sends
        ' "Y" with YESReceiveData and False instead of the form's method, and it starts the
        ' receive handler only after sending. TimerSearchOver ends the search.
        EndColorMirroring()
        SearchDevices.Text = "Gerätesuche läuft ..."
        ' SearchNewIp and SearchDevicesNow are flags that the receive side reads. They are set
        ' before anything is sent.
        SearchNewIp = False
        SearchDevicesNow = True
        CheckDeviceVersion_NOW.Stop()
        GetStates.Stop()
        TimerSearchOver.Start()
        SendLikeWLAN_STRING("Y", NormalUserID, YESReceiveData, False)
        UDP_RECEIVE_HANDLER.Start()
    End Sub

    Private Sub WLAN_DEVICES_SelectedIndexChanged(sender As Object, e As EventArgs) Handles WLAN_DEVICES.SelectedIndexChanged
        ' A cleared selection gives -1 and is ignored. Every real selection is saved at once and
        ' rebuilds the form.
        If WLAN_DEVICES.SelectedIndex < 0 Then Exit Sub
        My.Settings.DeviceLightPilot = WLAN_DEVICES.Text
        My.Settings.Save()
        MakeFormForDevice()
    End Sub

    ''' <summary>
    ''' Entfernt das gewählte Gerät aus Liste und Datei (seine Zeile und seine " Sound"-Zeile);
    ''' die Standardgeräte "(unbenannt)" bleiben.
    ''' </summary>
    Private Sub DeleteDevice_Click(sender As Object, e As EventArgs) Handles DeleteDevice.Click
        ' Entries containing "(unbenannt)" and an empty selection are refused. Deleting
        ' "smartlight (Flur)" drops both "smartlight (Flur)|..." and "smartlight (Flur)
        ' Sound|...".
        If InStr(1, WLAN_DEVICES.Text, "(unbenannt)") = 0 And Not WLAN_DEVICES.Text = "" Then
            notifyIcon1.ShowBalloonTip(1500, "LightPilot", "Eintrag wurde entfernt", ToolTipIcon.Info)
            Dim LightPilotDevice As String = WLAN_DEVICES.Text
            WLAN_DEVICES.Items.Remove(LightPilotDevice)
            If File.Exists(pathLP_DEVICES) Then
                ' Temp starts as Nothing. If every line is removed, WriteAllText leaves an empty
                ' file.
                Dim Temp As String = Nothing
                Dim fo() As String = File.ReadAllLines(pathLP_DEVICES)
                ' This uses the same read, delete, recreate, write and hide sequence as adding or
                ' renaming a device.
                File.Delete(pathLP_DEVICES)
                File.Create(pathLP_DEVICES).Close()
                For Each dev1 As String In fo
                    Dim LineName As String = Split(dev1, "|")(0)
                    If LineName <> LightPilotDevice And LineName <> LightPilotDevice & " Sound" Then
                        Temp = Temp & dev1 & vbNewLine
                    End If
                Next
                File.WriteAllText(pathLP_DEVICES, Temp)
                Dim finfo As FileInfo = My.Computer.FileSystem.GetFileInfo(pathLP_DEVICES)
                finfo.Attributes = finfo.Attributes Or FileAttributes.Hidden
            End If
            ' Selecting index 0 raises SelectedIndexChanged, which saves the new choice and
            ' rebuilds the form.
            WLAN_DEVICES.SelectedIndex = 0
        Else
            notifyIcon1.ShowBalloonTip(1500, "LightPilot", "Die Standardgeräte (unbenannt) können nicht gelöscht werden", ToolTipIcon.Warning)
        End If
    End Sub

    ''' <summary>
    ''' Wie HouseControl: "&amp;", Länge von IP_RouterLevel, IP_RouterLevel, SSID, "~", Passwort; hier
    ''' über die bestehende Verbindung zum Licht.
    ''' </summary>
    Private Sub ImNetzwerkAnmeldenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImNetzwerkAnmeldenToolStripMenuItem.Click
        NetworkRegistration.ShowDialog()
        ' The dialog is modal. Nothing is sent unless it set Form1.NetWorkRegistartation.
        If Form1.NetWorkRegistartation = True Then
            GetStates.Stop()
            CheckDeviceVersion_NOW.Stop()
            ' The length is written in decimal before the value. A 9-character IP_RouterLevel
            ' gives "&9", then the value, the SSID, "~" and the password.
            Dim Konvertier As String = "&" + (Form1.IP_RouterLevel.Length).ToString() + Form1.IP_RouterLevel +
                Form1.NetWorkSSID.ToString() + "~" + Form1.NetWorkPasswort.ToString()
            SendLikeWLAN_STRING(Konvertier, NormalUserID, NOReceiveData, method)
            notifyIcon1.ShowBalloonTip(1500, "Netzwerkregistration", "Bitte warten Sie einen Moment!", ToolTipIcon.Info)
            ' The 3.5 s sleep blocks this form. GetStates is restarted afterwards, but
            ' CheckDeviceVersion_NOW is not.
            Thread.Sleep(3500)
            notifyIcon1.ShowBalloonTip(1500, "Netzwerkregistration",
                                       "Sie können Sich nun wieder mit Ihrem Heimnetzwerk verbinden und das Gerät steuern.",
                                       ToolTipIcon.Info)
            GetStates.Start()
        End If
    End Sub

    '########################## USB ##########################

    ''' <summary>
    ''' Öffnet den Port aus den Klammern von toolboxcom mit 128000 Baud (wie der MD-Updater); danach
    ''' gehen alle Befehle über USB und die Form zeigt das aerolightPro.
    ''' </summary>
    Private Sub TrennenVerbinden_Click(sender As Object, e As EventArgs) Handles TrennenVerbinden.Click
        EndColorMirroring()
        If SerialPort1.IsOpen = False Then
            Try
                ' The port name is taken from the combo text by Form1.GetCOM_ID_PORTonly. If
                ' opening fails, the method exits before MakeFormForDevice, so the form stays as
                ' it was.
                SerialPort1.PortName = Form1.GetCOM_ID_PORTonly(toolboxcom.Text)
                SerialPort1.BaudRate = 128000
                ' Code page 1252 is a single-byte encoding, so each character sent, including the
                ' channel byte Chr(0..255), goes out as one byte.
                SerialPort1.Encoding = System.Text.Encoding.GetEncoding(1252)
                SerialPort1.ReadTimeout = 5500
                SerialPort1.WriteTimeout = 1550
                SerialPort1.Open()
                ' The button caption doubles as the connection state. CheckConnection_Tick and
                ' GetDevices_Tick compare against "Trennen USB" and "Verbinden USB".
                TrennenVerbinden.Text = "Trennen USB"
            Catch ex As Exception
                notifyIcon1.ShowBalloonTip(1500, "aerolightPro", "USB-Verbindung fehlgeschlagen", ToolTipIcon.Error)
                Exit Sub
            End Try
        Else
            CloseConnectivity()
            TrennenVerbinden.Text = "Verbinden USB"
        End If
        MakeFormForDevice()
    End Sub

    ''' <summary>
    ''' Ein Port, der zu ist oder nicht mehr in der Portliste steht (Gerät abgezogen), wird
    ''' geschlossen und setzt die Schaltfläche zurück.
    ''' </summary>
    Private Sub CheckConnection_Tick(sender As Object, e As EventArgs) Handles CheckConnection.Tick
        ' OrElse skips the port list when the port is already closed. Otherwise the open port's
        ' name is matched against every listed port after GetCOM_ID_PORTonly.
        If TrennenVerbinden.Text = "Trennen USB" And (SerialPort1.IsOpen = False OrElse Not Form1.GetPortAndIDNames().Any(Function(p) Form1.GetCOM_ID_PORTonly(p) = SerialPort1.PortName)) Then
            CloseConnectivity()
            TrennenVerbinden.Text = "Verbinden USB"
            MakeFormForDevice()
        End If
    End Sub

    Private Sub toolboxcom_SelectedIndexChanged(sender As Object, e As EventArgs) Handles toolboxcom.SelectedIndexChanged
        ' The choice is saved at once, so the next load restores it via toolboxcom.Text.
        My.Settings.LightPilotCOM = toolboxcom.Text
        My.Settings.Save()
    End Sub

    Private Sub GetDevices_Tick(sender As Object, e As EventArgs) Handles GetDevices.Tick
        ' Ports are scanned only while USB is disconnected. Each tick starts a new background
        ' thread, and GetComs keeps only the latest one, which FormClosing joins.
        If TrennenVerbinden.Text = "Verbinden USB" Then
            GetComs = New Thread(AddressOf GetComsAndConvert)
            GetComs.IsBackground = True
            GetComs.Start()
        End If
    End Sub

    '########################## Zeitgeber ##########################

    Private Sub GetStates_Tick(sender As Object, e As EventArgs) Handles GetStates.Tick
        ' The connection check runs first, so an unplugged USB device is detected before the state
        ' is read.
        CheckConnection_Tick(sender, e)
        SetValuesFromDevice()
    End Sub

    Private Sub CheckDeviceVersion_NOW_Tick(sender As Object, e As EventArgs) Handles CheckDeviceVersion_NOW.Tick
        ' Stopping first makes this one-shot. RenameDevice_Click starts it with a 10 ms interval,
        ' so the version check runs right after the rename handler returns.
        CheckDeviceVersion_NOW.Stop()
        CheckDeviceVersionForUpdate(True)
    End Sub

    Private Sub LinkLabel4_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel4.LinkClicked
        LightPilot_hilfe.Show()
    End Sub

End Class
