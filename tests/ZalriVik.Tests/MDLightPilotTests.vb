Imports System.Drawing
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports ZalriVik

''' <summary>
''' MDLightPilot, wie Form1 es öffnet, gegen den Licht-Stand-in (stubs/Devices/LightMode.vb) auf
''' 127.0.0.3: Suche, Farben, Kanäle, Helligkeit, Modi, Zeitphasen, Version und Update, USB.
''' </summary>
Public Class MDLightPilotTests
    ''' <summary>
    ''' Loopback address of the light. Prepare points the multicast setting at it, the device-file
    ''' lines carry it as the light's IP, and LightState dials it on port 2020.
    ''' </summary>
    Const Light As String = "127.0.0.3"

    ''' <summary>
    ''' Read anew on every use. The VB My.Forms default instance is recreated once the closed form
    ''' has been disposed, so a reference kept from an earlier test would point at a dead form.
    ''' </summary>
    Private Shared ReadOnly Property Lp As MDLightPilot
        Get
            Return ZalriVik.My.MyProject.Forms.MDLightPilot
        End Get
    End Property

    ''' <summary>Settings the form reads; the device file holds exactly these lines (Nothing: no file).</summary>
    Private Shared Sub Prepare(ParamArray deviceLines As String())
        ' Fixed settings give every test the same start. The selected device is the "(unbenannt)"
        ' entry, and 255 sets all eight channel bits (1 + 2 + 4 + … + 128).
        ZalriVik.My.Settings.IP_Multicast = Light
        ZalriVik.My.Settings.DeviceLightPilot = "aerolightPro (unbenannt)"
        ZalriVik.My.Settings.ChannelsLightPilot = 255
        ZalriVik.My.Settings.LightPilotCOM = "Bitte wählen"
        ' Reading pathLP_DEVICES creates the default form instance without showing it.
        Dim path = Lp.pathLP_DEVICES
        ' The old file is removed first. Prepare(Nothing) passes a null array and so leaves no
        ' file at all, while Prepare() with no arguments would write an empty one.
        If File.Exists(path) Then File.Delete(path)
        If deviceLines IsNot Nothing Then File.WriteAllLines(path, deviceLines)
    End Sub

    Private Shared Sub Open()
        ' Opens through the hub exactly as its button does. DoEvents then runs the new form's
        ' queued messages before the test reads it.
        ZalriVik.My.MyProject.Forms.Form1.OpenDeviceForm("MDLightPilot")
        Application.DoEvents()
    End Sub

    ''' <summary>Closes the form as the user does (which closes Form1), the hub starts at Form1 again.</summary>
    Private Shared Sub CloseAll()
        ' FORM_START_DEF is written only after the close has been pumped, so it ends as "FORM1"
        ' whatever closing left in it.
        Lp.Close()
        Application.DoEvents()
        ZalriVik.My.Settings.FORM_START_DEF = "FORM1"
    End Sub

    ''' <summary>The light's own status reply ("Z"), as its fields.</summary>
    Private Shared Function LightState() As String()
        ' A new connection on each call, so every read is a fresh status. AutoFlush puts the "Z"
        ' line on the wire before ReadLine waits, with no timeout, for the one-line reply. The
        ' tests read field 11 for colour and power, 12 for the channel mask, 13 for brightness, 4
        ' and 5 for the alarm hour and minute, 17 for bonus colour 1, and single characters of
        ' field 0 for modes and time phases.
        Using c As New TcpClient(Light, 2020)
            Dim s = c.GetStream()
            Dim w As New StreamWriter(s) With {.AutoFlush = True}
            w.WriteLine("Z")
            Return New StreamReader(s).ReadLine().Split(","c)
        End Using
    End Function

    ''' <summary>A found device's line gets its IP; the file is made from the default list when missing.</summary>
    <Fact>
    Public Sub MissingDeviceFileIsCreatedAndTheSearchFindsTheLight()
        ' With no file, the form must build it from its default list, where "-" marks an entry
        ' that has no IP yet.
        Prepare(Nothing)
        Using StandIn.Network("Light", "net")
            Try
                Open()
                Assert.True(File.Exists(Lp.pathLP_DEVICES))
                Assert.Contains("smartlight (unbenannt) Sound|-", File.ReadAllLines(Lp.pathLP_DEVICES))
                ' The search runs in the background, so WaitFor polls until the hub's
                ' IP_TO_CONNECT equals the light's address or its limit of 5 passes.
                Assert.True(Dialogs.WaitFor(Function() ZalriVik.My.MyProject.Forms.Form1.IP_TO_CONNECT = Light, 5))
                ' The found light's line now carries Light where it held "-".
                Assert.Contains("aerolightPro (unbenannt)|" & Light, File.ReadAllLines(Lp.pathLP_DEVICES))
            Finally
                ' CloseAll sits inside the Using, so the form is closed while the light still
                ' answers, even after a failed assert.
                CloseAll()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub SearchMenuAddsANamedLightToListAndFile()
        Prepare("aerolightPro (unbenannt)|" & Light)
        ' The last argument is the name the light reports. The search lists it as "aerolightPro
        ' (Küche)" and appends that line, with Light as its IP, to the file.
        Using StandIn.Network("Light", "net", "Küche")
            Try
                Open()
                Lp.SearchDevices.PerformClick()
                Assert.True(Dialogs.WaitFor(Function() Lp.WLAN_DEVICES.Items.Contains("aerolightPro (Küche)"), 5))
                Assert.Contains("aerolightPro (Küche)|" & Light, File.ReadAllLines(Lp.pathLP_DEVICES))
            Finally
                CloseAll()
            End Try
        End Using
    End Sub

    ''' <summary>A colour goes out with the channel mask of the ticked boxes, which are kept for the next start.</summary>
    <Fact>
    Public Sub ColourButtonSendsColourWithTheChosenChannels()
        Prepare("aerolightPro (unbenannt)|" & Light)
        ' 134 = 128 + 4 + 2, so channel 1 (bit 1) starts unticked, as the next assert checks.
        ' Unticking CheckBox3 clears bit 4: 134 − 4 = 130. The light reports 130 in field 12, and
        ' the setting keeps it.
        ZalriVik.My.Settings.ChannelsLightPilot = 134
        Using StandIn.Network("Light", "net")
            Try
                Open()
                Assert.False(Lp.CheckBox1.Checked)
                Lp.CheckBox3.Checked = False
                Lp.btnblau.PerformClick()
                Dim state = LightState()
                Assert.Equal("3", state(11))
                Assert.Equal("130", state(12))
                Assert.Equal(130, CInt(ZalriVik.My.Settings.ChannelsLightPilot))
                ' Switching off shows in the same field 11, which goes from "3" after the blue
                ' button to "0".
                Lp.GerätAusschaltenToolStripMenuItem.PerformClick()
                Assert.Equal("0", LightState()(11))
            Finally
                CloseAll()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub BrightnessSliderSetsTheLightsBrightness()
        Prepare("aerolightPro (unbenannt)|" & Light)
        Using StandIn.Network("Light", "net")
            Try
                Open()
                Lp.SliderBrighness.Value = 30
                ' Setting Value raises only ValueChanged. Invoking the protected OnScroll by
                ' reflection raises Scroll as a drag does, and the test relies on Scroll to send
                ' the brightness.
                GetType(TrackBar).GetMethod("OnScroll", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Lp.SliderBrighness, {EventArgs.Empty}) ' as the mouse does
                ' Polled because the light may report the new value only after a moment; field 13
                ' must become 30.
                Assert.True(Dialogs.WaitFor(Function() LightState()(13) = "30", 3))
            Finally
                CloseAll()
            End Try
        End Using
    End Sub

    ''' <summary>The colour picker sends the colour under the pointer; Ctrl+1 keeps it as bonus colour 1.</summary>
    <Fact>
    Public Sub ColourPickerSendsThePointersColourAndSavesItAsBonus()
        Prepare("aerolightPro (unbenannt)|" & Light)
        Using StandIn.Network("Light", "net")
            Try
                Open()
                Lp.FarbauswahlAktivierenToolStripMenuItem.PerformClick()
                ' Activating the picker grows the form to its MaximumSize.
                Assert.Equal(Lp.MaximumSize, Lp.Size)
                ' Label2 is painted (0, 128, 255), and the real system pointer is moved 3 pixels
                ' into it, so the test needs a visible desktop. The picker sends "C" plus the hex
                ' RGB of that pixel: 0→00, 128→80, 255→FF, giving "C0080FF" in field 11.
                Lp.Label2.BackColor = Color.FromArgb(0, 128, 255)
                Cursor.Position = Lp.Label2.PointToScreen(New Point(3, 3))
                Assert.True(Dialogs.WaitFor(Function() LightState()(11) = "C0080FF", 3))
                ' Saving bonus colour 1 stores the same colour without the "C", "0080FF", in field
                ' 17.
                Lp.Bonusfarbe1SpeichernToolStripMenuItem.PerformClick()
                Assert.Equal("0080FF", LightState()(17))
                ' A second click turns the picker off, which also stops the ColorMirroring timer.
                Lp.FarbauswahlAktivierenToolStripMenuItem.PerformClick()
                Assert.False(Lp.ColorMirroring.Enabled)
            Finally
                CloseAll()
            End Try
        End Using
    End Sub

    ''' <summary>Each mode menu changes the light, and the status it reads back shows the new mode.</summary>
    <Fact>
    Public Sub ModeMenusChangeTheLightAndTheStatusShowsIt()
        Prepare("aerolightPro (unbenannt)|" & Light)
        Using StandIn.Network("Light", "net")
            Try
                Open()
                Lp.Muster_Tanz.PerformClick()
                Assert.Equal("Lichtmuster (aktiv: Tanz)", Lp.LichtMusterStrip.Text)
                ' The caption of each toggle changes to the other action after the click, so
                ' reading it shows which way the toggle went.
                Lp.SensorikEinToolStripMenuItem.PerformClick()
                Assert.Equal("Sensorik ausschalten", Lp.SensorikEinToolStripMenuItem.Text)
                Lp.FadeModusToolStripMenuItem.PerformClick()
                Assert.Equal("Fade-Modus aktivieren", Lp.FadeModusToolStripMenuItem.Text)
                ' The smooth time is typed as a bare number and comes back formatted with " min.".
                Lp.SmoothTimeBox.Text = "12"
                Lp.SmoothZeitEinstellenToolStripMenuItem.PerformClick()
                Assert.Equal("12 min.", Lp.SmoothTimeBox.Text)
                Lp.TimerColor.Text = "rot"
                Lp.TimerON.Text = "07:15"
                Lp.TimerOFF.Text = "22:30"
                ' Timer colour and both times go out together; the times must read back unchanged
                ' as "07:15" and "22:30".
                Lp.TimerControlActive.PerformClick()
                Assert.Equal("Zeitsteuerung/Timer (aktiv)", Lp.ZeitsteuerungTimerToolStripMenuItem.Text)
                Assert.Equal("07:15", Lp.TimerON.Text)
                Assert.Equal("22:30", Lp.TimerOFF.Text)
                Lp.Weckfarbe.Text = "blau"
                Lp.WeckzeitStrip.Text = "06:00"
                ' This menu item switches the alarm on when it is off. AlarmTimeIsShownAsTyped
                ' uses the same item for both directions.
                Lp.WeckerAusToolStripMenuItem.PerformClick()
                Assert.Equal("Wecker (aktiv)", Lp.WeckerToolStripMenuItem.Text)
                Lp.SleepTimerSleepTime.Text = "30"
                ' Index 1 of the sleep-timer choice has to survive the read-back after activation.
                Lp.SleepTimerCombo.SelectedIndex = 1
                Lp.SleepTimerAktived.PerformClick()
                Assert.Equal(1, Lp.SleepTimerCombo.SelectedIndex)
                ' The factory reset clears both pattern and alarm, so their captions return to the
                ' inactive text.
                Lp.WerkseinstellungToolStripMenuItem.PerformClick()
                Assert.Equal("Lichtmuster (deaktiv)", Lp.LichtMusterStrip.Text)
                Assert.Equal("Wecker (deaktiv)", Lp.WeckerToolStripMenuItem.Text)
            Finally
                CloseAll()
            End Try
        End Using
    End Sub

    ''' <summary>The light keeps the start of the wake-up light, 30 minutes early; the next status shows the time as typed.</summary>
    <Fact>
    Public Sub AlarmTimeIsShownAsTyped()
        Prepare("aerolightPro (unbenannt)|" & Light)
        Using StandIn.Network("Light", "net")
            Try
                Open()
                Lp.Weckfarbe.Text = "blau"
                ' Each case holds the typed time, then the hour and minute the light must store 30
                ' minutes earlier: 07:45 → 7 and 15, and 06:10 → 5 and 40, which also crosses the
                ' hour.
                For Each alarm In {({"07:45", "7", "15"}), ({"06:10", "5", "40"})}
                    Lp.WeckzeitStrip.Text = alarm(0)
                    Lp.WeckerAusToolStripMenuItem.PerformClick()
                    ' Fields 4 and 5 of the status are compared as a sequence of two strings.
                    Assert.Equal(alarm.Skip(1), LightState().Skip(4).Take(2))
                    ' Emptying the box and waiting shows that the next status refresh writes back
                    ' the time as typed, not the light's earlier start time.
                    Lp.WeckzeitStrip.Text = ""
                    Assert.True(Dialogs.WaitFor(Function() Lp.WeckzeitStrip.Text = alarm(0), 5))
                    ' The second click switches the alarm off again, so the next case starts from
                    ' the same state.
                    Lp.WeckerAusToolStripMenuItem.PerformClick()
                Next
            Finally
                CloseAll()
            End Try
        End Using
    End Sub

    ''' <summary>Ctrl+Shift+Alt+D shows the hidden RGB values of the colour picker, and hides them again.</summary>
    <Fact>
    Public Sub DebugShortcutShowsAndHidesTheRgbValues()
        Prepare("aerolightPro (unbenannt)|" & Light)
        Using StandIn.Network("Light", "net")
            Try
                Open()
                ' Ctrl+Shift+Alt+D, combined as the keyData that ProcessCmdKey receives.
                Dim keys = Windows.Forms.Keys.Control Or Windows.Forms.Keys.Shift Or Windows.Forms.Keys.Alt Or Windows.Forms.Keys.D
                ' Invokes the protected Form.ProcessCmdKey with a WM_KEYDOWN (&H100) message for
                ' D, the route a real key press takes before any control sees it.
                Dim press = Sub() GetType(Form).GetMethod("ProcessCmdKey", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Lp, {Message.Create(Lp.Handle, &H100, CType(Windows.Forms.Keys.D, IntPtr), IntPtr.Zero), keys})
                press()
                Assert.True(Lp.RGB_LABEL.Visible)
                ' The shortcut toggles, so a second press hides the label again.
                press()
                Assert.False(Lp.RGB_LABEL.Visible)
            Finally
                CloseAll()
            End Try
        End Using
    End Sub

    ''' <summary>Hours and colours of the time phases reach the light and are read back (eisblau is "h").</summary>
    <Fact>
    Public Sub TimePhasesAreSentAndReadBack()
        Prepare("aerolightPro (unbenannt)|" & Light)
        Using StandIn.Network("Light", "net")
            Try
                Open()
                ' Opens the time-phase settings. The controls set below are read from there when
                ' SendTimePhases is clicked.
                Lp.ZeitphasenmodusKonfigurierenToolStripMenuItem.PerformClick()
                Lp.NumericUpDown1.Value = 7
                Lp.ComboBox1.Text = "eisblau"
                Lp.ComboBox6.Text = "rot"
                Lp.SendTimePhases.PerformClick()
                Dim state = LightState()
                ' Field 0 holds one character per setting. Position 7 is the hour as the character
                ' 48 + 7 = "7", position 13 is ComboBox1's colour ("h" for eisblau), and position
                ' 18 is ComboBox6's ("2" for rot).
                Assert.Equal(ChrW(48 + 7), state(0)(7))
                Assert.Equal("h"c, state(0)(13))
                Assert.Equal("2"c, state(0)(18))
                ' After sending, the form reads the phases back: ComboBox1 keeps eisblau, and
                ' NumericUpDown11 also shows 7.
                Assert.Equal("eisblau", Lp.ComboBox1.Text)
                Assert.Equal(7D, Lp.NumericUpDown11.Value)
            Finally
                CloseAll()
            End Try
        End Using
    End Sub

    ''' <summary>A light with older firmware is offered the newer one; Yes hands the light to the MD-Updater.</summary>
    <Fact>
    Public Sub NewerFirmwareIsOfferedAndYesOpensTheUpdater()
        Prepare("aerolightPro (unbenannt)|" & Light)
        Dim hub = ZalriVik.My.MyProject.Forms.Form1
        ' The light reports firmware 0.9.0, which makes the form offer an update while it opens.
        Using StandIn.Network("Light", "net", "unbenannt", "0.9.0")
            Try
                ' Answering wraps Open, so the offer shown during loading is answered Yes. The
                ' lambda then waits up to 5 for MDUpdater to appear.
                Assert.True(Dialogs.Answering(DialogResult.Yes, Function()
                                                                    Open()
                                                                    Return Dialogs.WaitFor(Function() ZalriVik.My.MyProject.Forms.MDUpdater.Visible, 5)
                                                                End Function))
                ' The hub now holds the flag 1, the device name and the light's IP, and the
                ' LightPilot form is hidden.
                Assert.Equal(1, hub.EXT_UPDATE_START)
                Assert.Equal("aerolightPro", hub.UpdateDevice)
                Assert.Equal(Light, hub.MyUsedIPUpdate)
                Assert.False(Lp.Visible)
            Finally
                ' Reset so the flag cannot make a later MDUpdater open start an update of its own.
                hub.EXT_UPDATE_START = 0
                ' Disposed, not closed: closing restarts the light's old firmware through its
                ' bootloader ("E", then "g" on port 2010), which the light stand-in has not.
                ZalriVik.My.MyProject.Forms.MDUpdater.Dispose()
                CloseAll()
            End Try
        End Using
    End Sub

    ''' <summary>A light that never answers gives "ERROR", which is no status: the menus stay.</summary>
    <Fact>
    Public Sub NoAnswerIsNotReadAsStatus()
        Prepare("aerolightPro (unbenannt)|" & Light)
        ' A listener on the light's port that accepts connections but never replies; no StandIn is
        ' open in this test.
        Dim silent As New TcpListener(IPAddress.Parse(Light), 2020)
        silent.Start()
        Try
            Open()
            ' A known caption that SetValuesFromDevice must leave unchanged when the reply is not
            ' a status.
            Lp.WeckerToolStripMenuItem.Text = "Wecker (aktiv)"
            Lp.SetValuesFromDevice()
            Assert.Equal("Wecker (aktiv)", Lp.WeckerToolStripMenuItem.Text)
        Finally
            ' Stopped in Finally so the port is free for the next test.
            silent.Stop()
            CloseAll()
        End Try
    End Sub

    ''' <summary>The port listing offers the light on USB; connected, commands and status go over the serial link.</summary>
    <Fact>
    Public Sub UsbConnectionCarriesCommandsAndStatus()
        Prepare("aerolightPro (unbenannt)|" & Light)
        ' 130 = 2 + 128, the bits of channels 2 and 8.
        ZalriVik.My.Settings.ChannelsLightPilot = 130
        ' Both a network and a serial device are opened. The serial one appears in the port
        ' listing as "aerolightPro (" & usb.Port & ")".
        Using net = StandIn.Network("Light", "net"), usb = StandIn.Serial("Light", "usb-FTDI_aerolightPro_V201-if00-port0", "usb")
            Try
                Open()
                Dim port As String = Nothing
                ' The port listing is filled by a scan, so the entry is polled for up to 5.
                Assert.True(Dialogs.WaitFor(Function()
                                                port = Lp.toolboxcom.Items.Cast(Of String).FirstOrDefault(Function(i) i = "aerolightPro (" & usb.Port & ")")
                                                Return port IsNot Nothing
                                            End Function, 5))
                Assert.StartsWith("aerolightPro (", port)
                Lp.toolboxcom.SelectedItem = port
                ' Connecting switches the caption to the disconnect text.
                Lp.TrennenVerbinden.PerformClick()
                Assert.Equal("Trennen USB", Lp.TrennenVerbinden.Text)
                Lp.Muster_Wellen.PerformClick()
                Assert.Equal("Lichtmuster (aktiv: Wellen)", Lp.LichtMusterStrip.Text)
                ' Over TCP the light still shows "0" at position 4 of field 0, so the pattern went
                ' out over the serial link only.
                Assert.Equal("0", LightState()(0)(4))
                Lp.btnblau.PerformClick()
                Lp.TrennenVerbinden.PerformClick()
                Assert.Equal("Verbinden USB", Lp.TrennenVerbinden.Text)
                ' Kanäle 2 und 8 kommen als ein Byte an
                Using p As New IO.Ports.SerialPort(usb.Link, 128000) With {.ReadTimeout = 5000}
                    ' usb.Link is the other end of the serial pair. The 5000 ms ReadTimeout makes
                    ' a missing reply fail instead of waiting.
                    p.Open()
                    ' Leftovers from the session just closed are dropped, so the lines read next
                    ' belong to this query.
                    p.DiscardInBuffer()
                    ' The status query "Z" goes out in a "+IPD,0,1:" frame. The first reply line
                    ' is skipped, and the second is the status.
                    p.Write("+IPD,0,1:Z" & vbCrLf)
                    p.ReadLine()
                    ' Field 12 is the channel mask, 130, which came over the serial link intact.
                    Assert.Equal("130", p.ReadLine().Split(","c)(12))
                End Using
            Finally
                CloseAll()
            End Try
        End Using
    End Sub

    ''' <summary>"?" opens the help; the back link shows Form1 and makes it the start form again.</summary>
    <Fact>
    Public Sub HelpAndBackLinks()
        Prepare("aerolightPro (unbenannt)|" & Light)
        Using StandIn.Network("Light", "net")
            Try
                Open()
                ' ClickLink raises LinkClicked as the mouse would.
                ClickLink(Lp.LinkLabel4)
                Assert.True(ZalriVik.My.MyProject.Forms.LightPilot_hilfe.Visible)
                ZalriVik.My.MyProject.Forms.LightPilot_hilfe.Close()
                ' A condition that never holds turns WaitFor into a plain wait of 1.7, with
                ' messages pumped meanwhile.
                Dialogs.WaitFor(Function() False, 1.7) ' the port scan (GetDevices) has run once, as before any user reaches the link
                ' The back link hides this form, shows Form1 and stores "FORM1" as the start form.
                ClickLink(Lp.LinkLabel2)
                Assert.True(ZalriVik.My.MyProject.Forms.Form1.Visible)
                Assert.False(Lp.Visible)
                Assert.Equal("FORM1", ZalriVik.My.Settings.FORM_START_DEF)
            Finally
                CloseAll()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Invokes the protected OnLinkClicked with the label's first link, which raises LinkClicked
    ''' with the arguments a click produces.
    ''' </summary>
    Private Shared Sub ClickLink(link As LinkLabel)
        GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(link, {New LinkLabelLinkClickedEventArgs(link.Links(0))})
    End Sub

    ''' <summary>Rename sends the new name; the light answers the next search under it, list and file follow, also over an entry of that name.</summary>
    <Fact>
    Public Sub RenameRenamesTheLightAndTheEntry()
        ' The second line already holds the new name, at another IP. After renaming, only one
        ' "(Bad)" line may remain, and it must carry Light as its IP.
        Prepare("aerolightPro (unbenannt)|" & Light, "aerolightPro (Bad)|127.0.0.9")
        Using StandIn.Network("Light", "net")
            Try
                Open()
                ' RenameDevice opens a modal input box, which Typing fills with "Bad" and
                ' confirms.
                Typing("Bad", Sub() Lp.RenameDevice.PerformClick())
                Assert.Equal("aerolightPro (Bad)", Lp.WLAN_DEVICES.Text)
                Assert.DoesNotContain("aerolightPro (unbenannt)", Lp.WLAN_DEVICES.Items.Cast(Of String))
                Assert.Equal({"aerolightPro (Bad)|" & Light}, File.ReadAllLines(Lp.pathLP_DEVICES))
                ' Port 4040 takes the search query "Y" as a single byte. The reply carries the
                ' light's current name, showing that the rename reached the light and not only the
                ' list.
                Using u As New UdpClient()
                    u.Connect(Light, 4040)
                    u.Send({AscW("Y"c)}, 1)
                    ' Receive fills in the sender; any address with port 0 accepts a reply from
                    ' anywhere.
                    Dim from As New IPEndPoint(IPAddress.Any, 0)
                    Assert.Contains("aerolightPro (Bad)", System.Text.Encoding.ASCII.GetString(u.Receive(from)))
                End Using
            Finally
                CloseAll()
            End Try
        End Using
    End Sub

    ''' <summary>Types text into the input box that action opens and confirms it.</summary>
    Private Shared Sub Typing(text As String, action As Action)
        ' A Windows Forms timer ticks on the UI thread, so it runs while the input box's modal
        ' loop pumps messages.
        Dim typer As New Timer With {.Interval = 50}
        AddHandler typer.Tick, Sub()
                                   ' The first modal form holding a TextBox is taken as the input
                                   ' box. Setting DialogResult on a modal form closes it and
                                   ' returns OK to the caller.
                                   For Each f As Form In Application.OpenForms
                                       Dim box = f.Controls.OfType(Of TextBox).FirstOrDefault()
                                       If f.Modal AndAlso box IsNot Nothing Then
                                           ' Stopped before typing, so a later tick cannot answer
                                           ' another dialog.
                                           typer.Stop()
                                           box.Text = text
                                           f.DialogResult = DialogResult.OK
                                           Exit For
                                       End If
                                   Next
                               End Sub
        typer.Start()
        Try
            action()
        Finally
            ' Stopped again in Finally, in case no dialog ever appeared.
            typer.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub DeleteRemovesANamedDeviceButNotTheDefaults()
        ' Lines with "-" are entries without an IP. "aerolightPro (Flur) oben" begins like the
        ' name being deleted and must stay, so deletion matches whole names.
        Prepare("aerolightPro (unbenannt)|-", "aerolightPro (Flur)|127.0.0.9", "aerolightPro (Flur) oben|-")
        Using StandIn.Network("Light", "net", "Flur")
        Try
            ' Called before Open. An unknown name yields "-", the same mark an entry without an IP
            ' carries.
            Assert.Equal("-", Lp.GetIPforName("aerolightPro (fehlt)"))
            ' Selects the entry that the first delete removes.
            ZalriVik.My.Settings.DeviceLightPilot = "aerolightPro (Flur)"
            Open()
            Lp.DeleteDevice.PerformClick()
            Assert.DoesNotContain("aerolightPro (Flur)", Lp.WLAN_DEVICES.Items.Cast(Of String))
            ' The other two lines stay, in their order.
            Assert.Equal({"aerolightPro (unbenannt)|-", "aerolightPro (Flur) oben|-"}, File.ReadAllLines(Lp.pathLP_DEVICES))
            ' A second delete still keeps "aerolightPro (unbenannt)" in the list.
            Lp.DeleteDevice.PerformClick()
            Assert.Contains("aerolightPro (unbenannt)", Lp.WLAN_DEVICES.Items.Cast(Of String))
        Finally
            CloseAll()
        End Try
        End Using
    End Sub
End Class
