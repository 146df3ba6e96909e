' Adapts the light-control form to the device that is selected or connected, and sends it single
' colour commands. It also maps colour codes to display names, builds a channel bitmask from the
' checkboxes, queries the device version and offers a firmware update. The members share
' SerialPort1, the WLAN_DEVICES selection text, the method flag and several timers (GetStates,
' CheckDeviceVersion_NOW, GetDevices, UDP_RECEIVE_HANDLER), along with search flags such as
' SearchDevicesNow and SearchNewIp. MakeFormForDevice sets the layout and decides how the device
' is reached, which fixes the method value used by later sends. Every send path first ends colour
' mirroring, so mirroring output does not mix with single commands.
Imports System.Threading
Imports System.Drawing.Text
Imports System.Drawing

Partial Public Class MDLightPilot
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Maps one code character to a display name using exact, case-sensitive comparisons, so "F"
    ''' and "f" give different names; for example "3" returns "blau". A character not listed never
    ''' assigns the function result, so the function returns Nothing, and callers must allow for
    ''' that.
    ''' </summary>
    Public Function GetCharacterColor(ByVal Character As Char) As String

        If Character = "0" Then
            GetCharacterColor = "aus"
        ElseIf Character = "1" Then
            GetCharacterColor = "SMOOTH"
        ElseIf Character = "2" Then
            GetCharacterColor = "rot"
        ElseIf Character = "3" Then
            GetCharacterColor = "blau"
        ElseIf Character = "4" Then
            GetCharacterColor = "grün"
        ElseIf Character = "5" Then
            GetCharacterColor = "rosé"
        ElseIf Character = "6" Then
            GetCharacterColor = "blutorange"
        ElseIf Character = "7" Then
            GetCharacterColor = "gelb"
        ElseIf Character = "8" Then
            GetCharacterColor = "orange"
        ElseIf Character = "9" Then
            GetCharacterColor = "cyan"
        ElseIf Character = "F" Then
            GetCharacterColor = "BONUSFARBE 1"
        ElseIf Character = "G" Then
            GetCharacterColor = "BONUSFARBE 2"
        ElseIf Character = "H" Then
            GetCharacterColor = "BONUSFARBE 3"
        ElseIf Character = "a" Then
            GetCharacterColor = "hellblau"
        ElseIf Character = "b" Then
            GetCharacterColor = "lila"
        ElseIf Character = "c" Then
            GetCharacterColor = "warmweiss"
        ElseIf Character = "d" Then
            GetCharacterColor = "weiss"
        ElseIf Character = "e" Then
            GetCharacterColor = "limette"
        ElseIf Character = "f" Then
            GetCharacterColor = "veilchen"
        ElseIf Character = "g" Then
            GetCharacterColor = "smartgrün"
        ElseIf Character = "h" Then
            GetCharacterColor = "eisblau"
        ElseIf Character = "n" Then
            GetCharacterColor = "limogelb"
        ElseIf Character = "o" Then
            GetCharacterColor = "abendblau"
        End If

    End Function

    ''' <summary>
    ''' Closes the port only when it is open, so callers can call this repeatedly or when no USB
    ''' connection exists without getting an error.
    ''' </summary>
    Public Sub CloseConnectivity()

        If SerialPort1.IsOpen = True Then
            SerialPort1.Close()
        End If

    End Sub

    ''' <summary>
    ''' Acts only while the ColorMirroring timer is running. It restores the menu caption, shrinks
    ''' the form to MinimumSize, stops the timer and then blocks the calling thread for 500 ms.
    ''' Callers in this file (SendSingleValue, MakeFormForDevice, LinkLabel2) pay that delay only
    ''' when mirroring was active.
    ''' </summary>
    Public Sub EndColorMirroring()

        If ColorMirroring.Enabled = True Then
            FarbauswahlAktivierenToolStripMenuItem.Text = "Farbauswahl aktivieren"
            Me.Size = MinimumSize()
            ColorMirroring.Stop()
            Thread.Sleep(500)
        End If

    End Sub

    ''' <summary>
    ''' Sends Value followed by one channel character, and sends nothing when
    ''' CheckIfDeviceIsExisting returns False. Example: Value "2" with CheckBox1 and CheckBox2
    ''' checked gives GetChannelValue 3, so "2" &amp; Chr(3) is sent. NOReceiveData means no reply
    ''' is read, and the transport follows the method flag last set by MakeFormForDevice.
    ''' </summary>
    Public Sub SendSingleValue(ByVal Value As String)


        If CheckIfDeviceIsExisting() = True Then

            ' Mirroring is stopped before the command is built, so the value goes out only after
            ' the timer has stopped and its 500 ms pause has passed.
            EndColorMirroring()
            SendLikeWLAN_STRING(Value & Chr(GetChannelValue()), NormalUserID, NOReceiveData, method)

        End If

    End Sub

    ''' <summary>
    ''' Builds a bitmask in which each checkbox contributes one bit from 1 to 128. Example: boxes 1,
    ''' 3 and 8 checked give 1 + 4 + 128 = 133. All eight give 255, the largest Byte value, so the
    ''' sum cannot overflow.
    ''' </summary>
    Public Function GetChannelValue() As Byte

        Dim OUTPUT As Byte = 0

        If CheckBox1.Checked = True Then
            OUTPUT = OUTPUT + 1
        End If

        If CheckBox2.Checked = True Then
            OUTPUT = OUTPUT + 2
        End If

        If CheckBox3.Checked = True Then
            OUTPUT = OUTPUT + 4
        End If

        If CheckBox4.Checked = True Then
            OUTPUT = OUTPUT + 8
        End If

        If CheckBox5.Checked = True Then
            OUTPUT = OUTPUT + 16
        End If

        If CheckBox6.Checked = True Then
            OUTPUT = OUTPUT + 32
        End If

        If CheckBox7.Checked = True Then
            OUTPUT = OUTPUT + 64
        End If

        If CheckBox8.Checked = True Then
            OUTPUT = OUTPUT + 128
        End If

        ' The mask is used only when the serial port is open or the selected name matches the
        ' model for which MakeFormForDevice shows the eight checkboxes. Otherwise the fixed value
        ' &H30 (48) is returned, so ticks left on the hidden checkboxes have no effect.
        If InStr(1, WLAN_DEVICES.Text, "aerolightPro") > 0 Or SerialPort1.IsOpen = True Then
            Return OUTPUT
        Else
            Return &H30
        End If

    End Function

    ''' <summary>
    ''' Rebuilds the control layout for the selected device, then resolves and checks its address
    ''' unless a device search is already running. The branches are tested in order and only the
    ''' first match applies. An open serial port forces the first layout whatever the list shows; if
    ''' no branch matches, the layout and ConnectedDevice keep their previous values.
    ''' </summary>
    Public Sub MakeFormForDevice()


        EndColorMirroring()

        ' Only this branch shows the eight channel checkboxes and CheckBoxALL, names the power
        ' item "Stand-By" and uses different pattern captions. The four later branches are
        ' identical except for the ConnectedDevice string.
        If SerialPort1.IsOpen = True Or InStr(1, WLAN_DEVICES.Text, "aerolightPro") > 0 Then

            Me.Size = MinimumSize()


            ConnectedDevice = "aerolightPro"

            CheckBox1.Visible = True
            CheckBox2.Visible = True
            CheckBox3.Visible = True
            CheckBox4.Visible = True
            CheckBox5.Visible = True
            CheckBox6.Visible = True
            CheckBox7.Visible = True
            CheckBox8.Visible = True
            CheckBoxALL.Visible = True
            TimeMode.Visible = True
            ZeitphasenmodusKonfigurierenToolStripMenuItem.Visible = True
            PictureBox1.Visible = False
            GerätAusschaltenToolStripMenuItem.Text = "Stand-By"
            LichtMusterStrip.Visible = True
            Muster_Wellen.Text = "Wellen"
            Muster_Tanz.Text = "Tanz"
            Muster_Tempo.Text = "Tempo"

            Label22.Visible = True

            Label4.Visible = True
            Label5.Visible = True
            Label6.Visible = True
            Label7.Visible = True
            Label8.Visible = True
            Label9.Visible = True
            Label10.Visible = True
            Label11.Visible = True
            Label12.Visible = True
            Label13.Visible = True
            Label14.Visible = True
            Label15.Visible = True
            Label16.Visible = True
            Label17.Visible = True
            Label18.Visible = True
            Label19.Visible = True
            Label20.Visible = True
            Label21.Visible = True
            SendTimePhases.Visible = True
            NumericUpDown1.Visible = True
            NumericUpDown2.Visible = True
            NumericUpDown3.Visible = True
            NumericUpDown4.Visible = True
            NumericUpDown5.Visible = True
            NumericUpDown6.Visible = True
            NumericUpDown7.Visible = True
            NumericUpDown8.Visible = True
            NumericUpDown9.Visible = True
            NumericUpDown10.Visible = True
            NumericUpDown11.Visible = True
            NumericUpDown12.Visible = True

            ComboBox1.Visible = True
            ComboBox2.Visible = True
            ComboBox3.Visible = True
            ComboBox4.Visible = True
            ComboBox5.Visible = True
            ComboBox6.Visible = True

            ' Each branch sets ChangeTimeModeValues before calling SetValuesFromDevice and
            ' repaints last, so the refresh shows the layout after the device values have been
            ' loaded.
            ChangeTimeModeValues = True
            SetValuesFromDevice()
            Me.Refresh()

        ElseIf InStr(1, WLAN_DEVICES.Text, "smartlight") > 0 Then

            Me.Size = MinimumSize()


            ConnectedDevice = "smartlight"

            CheckBox1.Visible = False
            CheckBox2.Visible = False
            CheckBox3.Visible = False
            CheckBox4.Visible = False
            CheckBox5.Visible = False
            CheckBox6.Visible = False
            CheckBox7.Visible = False
            CheckBox8.Visible = False
            CheckBoxALL.Visible = False
            TimeMode.Visible = True
            ZeitphasenmodusKonfigurierenToolStripMenuItem.Visible = True
            PictureBox1.Visible = False
            GerätAusschaltenToolStripMenuItem.Text = "Licht einschalten"
            LichtMusterStrip.Visible = True
            Muster_Wellen.Text = "Wellen"
            Muster_Tanz.Text = "Feuer"
            Muster_Tempo.Text = "Wald"

            Label22.Visible = True

            Label4.Visible = True
            Label5.Visible = True
            Label6.Visible = True
            Label7.Visible = True
            Label8.Visible = True
            Label9.Visible = True
            Label10.Visible = True
            Label11.Visible = True
            Label12.Visible = True
            Label13.Visible = True
            Label14.Visible = True
            Label15.Visible = True
            Label16.Visible = True
            Label17.Visible = True
            Label18.Visible = True
            Label19.Visible = True
            Label20.Visible = True
            Label21.Visible = True
            SendTimePhases.Visible = True
            NumericUpDown1.Visible = True
            NumericUpDown2.Visible = True
            NumericUpDown3.Visible = True
            NumericUpDown4.Visible = True
            NumericUpDown5.Visible = True
            NumericUpDown6.Visible = True
            NumericUpDown7.Visible = True
            NumericUpDown8.Visible = True
            NumericUpDown9.Visible = True
            NumericUpDown10.Visible = True
            NumericUpDown11.Visible = True
            NumericUpDown12.Visible = True


            ComboBox1.Visible = True
            ComboBox2.Visible = True
            ComboBox3.Visible = True
            ComboBox4.Visible = True
            ComboBox5.Visible = True
            ComboBox6.Visible = True

            ChangeTimeModeValues = True
            SetValuesFromDevice()
            Me.Refresh()

        ElseIf InStr(1, WLAN_DEVICES.Text, "LaserLight") > 0 Then

            Me.Size = MinimumSize()

            ConnectedDevice = "LaserLight"

            CheckBox1.Visible = False
            CheckBox2.Visible = False
            CheckBox3.Visible = False
            CheckBox4.Visible = False
            CheckBox5.Visible = False
            CheckBox6.Visible = False
            CheckBox7.Visible = False
            CheckBox8.Visible = False
            CheckBoxALL.Visible = False
            TimeMode.Visible = True
            ZeitphasenmodusKonfigurierenToolStripMenuItem.Visible = True
            PictureBox1.Visible = False
            GerätAusschaltenToolStripMenuItem.Text = "Licht einschalten"
            LichtMusterStrip.Visible = True
            Muster_Wellen.Text = "Wellen"
            Muster_Tanz.Text = "Feuer"
            Muster_Tempo.Text = "Wald"

            Label22.Visible = True

            Label4.Visible = True
            Label5.Visible = True
            Label6.Visible = True
            Label7.Visible = True
            Label8.Visible = True
            Label9.Visible = True
            Label10.Visible = True
            Label11.Visible = True
            Label12.Visible = True
            Label13.Visible = True
            Label14.Visible = True
            Label15.Visible = True
            Label16.Visible = True
            Label17.Visible = True
            Label18.Visible = True
            Label19.Visible = True
            Label20.Visible = True
            Label21.Visible = True
            SendTimePhases.Visible = True
            NumericUpDown1.Visible = True
            NumericUpDown2.Visible = True
            NumericUpDown3.Visible = True
            NumericUpDown4.Visible = True
            NumericUpDown5.Visible = True
            NumericUpDown6.Visible = True
            NumericUpDown7.Visible = True
            NumericUpDown8.Visible = True
            NumericUpDown9.Visible = True
            NumericUpDown10.Visible = True
            NumericUpDown11.Visible = True
            NumericUpDown12.Visible = True


            ComboBox1.Visible = True
            ComboBox2.Visible = True
            ComboBox3.Visible = True
            ComboBox4.Visible = True
            ComboBox5.Visible = True
            ComboBox6.Visible = True

            ChangeTimeModeValues = True
            SetValuesFromDevice()
            Me.Refresh()

        ElseIf InStr(1, WLAN_DEVICES.Text, "aerolightCompact") > 0 Then

            Me.Size = MinimumSize()


            ConnectedDevice = "aerolightCompact"

            CheckBox1.Visible = False
            CheckBox2.Visible = False
            CheckBox3.Visible = False
            CheckBox4.Visible = False
            CheckBox5.Visible = False
            CheckBox6.Visible = False
            CheckBox7.Visible = False
            CheckBox8.Visible = False
            CheckBoxALL.Visible = False
            TimeMode.Visible = True
            ZeitphasenmodusKonfigurierenToolStripMenuItem.Visible = True
            PictureBox1.Visible = False
            GerätAusschaltenToolStripMenuItem.Text = "Licht einschalten"
            LichtMusterStrip.Visible = True
            Muster_Wellen.Text = "Wellen"
            Muster_Tanz.Text = "Feuer"
            Muster_Tempo.Text = "Wald"

            Label22.Visible = True

            Label4.Visible = True
            Label5.Visible = True
            Label6.Visible = True
            Label7.Visible = True
            Label8.Visible = True
            Label9.Visible = True
            Label10.Visible = True
            Label11.Visible = True
            Label12.Visible = True
            Label13.Visible = True
            Label14.Visible = True
            Label15.Visible = True
            Label16.Visible = True
            Label17.Visible = True
            Label18.Visible = True
            Label19.Visible = True
            Label20.Visible = True
            Label21.Visible = True
            SendTimePhases.Visible = True
            NumericUpDown1.Visible = True
            NumericUpDown2.Visible = True
            NumericUpDown3.Visible = True
            NumericUpDown4.Visible = True
            NumericUpDown5.Visible = True
            NumericUpDown6.Visible = True
            NumericUpDown7.Visible = True
            NumericUpDown8.Visible = True
            NumericUpDown9.Visible = True
            NumericUpDown10.Visible = True
            NumericUpDown11.Visible = True
            NumericUpDown12.Visible = True


            ComboBox1.Visible = True
            ComboBox2.Visible = True
            ComboBox3.Visible = True
            ComboBox4.Visible = True
            ComboBox5.Visible = True
            ComboBox6.Visible = True

            ChangeTimeModeValues = True
            SetValuesFromDevice()
            Me.Refresh()

        ElseIf InStr(1, WLAN_DEVICES.Text, "aerolight") > 0 Then

            ' This branch is reached only when no earlier substring matched. Its search text is
            ' contained in the longer model names tested above, so it must stay the last test or
            ' it would capture those devices.
            Me.Size = MinimumSize()

            ConnectedDevice = "aerolight"

            CheckBox1.Visible = False
            CheckBox2.Visible = False
            CheckBox3.Visible = False
            CheckBox4.Visible = False
            CheckBox5.Visible = False
            CheckBox6.Visible = False
            CheckBox7.Visible = False
            CheckBox8.Visible = False
            CheckBoxALL.Visible = False
            TimeMode.Visible = True
            ZeitphasenmodusKonfigurierenToolStripMenuItem.Visible = True
            PictureBox1.Visible = False
            GerätAusschaltenToolStripMenuItem.Text = "Licht einschalten"
            LichtMusterStrip.Visible = True
            Muster_Wellen.Text = "Wellen"
            Muster_Tanz.Text = "Feuer"
            Muster_Tempo.Text = "Wald"

            Label22.Visible = True

            Label4.Visible = True
            Label5.Visible = True
            Label6.Visible = True
            Label7.Visible = True
            Label8.Visible = True
            Label9.Visible = True
            Label10.Visible = True
            Label11.Visible = True
            Label12.Visible = True
            Label13.Visible = True
            Label14.Visible = True
            Label15.Visible = True
            Label16.Visible = True
            Label17.Visible = True
            Label18.Visible = True
            Label19.Visible = True
            Label20.Visible = True
            Label21.Visible = True
            SendTimePhases.Visible = True
            NumericUpDown1.Visible = True
            NumericUpDown2.Visible = True
            NumericUpDown3.Visible = True
            NumericUpDown4.Visible = True
            NumericUpDown5.Visible = True
            NumericUpDown6.Visible = True
            NumericUpDown7.Visible = True
            NumericUpDown8.Visible = True
            NumericUpDown9.Visible = True
            NumericUpDown10.Visible = True
            NumericUpDown11.Visible = True
            NumericUpDown12.Visible = True


            ComboBox1.Visible = True
            ComboBox2.Visible = True
            ComboBox3.Visible = True
            ComboBox4.Visible = True
            ComboBox5.Visible = True
            ComboBox6.Visible = True

            ChangeTimeModeValues = True
            SetValuesFromDevice()
            Me.Refresh()
        End If

        ' Connection setup is skipped while a search is in progress. The resolved address is
        ' stored in Form1.IP_TO_CONNECT for later sends and for the updater.
        If SearchDevicesNow = False Then

            Form1.IP_TO_CONNECT = GetIPforName(WLAN_DEVICES.Text)

            ' The 10 ms interval is set before stopping the timer, so it takes effect when the
            ' reachable branch below starts the timer again. State polling and the version check
            ' are both halted until the transport is decided.
            CheckDeviceVersion_NOW.Interval = 10
            CheckDeviceVersion_NOW.Stop()
            TimerSearchOver.Stop()
            GetStates.Stop()
            SearchNewIp = False

            ' A "-" in the resolved address is treated as "no known IP". The code clears method,
            ' enters search mode, broadcasts "Y" expecting replies, and starts TimerSearchOver and
            ' the UDP receive handler.
            If InStr(1, Form1.IP_TO_CONNECT, "-") > 0 Then
                method = False
                SearchNewIp = True
                notifyIcon1.ShowBalloonTip(1500, "LightPilot", "Geräte-IP nicht verfügbar. Gerätesuche gestartet.", ToolTipIcon.Warning)
                SearchDevicesNow = True
                NewDeviceSelected = False
                CheckDeviceVersion_NOW.Stop()
                GetStates.Stop()
                TimerSearchOver.Start()
                SendLikeWLAN_STRING("Y", NormalUserID, YESReceiveData, False)
                UDP_RECEIVE_HANDLER.Start()
            Else
                ' True selects the direct-address path. This value is passed as the last argument
                ' by SendSingleValue and CheckDeviceVersionForUpdate.
                method = True

                ' If the address does not answer, the same search sequence starts and GotIpCorrect
                ' is also cleared. method stays True, while the "Y" broadcast itself passes False
                ' explicitly.
                If IsDeviceAliveTCP_IP() = False Then

                    notifyIcon1.ShowBalloonTip(1500, "LightPilot", "Gerät nicht erreichbar. Gerätesuche gestartet.", ToolTipIcon.Warning)
                    SearchNewIp = True
                    NewDeviceSelected = False
                    SearchDevicesNow = True
                    GotIpCorrect = False

                    CheckDeviceVersion_NOW.Stop()
                    GetStates.Stop()
                    TimerSearchOver.Start()
                    SendLikeWLAN_STRING("Y", NormalUserID, YESReceiveData, False)
                    UDP_RECEIVE_HANDLER.Start()

                Else
                    ' The device is reachable: search mode ends, UDP receiving stops, and state
                    ' polling and the version-check timer start.
                    SearchDevicesNow = False
                    NewDeviceSelected = True
                    UDP_RECEIVE_HANDLER.Stop()
                    GetStates.Start()
                    CheckDeviceVersion_NOW.Start()

                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Sends "z" to the device, reads its identification and version, and offers a firmware update
    ''' when Form1 holds a newer number. There is no return type and no assignment, so the function
    ''' returns Nothing and is used only for its side effects. START_BOOL True suppresses both the
    ''' reply notification and the read-error notification. GetDevices is restarted at the end in
    ''' every case, even when no device exists.
    ''' </summary>
    Public Function CheckDeviceVersionForUpdate(ByVal START_BOOL As Boolean)

        If CheckIfDeviceIsExisting() Then

            Dim VersionReply As String = ""
            ' Polling is paused for the query. It resumes only in branches where no update is
            ' started; an accepted update or an unrecognised reply leaves it stopped.
            GetStates.Stop()
            Dim RECBOOL As Boolean = False
            Dim ResultSplitt() As String
            Dim Versnumber As Integer = 0
            notifyIcon1.Visible = True
            IPisWrong = False

            ' The request expects a reply, which is read after a 5 ms pause. Any exception from
            ' the read goes to the Catch block below.
            SendLikeWLAN_STRING("z", NormalUserID, YESReceiveData, method)

            Thread.Sleep(5)

            Try

                VersionReply = GetLikeWLAN_DATA()



                If VersionReply <> "" Then
                    If START_BOOL = False Then
                        HandleNotifications(VersionReply, ToolTipIcon.Info)
                    End If
                End If

            Catch ex As Exception
                ' After a failed read, VersionReply is still empty, so no model branch matches and
                ' the final Else sets IPisWrong again.
                RECBOOL = True
                IPisWrong = True
                If START_BOOL = False Then
                    HandleNotifications("Die Versionsnummer konnte nicht gelesen werden", ToolTipIcon.Error)
                End If
            End Try

            ' The model is chosen by substring, first match wins, and each test also accepts a
            ' shorter alias. Later tests use text contained in earlier names, so the order of the
            ' ElseIf chain decides the result.
            If InStr(1, VersionReply, "aerolightPro") > 0 Or InStr(1, VersionReply, "aeroPro") > 0 Then

                ResultSplitt = VersionReply.Split(".")

                ' The three dot-separated fields after the first are joined as text and then
                ' converted to Integer. Example: fields "x", "1", "4", "2" give "142", which
                ' becomes 142 and is compared numerically with the stored latest version.
                Versnumber = ResultSplitt(1) & ResultSplitt(2) & ResultSplitt(3)

                ' When the stored version is greater, the user is asked. Yes hands the device name
                ' and current address to Form1, closes the serial port, resets the connect caption
                ' and swaps this form for MDUpdater. No, or an up-to-date device, resumes state
                ' polling.
                If Form1.Version_aerolightPro > Versnumber Then
                    Form1.MsgBoxResponse = MsgBox("Neues Update für 'aerolightPro' verfügbar. Möchten Sie auf neue Version updaten?", MsgBoxStyle.YesNo)
                    If Form1.MsgBoxResponse = Form1.MsgBoxYesReturn Then

                        Form1.EXT_UPDATE_START = 1
                        Form1.UpdateDevice = "aerolightPro"
                        Form1.MyUsedIPUpdate = Form1.IP_TO_CONNECT
                        CloseConnectivity()
                        TrennenVerbinden.Text = "Verbinden USB"
                        Me.WindowState = FormWindowState.Minimized
                        MDUpdater.Show()
                        Me.Hide()

                    Else
                        GetStates.Start()
                    End If
                Else
                    GetStates.Start()
                End If
            ElseIf InStr(1, VersionReply, "smartlight") > 0 Or InStr(1, VersionReply, "smart") > 0 Then

                ResultSplitt = VersionReply.Split(".")

                Versnumber = ResultSplitt(1) & ResultSplitt(2) & ResultSplitt(3)

                If Form1.Version_smartlight > Versnumber Then
                    Form1.MsgBoxResponse = MsgBox("Neues Update für 'smartlight' verfügbar. Möchten Sie auf neue Version updaten?", MsgBoxStyle.YesNo)
                    If Form1.MsgBoxResponse = Form1.MsgBoxYesReturn Then

                        Form1.EXT_UPDATE_START = 1
                        Form1.UpdateDevice = "smartlight"
                        Form1.MyUsedIPUpdate = Form1.IP_TO_CONNECT
                        CloseConnectivity()
                        TrennenVerbinden.Text = "Verbinden USB"
                        Me.WindowState = FormWindowState.Minimized
                        MDUpdater.Show()
                        Me.Hide()

                    Else
                        GetStates.Start()
                    End If
                Else
                    GetStates.Start()
                End If

            ElseIf InStr(1, VersionReply, "LaserLight") > 0 Or InStr(1, VersionReply, "Laser") > 0 Then

                ResultSplitt = VersionReply.Split(".")

                Versnumber = ResultSplitt(1) & ResultSplitt(2) & ResultSplitt(3)

                If Form1.Version_LaserLight > Versnumber Then
                    Form1.MsgBoxResponse = MsgBox("Neues Update für 'LaserLight' verfügbar. Möchten Sie auf neue Version updaten?", MsgBoxStyle.YesNo)
                    If Form1.MsgBoxResponse = Form1.MsgBoxYesReturn Then

                        Form1.EXT_UPDATE_START = 1
                        Form1.UpdateDevice = "LaserLight"
                        Form1.MyUsedIPUpdate = Form1.IP_TO_CONNECT
                        CloseConnectivity()
                        TrennenVerbinden.Text = "Verbinden USB"
                        Me.WindowState = FormWindowState.Minimized
                        MDUpdater.Show()
                        Me.Hide()

                    Else
                        GetStates.Start()
                    End If
                Else
                    GetStates.Start()
                End If

            ElseIf InStr(1, VersionReply, "aerolightCompact") > 0 Or InStr(1, VersionReply, "aeroComp") > 0 Then

                ResultSplitt = VersionReply.Split(".")

                Versnumber = ResultSplitt(1) & ResultSplitt(2) & ResultSplitt(3)

                If Form1.Version_aerolightComp > Versnumber Then
                    Form1.MsgBoxResponse = MsgBox("Neues Update für 'aerolightCompact' verfügbar. Möchten Sie auf neue Version updaten?", MsgBoxStyle.YesNo)
                    If Form1.MsgBoxResponse = Form1.MsgBoxYesReturn Then

                        Form1.EXT_UPDATE_START = 1
                        Form1.UpdateDevice = "aerolightCompact"
                        Form1.MyUsedIPUpdate = Form1.IP_TO_CONNECT
                        CloseConnectivity()
                        TrennenVerbinden.Text = "Verbinden USB"
                        Me.WindowState = FormWindowState.Minimized
                        MDUpdater.Show()
                        Me.Hide()

                    Else
                        GetStates.Start()
                    End If
                Else
                    GetStates.Start()
                End If

            ElseIf InStr(1, VersionReply, "aerolight") > 0 Or InStr(1, VersionReply, "aerol") > 0 Then

                ResultSplitt = VersionReply.Split(".")

                Versnumber = ResultSplitt(1) & ResultSplitt(2) & ResultSplitt(3)

                If Form1.Version_aerolight > Versnumber Then
                    Form1.MsgBoxResponse = MsgBox("Neues Update für 'aerolight' verfügbar. Möchten Sie auf neue Version updaten?", MsgBoxStyle.YesNo)
                    If Form1.MsgBoxResponse = Form1.MsgBoxYesReturn Then

                        Form1.EXT_UPDATE_START = 1
                        Form1.UpdateDevice = "aerolight"
                        Form1.MyUsedIPUpdate = Form1.IP_TO_CONNECT
                        CloseConnectivity()
                        TrennenVerbinden.Text = "Verbinden USB"
                        Me.WindowState = FormWindowState.Minimized
                        MDUpdater.Show()
                        Me.Hide()

                    Else
                        GetStates.Start()
                    End If
                Else
                    GetStates.Start()
                End If
            Else
                ' An empty or unrecognised reply flags IPisWrong and does not restart GetStates,
                ' so polling stays paused.
                IPisWrong = True
            End If
        End If
        ' Runs on every call, whether or not a device exists or an update was started.
        GetDevices.Start()
    End Function

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' Opens the address with the system's default handler for it.
        System.Diagnostics.Process.Start("http://vendor.example")
    End Sub

    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        ' Stores "FORM1" as the start form setting and saves it before switching. Timers and the
        ' serial port are shut down, and the port scan GetComs ends, before Form1 is shown and this
        ' form is hidden.
        My.Settings.FORM_START_DEF = "FORM1"
        My.Settings.Save()
        GetDevices.Stop()
        GetStates.Stop()
        CloseConnectivity()
        ' The null-conditional skips the Join when GetComs was never created; otherwise the UI
        ' thread blocks until that thread finishes.
        GetComs?.Join()
        TrennenVerbinden.Text = "Verbinden USB"
        notifyIcon1.Visible = False
        EndColorMirroring()
        Form1.Show()
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Sends code "2", which GetCharacterColor names "rot". ChangeSliderMode("E") runs afterwards
    ''' even when nothing was sent because no device exists.
    ''' </summary>
    Private Sub btnrot_Click(sender As Object, e As EventArgs) Handles btnrot.Click
        SendSingleValue("2")
        ChangeSliderMode("E")
    End Sub

    ''' <summary>
    ''' Same pattern with code "4", which GetCharacterColor names "grün".
    ''' </summary>
    Private Sub btngrun_Click(sender As Object, e As EventArgs) Handles btngrun.Click
        SendSingleValue("4")
        ChangeSliderMode("E")
    End Sub

End Class
