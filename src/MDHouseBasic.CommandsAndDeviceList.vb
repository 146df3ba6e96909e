' Handles the menu, button, combo box and track bar events of the device window, and keeps the
' device list both in the WLAN_DEVICES combo box and in the hidden file at pathHC_DEVICES, one
' "name|address" entry per line. Choosing a device sets the shared method flag: True means a reply
' is read right after SendWLAN_STRING through GetReceivedData, False means the handler only stores
' a numeric code in ReceiveSwitch for a later reader. Device commands are short strings made of a
' letter or digit followed by two-digit uppercase hex values. Most device actions first check
' isDevicealive and do nothing when it fails. The list can be sent to or loaded from a phone
' through My.Settings.HouseBasicTransferDevice and the QR_CODE_HANDLER form.
Imports System.IO
Imports System.Net.Sockets
Imports System.Runtime.InteropServices

Partial Public Class MDHouseBasic
    Inherits Form

    Private Sub WLAN_DEVICES_SelectedIndexChanged(sender As Object, e As EventArgs) Handles WLAN_DEVICES.SelectedIndexChanged
        ' An empty selection puts back the last used name from settings, so a cleared combo box
        ' does not leave the window without a device.
        If Not WLAN_DEVICES.Text = "" Then
            My.Settings.HouseBasicUsed = WLAN_DEVICES.Text 'das letzte gewählte gerät merken
            My.Settings.Save()
        Else
            WLAN_DEVICES.Text = My.Settings.HouseBasicUsed 'das letzte verwendete gerät 
        End If

        ' Each new selection starts from a clean state: no direct reply mode, no confirmed IP and
        ' no pending reply code, until the checks below set them again.
        method = False
        GotIpCorrect = False
        ReceiveSwitch = Nothing
        ' Nothing below runs while a device search is going on (SearchDevicesNow), so a selection
        ' made during the search only updates the saved name.
        If isDevicealive() And Not SearchDevicesNow Then

            ' The "alle" entry is not one device but a group, so it gets the large layout with the
            ' up, down and stop controls and no sensor labels. Every polling and search timer is
            ' stopped and the handler exits before any IP lookup, which leaves method False.
            If WLAN_DEVICES.Text = "HouseBasic (alle)" Then 'wenn HouseBasic (alle) ausgewählt, muss die Größe geändert werden in dieser Form
                DateiToolStripMenuItem.Enabled = False
                HumidyLabel.Enabled = False
                TempLabel.Enabled = False
                Size = MaximumSize
                Up.Visible = True
                Down.Visible = True
                Stopp.Visible = True
                POWER_1.Visible = True
                LabelChannel1.Visible = True
                Label1.Visible = True
                Label3.Visible = True
                Label3.Visible = True
                TrackBar1.Visible = True
                TrackBar1.Location = New Point(80, 241)
                Label1.Location = New Point(144, 214)
                Label2.Location = New Point(86, 268)
                Label3.Location = New Point(270, 268)
                LabelChannel1.Location = New Point(12, 142)
                Up.Location = New Point(15, 78)
                Down.Location = New Point(259, 78)
                Stopp.Location = New Point(137, 78)
                POWER_1.Location = New Point(137, 142)
                HumidyLabel.Visible = False
                TempLabel.Visible = False
                LabelFeuchtTrocken.Visible = False
                GetStates.Stop()
                TimerGetIntern.Stop()
                CheckDeviceVersion.Stop()
                ' The short interval is set even though the timer stays stopped, so that a later
                ' Start fires almost at once.
                CheckDeviceVersion.Interval = 10
                CheckDeviceVersion.Stop()
                UDP_RECEIVE_HANDLER.Stop()
                TimerGetIP.Interval = 10

                TimerGetIP.Stop()
                Me.Refresh()
                Exit Sub

            Else ' ansonsten gilt die form des geräts
                ' One device gets the small layout. The same controls are moved about 37 pixels
                ' up, and the sensor labels are shown again.
                DateiToolStripMenuItem.Enabled = True
                HumidyLabel.Enabled = True
                TempLabel.Enabled = True
                Size = MinimumSize
                Up.Visible = False
                Down.Visible = False
                Stopp.Visible = False
                POWER_1.Visible = True
                LabelChannel1.Visible = False
                Label1.Visible = True
                Label3.Visible = True
                Label3.Visible = True
                TrackBar1.Visible = True
                TrackBar1.Location = New Point(80, 204)
                Label1.Location = New Point(144, 177)
                Label2.Location = New Point(86, 231)
                Label3.Location = New Point(270, 231)
                LabelChannel1.Location = New Point(12, 105)
                Up.Location = New Point(15, 149)
                Down.Location = New Point(259, 149)
                Stopp.Location = New Point(137, 149)
                POWER_1.Location = New Point(137, 105)
                HumidyLabel.Visible = True
                TempLabel.Visible = True
                LabelFeuchtTrocken.Visible = True
                ' A 10 ms interval makes the search or version check begin as soon as one of the
                ' timers below is started.
                TimerGetIP.Interval = 10
                CheckDeviceVersion.Interval = 10


                ' The device file stores "-" as the address of a name with no known IP (new
                ' entries are written as "name|-"), so a "-" anywhere in the result means there is
                ' no address to use and a UDP search is started instead.
                MyUsedIP = GetIPforName(WLAN_DEVICES.Text)
                If InStr(1, MyUsedIP, "-") > 0 Then
                    NotifyIcon1.ShowBalloonTip(1500, "HouseBasic", "Geräteip nicht verfügbar. Gerätesuche gestartet.", ToolTipIcon.Warning)
                    method = False
                    CheckDeviceVersion.Stop()
                    TimerGetIntern.Stop()
                    GetStates.Stop()
                    TimerGetIP.Start()
                    UDP_RECEIVE_HANDLER.Start()
                Else
                    ' An IP was found, so replies can be read directly. The TCP check then decides
                    ' between a new search and normal polling.
                    method = True
                    ' The stored IP does not answer over TCP. WrongIP and the cleared flags let
                    ' the search timers replace the old address, and method stays True during that
                    ' search.
                    If Not IsDeviceAliveTCP_IP() Then 'spätestens jetzt ist sicher das das IP nicht mehr aktuell ist also neue suchen
                        NotifyIcon1.ShowBalloonTip(1500, "HouseBasic", "Gerät nicht erreichbar. Gerätesuche gestartet.", ToolTipIcon.Warning)
                        WrongIP = True
                        NewDeviceSelected = False
                        SearchDevicesNow = False
                        GotIpCorrect = False
                        TimerGetIP.Start()
                        UDP_RECEIVE_HANDLER.Start()
                    Else
                        ' The device answered, so the search timers are stopped and the state,
                        ' version and internal timers take over.
                        NewDeviceSelected = True
                        TimerGetIP.Stop()
                        UDP_RECEIVE_HANDLER.Stop()
                        GetStates.Start()
                        CheckDeviceVersion.Start()
                        TimerGetIntern.Start()
                    End If
                End If
                Me.Refresh()
            End If
        End If
    End Sub

    Private Sub VersionAuslesenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VersionAuslesenToolStripMenuItem.Click
        If isDevicealive() Then
            ' The False argument is passed as it stands; its meaning lies in
            ' CheckDeviceVersionForUpdate.
            CheckDeviceVersionForUpdate(False)
        End If
    End Sub

    Private Sub POWER_1_Click(sender As Object, e As EventArgs) Handles POWER_1.Click
        If isDevicealive() Then
            ' "00" addresses the first power channel and "01" the second. The reply "ON" means the
            ' channel is now on, so the button offers "AUSSCHALTEN"; any other reply counts as
            ' off.
            SendWLAN_STRING("00", True, method)
            If method = True Then
                If GetReceivedData() = "ON" Then
                    POWER_1.Text = "AUSSCHALTEN"
                Else
                    POWER_1.Text = "EINSCHALTEN"
                End If
            Else
                ' With no direct reply, the codes 1 to 9 in ReceiveSwitch tell a later reader
                ' which handler sent the command: 1 and 2 for the power channels, 3 roller, 4 and
                ' 5 dimming, 6 barrier, 7 motion sensor, 8 light sensor, 9 motion time.
                ReceiveSwitch = 1
            End If
        End If
    End Sub


    Private Sub POWER_2_Click(sender As Object, e As EventArgs) Handles POWER_2.Click
        If isDevicealive() Then
            SendWLAN_STRING("01", True, method)
            If method = True Then
                If GetReceivedData() = "ON" Then
                    POWER_2.Text = "AUSSCHALTEN"
                Else
                    POWER_2.Text = "EINSCHALTEN"
                End If
            Else
                ReceiveSwitch = 2
            End If


        End If
    End Sub

    Private Sub RollladenfahrzeitKonfigurierenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RollladenfahrzeitKonfigurierenToolStripMenuItem.Click
        If isDevicealive() Then
            ' The measuring itself is done by the user with the stop and up buttons, as the prompt
            ' explains. Here TimerCalcRollTime is only stopped and DriveModeNew is set to 1, so
            ' that the next button presses are handled as a measuring run.
            If MsgBox("Fahren Sie die Rolllade erst komplett runter, drücken Sie dann auf Stopp und warten Sie 5sek. Danach drücken Sie auf Hochfahren und drücken auf Stopp wenn die Rolllade komplett oben ist. Der Vorgang ist damit abgeschlossen. Mochten Sie den Vorgang starten?", MsgBoxStyle.YesNo) = Form1.MsgBoxYesReturn Then
                TimerCalcRollTime.Stop()
                DriveModeNew = 1
                NotifyIcon1.ShowBalloonTip(1500, "HouseBasic", "Beginnen Sie nun mit dem Vorgang.", ToolTipIcon.Info)
            Else
                NotifyIcon1.ShowBalloonTip(1500, "HouseBasic", "Vorgang abgebrochen.", ToolTipIcon.Info)
            End If
        End If
    End Sub

    Private Sub HelligkeitsschwelleSetzenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HelligkeitsschwelleSetzenToolStripMenuItem.Click
        If isDevicealive() Then
            ' The current thresholds go into the shared adc_on and adc_off fields before the
            ' dialog opens and are read back after it closes. isForLDR set and isForRolloTimes
            ' cleared pick the brightness view of the dialog.
            adc_on = times.ldr.a_on
            adc_off = times.ldr.a_off
            isForRolloTimes = False
            isForLDR = True
            ' isValidData is cleared first, so a dialog closed without confirming sends nothing.
            ' It is cleared again after sending so that an old True is never carried over.
            isValidData = False
            TimeControlManagment.ShowDialog()
            If isValidData Then
                ' Each threshold becomes two hex digits. For example adc_on 200 and adc_off 100
                ' give "1" & "C8" & "64" = "1C864".
                SendWLAN_STRING("1" & adc_on.ToString("X2") & adc_off.ToString("X2"), False, method)
                NotifyIcon1.ShowBalloonTip(1500, "HouseBasic", "Helligkeitsschwellen übernommen", ToolTipIcon.Info)
                isValidData = False
            End If
        End If
    End Sub

    Private Sub RollladeAktivierenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RollladeAktivierenToolStripMenuItem.Click

        If isDevicealive() Then
            SendWLAN_STRING("i", True, method)
            If method = True Then
                ' The whole reply is passed on, and ChangeRolloMakeForm decides how the window
                ' changes.
                ChangeRolloMakeForm(GetReceivedData())
            Else
                ReceiveSwitch = 3
            End If

        End If

    End Sub

    Private Sub DimmbarkeitAktivierenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DimmbarkeitAktivierenToolStripMenuItem.Click

        If isDevicealive() Then
            ' "k0" toggles dimming on channel 1 and "k1" on channel 2. The reply "ON" shows that
            ' channel's slider and labels, any other reply hides them.
            SendWLAN_STRING("k0", True, method)
            If method = True Then
                Dim strBoxed As String = "Dimming"

                ' On the BOXED_VERSION the menu text names channel 1, because a second channel
                ' menu entry exists there.
                If BOXED_VERSION Then
                    strBoxed = "Dimming Kanal 1"
                End If

                If GetReceivedData() = "ON" Then

                    DimmbarkeitAktivierenToolStripMenuItem.Text = strBoxed & " deaktivieren"


                    Label2.Visible = True
                    Label3.Visible = True
                    TrackBar1.Visible = True
                    Label1.Visible = True
                Else

                    DimmbarkeitAktivierenToolStripMenuItem.Text = strBoxed & " aktivieren"

                    Label2.Visible = False
                    Label3.Visible = False
                    TrackBar1.Visible = False
                    Label1.Visible = False
                End If
            Else
                ReceiveSwitch = 4
            End If
        End If
    End Sub
    Private Sub DimmingKanal2AktivierenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DimmingKanal2AktivierenToolStripMenuItem.Click

        If isDevicealive() Then
            SendWLAN_STRING("k1", True, method)
            If method = True Then
                If GetReceivedData() = "ON" Then
                    DimmingKanal2AktivierenToolStripMenuItem.Text = "Dimming Kanal 2 deaktivieren"

                    Label5.Visible = True
                    Label4.Visible = True
                    TrackBar2.Visible = True
                    Label6.Visible = True
                Else
                    DimmingKanal2AktivierenToolStripMenuItem.Text = "Dimming Kanal 2 aktivieren"

                    Label5.Visible = False
                    Label4.Visible = False
                    TrackBar2.Visible = False
                    Label6.Visible = False
                End If
            Else
                ReceiveSwitch = 5
            End If
        End If
    End Sub

    Private Sub SchrankenmodusAktivierenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SchrankenmodusAktivierenToolStripMenuItem.Click

        If isDevicealive() Then
            ' "d" toggles the barrier mode, "3" the motion sensor and "2" the light sensor. In
            ' each case the reply "ON" switches the menu text to the deactivate wording.
            SendWLAN_STRING("d", True, method)
            If method = True Then
                If GetReceivedData() = "ON" Then
                    SchrankenmodusAktivierenToolStripMenuItem.Text = "Schrankenmodus deaktivieren"
                Else
                    SchrankenmodusAktivierenToolStripMenuItem.Text = "Schrankenmodus aktivieren"
                End If
            Else
                ReceiveSwitch = 6
            End If

        End If
    End Sub

    Private Sub BewegungsmelderAktivierenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BewegungsmelderAktivierenToolStripMenuItem.Click

        If isDevicealive() Then
            SendWLAN_STRING("3", True, method)
            If method = True Then
                If GetReceivedData() = "ON" Then
                    BewegungsmelderAktivierenToolStripMenuItem.Text = "deaktivieren"
                Else
                    BewegungsmelderAktivierenToolStripMenuItem.Text = "aktivieren"
                End If
            Else
                ReceiveSwitch = 7
            End If

        End If
    End Sub

    Private Sub LichtsensorAktivierenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LichtsensorAktivierenToolStripMenuItem.Click

        If isDevicealive() Then
            SendWLAN_STRING("2", True, method)
            If method = True Then
                If GetReceivedData() = "ON" Then
                    LichtsensorAktivierenToolStripMenuItem.Text = "deaktivieren"
                Else
                    LichtsensorAktivierenToolStripMenuItem.Text = "aktivieren"
                End If
            Else
                ReceiveSwitch = 8
            End If

        End If
    End Sub

    Private Sub WerkseinstellungToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles WerkseinstellungToolStripMenuItem.Click
        If isDevicealive() Then
            ' The factory reset "j" is sent with False and no reply is read afterwards, so the
            ' window gets no confirmation.
            SendWLAN_STRING("j", False, method)
        End If
    End Sub

    Private Sub ToolStripComboBox1_Click(sender As Object, e As EventArgs) Handles ToolStripComboBox1.SelectedIndexChanged
        ' The selected index is added as a decimal number, not as hex. For example index 2 in the
        ' first box gives "h02" and in the second box gives "h12".
        SendWLAN_STRING("h0" & ToolStripComboBox1.SelectedIndex, False, method)
    End Sub


    Private Sub ToolStripComboBox2_Click(sender As Object, e As EventArgs) Handles ToolStripComboBox2.SelectedIndexChanged
        SendWLAN_STRING("h1" & ToolStripComboBox2.SelectedIndex, False, method)
    End Sub


    Private Sub TextBox2_MouseEnter(sender As Object, e As EventArgs) Handles PIR_TIME.MouseEnter
        ' DarkGray text marks the placeholder, so only the placeholder is cleared on mouse enter
        ' and typed text stays.
        If PIR_TIME.ForeColor = Color.DarkGray Then
            PIR_TIME.ForeColor = Color.Black
            PIR_TIME.Text = ""
        End If
    End Sub

    Private Sub TextBox2_MouseLeave(sender As Object, e As EventArgs) Handles PIR_TIME.MouseLeave
        ' An empty box gets the placeholder back, and the gray color shows it is not a real value.
        If PIR_TIME.Text = "" Then
            PIR_TIME.ForeColor = Color.DarkGray
            PIR_TIME.Text = "bspw. 35"
        End If
    End Sub

    Private Sub ZeitEinstellenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ZeitEinstellenToolStripMenuItem.Click


        If isDevicealive() Then
            Try
                ' The seconds are sent as two hex digits. For example "35" gives CInt 35, which is
                ' "23", so the command is "b23". A value of 256 or more would give three digits.
                ' Text that is not a number, including the placeholder "bspw. 35", makes CInt
                ' throw, and the Catch shows the number-only error.
                SendWLAN_STRING("b" & CInt(PIR_TIME.Text).ToString("X2"), True, method)
                If method = True Then
                    ' The reply is taken as the seconds now set on the device and goes into the
                    ' menu text. A balloon is shown only when the reply is not empty.
                    Dim hlpStr As String = GetReceivedData().ToString
                    BewegungsmelderzeitEinstellenToolStripMenuItem.Text = "Bewegungsmelderzeit einstellen (akt.: " & hlpStr & " sek.)"
                    If Not hlpStr = "" Then
                        NotifyIcon1.ShowBalloonTip(1500, "HouseBasic", "Schaltzeit geändert auf " & hlpStr & " Sekunden.", ToolTipIcon.Info)
                    End If
                Else
                    ReceiveSwitch = 9
                End If


            Catch ex As Exception
                NotifyIcon1.ShowBalloonTip(1500, "HouseBasic", "Schaltzeit nur als Zahl angeben!", ToolTipIcon.Error)
            End Try
        End If
        ' The placeholder is restored after every attempt, whether it succeeded, failed or the
        ' device was not reachable.
        PIR_TIME.ForeColor = Color.DarkGray
        PIR_TIME.Text = "bspw. 35"


    End Sub

    Private Sub ProzentDrive_Click_1(sender As Object, e As EventArgs) Handles ProzentDrive.SelectedIndexChanged
        If isDevicealive() Then
            ' The list starts at 5 percent and goes up in steps of 5. For example index 3 gives (3
            ' + 1) * 5 = 20, which is "14" in hex, so the command is "a14"; index 0 gives "a05".
            SendWLAN_STRING("a" & ((ProzentDrive.SelectedIndex + 1) * 5).ToString("X2"), False, method)
        End If
    End Sub
    Private Sub TrackBar1_Scroll(sender As Object, e As EventArgs) Handles TrackBar1.Scroll
        If isDevicealive() Then
            ' Sending is left to the SendTrackBarValue1 timer, which reads TrackBarValue1. The
            ' timer is started only when it is not already running, so many scroll events in a row
            ' start it once, and only the value stored last before it ticks is there to read.
            TrackBarValue1 = TrackBar1.Value
            If SendTrackBarValue1.Enabled = False Then
                SendTrackBarValue1.Start()
            End If
        End If
    End Sub

    Private Sub TrackBar2_Scroll(sender As Object, e As EventArgs) Handles TrackBar2.Scroll
        If isDevicealive() Then
            ' The same scheme as for channel 1, using TrackBarValue2 and the SendTrackBarValue2
            ' timer.
            TrackBarValue2 = TrackBar2.Value
            If SendTrackBarValue2.Enabled = False Then
                SendTrackBarValue2.Start()
            End If
        End If
    End Sub

    Private Sub GerätenamenKonfigurierenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GerätenamenKonfigurierenToolStripMenuItem.Click
        If isDevicealive() Then
            Dim NewDeviceName As String = InputBox("Bitte gewünschten Gerätenamen eingeben", "Gerätenamen ändern")
            Dim isValid As Boolean = True
            ' An empty input, which is also what Cancel returns, ends the handler silently.
            If Not NewDeviceName = "" Then 'ungültig darf kein | oder , enthalten
                ' "|" and "," are the field and entry separators of the device file and of the
                ' phone transfer string, and "HouseBasic" is kept for the fixed entries. Any of
                ' these would break a later split.
                If InStr(1, NewDeviceName, "|") > 0 Or InStr(1, NewDeviceName, ",") > 0 Or InStr(1, NewDeviceName, "HouseBasic") > 0 Then
                    NotifyIcon1.ShowBalloonTip(1500, "HouseBasic", "Gerätename darf kein '|' und ',' sowie 'HouseBasic' enthalten", ToolTipIcon.Error)
                    isValid = False
                End If

                ' This limit is a literal 40, while adding a name without renaming uses
                ' NameLenghtMax.
                If NewDeviceName.Length > 40 Then
                    NotifyIcon1.ShowBalloonTip(1500, "HouseBasic", "Maximale Länge von " & 40 & " Zeichen überschritten", ToolTipIcon.Error)
                    isValid = False
                End If

                If isValid Then
                    Dim Temp As String = ""
                    Dim DeviceNameToSend As String = NewDeviceName
                    ' Only the copy sent to the device has ä, ö and ü spelled out. The list and
                    ' the file keep the name as typed.
                    DeviceNameToSend = Replace(DeviceNameToSend, "ö", "oe")
                    DeviceNameToSend = Replace(DeviceNameToSend, "ä", "ae")
                    DeviceNameToSend = Replace(DeviceNameToSend, "ü", "ue")
                    SendWLAN_STRING("M" & DeviceNameToSend, False, method)
                    ' The file is rewritten only when the new name is not in the list yet.
                    ' WLAN_DEVICES.Text still holds the old name during the loop, because the new
                    ' name is selected only afterwards, and that lets the old line be found and
                    ' dropped.
                    If Not WLAN_DEVICES.Items.Contains(NewDeviceName) Then
                        WLAN_DEVICES.Items.Add(NewDeviceName)
                        Me.Refresh()
                        If File.Exists(pathHC_DEVICES) Then

                            ' The file is read fully, deleted, created empty and written again, so
                            ' the whole new content must be built in Temp first. The hidden
                            ' attribute is set again because the file was created anew.
                            Dim fo() As String = File.ReadAllLines(pathHC_DEVICES)
                            File.Delete(pathHC_DEVICES)
                            File.Create(pathHC_DEVICES).Close()
                            For Each dev1 As String In fo
                                ' The line of the current (old) name is dropped. The unbenannt
                                ' line is always kept.
                                If Not Split(dev1, "|")(0) = WLAN_DEVICES.Text Or InStr(1, dev1, "HouseBasic (unbenannt)") > 0 Then
                                    Temp = Temp & dev1
                                    Temp = Temp & vbNewLine
                                End If
                            Next
                            ' The renamed device is written with "-" as its address, which makes
                            ' the next selection start a search for it.
                            Temp = Temp & NewDeviceName & "|-" & vbNewLine
                            File.WriteAllText(pathHC_DEVICES, Temp)
                            Dim finfo As FileInfo = My.Computer.FileSystem.GetFileInfo(pathHC_DEVICES)
                            finfo.Attributes = finfo.Attributes Or FileAttributes.Hidden
                        End If
                    End If
                    ' Selecting the new name runs the selection handler again. The version check
                    ' is then restarted with a short interval.
                    WLAN_DEVICES.SelectedItem = NewDeviceName
                    CheckDeviceVersion.Interval = 10
                    CheckDeviceVersion.Start()
                    NotifyIcon1.ShowBalloonTip(1500, "HouseBasic", "Gerätename wurde umbenannt", ToolTipIcon.Info)
                End If
            End If
        End If

    End Sub
    Private Sub GerätAusListeLöschenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GerätAusListeLöschenToolStripMenuItem.Click
        ' The two fixed entries and an empty selection cannot be removed.
        If Not WLAN_DEVICES.Text = "HouseBasic (alle)" And Not WLAN_DEVICES.Text = "HouseBasic (unbenannt)" And Not WLAN_DEVICES.Text = "" Then
            NotifyIcon1.ShowBalloonTip(1500, "HouseBasic", "Eintrag wurde entfernt", ToolTipIcon.Info) 'löschenvon liste und file
            Dim HouseBasicDevice As String = WLAN_DEVICES.Text
            ' The fixed entry is selected before the removal: Mono keeps the index of a removed
            ' selected item and throws on the next access.
            WLAN_DEVICES.Text = "HouseBasic (unbenannt)"
            WLAN_DEVICES.Items.Remove(HouseBasicDevice)
            Me.Refresh()
            If File.Exists(pathHC_DEVICES) Then

                Dim Temp As String = Nothing
                Dim fo() As String = File.ReadAllLines(pathHC_DEVICES)
                File.Delete(pathHC_DEVICES)
                File.Create(pathHC_DEVICES).Close()
                For Each dev1 As String In fo
                    ' Only the line of this name is dropped.
                    If Split(dev1, "|")(0) <> HouseBasicDevice Then
                        Temp = Temp & dev1
                        Temp = Temp & vbNewLine
                    End If
                Next
                File.WriteAllText(pathHC_DEVICES, Temp)
                Dim finfo As FileInfo = My.Computer.FileSystem.GetFileInfo(pathHC_DEVICES)
                finfo.Attributes = finfo.Attributes Or FileAttributes.Hidden
            End If
        Else
            NotifyIcon1.ShowBalloonTip(1500, "HouseBasic", "HouseBasic (alle), HouseBasic (unbenannt) können nicht gelöscht werden", ToolTipIcon.Warning)
        End If
    End Sub

    Private Sub GerätInListeAufnehmenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GerätInListeAufnehmenToolStripMenuItem.Click
        Dim NewDeviceName As String = InputBox("Bitte gewünschten Gerätenamen eingeben", "Gerätenamen aufnehmen")
        Dim isValid As Boolean = True
        ' A name already in the list is ignored without a message. Unlike renaming, this check
        ' does not reject names containing "HouseBasic" and does not require a reachable device.
        If Not NewDeviceName = "" And Not WLAN_DEVICES.Items.Contains(NewDeviceName) Then 'ungültig darf kein | oder , enthalten
            If InStr(1, NewDeviceName, "|") > 0 Or InStr(1, NewDeviceName, ",") > 0 Then
                NotifyIcon1.ShowBalloonTip(1500, "HouseBasic", "Gerätename darf kein '|' und ',' enthalten", ToolTipIcon.Error)
                isValid = False
            End If

            If NewDeviceName.Length > NameLenghtMax Then
                NotifyIcon1.ShowBalloonTip(1500, "HouseBasic", "Maximale Länge von " & NameLenghtMax & " Zeichen überschritten", ToolTipIcon.Error)
                isValid = False
            End If

            If isValid Then
                WLAN_DEVICES.Items.Add(NewDeviceName)
                Me.Refresh()
                ' The new line is added to the list even when the file does not exist, but in that
                ' case it is not saved.
                If File.Exists(pathHC_DEVICES) Then

                    Dim Temp As String = ""
                    Dim fo() As String = File.ReadAllLines(pathHC_DEVICES)
                    File.Delete(pathHC_DEVICES)
                    File.Create(pathHC_DEVICES).Close()
                    For Each dev1 As String In fo
                        Temp = Temp & dev1
                        Temp = Temp & vbNewLine
                    Next
                    ' New entries have no known address, so "-" is stored and a search runs when
                    ' the entry is selected.
                    Temp = Temp & NewDeviceName & "|-" & vbNewLine
                    File.WriteAllText(pathHC_DEVICES, Temp)
                    Dim finfo As FileInfo = My.Computer.FileSystem.GetFileInfo(pathHC_DEVICES)
                    finfo.Attributes = finfo.Attributes Or FileAttributes.Hidden
                End If
                NotifyIcon1.ShowBalloonTip(1500, "HouseBasic", "Gerätename wurde zur Liste hinzugefügt", ToolTipIcon.Info)

            End If
        End If
    End Sub

    Private Sub GerätelisteFürHandyübertragungAnzeigenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GerätelisteFürHandyübertragungAnzeigenToolStripMenuItem.Click
        ' Showing the QR code needs network access and an answer to a ping to
        ' My.Settings.IP_PingCheck within 50 ms.
        If My.Computer.Network.IsAvailable AndAlso My.Computer.Network.Ping(My.Settings.IP_PingCheck, 50) Then
            'Liste vorher stets aktuell
            Dim strHouseBasicTransferDevice As String = ""
            Dim intCounterLine As Integer = 0
            If File.Exists(pathHC_DEVICES) Then
                Dim fo() As String = File.ReadAllLines(pathHC_DEVICES)
                ' The file lines are joined with a comma between them and none at the end. For
                ' example "A|-" and "B|-" give "A|-,B|-", which is the same format that reading
                ' from the phone splits apart.
                For Each dev1 As String In fo
                    strHouseBasicTransferDevice = strHouseBasicTransferDevice & dev1
                    intCounterLine = intCounterLine + 1
                    If intCounterLine < fo.Length Then strHouseBasicTransferDevice = strHouseBasicTransferDevice & ","
                Next
            End If

            My.Settings.HouseBasicTransferDevice = strHouseBasicTransferDevice
            My.Settings.Save()

            ' QR_HANDLER_BIT False sets the QR form to show a code, and it opens without blocking.
            ' Reading from the phone sets it True and opens the form as a dialog.
            QR_HANDLER_BIT = False
            QR_CODE_HANDLER.Show()
        Else
            NotifyIcon1.ShowBalloonTip(1500, "HouseBasic", "Keine Internetverbindung verfügbar", ToolTipIcon.Error)
        End If

    End Sub

    Private Sub GerätelisteVomHandyÜbertragenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GerätelisteVomHandyÜbertragenToolStripMenuItem.Click
        ' The sentinel is stored before the dialog opens. If it is still there afterwards, the
        ' dialog was closed without a code.
        My.Settings.HouseBasicTransferDevice = "NOT_CORRECT_CODE_CANCEL" 'Startreset
        My.Settings.Save()

        LoadDeviceList() 'liste neu laden und eintragen

        If WEBCAM_AVAILABLE Then
            QR_HANDLER_BIT = True
            QR_CODE_HANDLER.ShowDialog()
            ' Cancel and an invalid code both replace the transfer string with just the two fixed
            ' entries. The list and the file are left as they are, and only the invalid code shows
            ' an error.
            If My.Settings.HouseBasicTransferDevice = "NOT_CORRECT_CODE_CANCEL" Then
                'Mit Leerdaten, Abbruch
                My.Settings.HouseBasicTransferDevice = "HouseBasic (unbenannt)|-,HouseBasic (alle)|-"
                My.Settings.Save()
            ElseIf My.Settings.HouseBasicTransferDevice = "NOT_CORRECT_CODE" Then
                'Mit Leerdaten
                My.Settings.HouseBasicTransferDevice = "HouseBasic (unbenannt)|-,HouseBasic (alle)|-"

                My.Settings.Save()
                NotifyIcon1.ShowBalloonTip(1500, "HouseBasic", "Ungültiger QR-Code", ToolTipIcon.Error)
            Else


                ' The received list replaces the file and the combo box only when the file already
                ' exists. Each comma-separated entry adds its name, the part before "|", to the
                ' combo box, and is written unchanged as one line, so addresses from the phone are
                ' kept.
                If File.Exists(pathHC_DEVICES) Then
                    File.Delete(pathHC_DEVICES)
                    File.Create(pathHC_DEVICES).Close()
                    WLAN_DEVICES.Items.Clear()

                    Dim ComplettedList() As String = My.Settings.HouseBasicTransferDevice.Split(","c)
                    For i = 0 To ComplettedList.Length - 1
                        Dim SubList() As String = ComplettedList(i).Split("|"c)
                        WLAN_DEVICES.Items.Add(SubList(0))
                    Next

                    Dim Temp As String = Nothing

                    For Each devbnew As String In ComplettedList
                        Temp = Temp & devbnew
                        Temp = Temp & vbNewLine
                    Next
                    File.WriteAllText(pathHC_DEVICES, Temp)
                    Dim finfo As FileInfo = My.Computer.FileSystem.GetFileInfo(pathHC_DEVICES)
                    finfo.Attributes = finfo.Attributes Or FileAttributes.Hidden
                End If
            End If
        Else
            NotifyIcon1.ShowBalloonTip(1500, "HouseBasic", "Keine Webcam verfügbar", ToolTipIcon.Error)
        End If

    End Sub

    Private Sub HelligkeitsComboBox_Click(sender As Object, e As EventArgs) Handles HelligkeitsComboBox.SelectedIndexChanged
        If isDevicealive() Then
            ' Here the index is added in decimal after the sensor prefix. For example index 1
            ' gives "21" for brightness, "31" for motion and "m1" for touch. The bare "2" and "3"
            ' used by the menu toggles have no index after them.
            SendWLAN_STRING("2" & HelligkeitsComboBox.SelectedIndex, False, method)
        End If
    End Sub

    Private Sub BewegungsComboBox_Click(sender As Object, e As EventArgs) Handles BewegungsComboBox.SelectedIndexChanged
        If isDevicealive() Then
            SendWLAN_STRING("3" & BewegungsComboBox.SelectedIndex, False, method)
        End If
    End Sub

    Private Sub TouchSensorComboBox_Click(sender As Object, e As EventArgs) Handles TouchSensorComboBox.SelectedIndexChanged
        If isDevicealive() Then
            SendWLAN_STRING("m" & TouchSensorComboBox.SelectedIndex, False, method)
        End If
    End Sub
    Private Sub ZeitenÄndernToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles ZeitenÄndernToolStripMenuItem2.Click
        If isDevicealive() Then
            ' The four times go to the dialog through the shared time_ fields. With both isForLDR
            ' and isForRolloTimes False, the dialog shows the light and motion timer view.
            time_hoff = times.timerLDRPIR.hoff
            time_hon = times.timerLDRPIR.hon
            time_moff = times.timerLDRPIR.moff
            time_mon = times.timerLDRPIR.mon
            isForRolloTimes = False
            isValidData = False
            isForLDR = False
            TimeControlManagment.ShowDialog()
            If isValidData Then
                ' The order is on-hour, on-minute, off-hour, off-minute, each as two hex digits.
                ' For example 7:30 on and 22:00 off give "9" & "07" & "1E" & "16" & "00" =
                ' "9071E1600".
                SendWLAN_STRING("9" & time_hon.ToString("X2") & time_mon.ToString("X2") & time_hoff.ToString("X2") & time_moff.ToString("X2"), False, method)
                NotifyIcon1.ShowBalloonTip(1500, "HouseBasic", "Steuerungszeiten übernommen", ToolTipIcon.Info)
                isValidData = False
            End If
        End If
    End Sub

End Class
