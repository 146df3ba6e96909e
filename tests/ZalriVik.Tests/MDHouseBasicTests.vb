Imports System.Net.Sockets
Imports System.Reflection
Imports ZalriVik

''' <summary>
''' MDHouseBasic, wie Form1 es öffnet, gegen den HouseBasic-Stand-in auf 127.0.0.4.
''' </summary>
Public Class MDHouseBasicTests
    Implements IDisposable

    Private Const Addr As String = "127.0.0.4"
    Private ReadOnly DeviceFile As String
    ''' <summary>
    ''' The process Id in the file name keeps separate test processes from sharing one QR image
    ''' file.
    ''' </summary>
    Private ReadOnly QrImage As String = "/tmp/zalrivik-hb-qr-" & Process.GetCurrentProcess().Id & ".png"

    ''' <summary>
    ''' xUnit builds a new instance of this class for each test, so this constructor runs before
    ''' every test and Dispose runs after it.
    ''' </summary>
    Public Sub New()
        ZalriVik.My.Settings.IP_Multicast = Addr
        ZalriVik.My.Settings.HouseBasicUsed = "HouseBasic (unbenannt)"
        ZalriVik.My.Settings.FORM_START_DEF = "FORM1"
        ' The variable is cleared so that Load finds no camera image unless ImportByCamera sets
        ' one.
        Environment.SetEnvironmentVariable("ZALRIVIK_CAMERA_IMAGE", Nothing)
        DeviceFile = Form.pathHC_DEVICES
        ' File.Delete raises no error when the file is absent, so every test starts without a
        ' device list file.
        File.Delete(DeviceFile)
    End Sub

    ''' <summary>Die Formulare hat OnThisMachineWithNewForms schon verworfen; ein Zugriff schüfe neue.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ZalriVik.My.Settings.FORM_START_DEF = "FORM1"
        Environment.SetEnvironmentVariable("ZALRIVIK_CAMERA_IMAGE", Nothing)
        ' Both files are removed here too, so a device list or QR image a test wrote cannot reach
        ' the next test.
        File.Delete(DeviceFile)
        File.Delete(QrImage)
    End Sub

    Private ReadOnly Property Form As MDHouseBasic
        Get
            ' Every access goes through My.Forms, so once the default instance has been set to
            ' Nothing, the next access creates and returns a new MDHouseBasic.
            Return ZalriVik.My.MyProject.Forms.MDHouseBasic
        End Get
    End Property

    Private Shared Sub Click(link As LinkLabel)
        ' The handler is looked up on LinkLabel itself and raised with the label's first link, as
        ' a user's click on it would.
        GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(link, {New LinkLabelLinkClickedEventArgs(link.Links(0))})
    End Sub

    ''' <summary>Opens MDHouseBasic from the hub; True when it shows the stand-in's status.</summary>
    Private Function OpenConnected() As Boolean
        ZalriVik.My.MyProject.Forms.Form1.OpenDeviceForm("MDHouseBasic")
        ' The temperature text is taken as the sign that a status from the device has reached the
        ' form; WaitFor gives this up to its default 10 seconds.
        Return WaitFor(Function() Form.TempLabel.Text = "Temperatur: 21.5°C")
    End Function

    ''' <summary>The stand-in's status, asked directly.</summary>
    Private Shared Function Device() As Dictionary(Of String, String)
        Using c As New TcpClient(Addr, 2020)
            Dim s = c.GetStream()
            Dim w As New StreamWriter(s)
            ' The single command "s" asks for the device status, and Flush sends it before the
            ' reply is read.
            w.WriteLine("s")
            w.Flush()
            ' The reply is one line of key=value pairs separated by ";". For example, "c1=1;v1=8"
            ' becomes c1 → "1" and v1 → "8". A repeated key makes ToDictionary throw, and a pair
            ' without "=" throws IndexOutOfRangeException.
            Return New StreamReader(s).ReadLine().Split(";"c).ToDictionary(Function(kv) kv.Split("="c)(0), Function(kv) kv.Split("="c)(1))
        End Using
    End Function

    ''' <summary>Runs action; once the dialog shows, fill runs on it (as a user would type and confirm).</summary>
    Private Shared Sub WhileOpen(dialog As Form, fill As Action, action As Action)
        ' The timer is started before action, so it can act on the dialog while action waits for
        ' that dialog to close. Its Finally stop covers the case where the dialog never shows.
        Dim filler As New Timer With {.Interval = 100}
        AddHandler filler.Tick, Sub()
                                    If Not dialog.Visible Then Return
                                    filler.Stop()
                                    fill()
                                End Sub
        filler.Start()
        Try
            action()
        Finally
            filler.Stop()
        End Try
    End Sub

    ''' <summary>Runs action, entering on/off times in the TimeControlManagment it opens.</summary>
    Private Shared Sub WithTimes(timeOn As String, timeOff As String, action As Action)
        Dim d = ZalriVik.My.MyProject.Forms.TimeControlManagment
        WhileOpen(d, Sub()
                         ' Both checkboxes are cleared before the times are typed and confirmed
                         ' with btn_setTime.
                         d.CheckBox4.Checked = False
                         d.CheckBox1.Checked = False
                         d.TimeBoxUP.Text = timeOn
                         d.TimeBoxDOWN.Text = timeOff
                         d.btn_setTime.PerformClick()
                     End Sub, action)
    End Sub

    ''' <summary>Runs action; the next InputBox it opens gets text and OK.</summary>
    Private Shared Sub Typing(title As String, text As String, action As Action)
        Dim typer As New Timer With {.Interval = 50}
        AddHandler typer.Tick, Sub()
                                   For Each f As Form In Application.OpenForms
                                       ' Only a modal form whose caption exactly matches title is
                                       ' filled: its first TextBox gets the text, then its OK
                                       ' button is clicked. If either control is missing, First
                                       ' throws an InvalidOperationException.
                                       If f.Text = title AndAlso f.Modal Then
                                           typer.Stop()
                                           f.Controls.OfType(Of TextBox)().First().Text = text
                                           f.Controls.OfType(Of Button)().First(Function(b) b.DialogResult = DialogResult.OK).PerformClick()
                                           Exit For
                                       End If
                                   Next
                               End Sub
        typer.Start()
        Try
            action()
        Finally
            typer.Stop()
        End Try
    End Sub

    ''' <summary>Imports the device list through the camera stand-in showing image (the form reopened so Load finds the camera).</summary>
    Private Sub ImportByCamera(image As String, seconds As Integer)
        Environment.SetEnvironmentVariable("ZALRIVIK_CAMERA_IMAGE", image)
        ' The form is opened only after the variable is set, so its Load sees the image.
        ZalriVik.My.MyProject.Forms.Form1.OpenDeviceForm("MDHouseBasic")
        ' Interval is in milliseconds, so seconds = 10 gives 10000. When the guard fires, it
        ' closes the QR dialog, so the menu click below returns even when nothing is recognised.
        Dim guard As New Timer With {.Interval = seconds * 1000}
        AddHandler guard.Tick, Sub()
                                   guard.Stop()
                                   ZalriVik.My.MyProject.Forms.QR_CODE_HANDLER.Close()
                               End Sub
        guard.Start()
        Form.GerätelisteVomHandyÜbertragenToolStripMenuItem.PerformClick()
        ' Stopping the guard after the click keeps it from closing a QR dialog opened later.
        guard.Stop()
    End Sub

    <Fact>
    Public Sub MissingDeviceFileIsCreatedAndTheChosenDeviceIsFound()
        Using StandIn.Network("HouseBasic", Addr)
            Assert.True(OpenConnected())
            ' With no device file at the start, the list holds only the two fixed entries.
            Assert.Equal({"HouseBasic (unbenannt)", "HouseBasic (alle)"}, Form.WLAN_DEVICES.Items.Cast(Of String)().ToArray())
            Assert.Equal("HouseBasic (unbenannt)", Form.WLAN_DEVICES.Text)
            ' The created file stores one device per line as name|address.
            Assert.Contains("HouseBasic (unbenannt)|" & Addr, File.ReadAllLines(DeviceFile))
        End Using
    End Sub

    <Fact>
    Public Sub ChannelSwitchesAndShutterDrives()
        Using StandIn.Network("HouseBasic", Addr)
            Assert.True(OpenConnected())
            ' With the checks above, the form must open at exactly its MinimumSize.
            Assert.Equal(Form.MinimumSize, Form.Size)
            Form.POWER_1.PerformClick()
            Assert.Equal("AUSSCHALTEN", Form.POWER_1.Text)
            Assert.Equal("1", Device()("c1"))
            Form.DimmbarkeitAktivierenToolStripMenuItem.PerformClick()
            Assert.True(Form.TrackBar1.Visible)
            Assert.Equal("1", Device()("k0"))
            Form.TrackBar1.Value = 8
            ' Setting Value does not raise Scroll, so OnScroll is invoked to send the new level as
            ' a user's drag would.
            GetType(TrackBar).GetMethod("OnScroll", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Form.TrackBar1, {EventArgs.Empty})
            Assert.True(WaitFor(Function() Device()("v1") = "8", 2))
            Form.RollladeAktivierenToolStripMenuItem.PerformClick()
            Assert.True(Form.Up.Visible)
            Form.ProzentDrive.SelectedIndex = 9
            ' Choosing index 9 in ProzentDrive must drive the device to position 50 within 2
            ' seconds.
            Assert.True(WaitFor(Function() Device()("pos") = "50", 2))
            Dialogs.Answering(DialogResult.Yes, Function()
                                                    Form.RollladenfahrzeitKonfigurierenToolStripMenuItem.PerformClick()
                                                    Return True
                                                End Function)
            Form.Up.PerformClick()
            Assert.Equal("100", Device()("pos"))
            ' The condition is never true, so this call just keeps messages flowing for 1.5
            ' seconds; its False result is ignored.
            WaitFor(Function() False, 1.5)
            Form.Stopp.PerformClick()
            ' After the roughly 1.5-second run between Up and Stopp, the run time shown must be 1
            ' second, and the device must hold "1" under "rt".
            Assert.Equal("Rollladenfahrzeit einstellen (akt.: 1 sek.)", Form.RollladenfahrzeitKonfigurierenToolStripMenuItem.Text)
            Assert.Equal("1", Device()("rt"))
        End Using
    End Sub

    <Fact>
    Public Sub BoxedBoxShowsChannel2()
        ' With "boxed" passed to StandIn.Network, TrackBar2 must lie inside the client area, and
        ' channel 2 is switched and dimmed.
        Using StandIn.Network("HouseBasic", Addr, "boxed")
            Assert.True(OpenConnected())
            Assert.True(Form.ClientRectangle.Contains(Form.TrackBar2.Bounds))
            Form.POWER_2.PerformClick()
            Assert.Equal("1", Device()("c2"))
            Form.DimmingKanal2AktivierenToolStripMenuItem.PerformClick()
            Assert.True(Form.TrackBar2.Visible)
            Form.TrackBar2.Value = 5
            GetType(TrackBar).GetMethod("OnScroll", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Form.TrackBar2, {EventArgs.Empty})
            Assert.True(WaitFor(Function() Device()("v2") = "5", 2))
            ' After 2.6 seconds of updates, channel 2 must still show "AUSSCHALTEN" and level 5.
            WaitFor(Function() False, 2.6)
            Assert.Equal({"AUSSCHALTEN", "5"}, {Form.POWER_2.Text, Form.TrackBar2.Value.ToString()})
        End Using
    End Sub

    <Fact>
    Public Sub SensorTimeIsReadBackByTheStatusPoll()
        Using StandIn.Network("HouseBasic", Addr)
            Assert.True(OpenConnected())
            WithTimes("06:30", "22:00", Sub() Form.ZeitenÄndernToolStripMenuItem2.PerformClick())
            ' The typed times 06:30 and 22:00 reach the device as hours and minutes: "6,30,22,0".
            Assert.Equal("6,30,22,0", Device()("ts"))
            Dim d = ZalriVik.My.MyProject.Forms.TimeControlManagment
            WhileOpen(d, Sub()
                             d.ComboBoxUP.SelectedIndex = 2
                             d.ComboBoxDOWN.SelectedIndex = 6
                             d.btn_setTime.PerformClick()
                         End Sub, Sub() Form.HelligkeitsschwelleSetzenToolStripMenuItem.PerformClick())
            ' Combo indices 2 and 6 must reach the device as "3,7".
            Assert.Equal("3,7", Device()("la"))
            Form.BewegungsComboBox.SelectedIndex = 1
            Assert.Equal("1", Device()("pc"))
            Form.TimeCntrl_SENS_Act.PerformClick()
            Assert.Equal("deaktivieren", Form.TimeCntrl_SENS_Act.Text)
            Assert.Equal("1", Device()("as"))
            Form.PIR_TIME.Text = "45"
            Form.ZeitEinstellenToolStripMenuItem.PerformClick()
            Assert.Equal("Bewegungsmelderzeit einstellen (akt.: 45 sek.)", Form.BewegungsmelderzeitEinstellenToolStripMenuItem.Text)
            ' The form then runs for 2.6 seconds before the time dialog is opened again.
            WaitFor(Function() False, 2.6)
            Dim shownOn As String = Nothing
            WhileOpen(d, Sub()
                             ' The dialog is only read and closed, not confirmed, so the times it
                             ' shows must have come back from the device.
                             shownOn = d.TimeBoxUP.Text & "-" & d.TimeBoxDOWN.Text
                             d.Close()
                         End Sub, Sub() Form.ZeitenÄndernToolStripMenuItem2.PerformClick())
            Assert.Equal("06:30-22:00", shownOn)
        End Using
    End Sub

    <Fact>
    Public Sub OlderFirmwareOffersTheUpdate()
        Using StandIn.Network("HouseBasic", Addr, """HouseBasic (unbenannt)""", "0.9.9")
            Dim hub = ZalriVik.My.MyProject.Forms.Form1
            hub.EXT_UPDATE_START = 0
            Try
                hub.OpenDeviceForm("MDHouseBasic")
                ' Answering says Yes to the message box while WaitFor waits for the hub's update
                ' flag, and it returns WaitFor's Boolean.
                Assert.True(Dialogs.Answering(DialogResult.Yes, Function() WaitFor(Function() hub.EXT_UPDATE_START = 1)))
                Assert.Equal("HouseBasic", hub.UpdateDevice)
                Assert.Equal("unbenannt", hub.HouseBasicDevice)
                Assert.Equal(Addr, hub.MyUsedIPUpdate)
                Assert.True(ZalriVik.My.MyProject.Forms.MDUpdater.Visible)
                Assert.False(Form.Visible)
            Finally
                ' The hub's update fields are cleared even after a failure, so no update request
                ' is left set.
                hub.EXT_UPDATE_START = 0
                hub.UpdateDevice = ""
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub DeviceListGoesToThePhoneAndComesBackByCamera()
        ' Fixed entries carry "-" as their address; "Küche" is the one entry that must survive the
        ' round trip.
        File.WriteAllText(DeviceFile, "HouseBasic (unbenannt)|-" & vbCrLf & "HouseBasic (alle)|-" & vbCrLf & "Küche|127.0.0.9" & vbCrLf)
        ZalriVik.My.MyProject.Forms.Form1.OpenDeviceForm("MDHouseBasic")
        Form.GerätelisteFürHandyübertragungAnzeigenToolStripMenuItem.PerformClick()
        Dim qr = ZalriVik.My.MyProject.Forms.QR_CODE_HANDLER
        Assert.True(qr.Visible)
        ' The shown QR image is saved, so it can later be offered to the form as a camera picture.
        qr.PictureBox1.Image.Save(QrImage, Drawing.Imaging.ImageFormat.Png)
        qr.Close()
        Click(Form.LinkLabel2)
        ' Setting the default form to Nothing disposes it, and deleting the file makes the import
        ' rebuild the list from the image alone.
        ZalriVik.My.MyProject.Forms.MDHouseBasic = Nothing
        File.Delete(DeviceFile)

        ImportByCamera(QrImage, 10)
        Assert.Contains("Küche", Form.WLAN_DEVICES.Items.Cast(Of String)())
        Assert.Contains("Küche|127.0.0.9", File.ReadAllLines(DeviceFile))
    End Sub

    <Fact>
    Public Sub StoredDeviceIsReachedAndTheGroupIsSwitchedOverUdp()
        File.WriteAllText(DeviceFile, "HouseBasic (unbenannt)|-" & vbCrLf & "HouseBasic (alle)|-" & vbCrLf & "Küche|" & Addr & vbCrLf)
        ZalriVik.My.Settings.HouseBasicUsed = "Küche"
        Using StandIn.Network("HouseBasic", Addr, "Kueche")
            Assert.True(OpenConnected())
            Assert.Equal("Küche", Form.WLAN_DEVICES.Text)
            ' Choosing the group entry must show the shutter controls, and POWER_1 must still
            ' reach the device at Addr within 2 seconds.
            Form.WLAN_DEVICES.SelectedItem = "HouseBasic (alle)"
            Assert.True(Form.Up.Visible)
            Form.POWER_1.PerformClick()
            Assert.True(WaitFor(Function() Device()("c1") = "1", 2))
        End Using
    End Sub

    <Fact>
    Public Sub SearchAddsFoundDevicesToListAndFile()
        Using StandIn.Network("HouseBasic", Addr, "Kueche")
            ZalriVik.My.MyProject.Forms.Form1.OpenDeviceForm("MDHouseBasic")
            Click(Form.SearchDevices)
            ' The found device must appear in the list, and its name|address line must be written
            ' to the file.
            Assert.True(WaitFor(Function() Form.WLAN_DEVICES.Items.Contains("Küche")))
            Assert.Contains("Küche|" & Addr, File.ReadAllLines(DeviceFile))
        End Using
    End Sub

    <Fact>
    Public Sub RenamedDeviceIsFoundUnderItsNewName()
        File.WriteAllText(DeviceFile, "HouseBasic (unbenannt)|-" & vbCrLf & "HouseBasic (alle)|-" & vbCrLf & "Küche oben|127.0.0.9" & vbCrLf)
        Using StandIn.Network("HouseBasic", Addr)
            Assert.True(OpenConnected())
            Typing("Gerätenamen ändern", "Küche", Sub() Form.GerätenamenKonfigurierenToolStripMenuItem.PerformClick())
            Assert.Equal("Küche", Form.WLAN_DEVICES.Text)
            ' The name "Küche" must reach the device as "Kueche", and the file line must change to
            ' the new name.
            Assert.Equal("Kueche", Device()("name"))
            Assert.True(WaitFor(Function() File.ReadAllLines(DeviceFile).Contains("Küche|" & Addr)))
            Assert.Contains("HouseBasic (unbenannt)|" & Addr, File.ReadAllLines(DeviceFile))
            ' ein Name, der in einem anderen steckt: nur seine Zeile wird ersetzt
            Typing("Gerätenamen ändern", "Bad", Sub() Form.GerätenamenKonfigurierenToolStripMenuItem.PerformClick())
            Assert.True(WaitFor(Function() File.ReadAllLines(DeviceFile).Contains("Bad|" & Addr)))
            ' Renaming to "Bad" replaces only the line for Addr: the other device "Küche oben"
            ' keeps its line.
            Assert.Contains("Küche oben|127.0.0.9", File.ReadAllLines(DeviceFile))
            Assert.DoesNotContain("Küche|" & Addr, File.ReadAllLines(DeviceFile))
        End Using
    End Sub

    <Fact>
    Public Sub HelpOpensAndBackReturnsToTheHub()
        ZalriVik.My.MyProject.Forms.Form1.OpenDeviceForm("MDHouseBasic")
        Click(Form.LinkLabel4)
        ' LinkLabel4 opens the help form, and the back link must then show the hub with "FORM1" as
        ' the start key.
        Assert.True(ZalriVik.My.MyProject.Forms.Updater_Hilfedatei1.Visible)
        Click(Form.LinkLabel2)
        Assert.False(Form.Visible)
        Assert.True(ZalriVik.My.MyProject.Forms.Form1.Visible)
        Assert.Equal("FORM1", ZalriVik.My.Settings.FORM_START_DEF)
    End Sub

    <Fact>
    Public Sub DeletingKeepsTheFixedEntries()
        File.WriteAllText(DeviceFile, "HouseBasic (unbenannt)|-" & vbCrLf & "HouseBasic (alle)|-" & vbCrLf & "Küche|127.0.0.9" & vbCrLf & "Küche oben|127.0.0.8" & vbCrLf)
        ZalriVik.My.MyProject.Forms.Form1.OpenDeviceForm("MDHouseBasic")
        Form.WLAN_DEVICES.Text = "HouseBasic (alle)"
        Form.GerätAusListeLöschenToolStripMenuItem.PerformClick()
        Form.WLAN_DEVICES.Text = "Küche"
        Form.GerätAusListeLöschenToolStripMenuItem.PerformClick()
        ' The delete menu removes "Küche" but leaves the fixed "HouseBasic (alle)" entry and
        ' "Küche oben", both in the list and in the file.
        Assert.Equal({"HouseBasic (unbenannt)", "HouseBasic (alle)", "Küche oben"}, Form.WLAN_DEVICES.Items.Cast(Of String)().ToArray())
        Assert.Equal({"HouseBasic (unbenannt)|-", "HouseBasic (alle)|-", "Küche oben|127.0.0.8"}, File.ReadAllLines(DeviceFile))
    End Sub

    <Fact>
    Public Sub ScanWithoutHouseBasicLeavesTheList()
        ZalriVik.My.MyProject.Forms.Form1.OpenDeviceForm("MDHouseBasic")
        ' The QR code holds a name|address line made here rather than by the form's list export.
        ' After the import, list and file must still hold only the two fixed entries.
        Form.CreateQRCode("Garage|127.0.0.9", New Drawing.Size(300, 300)).Save(QrImage, Drawing.Imaging.ImageFormat.Png)
        Click(Form.LinkLabel2)
        ZalriVik.My.MyProject.Forms.MDHouseBasic = Nothing
        ' Two seconds is enough here, because this image is expected to add nothing.
        ImportByCamera(QrImage, 2)
        Assert.Equal({"HouseBasic (unbenannt)", "HouseBasic (alle)"}, Form.WLAN_DEVICES.Items.Cast(Of String)().ToArray())
        Assert.Equal({"HouseBasic (unbenannt)|-", "HouseBasic (alle)|-"}, File.ReadAllLines(DeviceFile))
    End Sub

    <Fact>
    Public Sub RegistrationGoesToTheDeviceAndDebugModeShowsHiddenItems()
        Using StandIn.Network("HouseBasic", Addr)
            Assert.True(OpenConnected())
            Dim d = ZalriVik.My.MyProject.Forms.NetworkRegistration
            WhileOpen(d, Sub()
                             d.SSID.Text = "Heimnetz"
                             d.Passwort.Text = "geheim"
                             d.btngrun.PerformClick()
                         End Sub, Sub() Form.NetzwerkregistrationToolStripMenuItem.PerformClick())
            ' The SSID typed in the dialog must be stored on the device.
            Assert.Equal("Heimnetz", Device()("ssid"))
            ' The item stays unavailable until debug mode is switched on, and then both hidden
            ' items must be available.
            Assert.False(Form.GerätInListeAufnehmenToolStripMenuItem.Available)
            Form.DebugModeToolStripMenuItem.PerformClick()
            Assert.True(Form.GerätInListeAufnehmenToolStripMenuItem.Available)
            Assert.True(Form.GerätelisteVomHandyÜbertragenToolStripMenuItem.Available)
        End Using
    End Sub
End Class
