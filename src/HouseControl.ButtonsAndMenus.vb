Imports System.Threading

Partial Public Class HouseControl
    Inherits System.Windows.Forms.Form

    ' Commands below that are not "?5p", "?9c", "?9g", "?9h", "~" or "&" are this program's choice;
    ' stubs/Devices/HouseControlMode.vb lists them all. Object and room go last: ValueObjkt as one
    ' digit, then GiveChambreValue().

#Region "Zimmer und Objekte"

    ''' <summary>
    ''' Blinds go up, gates open (state 1); lights and the Zusatz objects toggle, and the reply,
    ''' compared with WichReceiveText, sets the stored caption. "Zeit synchronisieren" sends the PC
    ''' time instead.
    ''' </summary>
    Private Sub button_upORswitch_Click(sender As Object, e As EventArgs) Handles button_upORswitch.Click
        ' isDevicealive pings for at most 50 ms. When the device is unreachable, nothing is sent,
        ' and the time-sync case below is not checked either.
        If isDevicealive() = False Then Return
        ' The time-sync entry is recognised by its room and object captions, not by its object
        ' number. The Return inside this branch keeps the "?1s" switch command below from also
        ' being sent for it.
        If ZimmerNamen(ValueChmbr) = "Zusatz" AndAlso ObjektZusatzNamen(ValueObjkt) = "Zeit synchronisieren" Then
            pctime = DateTime.Now
            stunde = pctime.Hour : minute = pctime.Minute : sekunde = pctime.Second
            mesz = If(pctime.IsDaylightSavingTime(), 1, 0)
            ' Hour, minute and second each go out as two digits, followed by a single digit for
            ' summer time. Example: 07:05:09 in summer time gives "?1t0705091".
            SendWLAN_STRING("?1t" & stunde.ToString("00") & minute.ToString("00") & sekunde.ToString("00") & mesz, NOReceiveData)
            NotifyIcon1.ShowBalloonTip(1500, "HouseControl", "Die Uhrzeit wurde übertragen", ToolTipIcon.Info)
            Return
        End If
        ' A caption of "ausschalten" sends 0. Any other caption, "einschalten" included, sends 1.
        switch = If(button_upORswitch.Text = "ausschalten", 0, 1)
        ' Blinds and gates answer nothing (WichReceiveText is Nothing for them).
        Dim Antworterwartet As Boolean = WichReceiveText(switch) IsNot Nothing
        ' The state digit comes right after the object digit. Example: object 3 switched on gives
        ' "?1s31", followed by the room code from GiveChambreValue.
        SendWLAN_STRING("?1s" & ValueObjkt & switch & GiveChambreValue(), Antworterwartet)
        If Antworterwartet Then
            ' This sleep blocks the UI thread for ReceiveWaitDelay so the device has time to
            ' answer before the reply is read.
            Thread.Sleep(ReceiveWaitDelay)
            Try
                ' If reading the reply throws, control jumps to the Catch. The caption then stays
                ' as it was, and nothing is written to the record or the settings.
                Dim Antwort As String = GetWLAN_DATA()
                Dim Beschriftung As String = button_upORswitch.Text
                ' This check has to come before the two comparisons below. When both expected
                ' texts are equal, the first ElseIf would match on every reply and force the
                ' caption to "ausschalten".
                If WichReceiveText(1) = WichReceiveText(0) Then
                    ' The gong answers "OKKlingel" either way; its caption stays.
                    NotifyIcon1.ShowBalloonTip(1500, "HouseControl", "Gong ausgelöst", ToolTipIcon.Info)
                ElseIf Antwort = WichReceiveText(1) Then
                    Beschriftung = "ausschalten"
                ElseIf Antwort = WichReceiveText(0) Then
                    Beschriftung = "einschalten"
                Else
                    ' For an unexpected reply, Beschriftung still holds the current caption, so
                    ' the three writes below store it unchanged.
                    NotifyIcon1.ShowBalloonTip(1500, "HouseControl", "Keine Antwort vom Gerät", ToolTipIcon.Error)
                End If
                ' The caption is kept in three places: the object's record, the settings and the
                ' button itself. All three are updated together so they agree.
                SetVarStructNmbr(0, "ButtonSwitchText", Beschriftung)
                My.Settings.HC_ButtonSwitch_Text = Beschriftung
                button_upORswitch.Text = Beschriftung
            Catch ex As Exception
                NotifyIcon1.ShowBalloonTip(1500, "HouseControl", "Keine Antwort vom Gerät", ToolTipIcon.Error)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Blinds go down, gates close (state 0).
    ''' </summary>
    Private Sub button_down_Click(sender As Object, e As EventArgs) Handles button_down.Click
        If isDevicealive() Then
            ' State 0 is sent with no reply expected, so this button never changes the switch
            ' caption.
            SendWLAN_STRING("?1s" & ValueObjkt & "0" & GiveChambreValue(), NOReceiveData)
        End If
    End Sub

    ''' <summary>
    ''' Dims the selected light, 0 to 15, sent as two digits.
    ''' </summary>
    Private Sub SliderBrightness_Scroll(sender As Object, e As EventArgs) Handles SliderBrightness.Scroll
        ' TrackBarValue takes the new slider position even when the device turns out to be
        ' unreachable.
        TrackBarValue = SliderBrightness.Value
        If isDevicealive() Then
            ' The brightness comes before the object digit here, unlike "?1s". Example: level 7 on
            ' object 2 gives "?1d072" plus the room code.
            SendWLAN_STRING("?1d" & TrackBarValue.ToString("00") & ValueObjkt & GiveChambreValue(), NOReceiveData)
        End If
    End Sub

#End Region

#Region "Programmiermenü"

    ' The check boxes use Click, not CheckedChanged: the slider handlers set Checked when they load
    ' an object, and that must not send anything.

    Private Sub CheckBoxcard_Click(sender As Object, e As EventArgs) Handles CheckBoxcard.Click
        Dim Zustand As Integer = If(CheckBoxcard.Checked, 1, 0)
        ' The flag is stored whether or not the ping succeeds. "?2k" carries only the state and
        ' the room code, with no object digit.
        SetVarStructNmbr(Zustand, "DimmCard", "")
        If isDevicealive() Then SendWLAN_STRING("?2k" & Zustand & GiveChambreValue(), NOReceiveData)
    End Sub

    ''' <summary>
    ''' Blinds (objects 0 and 1) keep the flag under TIMsingle1/2, lights under TIM_STATE1 to 4
    ''' (objects 2 to 5, outdoor lights 0 to 3), as the slider handlers read them.
    ''' </summary>
    Private Sub CheckBoxTIME_Click(sender As Object, e As EventArgs) Handles CheckBoxTIME.Click
        Dim Zustand As Integer = If(CheckBoxTIME.Checked, 1, 0)
        ' Index example: in an ordinary room, object 1 uses TIMsingle2 and object 3 uses
        ' TIM_STATE2. For the outdoor lights, object 0 uses TIM_STATE1.
        If ZimmerNamen(ValueChmbr) <> "Aussenbeleuchtung" And ValueObjkt <= 1 Then
            SetVarStructNmbr(Zustand, "TIMsingle" & (ValueObjkt + 1), "")
        Else
            SetVarStructNmbr(Zustand, "TIM_STATE" & If(ZimmerNamen(ValueChmbr) = "Aussenbeleuchtung", ValueObjkt + 1, ValueObjkt - 1), "")
        End If
        ' Example: time control switched on for object 4 sends "?2t14", followed by the room code.
        If isDevicealive() Then SendWLAN_STRING("?2t" & Zustand & ValueObjkt & GiveChambreValue(), NOReceiveData)
    End Sub

    Private Sub CheckBoxLDR_Click(sender As Object, e As EventArgs) Handles CheckBoxLDR.Click
        Dim Zustand As Integer = If(CheckBoxLDR.Checked, 1, 0)
        ' The slot names are derived the same way as in CheckBoxTIME_Click, with LDRsingle and
        ' LDR_STATE in place of the TIM names.
        If ZimmerNamen(ValueChmbr) <> "Aussenbeleuchtung" And ValueObjkt <= 1 Then
            SetVarStructNmbr(Zustand, "LDRsingle" & (ValueObjkt + 1), "")
        Else
            SetVarStructNmbr(Zustand, "LDR_STATE" & If(ZimmerNamen(ValueChmbr) = "Aussenbeleuchtung", ValueObjkt + 1, ValueObjkt - 1), "")
        End If
        If isDevicealive() Then SendWLAN_STRING("?2l" & Zustand & ValueObjkt & GiveChambreValue(), NOReceiveData)
    End Sub

    Private Sub CheckBoxALLTIME_Click(sender As Object, e As EventArgs) Handles CheckBoxALLTIME.Click
        SetTIMALL(If(CheckBoxALLTIME.Checked, 1, 0), 0)
        ' The two for-all modes exclude each other. Setting Checked from code does not raise
        ' Click, so nothing is sent for the box that gets cleared.
        CheckBoxLDRALL.Checked = False
        ' TIMAllChecked is not assigned in this handler, so the value sent is whatever SetTIMALL
        ' leaves in it.
        If isDevicealive() Then SendWLAN_STRING("?2T" & TIMAllChecked, NOReceiveData)
    End Sub

    ''' <summary>
    ''' The mirror of CheckBoxALLTIME: time control for all is switched off first.
    ''' </summary>
    Private Sub CheckBoxLDRALL_Click(sender As Object, e As EventArgs) Handles CheckBoxLDRALL.Click
        SetTIMALL(0, 1)
        ' Unlike TIMAllChecked, LDRAllChecked is set directly here from the box.
        LDRAllChecked = If(CheckBoxLDRALL.Checked, 1, 0)
        CheckBoxALLTIME.Checked = False
        If isDevicealive() Then SendWLAN_STRING("?2L" & LDRAllChecked, NOReceiveData)
    End Sub

    Private Sub TastbetriebSingle_Click(sender As Object, e As EventArgs) Handles TastbetriebSingle.Click
        Dim Zustand As Integer = If(TastbetriebSingle.Checked, 1, 0)
        ' Only the outdoor-versus-room index rule is applied, with no separate blind branch.
        ' Example: object 2 in a room stores TAST1.
        SetVarStructNmbr(Zustand, "TAST" & If(ZimmerNamen(ValueChmbr) = "Aussenbeleuchtung", ValueObjkt + 1, ValueObjkt - 1), "")
        ' IsTASTmodeAKTIV is called only after the flag has been stored.
        IsTASTmodeAKTIV()
        If isDevicealive() Then SendWLAN_STRING("?2m" & Zustand & ValueObjkt & GiveChambreValue(), NOReceiveData)
    End Sub

    Private Sub TastbetriebALL_Click(sender As Object, e As EventArgs) Handles TastbetriebALL.Click
        TASTALLChecked = If(TastbetriebALL.Checked, 1, 0)
        ' Turning key mode on for all clears the single box, without sending anything for it.
        ' Turning it off leaves the single box as it is.
        If TASTALLChecked = 1 Then TastbetriebSingle.Checked = False
        If isDevicealive() Then SendWLAN_STRING("?2M" & TASTALLChecked, NOReceiveData)
    End Sub

    ''' <summary>
    ''' Both times must read hh:mm; they are stored for the object and sent as hhmm hhmm.
    ''' </summary>
    Private Sub btn_setTime_Click(sender As Object, e As EventArgs) Handles btn_setTime.Click
        Dim Zeit As DateTime
        ' Zeit is only a scratch target; only whether both texts parse matters. The "HH:mm" format
        ' accepts "07:30" but rejects "7:30" and "25:00".
        If Not DateTime.TryParseExact(TimeBoxUP.Text, "HH:mm", Nothing, Globalization.DateTimeStyles.None, Zeit) Or
           Not DateTime.TryParseExact(TimeBoxDOWN.Text, "HH:mm", Nothing, Globalization.DateTimeStyles.None, Zeit) Then
            NotifyIcon1.ShowBalloonTip(1500, "HouseControl", "Bitte die Zeiten im Format hh:mm eingeben", ToolTipIcon.Error)
            Return
        End If
        ' The room and object are passed as caption texts, which the Write…Levels routines must
        ' match exactly.
        WriteTimeLevels(TimeBoxUP.Text, TimeBoxDOWN.Text, ZimmerNamen(ValueChmbr), LabelObjekt.Text)
        If isDevicealive() Then
            ' The colons are stripped and both times are sent back to back. Example: 06:45 and
            ' 21:30 for object 0 give "?2z064521300" plus the room code.
            SendWLAN_STRING("?2z" & TimeBoxUP.Text.Replace(":", "") & TimeBoxDOWN.Text.Replace(":", "") & ValueObjkt & GiveChambreValue(), NOReceiveData)
        End If
    End Sub

    ''' <summary>
    ''' The thresholds are the list positions 0 to 9, stored and sent as two digits each.
    ''' </summary>
    Private Sub btnLDRSet_Click(sender As Object, e As EventArgs) Handles btnLDRSet.Click
        ' The list positions are stored, not the displayed texts. With no entry selected,
        ' SelectedIndex is -1.
        WriteLDRLevels(BoxLDRUP.SelectedIndex, BoxLDRDown.SelectedIndex, ZimmerNamen(ValueChmbr), LabelObjekt.Text)
        If isDevicealive() Then
            ' Example: positions 3 and 7 for object 5 give "?2h03075" plus the room code. A
            ' position of -1 would be written as "-01".
            SendWLAN_STRING("?2h" & BoxLDRUP.SelectedIndex.ToString("00") & BoxLDRDown.SelectedIndex.ToString("00") & ValueObjkt & GiveChambreValue(), NOReceiveData)
        End If
    End Sub

    ''' <summary>
    ''' Every 85 ms while the panel is open, as TimeControlManagment's Timer2: switching times can be
    ''' entered only with time control on, thresholds only with brightness control on (single or for
    ''' all); their captions read Hoch/Runter for blinds and gates, An/Aus for the other objects.
    ''' </summary>
    Private Sub Timer7_Tick(sender As Object, e As EventArgs) Handles Timer7.Tick
        ' Either the single box or the for-all box is enough to enable each group of inputs.
        Dim Zeit As Boolean = CheckBoxTIME.Checked Or CheckBoxALLTIME.Checked
        Dim Helligkeit As Boolean = CheckBoxLDR.Checked Or CheckBoxLDRALL.Checked
        TimeBoxUP.Enabled = Zeit : TimeBoxDOWN.Enabled = Zeit : btn_setTime.Enabled = Zeit
        BoxLDRUP.Enabled = Helligkeit : BoxLDRDown.Enabled = Helligkeit : btnLDRSet.Enabled = Helligkeit
        ' Any object in the Torsysteme room counts as a moving object, whatever its own caption.
        Dim Fahren As Boolean = LabelObjekt.Text = SwitchType1 Or LabelObjekt.Text = SwitchType2 Or LabelObjekt.Text = "Alle Zimmerrollladen" Or LabelZimmer.Text = "Torsysteme"
        ' The LDR captions copy the time captions, so both panels always use the same words.
        LabelUP.Text = If(Fahren, "Hoch", "An") : LabelLDRUP.Text = LabelUP.Text
        LabelDOWN.Text = If(Fahren, "Runter", "Aus") : LabelLDRDOWN.Text = LabelDOWN.Text
    End Sub

#End Region

#Region "Einstellungen"

    Private Sub TürÖffnenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TürÖffnenToolStripMenuItem.Click
        ' None of these four menu commands checks isDevicealive, so each one is sent even when the
        ' ping would fail.
        SendWLAN_STRING("?3o", NOReceiveData)
    End Sub

    Private Sub AlleLichterAusschaltenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AlleLichterAusschaltenToolStripMenuItem.Click
        SendWLAN_STRING("?3a", NOReceiveData)
    End Sub

    Private Sub AlleRolladenHochfahrenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AlleRolladenHochfahrenToolStripMenuItem.Click
        SendWLAN_STRING("?3u", NOReceiveData)
    End Sub

    Private Sub RolladenRunterfahrenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RolladenRunterfahrenToolStripMenuItem.Click
        SendWLAN_STRING("?3d", NOReceiveData)
    End Sub

    ''' <summary>
    ''' Alarm system, holiday mode and gong type toggle like the rain sensor ("?9c"): the device
    ''' answers "akt.." or "deakt.." and the menu text follows, as the status poll sets it.
    ''' </summary>
    Private Sub Umschalten_Click(sender As Object, e As EventArgs) Handles ÖffnungsmelderAktivierenToolStripMenuItem.Click, UrlaubsmodusAktivierenToolStripMenuItem.Click, MechanischerGongAktiviertToolStripMenuItem.Click
        If isDevicealive() = False Then Return
        ' The alarm-system values are the defaults. The two other menu items overwrite all four
        ' values.
        Dim Befehl As String = "?9a", Kennung As String = "AL", Ein As String = "Alarmsystem deaktivieren", Aus As String = "Alarmsystem aktivieren"
        If sender Is UrlaubsmodusAktivierenToolStripMenuItem Then
            Befehl = "?9u" : Kennung = "UM" : Ein = "Urlaubsmodus deaktivieren" : Aus = "Urlaubsmodus aktivieren"
        ElseIf sender Is MechanischerGongAktiviertToolStripMenuItem Then
            Befehl = "?9m" : Kennung = "MG" : Ein = "Melodischer-Gong aktiviert" : Aus = "Mechanischer-Gong aktiviert"
        End If
        ' Unlike the other menu commands, this one is sent expecting a reply.
        SendWLAN_STRING(Befehl, YESReceiveData)
        Thread.Sleep(ReceiveWaitDelay)
        Try
            Dim Antwort As String = GetWLAN_DATA()
            ' Example: the reply "aktAL" sets "Alarmsystem deaktivieren", so the menu then offers
            ' the opposite action. A reply that matches neither form leaves the caption unchanged
            ' and shows no message.
            If Antwort = "akt" & Kennung Then
                CType(sender, ToolStripMenuItem).Text = Ein
            ElseIf Antwort = "deakt" & Kennung Then
                CType(sender, ToolStripMenuItem).Text = Aus
            End If
        Catch ex As Exception
            NotifyIcon1.ShowBalloonTip(1500, "HouseControl", "Fehler beim Schreiben der Werte", ToolTipIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Reading the error message acknowledges it: the blinker stops.
    ''' </summary>
    Private Sub ErrorwarnungEntgegennehmen_Click(sender As Object, e As EventArgs) Handles ErrorwarnungEntgegennehmenToolStripMenuItem.Click, ZeigerFarbe.Click
        If isDevicealive() = False Then Return
        ' The handler is also wired to ZeigerFarbe.Click, so clicking the blinking indicator reads
        ' the message as well.
        SendWLAN_STRING("?5e", YESReceiveData)
        Thread.Sleep(ReceiveWaitDelay)
        Try
            NotifyIcon1.ShowBalloonTip(3000, "HouseControl", GetWLAN_DATA(), ToolTipIcon.Warning)
        Catch ex As Exception
            NotifyIcon1.ShowBalloonTip(1500, "HouseControl", "Die Fehlermeldung konnte nicht gelesen werden", ToolTipIcon.Error)
        End Try
        ' The blinker is stopped and hidden after the Try, so this happens even when the message
        ' could not be read.
        Timer4.Stop()
        ZeigerFarbe.Visible = False
    End Sub

    Private Sub Timer4_Tick(sender As Object, e As EventArgs) Handles Timer4.Tick
        ' Each tick swaps between red and the control colour. Starting from any other colour, the
        ' first tick turns it red.
        ZeigerFarbe.BackColor = If(ZeigerFarbe.BackColor = Color.Red, SystemColors.Control, Color.Red)
    End Sub

    ''' <summary>
    ''' Acts on the doorbell popup's answer: 250 opens the door, 255 ignores the ring.
    ''' </summary>
    Private Sub Timer5_Tick(sender As Object, e As EventArgs) Handles Timer5.Tick
        If KlingelAction = 250 Then SendWLAN_STRING("?3o", NOReceiveData)
        ' While KlingelAction is 0, the timer keeps ticking and checks again on the next tick. A
        ' nonzero value is handled once and then reset, so "?3o" is not sent a second time.
        If KlingelAction <> 0 Then
            KlingelAction = 0
            Timer5.Stop()
        End If
    End Sub

    Private Sub NeustartToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles NeustartToolStripMenuItem1.Click
        ' This is sent without a ping check, and the balloon appears whether or not the device
        ' received the command.
        SendWLAN_STRING("?5r", NOReceiveData)
        NotifyIcon1.ShowBalloonTip(1500, "HouseControl", "Das Gerät startet neu", ToolTipIcon.Info)
    End Sub

    Private Sub VersionAuslesenToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles VersionAuslesenToolStripMenuItem1.Click
        If isDevicealive() Then CheckDeviceVersionForUpdate(False)
    End Sub

    Private Sub WerkseinstellungenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles WerkseinstellungenToolStripMenuItem.Click
        ' Only Yes sends the factory reset. No or closing the box sends nothing.
        If MsgBox("Alle Einstellungen des Geräts werden zurückgesetzt. Fortfahren?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            SendWLAN_STRING("?5w", NOReceiveData)
        End If
    End Sub

    Private Sub linkhelp_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles linkhelp.LinkClicked
        HouseControl_Hilfedatei.Show()
    End Sub

#End Region

#Region "Bewegungsmelder"

    ''' <summary>
    ''' The PIR number (1 to 8) of a menu item: its position in the list of the eight items that do
    ''' the same for each sensor.
    ''' </summary>
    Private Function PIRNummer(sender As Object, ParamArray Items() As ToolStripItem) As Integer
        ' The order of Items has to match the order of the handler's Handles list and of the text
        ' box arrays. Example: ToolStripMenuItem8 is third in the list, so it gives PIR 3. A
        ' sender missing from the list gives 0.
        Return Array.IndexOf(Items, sender) + 1
    End Function

    Private Sub SchaltzeitSchreiben_Click(sender As Object, e As EventArgs) Handles SchaltzeitSchreibenToolStripMenuItem.Click, ToolStripMenuItem4.Click, ToolStripMenuItem8.Click, ToolStripMenuItem12.Click, ToolStripMenuItem28.Click, ToolStripMenuItem19.Click, ToolStripMenuItem46.Click, ToolStripMenuItem37.Click
        Dim PIR As Integer = PIRNummer(sender, SchaltzeitSchreibenToolStripMenuItem, ToolStripMenuItem4, ToolStripMenuItem8, ToolStripMenuItem12, ToolStripMenuItem28, ToolStripMenuItem19, ToolStripMenuItem46, ToolStripMenuItem37)
        ' PIR − 1 indexes an array of eight boxes in the same order as the menu items. A PIR of 0
        ' would index −1 and throw.
        Dim Sekunden As String = {TimeBox1, TimeBox2, TimeBox3, TimeBox4, TimeBox5, TimeBox6, TimeBox7, TimeBox8}(PIR - 1).Text
        If Not IsNumeric(Sekunden) Then
            NotifyIcon1.ShowBalloonTip(1500, "HouseControl", "Bitte die Schaltzeit in Sekunden eingeben", ToolTipIcon.Error)
        ElseIf isDevicealive() Then
            ' The seconds are sent without a fixed width, and CInt rounds a decimal entry.
            ' Example: PIR 3 with 45 s gives "?4s345".
            SendWLAN_STRING("?4s" & PIR & CInt(Sekunden), NOReceiveData)
            ' Read_PIR_TIME is called right after the new time has been sent.
            Read_PIR_TIME(PIR, True)
        End If
    End Sub

    Private Sub SchwelleSetzen_Click(sender As Object, e As EventArgs) Handles SchwelleSetzenToolStripMenuItem.Click, SchwelleSetzenToolStripMenuItem1.Click, SchwelleSetzenToolStripMenuItem2.Click, SchwelleSetzenToolStripMenuItem3.Click, SchwellePIR5.Click, SchwellePIR6.Click, SchwellePIR7.Click, SchwellePIR8.Click
        Dim PIR As Integer = PIRNummer(sender, SchwelleSetzenToolStripMenuItem, SchwelleSetzenToolStripMenuItem1, SchwelleSetzenToolStripMenuItem2, SchwelleSetzenToolStripMenuItem3, SchwellePIR5, SchwellePIR6, SchwellePIR7, SchwellePIR8)
        ' The fifth box, ToolStripTextBox4, belongs to PIR 5 only because of its position in this
        ' array.
        Dim Schwelle As String = {BrightnessLevelBoxPIR1, BrightnessLevelBoxPIR2, BrightnessLevelBoxPIR3, BrightnessLevelBoxPIR4, ToolStripTextBox4, BrightnessLevelBox6, BrightnessLevelBox7, BrightnessLevelBox8}(PIR - 1).Text
        If Not IsNumeric(Schwelle) Then
            NotifyIcon1.ShowBalloonTip(1500, "HouseControl", "Bitte eine Helligkeitsschwelle eingeben", ToolTipIcon.Error)
        ElseIf isDevicealive() Then
            ' Example: PIR 5 with threshold 120 gives "?4h5120". The threshold also has no fixed
            ' width.
            SendWLAN_STRING("?4h" & PIR & CInt(Schwelle), NOReceiveData)
        End If
    End Sub

    Private Sub HelligkeitDeaktivieren_Click(sender As Object, e As EventArgs) Handles DeaktivierenToolStripMenuItem4.Click, DeaktivierenToolStripMenuItem5.Click, DeaktivierenToolStripMenuItem6.Click, DeaktivierenToolStripMenuItem7.Click, ToolStripMenuItem31.Click, ToolStripMenuItem22.Click, ToolStripMenuItem49.Click, ToolStripMenuItem40.Click
        ' This handler and the two below send only the PIR number, without a ping check.
        SendWLAN_STRING("?4b" & PIRNummer(sender, DeaktivierenToolStripMenuItem4, DeaktivierenToolStripMenuItem5, DeaktivierenToolStripMenuItem6, DeaktivierenToolStripMenuItem7, ToolStripMenuItem31, ToolStripMenuItem22, ToolStripMenuItem49, ToolStripMenuItem40), NOReceiveData)
    End Sub

    Private Sub PIRaktivieren_Click(sender As Object, e As EventArgs) Handles PIR1aktivieren.Click, PIR2aktivieren.Click, PIR3aktivieren.Click, PIR4aktivieren.Click, PIR5aktivieren.Click, PIR6aktivieren.Click, PIR7aktivieren.Click, PIR8aktivieren.Click
        SendWLAN_STRING("?4e" & PIRNummer(sender, PIR1aktivieren, PIR2aktivieren, PIR3aktivieren, PIR4aktivieren, PIR5aktivieren, PIR6aktivieren, PIR7aktivieren, PIR8aktivieren), NOReceiveData)
    End Sub

    Private Sub PIRdeaktivieren_Click(sender As Object, e As EventArgs) Handles DeaktivierenToolStripMenuItem.Click, DeaktivierenToolStripMenuItem1.Click, DeaktivierenToolStripMenuItem2.Click, DeaktivierenToolStripMenuItem3.Click, PIR5deaktivieren.Click, PIR6deaktivieren.Click, PIR7deaktivieren.Click, PIR8deaktivieren.Click
        SendWLAN_STRING("?4d" & PIRNummer(sender, DeaktivierenToolStripMenuItem, DeaktivierenToolStripMenuItem1, DeaktivierenToolStripMenuItem2, DeaktivierenToolStripMenuItem3, PIR5deaktivieren, PIR6deaktivieren, PIR7deaktivieren, PIR8deaktivieren), NOReceiveData)
    End Sub

#End Region

End Class
