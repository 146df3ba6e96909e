Imports System.Net.Sockets
Imports System.Reflection
Imports ZalriVik

''' <summary>
''' HouseControl as Form1 opens it, against the HouseControl stand-in on 127.0.0.1.
''' </summary>
Public Class HouseControlTests
    ''' <summary>
    ''' All helpers and tests use this one address: the hub, the saved setting and the direct
    ''' queries through Geraet must reach the same listener on port 2020.
    ''' </summary>
    Private Const Adresse As String = "127.0.0.1"

    Private Shared Function Oeffnen() As HouseControl
        ' Both the saved setting and the hub's own IP_HouseControl field are set to Adresse before
        ' the form is opened, so it connects here whichever of the two it reads.
        ZalriVik.My.Settings.IP_HouseControl = Adresse
        ' With the camera setting off, a camera from an earlier test cannot take part when the
        ' form opens.
        ZalriVik.My.Settings.IPKamera_activ = False
        ZalriVik.My.MyProject.Forms.Form1.IP_HouseControl = Adresse
        ZalriVik.My.MyProject.Forms.Form1.OpenDeviceForm("HouseControl")
        Dim hc = ZalriVik.My.MyProject.Forms.HouseControl
        ' One DoEvents pass processes the messages queued by opening the form before the test
        ' reads or drives its controls.
        Application.DoEvents()
        Return hc
    End Function

    Private Shared Sub Schliessen()
        ' ToArray copies the list first, because disposing a form removes it from
        ' Application.OpenForms while the loop is running.
        For Each f In Application.OpenForms.Cast(Of Form).ToArray()
            If f IsNot ZalriVik.My.MyProject.Forms.Form1 Then f.Dispose()
        Next
        ' HouseControl is disposed by name as well, so a hidden instance that OpenForms no longer
        ' lists is also released.
        ZalriVik.My.MyProject.Forms.HouseControl.Dispose()
        ' A hub shown by the back link has had its one Shown event: a fresh one replaces it.
        If ZalriVik.My.MyProject.Forms.Form1.Visible Then ZalriVik.My.MyProject.Forms.Form1.Dispose()
        ' The saved key goes back to "FORM1" because HubTests shows that Form1 opens the form
        ' named by this key when it is shown, which would hijack the next test's hub.
        ZalriVik.My.Settings.FORM_START_DEF = "FORM1"
    End Sub

    ''' <summary>Raises a control's protected event method, e.g. OnScroll, as a user's action does.</summary>
    Private Shared Sub Ausloesen(ziel As Object, methode As String, Optional args As EventArgs = Nothing)
        ' GetMethod with NonPublic and Instance finds protected handlers such as OnScroll, OnClick
        ' and OnLinkClicked on the control's runtime type. A misspelt name gives Nothing, and
        ' Invoke then throws a NullReferenceException. When args is Nothing, EventArgs.Empty is
        ' passed instead.
        ziel.GetType().GetMethod(methode, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ziel, {If(args, EventArgs.Empty)})
    End Sub

    ''' <summary>Moves a slider as a user does: new value, then its Scroll event.</summary>
    Private Shared Sub Schieben(regler As TrackBar, wert As Integer)
        ' Setting Value alone raises only ValueChanged, and WinForms raises Scroll only for a
        ' user's move, so the form's Scroll handler needs the explicit OnScroll call. A value
        ' outside Minimum..Maximum throws ArgumentOutOfRangeException here.
        regler.Value = wert
        Ausloesen(regler, "OnScroll")
    End Sub

    ''' <summary>Runs act on the first modal form of type T once it is shown.</summary>
    Private Shared Sub SobaldOffen(Of T As Form)(act As Action(Of T))
        ' This is a WinForms timer, so its ticks run on the UI thread, including inside a dialog's
        ' message loop. It must be started before the click that opens the dialog, because that
        ' click may not return until the dialog closes.
        Dim uhr As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler uhr.Tick, Sub()
                                 Dim f = Application.OpenForms.OfType(Of T)().FirstOrDefault()
                                 If f IsNot Nothing AndAlso f.Visible Then
                                     ' The timer is stopped before act runs, so later ticks cannot
                                     ' enter act again while it is still working.
                                     uhr.Stop()
                                     act(f)
                                 End If
                             End Sub
        uhr.Start()
    End Sub

    ''' <summary>Asks the stand-in directly (what the device would show), for what the program never reads back.</summary>
    Private Shared Function Geraet(befehl As String) As String
        ' Each call opens its own TCP connection to port 2020, sends one line and reads one reply
        ' line. Flush is needed because StreamWriter buffers, so without it ReadLine would wait on
        ' a command never sent.
        Using c As New TcpClient(Adresse, 2020), s = c.GetStream(), w As New StreamWriter(s), r As New StreamReader(s)
            w.WriteLine(befehl) : w.Flush()
            Return r.ReadLine()
        End Using
    End Function

    <Fact>
    Public Sub RoomLightSwitchesAndCaptionFollowsTheDevice()
        Using StandIn.Network("HouseControl", Adresse)
            Dim hc = Oeffnen()
            Try
                ' Slider values pick the room and then the object, and the label confirms that the
                ' object is "Licht Wand".
                Schieben(hc.SliderZimmer, 4)          ' Bad 1, device room 7
                Schieben(hc.SliderObjekt, 4)          ' Licht Wand
                Assert.Equal("Licht Wand", hc.LabelObjekt.Text)
                Assert.Equal("einschalten", hc.button_upORswitch.Text)
                ' The click both switches the light and flips the caption from "einschalten" to
                ' "ausschalten".
                hc.button_upORswitch.PerformClick()
                Assert.Equal("ausschalten", hc.button_upORswitch.Text)
                ' The caption is kept per object: away and back shows it again.
                Schieben(hc.SliderObjekt, 5)
                Assert.Equal("einschalten", hc.button_upORswitch.Text)
                Schieben(hc.SliderObjekt, 4)
                Assert.Equal("ausschalten", hc.button_upORswitch.Text)
                hc.button_upORswitch.PerformClick()
                Assert.Equal("einschalten", hc.button_upORswitch.Text)
                ' A shutter object gives the button a drive caption: after the click the test
                ' expects "hochfahren" rather than a switch caption.
                Schieben(hc.SliderObjekt, 7)          ' Alle Zimmerrollladen
                hc.button_upORswitch.PerformClick()
                Assert.Equal("hochfahren", hc.button_upORswitch.Text)
            Finally
                Schliessen()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub GiveChambreValueNamesTheDeviceRoomAsDecimalText()
        Using StandIn.Network("HouseControl", Adresse)
            Dim hc = Oeffnen()
            Try
                ' Each tuple pairs a SliderZimmer value with the text GiveChambreValue must
                ' return. For example, slider 3 must give "11" and slider 14 must give "17", so
                ' the returned text does not simply follow the slider position.
                For Each fall In {Tuple.Create(0, "1"), Tuple.Create(2, "0"), Tuple.Create(3, "11"), Tuple.Create(9, "3"), Tuple.Create(12, "10"), Tuple.Create(13, "15"), Tuple.Create(14, "17"), Tuple.Create(15, "16")}
                    Schieben(hc.SliderZimmer, fall.Item1)
                    Assert.Equal(fall.Item2, hc.GiveChambreValue())
                Next
                ' Outdoor light "Licht Dach" answers AL2ON, Zusatz "Hauswirtschaftsraum" ONKabuff.
                Schieben(hc.SliderZimmer, 13) : Schieben(hc.SliderObjekt, 1)
                ' WichReceiveText(1) is checked for two room and object pairs, and the expected
                ' answer text changes with the room.
                Assert.Equal("AL2ON", hc.WichReceiveText(1))
                Schieben(hc.SliderZimmer, 15) : Schieben(hc.SliderObjekt, 2)
                Assert.Equal("ONKabuff", hc.WichReceiveText(1))
                ' "?9h" appends the room: Küche's lamp types go out as "?9h11" and four type codes.
                Schieben(hc.SliderZimmer, 3)
                hc.LampTypeDecke1.SelectedIndex = 1
                hc.LeuchtmittelEinstellenToolStripMenuItem.PerformClick()
            Finally
                Schliessen()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub PirTimeWrittenIsReadBackAndPirFlagsShowInThePoll()
        Using StandIn.Network("HouseControl", Adresse)
            Dim hc = Oeffnen()
            Try
                Schieben(hc.SliderObjekt, 2)          ' a light enables the PIR items
                hc.TimeBox3.Text = "45"
                hc.ToolStripMenuItem8.PerformClick()  ' PIR 3 "Schaltzeit ändern"
                ' The value is read from the device itself, because the form's TimeBox3 would show
                ' only what was typed.
                Assert.Equal("45", Geraet("?4r3"))
                ' The box is overwritten with other text, so the following wait can only succeed
                ' once the form writes the device's value "45" back into it.
                hc.TimeBox3.Text = "in Sekunden"
                Assert.True(WaitFor(Function() hc.TimeBox3.Text = "45", 8))
                hc.PIR6aktivieren.PerformClick()
                hc.BrightnessLevelBoxPIR2.Text = "4"
                hc.SchwelleSetzenToolStripMenuItem1.PerformClick()
                ' Both captions must change within 8 seconds, which shows that the PIR 6
                ' activation and the brightness threshold were both picked up from the device.
                Assert.True(WaitFor(Function() hc.PIR6StripMenue.Text = "PIR 6 (aktiv)" And hc.HelligkeitPIR2.Text = "Helligkeitseinstellung (aktiv)", 8))
                hc.PIR6deaktivieren.PerformClick()
                hc.DeaktivierenToolStripMenuItem5.PerformClick()
                ' Same check in reverse: after the two deactivations both captions must read
                ' "(inaktiv)".
                Assert.True(WaitFor(Function() hc.PIR6StripMenue.Text = "PIR 6 (inaktiv)" And hc.HelligkeitPIR2.Text = "Helligkeitseinstellung (inaktiv)", 8))
            Finally
                Schliessen()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub TogglesAnswerShowInTheNextPollAndFactoryResetClearsThem()
        Using StandIn.Network("HouseControl", Adresse)
            Dim hc = Oeffnen()
            Try
                hc.UrlaubsmodusAktivierenToolStripMenuItem.PerformClick()
                Assert.Equal("Urlaubsmodus deaktivieren", hc.UrlaubsmodusAktivierenToolStripMenuItem.Text)
                hc.MechanischerGongAktiviertToolStripMenuItem.PerformClick()
                Assert.Equal("Mechanischer-Gong aktiviert", hc.MechanischerGongAktiviertToolStripMenuItem.Text)
                ' Blanking the captions means the wait below can pass only when the form rewrites
                ' them from the device's answers, not from the click's own caption change.
                hc.UrlaubsmodusAktivierenToolStripMenuItem.Text = ""
                hc.MechanischerGongAktiviertToolStripMenuItem.Text = ""
                Assert.True(WaitFor(Function() hc.UrlaubsmodusAktivierenToolStripMenuItem.Text = "Urlaubsmodus deaktivieren" And
                                        hc.MechanischerGongAktiviertToolStripMenuItem.Text = "Mechanischer-Gong aktiviert", 8))
                hc.RegensensorMenu.PerformClick()
                Assert.Equal("Regensensor deaktivieren", hc.RegensensorMenu.Text)
                ' The factory reset puts every toggle back, as the next poll shows.
                Answering(DialogResult.Yes, Function()
                                                hc.WerkseinstellungenToolStripMenuItem.PerformClick()
                                                Return True
                                            End Function)
                ' After the reset all three toggles must show their opposite captions again,
                ' including the gong caption changing to "Melodischer-Gong aktiviert".
                Assert.True(WaitFor(Function() hc.UrlaubsmodusAktivierenToolStripMenuItem.Text = "Urlaubsmodus aktivieren" And
                                        hc.MechanischerGongAktiviertToolStripMenuItem.Text = "Melodischer-Gong aktiviert" And
                                        hc.RegensensorMenu.Text = "Regensensor aktivieren", 8))
            Finally
                Schliessen()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub DoorbellOpensThePopupAndItsOpenButtonIsActedOn()
        ' With "ring" passed to StandIn.Network, the test expects the bell popup to be visible and
        ' Timer5 running as soon as the form has opened.
        Using StandIn.Network("HouseControl", Adresse, "ring")
            Dim hc = Oeffnen()
            Try
                Dim popup = ZalriVik.My.MyProject.Forms.KlingelPopUp
                Assert.True(popup.Visible)
                Assert.True(hc.Timer5.Enabled)
                Ausloesen(popup.open, "OnClick")
                ' Right after the open button, KlingelAction must be 250; within 3 seconds it must
                ' be back to 0 with Timer5 stopped.
                Assert.Equal(250, hc.KlingelAction)
                Assert.True(WaitFor(Function() hc.KlingelAction = 0 And Not hc.Timer5.Enabled, 3))
            Finally
                Schliessen()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ProgrammedTimesAndThresholdsAreKeptPerObject()
        Using StandIn.Network("HouseControl", Adresse)
            Dim hc = Oeffnen()
            Try
                Schieben(hc.SliderZimmer, 15)         ' Zusatz, Aussenanlage
                hc.TimeBoxUP.Text = "07:30" : hc.TimeBoxDOWN.Text = "20:15"
                hc.btn_setTime.PerformClick()
                ' Switching to room 0 and back makes the form reload the boxes for room 15, so the
                ' times shown are the stored ones, not the text just typed.
                Schieben(hc.SliderZimmer, 0) : Schieben(hc.SliderZimmer, 15)
                Assert.Equal("07:30", hc.TimeBoxUP.Text)
                Assert.Equal("20:15", hc.TimeBoxDOWN.Text)
                Schieben(hc.SliderZimmer, 13)         ' Aussenbeleuchtung, Licht Weg
                hc.BoxLDRUP.SelectedIndex = 5 : hc.BoxLDRDown.SelectedIndex = 2
                hc.btnLDRSet.PerformClick()
                ' The same away-and-back move for the light thresholds: combo indices 5 and 2 must
                ' return for object 0.
                Schieben(hc.SliderObjekt, 1) : Schieben(hc.SliderObjekt, 0)
                Assert.Equal(5, hc.BoxLDRUP.SelectedIndex)
                Assert.Equal(2, hc.BoxLDRDown.SelectedIndex)
                Schieben(hc.SliderZimmer, 3) : Schieben(hc.SliderObjekt, 3)   ' Küche, Licht Decke 2
                ' The TIME checkbox is kept per object: checked on object 3, unchecked on object
                ' 2, and checked again back on object 3.
                Ausloesen(hc.CheckBoxTIME, "OnClick")
                Assert.True(hc.CheckBoxTIME.Checked)
                Schieben(hc.SliderObjekt, 2)
                Assert.False(hc.CheckBoxTIME.Checked)
                Schieben(hc.SliderObjekt, 3)
                Assert.True(hc.CheckBoxTIME.Checked)
                ' Lichtsensor für alle: die Box des Objekts bleibt leer, auch nach Zimmer- und Objektwechsel
                Schieben(hc.SliderZimmer, 13)         ' Aussenbeleuchtung, Licht Weg
                ' Checking CheckBoxLDR and then CheckBoxLDRALL must leave the object's own box
                ' unchecked after both a room change and an object change.
                Ausloesen(hc.CheckBoxLDR, "OnClick")
                Ausloesen(hc.CheckBoxLDRALL, "OnClick")
                Schieben(hc.SliderZimmer, 0) : Schieben(hc.SliderZimmer, 13)
                Assert.False(hc.CheckBoxLDR.Checked)
                Schieben(hc.SliderObjekt, 1) : Schieben(hc.SliderObjekt, 0)
                Assert.False(hc.CheckBoxLDR.Checked)
            Finally
                Schliessen()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub OpenPanelFollowsTheControlModeAndTheObject()
        Using StandIn.Network("HouseControl", Adresse)
            Dim hc = Oeffnen()
            Try
                Ausloesen(hc.prgLabel, "OnClick")     ' ">>": the panel opens, Timer7 runs
                Assert.True(hc.Timer7.Enabled)
                Schieben(hc.SliderZimmer, 4) : Schieben(hc.SliderObjekt, 4)   ' Bad 1, Licht Wand
                ' These checks use WaitFor rather than direct asserts, so they may be met by a
                ' later tick or message instead of at once, within 2 seconds.
                Assert.True(WaitFor(Function() hc.LabelUP.Text = "An" And Not hc.btn_setTime.Enabled And Not hc.btnLDRSet.Enabled, 2))
                Ausloesen(hc.CheckBoxTIME, "OnClick")
                Assert.True(WaitFor(Function() hc.btn_setTime.Enabled And hc.TimeBoxUP.Enabled And Not hc.BoxLDRUP.Enabled, 2))
                Schieben(hc.SliderObjekt, 0)          ' Rolllade 1
                ' Moving to object 0 must change the lower LDR label to "Runter".
                Assert.True(WaitFor(Function() hc.LabelLDRDOWN.Text = "Runter", 2))
            Finally
                Schliessen()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub DeviceErrorBlinksUntilItsMessageIsRead()
        Using StandIn.Network("HouseControl", Adresse, "error")
            Dim hc = Oeffnen()
            Try
                ' With "error" passed to StandIn.Network, the indicator is visible and Timer4 is
                ' running straight after opening.
                Assert.True(hc.ZeigerFarbe.Visible)
                Assert.True(hc.Timer4.Enabled)
                ' The poll's error branch with an object past the four Zusatz names selected.
                Schieben(hc.SliderObjekt, 5)
                ' Clearing TimeBox1 makes the wait succeed only once the form writes "30" into it
                ' again while the error condition holds.
                hc.TimeBox1.Text = ""
                Assert.True(WaitFor(Function() hc.TimeBox1.Text = "30", 8))
                hc.ErrorwarnungEntgegennehmenToolStripMenuItem.PerformClick()
                Assert.False(hc.ZeigerFarbe.Visible)
                Assert.False(hc.Timer4.Enabled)
                ' After the warning is acknowledged, the fourth character (index 3) of the
                ' device's answer to "?5p" must be '0'.
                Assert.Equal("0"c, Geraet("?5p")(3))
            Finally
                Schliessen()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub UpdateOfferHandsTheChosenCardToTheUpdater()
        Using StandIn.Network("HouseControl", Adresse, "0.9.9")     ' older than Form1's 1.0.0
            Dim hc = Oeffnen()
            Dim hub = ZalriVik.My.MyProject.Forms.Form1
            Try
                ' The card choice is armed before the version click, because that click leads to
                ' the update dialog being shown.
                SobaldOffen(Of HouseBasic_Updatetyp)(Sub(f) f.Button1.PerformClick())   ' display card
                ' Answering says Yes to the update question, and the hub fields checked below
                ' record the chosen card, the update target and its address.
                Answering(DialogResult.Yes, Function()
                                                hc.VersionAuslesenToolStripMenuItem1.PerformClick()
                                                Return True
                                            End Function)
                Assert.Equal(2, hub.HouseControlTyp)
                Assert.Equal(1, hub.EXT_UPDATE_START)
                Assert.Equal("HouseControlDisplay", hub.UpdateDevice)
                Assert.Equal(Adresse, hub.MyUsedIPUpdate)
                Assert.True(ZalriVik.My.MyProject.Forms.MDUpdater.Visible)
                Assert.False(hc.Visible)
            Finally
                ' These hub fields are reset in Finally, so a failed assertion cannot leave an
                ' update request set for a later test that uses the same Form1.
                hub.EXT_UPDATE_START = 0 : hub.UpdateDevice = "" : hub.MyUsedIPUpdate = "" : hub.HouseControlTyp = 0
                Schliessen()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub CameraSettingsHelpAndBackToTheHub()
        Using StandIn.Network("HouseControl", Adresse)
            Dim hc = Oeffnen()
            Try
                ' The camera input dialog is filled and confirmed by the timer once it shows,
                ' during the first IPKamera click.
                SobaldOffen(Of IPCamera_Inputs)(Sub(f)
                                                    f.BOX_IP.Text = "http://127.0.0.5:8080/" : f.BOX_NAME.Text = "gast" : f.BOX_PW.Text = "pw"
                                                    f.btn_ok.PerformClick()
                                                End Sub)
                Ausloesen(hc.IPKamera, "OnClick")
                Assert.Equal("IP-Kamera aktiviert", hc.IPKamera.Text)
                Assert.True(ZalriVik.My.Settings.IPKamera_activ)
                Assert.Equal("http://127.0.0.5:8080/", ZalriVik.My.Settings.IPKamera_IP)
                ' A second click turns the camera off and clears the stored address to "".
                Ausloesen(hc.IPKamera, "OnClick")
                Assert.False(ZalriVik.My.Settings.IPKamera_activ)
                Assert.Equal("", ZalriVik.My.Settings.IPKamera_IP)
                ' OnLinkClicked needs a LinkLabelLinkClickedEventArgs, built here from the label's
                ' first link.
                Ausloesen(hc.linkhelp, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(hc.linkhelp.Links(0)))
                Assert.True(ZalriVik.My.MyProject.Forms.HouseControl_Hilfedatei.Visible)
                ' LinkLabel2 is the back link: it must hide this form, show the hub and store
                ' "FORM1" as the start key.
                Ausloesen(hc.LinkLabel2, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(hc.LinkLabel2.Links(0)))
                Assert.True(ZalriVik.My.MyProject.Forms.Form1.Visible)
                Assert.False(hc.Visible)
                Assert.Equal("FORM1", ZalriVik.My.Settings.FORM_START_DEF)
            Finally
                Schliessen()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub NetworkRegistrationSendsItsLineOnlyWhenRegistered()
        Using StandIn.Network("HouseControl", Adresse)
            Dim hc = Oeffnen()
            Try
                SobaldOffen(Of NetworkRegistration)(Sub(f)
                                                        f.SSID.Text = "Heimnetz"
                                                        f.Passwort.Text = "geheim1"
                                                        f.btngrun.PerformClick()
                                                    End Sub)
                hc.ImNetzwerkAnmeldenToolStripMenuItem.PerformClick()
                ' The device must have received the SSID and the password joined by "~" in its
                ' answer to "?5n".
                Assert.Equal("0Heimnetz~geheim1", Geraet("?5n"))
                ' Closed by the title bar the second time: nothing is sent again.
                SobaldOffen(Of NetworkRegistration)(Sub(f) f.Close())
                hc.ImNetzwerkAnmeldenToolStripMenuItem.PerformClick()
                Assert.False(ZalriVik.My.MyProject.Forms.Form1.NetWorkRegistartation)
            Finally
                Schliessen()
            End Try
        End Using
    End Sub
End Class
