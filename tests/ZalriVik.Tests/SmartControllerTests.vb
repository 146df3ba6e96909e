Imports System.Reflection
Imports ZalriVik

''' <summary>
''' SmartController, der CV-Programmer, wie Form1 ihn öffnet, gegen den Programmer-Stand-in.
''' </summary>
Public Class SmartControllerTests

    Private Const Link As String = "usb-FTDI_MD_Programmer_PR01-if00-port0"

    ''' <summary>Öffnet das Formular über den Hub und wartet, bis es verbunden ist.</summary>
    Private Function OpenConnected(Optional handedOver As Boolean = False) As SmartController
        ' The settings are set before the form opens, so every test starts from locomotive address
        ' 3, switch address 1, a 500 mA limit and SpeedSteps 2, which the drive tests show as a
        ' 128-step slider.
        ZalriVik.My.Settings.NoNotifySC = True
        ZalriVik.My.Settings.LokAddr = "3"
        ZalriVik.My.Settings.SwitchAddr = "1"
        ZalriVik.My.Settings.ProtoColl = 0
        ZalriVik.My.Settings.SpeedSteps = 2
        ZalriVik.My.Settings.RocoMode = False
        ZalriVik.My.Settings.CurrentLimit = 500
        ' Opening through Form1 takes the same path as the hub's own button, so the form gets
        ' whatever the hub hands a device form.
        ZalriVik.My.MyProject.Forms.Form1.OpenDeviceForm("SmartController")
        Dim sc = ZalriVik.My.MyProject.Forms.SmartController
        ' The form counts as ready when the title carries the device version and the status label
        ' reads connected. With handedOver the port has gone to the updater, so only the title is
        ' awaited. If the wait of 20 runs out, the message shows both texts.
        Assert.True(Dialogs.WaitFor(Function() sc.Text.Contains("Geräte-Version") AndAlso (handedOver OrElse sc.Connected.Text.StartsWith("Verbunden")), 20), sc.Text & " / " & sc.Connected.Text)
        Return sc
    End Function

    ''' <summary>Zurück zu Form1 über LinkLabel2, wie der Benutzer; das Formular wird verworfen.</summary>
    Private Sub Leave(sc As SmartController)
        Try
            ' LinkLabel has no PerformClick, so the protected OnLinkClicked is invoked by
            ' reflection with the label's first link, raising LinkClicked as a real click would.
            GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(sc.LinkLabel2, {New LinkLabelLinkClickedEventArgs(sc.LinkLabel2.Links(0))})
            Assert.False(sc.Visible)
            Assert.True(ZalriVik.My.MyProject.Forms.Form1.Visible)
            ' Leaving must store FORM1 as the start form, so the next program start opens the hub.
            Assert.Equal("FORM1", ZalriVik.My.Settings.FORM_START_DEF)
        Finally
            ' The dispose and the reset run even when an assert above fails, so a failed test
            ' still leaves FORM1 as the start form.
            sc.Dispose()
            ZalriVik.My.Settings.FORM_START_DEF = "FORM1"
            ' LinkLabel2 showed the hub; a hub never shown is what the next test finds.
            ZalriVik.My.MyProject.Forms.Form1.Dispose()
        End Try
    End Sub

    ''' <summary>Moves the speed slider as the user does: new value, then its Scroll event.</summary>
    Private Shared Sub Drive(sc As SmartController, speed As Integer)
        sc.SpeedStep.Value = speed
        ' Setting Value alone does not raise Scroll, which only user moves trigger, so OnScroll is
        ' invoked by reflection and the form's handler reacts to the new speed.
        GetType(TrackBar).GetMethod("OnScroll", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(sc.SpeedStep, {EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub ConnectsAndWritesACvThatReadsBack()
        Using StandIn.Serial("Programmer", Link)
            Dim sc = OpenConnected()
            Try
                Assert.Contains("1.2.9", sc.Text)
                Assert.Equal("15", sc.DatenPakets.Text)
                sc.cvaddr.Text = "3"
                sc.cvValue.Text = "200"
                sc.cvwrite.PerformClick()
                Assert.Equal("OK", sc.RW_LB.Text)
                ' Clearing the field first proves that the 200 shown afterwards came from the read
                ' and not from the write.
                sc.cvValue.Text = ""
                sc.cvread.PerformClick()
                Assert.Equal("OK", sc.RW_LB.Text)
                Assert.Equal("200", sc.cvValue.Text)
                ' The bit boxes follow the value read: 200 = 128 + 64 + 8, so CheckBox1, 2 and 5
                ' are set and CheckBox8, the lowest bit, is clear. CheckBox n holds bit 8 − n.
                Assert.True(sc.CheckBox1.Checked And sc.CheckBox2.Checked And sc.CheckBox5.Checked And Not sc.CheckBox8.Checked)
            Finally
                Leave(sc)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub OffersTheUpdateAndHandsThePortToMDUpdater()
        Using dev = StandIn.Serial("Programmer", Link, "1.2.6")
            Dim hub = ZalriVik.My.MyProject.Forms.Form1
            ' Cleared first, so the later assert of 1 shows that the form itself started the
            ' external update.
            hub.EXT_UPDATE_START = 0
            Dim sc = Dialogs.Answering(DialogResult.Yes, Function()
                                                             Dim f = OpenConnected(True)
                                                             Dialogs.WaitFor(Function() ZalriVik.My.MyProject.Forms.MDUpdater.Visible, 5)
                                                             Return f
                                                         End Function)
            Try
                Assert.True(ZalriVik.My.MyProject.Forms.MDUpdater.Visible)
                Assert.Contains("1.2.6", sc.Text)
                Assert.Equal(1, hub.EXT_UPDATE_START)
                Assert.Equal("GALRARIX Programmer", hub.UpdateDevice)
                Assert.Equal("MD Programmer (" & dev.Port & ")", hub.COM_PORT_UPDATE)
                ' The form's port is closed so the updater can open the same device; the hub
                ' fields name the device and port it uses.
                Assert.False(sc.SerialPort1.IsOpen)
            Finally
                ' The hub fields and the updater window are reset before Leave, so nothing from
                ' the handover reaches later tests.
                hub.EXT_UPDATE_START = 0
                hub.UpdateDevice = ""
                hub.COM_PORT_UPDATE = ""
                ZalriVik.My.MyProject.Forms.MDUpdater.Hide()
                Leave(sc)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ReadsTheDecoderInfoAndNamesTheMaker()
        Using StandIn.Serial("Programmer", Link)
            Dim sc = OpenConnected()
            Try
                sc.Button3.PerformClick()
                Assert.Equal("OK", sc.RW_LB.Text)
                Assert.Contains("MD-Electronics", sc.Label13.Text)
                Assert.Equal("Version: 2.3", sc.Label14.Text)
                Assert.Equal("Decodertyp 1: Typ-ID 5", sc.Label15.Text)
                Assert.Equal("Decodertyp 2: Typ-ID 1", sc.Label16.Text)
            Finally
                Leave(sc)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub WritesARegisterThatReadsBackIntoTheBitBoxes()
        Using StandIn.Serial("Programmer", Link)
            Dim sc = OpenConnected()
            Try
                sc.RegisterRegValue.Text = "5"
                sc.CheckBox3.Checked = True
                sc.CheckBox6.Checked = True
                ' Checking two bit boxes builds the value: CheckBox3 is bit 5 (32) and CheckBox6
                ' is bit 2 (4), so 32 + 4 = 36, matching CheckBox n as bit 8 − n.
                Assert.Equal("36", sc.RegisterValue.Text)
                sc.RegisterWrite.PerformClick()
                Assert.Equal("OK", sc.RW_LB.Text)
                ' The field and CheckBox3 are cleared so the read must restore both the value and
                ' the bit box.
                sc.RegisterValue.Text = ""
                sc.CheckBox3.Checked = False
                sc.RegisterRead.PerformClick()
                Assert.Equal("OK", sc.RW_LB.Text)
                Assert.Equal("36", sc.RegisterValue.Text)
                Assert.True(sc.CheckBox3.Checked)
                ' Register 5 is CV29.
                sc.cvaddr.Text = "29"
                sc.cvread.PerformClick()
                Assert.Equal("36", sc.cvValue.Text)
            Finally
                Leave(sc)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub WritesTheLongAddressAndReadsItBack()
        Using StandIn.Serial("Programmer", Link)
            Dim sc = OpenConnected()
            Try
                sc.LangeAdrr.Text = "2000"
                sc.Button1.PerformClick()
                ' The long address splits as in DCC: CV17 = 192 + 2000 \ 256 = 192 + 7 = 199, and
                ' CV18 = 2000 mod 256 = 208.
                Assert.Equal("CV17 = 199", sc.Label8.Text)
                Assert.Equal("CV18 = 208", sc.Label9.Text)
                sc.Weichenaddr.Text = "300"
                sc.Button2.PerformClick()
                ' Turnout address 300 splits into 300 \ 256 = 1 for the high CV and 300 mod 256 =
                ' 44 for the low one.
                Assert.Equal("CV hoch = 1", sc.Label10.Text)
                Assert.Equal("CV tief = 44", sc.Label11.Text)
                sc.WriteLokAddr.PerformClick()
                Assert.Equal("OK", sc.RW_LB.Text)
                ' Address field and label are cleared so Button5 must read the address back from
                ' the decoder and recompute CV17; LokAdresse takes the read address as well.
                sc.LangeAdrr.Text = ""
                sc.Label8.Text = ""
                sc.Button5.PerformClick()
                Assert.Equal("2000", sc.LangeAdrr.Text)
                Assert.Equal("CV17 = 199", sc.Label8.Text)
                Assert.Equal("2000", sc.LokAdresse.Text)
            Finally
                Leave(sc)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub DriveSpeedReachesTheProgrammerAndOverloadStopsIt()
        Using StandIn.Serial("Programmer", Link)
            Dim sc = OpenConnected()
            Try
                Assert.Equal(128, sc.SpeedStep.Maximum)
                ' 20 mA for the track, 480 mA at full speed: 64 of 128 steps draw 260 mA.
                Drive(sc, 64)
                Assert.True(Dialogs.WaitFor(Function() sc.RW_LB.Text = "FAHREN/TESTEN (260 mA)", 6), sc.RW_LB.Text)
                ' 28 steps: the speed is held at 28, full speed, 500 mA reaches the 500 mA limit.
                sc.DriveSteps.SelectedIndex = 1
                ' Switching to 28 steps clamps the slider from 64 to its new maximum of 28.
                Assert.Equal(28, sc.SpeedStep.Value)
                Assert.True(Dialogs.WaitFor(Function() sc.RW_LB.Text = "ÜBERLAST", 6), sc.RW_LB.Text)
                ' Stop returns the slider to 0; F0 then powers the track at zero speed, drawing
                ' only the 20 mA base.
                sc.StopTest.PerformClick()
                Assert.Equal(0, sc.SpeedStep.Value)
                sc.F0.Checked = True
                Assert.True(Dialogs.WaitFor(Function() sc.RW_LB.Text = "FAHREN/TESTEN (20 mA)", 6), sc.RW_LB.Text)
            Finally
                Leave(sc)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub StopTestpultKeepsTheTrackOffUntilTheUserDrives()
        Using StandIn.Serial("Programmer", Link)
            Dim sc = OpenConnected()
            Try
                Drive(sc, 64)
                Assert.True(Dialogs.WaitFor(Function() sc.RW_LB.Text = "FAHREN/TESTEN (260 mA)", 6), sc.RW_LB.Text)
                sc.StopTest.PerformClick()
                ' WaitFor returns False when the text stays STOP for the whole 3.2, so the track
                ' is not powered again within that time.
                Assert.False(Dialogs.WaitFor(Function() sc.RW_LB.Text <> "STOP", 3.2), sc.RW_LB.Text)
                ' The stand-in's status: no current, the track is off.
                sc.SerialPort1.Write("V" & vbLf)
                ' Waits for at least 13 bytes so the status prefix is complete before ReadExisting
                ' takes it.
                Assert.True(Dialogs.WaitFor(Function() sc.SerialPort1.BytesToRead >= 13, 2))
                Assert.StartsWith("STATUS:0," & Chr(0) & "," & Chr(0) & ",", sc.SerialPort1.ReadExisting())
                ' 10 of 128 steps: 20 + 37 mA.
                Drive(sc, 10)
                Assert.True(Dialogs.WaitFor(Function() sc.RW_LB.Text = "FAHREN/TESTEN (57 mA)", 6), sc.RW_LB.Text)
            Finally
                Leave(sc)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub SwitchesATurnoutAndWritesPomAndPacketCounts()
        Using StandIn.Serial("Programmer", Link)
            Dim sc = OpenConnected()
            Try
                ' A turnout command powers the track and starts the current monitoring.
                sc.SwitchAddr.Text = "300"
                sc.SwitchLeft.PerformClick()
                Assert.True(Dialogs.WaitFor(Function() sc.RW_LB.Text = "FAHREN/TESTEN (20 mA)", 6), sc.RW_LB.Text)
                sc.POM_SW_ADR.Text = "33"
                sc.POM_SW_VAL.Text = "4"
                ' Button6 sends the POM write for switch decoder address 33 with value 4; the test
                ' goes on without checking a result for it.
                sc.Button6.PerformClick()
                ' Locomotive 3 is the decoder on the track: POM writes its CV.
                sc.POM_LOC_ADDR.Text = "3"
                sc.POM_LOC_VALUE.Text = "77"
                ' The later service-mode read of CV3 returning 77 is what shows the POM write
                ' reached the decoder.
                sc.Button7.PerformClick()
                sc.DatenPakets.Text = "20"
                sc.ResetPakets.Text = "11"
                ' ResetDatenPaket sends both counts to the device, which keeps them for the
                ' reconnect below.
                sc.ResetDatenPaket.PerformClick()
                sc.cvaddr.Text = "3"
                sc.cvread.PerformClick()
                Assert.Equal("77", sc.cvValue.Text)
            Finally
                Leave(sc)
            End Try
            ' The packet counts come back at the next connect.
            Dim again = OpenConnected()
            Try
                Assert.Equal("20", again.DatenPakets.Text)
                Assert.Equal("11", again.ResetPakets.Text)
            Finally
                Leave(again)
            End Try
        End Using
    End Sub

    ''' <summary>Beantwortet die nächsten Eingabefelder (InputBox) der Reihe nach mit diesen Texten.</summary>
    Private Function AnsweringInput(Of TResult)(answers As String(), action As Func(Of TResult)) As TResult
        ' Answers are handed out in order, one per dialog.
        Dim pending As New Queue(Of String)(answers)
        ' A Forms timer ticks on the UI thread, so it keeps firing while a modal InputBox runs its
        ' own message loop and can fill the box the action is blocked on.
        Dim typer As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler typer.Tick, Sub()
                                   For Each f As Form In Application.OpenForms
                                       Dim box = f.Controls.OfType(Of TextBox)().FirstOrDefault()
                                       ' Only a modal form with a text box is answered, using its
                                       ' first box; setting DialogResult closes it, and Exit For
                                       ' limits each tick to one answer.
                                       If f.Modal AndAlso box IsNot Nothing AndAlso pending.Count > 0 Then
                                           box.Text = pending.Dequeue()
                                           f.DialogResult = DialogResult.OK
                                           Exit For
                                       End If
                                   Next
                               End Sub
        typer.Start()
        Try
            Return action()
        Finally
            ' Stopping in Finally keeps leftover answers from filling dialogs in later tests.
            typer.Stop()
        End Try
    End Function

    <Fact>
    Public Sub MakesAListTemplateWritesTheListAndReadsItBack()
        ' Mono does not make the desktop folder that Windows always has.
        Directory.CreateDirectory(ZalriVik.My.MyProject.Forms.Form1.Speicherort_Desktop)
        ' The template is expected under the hub's desktop path, named from the second answer plus
        ' .txt.
        Dim listFile = Path.Combine(ZalriVik.My.MyProject.Forms.Form1.Speicherort_Desktop, "sc_cv_liste.txt")
        Using StandIn.Serial("Programmer", Link)
            Dim sc = OpenConnected()
            Try
                ' The first answer is the CV count, 3, giving template entries 1 to 3 with empty
                ' values; the second is the file name.
                AnsweringInput({"3", "sc_cv_liste"}, Function()
                                                               sc.Button9.PerformClick()
                                                               Return True
                                                           End Function)
                Assert.Equal(listFile, sc.TextBoxFlash.Text)
                Assert.Equal("1," & vbCrLf & "2," & vbCrLf & "3," & vbCrLf, File.ReadAllText(listFile))
                ' Lines without a value are left out.
                File.WriteAllText(listFile, "2,44" & vbCrLf & "3," & vbCrLf & "4,10" & vbCrLf)
                ' Button4 writes the list named in TextBoxFlash, which Button9 filled; the entry
                ' "3," has no value and is skipped.
                sc.Button4.PerformClick()
                Assert.Equal("OK", sc.RW_LB.Text)
                File.WriteAllText(listFile, "4," & vbCrLf & "2," & vbCrLf)
                ' readLIstCV reads each listed CV and rewrites the file in list order with the
                ' values written above: CV4 = 10, CV2 = 44.
                sc.readLIstCV.PerformClick()
                Assert.Equal("OK", sc.RW_LB.Text)
                Assert.Equal("4,10" & vbCrLf & "2,44" & vbCrLf, File.ReadAllText(listFile))
            Finally
                Leave(sc)
                File.Delete(listFile)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub LowerLimitStopsTheTrackAndTheHelpOpens()
        Using StandIn.Serial("Programmer", Link)
            Dim sc = OpenConnected()
            Try
                sc.CurrentTrackbar.Value = 200
                ' As in Drive, OnScroll is invoked by reflection; the handler then stores the
                ' limit in the label and in the settings.
                GetType(TrackBar).GetMethod("OnScroll", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(sc.CurrentTrackbar, {EventArgs.Empty})
                Assert.Equal("Test-Limit 200mA", sc.CurentMaxLabel.Text)
                Assert.Equal(200, ZalriVik.My.Settings.CurrentLimit)
                ' 64 of 128 steps draw 260 mA, above the limit.
                Drive(sc, 64)
                Assert.True(Dialogs.WaitFor(Function() sc.RW_LB.Text = "ÜBERLAST", 6), sc.RW_LB.Text)
                ' CheckBox9 is tied to NoNotifySC: unchecking it clears the setting.
                sc.CheckBox9.Checked = False
                Assert.False(ZalriVik.My.Settings.NoNotifySC)
                ' Clicking LinkLabel5 the same way opens HilfeProgrammer.
                GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(sc.LinkLabel5, {New LinkLabelLinkClickedEventArgs(sc.LinkLabel5.Links(0))})
                Assert.True(ZalriVik.My.MyProject.Forms.HilfeProgrammer.Visible)
            Finally
                ZalriVik.My.MyProject.Forms.HilfeProgrammer.Close()
                Leave(sc)
                ' Settings outlive the test, so the changed limit and notification flag are put
                ' back.
                ZalriVik.My.Settings.CurrentLimit = 500
                ZalriVik.My.Settings.NoNotifySC = True
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ReadErrorsAreRetriedUpToThreeAttempts()
        ' The decoder misses the next four commands: the write fails all three attempts, the read
        ' succeeds at its second.
        Using StandIn.Serial("Programmer", Link, "misses=4")
            Dim sc = OpenConnected()
            Try
                sc.cvaddr.Text = "1"
                sc.cvValue.Text = "9"
                sc.cvwrite.PerformClick()
                ' Each of the three write attempts takes one of the first three misses, so the
                ' write ends in FEHLER.
                Assert.Equal("FEHLER", sc.RW_LB.Text)
                sc.LokAdresse.Text = ""
                ' The read's first attempt takes the fourth miss and its second succeeds. CV1
                ' holds address 3, and reading CV1 also fills LokAdresse, which was cleared to
                ' prove it.
                sc.cvread.PerformClick()
                Assert.Equal("OK", sc.RW_LB.Text)
                Assert.Equal("3", sc.cvValue.Text)
                Assert.Equal("3", sc.LokAdresse.Text)
            Finally
                Leave(sc)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ShortCircuitIsReported()
        Using StandIn.Serial("Programmer", Link, "short")
            Dim sc = OpenConnected()
            Try
                sc.cvaddr.Text = "3"
                sc.cvValue.Text = "9"
                sc.cvwrite.PerformClick()
                ' The short is reported as KURZSCHLUSS on every programming path tried: CV write,
                ' CV read and register read.
                Assert.Equal("KURZSCHLUSS", sc.RW_LB.Text)
                sc.cvread.PerformClick()
                Assert.Equal("KURZSCHLUSS", sc.RW_LB.Text)
                sc.RegisterRegValue.Text = "1"
                sc.RegisterRead.PerformClick()
                Assert.Equal("KURZSCHLUSS", sc.RW_LB.Text)
                ' On the powered track the short draws the device's maximum.
                sc.SwitchRight.PerformClick()
                Assert.True(Dialogs.WaitFor(Function() sc.RW_LB.Text = "ÜBERLAST", 6), sc.RW_LB.Text)
            Finally
                Leave(sc)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub CancelStopsTheListBetweenTwoLines()
        ' Three list entries, for CVs 50 to 52 with values 7 to 9.
        Dim listFile = Path.GetTempFileName()
        File.WriteAllText(listFile, "50,7" & vbCrLf & "51,8" & vbCrLf & "52,9" & vbCrLf)
        Using StandIn.Serial("Programmer", Link)
            Dim sc = OpenConnected()
            ' Fires once, 100 after start, and clicks Button8 to cancel; it stops itself first so
            ' it cannot fire again.
            Dim cancel As New System.Windows.Forms.Timer With {.Interval = 100}
            AddHandler cancel.Tick, Sub()
                                        cancel.Stop()
                                        sc.Button8.PerformClick()
                                    End Sub
            Try
                sc.TextBoxFlash.Text = listFile
                cancel.Start()
                ' PerformClick returns only when the list run ends; the timer's click can land
                ' only while that handler lets messages through. The asserts expect CV50 written
                ' and CV52 never reached, so it still reads 0.
                sc.Button4.PerformClick()
                sc.cvaddr.Text = "50"
                sc.cvread.PerformClick()
                Assert.Equal("7", sc.cvValue.Text)
                sc.cvaddr.Text = "52"
                sc.cvread.PerformClick()
                Assert.Equal("0", sc.cvValue.Text)
            Finally
                cancel.Dispose()
                Leave(sc)
                File.Delete(listFile)
            End Try
        End Using
    End Sub
End Class
