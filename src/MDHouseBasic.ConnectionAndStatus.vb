Imports System.IO
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading
Imports AForge.Video.DirectShow
Imports ZXing
Imports ZXing.QrCode

''' <summary>
''' The switch times of a channel or of the sensor window as the device reports them in its status
''' (190 = sun time, 200 = ignore).
''' </summary>
Public Structure myTimer
    ''' <summary>
    ''' ToTimer fills these four fields from a comma list in the order hon, mon, hoff, moff, and
    ''' SetChannelTimes sends them to the device in that same order.
    ''' </summary>
    Dim hon, mon, hoff, moff As Integer
End Structure

''' <summary>
''' The light sensor's thresholds (1-10).
''' </summary>
Public Structure myLDR
    ''' <summary>
    ''' a_on comes from the first and a_off from the second value of the status key "la".
    ''' </summary>
    Dim a_on, a_off As Integer
End Structure

''' <summary>
''' The times and thresholds that the device's status delivers.
''' </summary>
Public Structure myTimes
    ''' <summary>
    ''' ReadStates overwrites ldr from "la", timer1 from "t1", timer2 from "t2" and timerLDRPIR from
    ''' "ts" on every successful poll.
    ''' </summary>
    Dim ldr As myLDR
    Dim timerLDRPIR As myTimer
    Dim timer1 As myTimer
    Dim timer2 As myTimer
End Structure

Partial Public Class MDHouseBasic
    Inherits Form

    ''' <summary>
    ''' With method UDP (group, search) the device counts as reachable; with TCP it must answer a
    ''' ping to MyUsedIP within 50 ms.
    ''' </summary>
    Public Function isDevicealive() As Boolean
        ' With UDP the command goes to the multicast group and not to one address, so there is
        ' nothing to ping and every caller is allowed to send.
        If method = UDP_USE Then Return True
        Try
            ' And does not short-circuit, so the ping runs even when the network is reported
            ' unavailable. Any exception from Ping, for instance for an address that cannot be
            ' parsed, ends in the Catch and gives False.
            Return My.Computer.Network.IsAvailable And My.Computer.Network.Ping(MyUsedIP, 50)
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Unlike isDevicealive, this ignores the transport method and decides by the address alone. An
    ''' address containing a dot is pinged with the same 50 ms limit. Anything else, such as the "-"
    ''' that the device file holds for unknown IPs, counts as reachable.
    ''' </summary>
    Public Function IsDeviceAliveTCP_IP() As Boolean
        If InStr(1, MyUsedIP, ".") > 0 Then
            Try
                Return My.Computer.Network.IsAvailable And My.Computer.Network.Ping(MyUsedIP, 50)
            Catch ex As Exception
                Return False
            End Try
        End If
        Return True
    End Function

    ''' <summary>
    ''' TCP: one connection per command to MyUsedIP:2020, one line out; it stays open when a reply
    ''' is expected (GetReceivedData reads it and closes). UDP: to all devices (IP_Multicast:3030),
    ''' ASCII with CRLF.
    ''' </summary>
    Public Sub SendWLAN_STRING(ByVal value As String, ByVal _ReceiveSTH As Boolean, ByVal _method As Boolean)
        If _method = UDP_USE Then
            Try
                ' Connect on a UdpClient only fixes the default remote endpoint, so Send below
                ' needs no address. Port 3030 here differs from TCP port 2020.
                Form1.udpClient.Connect(My.Settings.IP_Multicast, 3030)
                ' Replies to the search ("Y") pile up; any other reply belongs to the last command only.
                If InStr(1, value, "Y") = 0 Then Form1.FlushUDPBuffer()
                ' CRLF is appended by hand here, whereas the TCP path relies on the line
                ' terminator of WriteLine.
                Dim bytes As Byte() = Encoding.ASCII.GetBytes(value & vbCrLf)
                Form1.udpClient.Send(bytes, bytes.Length)
                ' Each datagram is followed by a pause of SendWaitDelaySHORT. Replies are not read
                ' here; UDP_RECEIVE_HANDLER picks them up later through Form1.UDP_Receive.
                Thread.Sleep(SendWaitDelaySHORT)
            Catch ex As Exception
            End Try
        Else
            Try
                ' Closing the previous client first means only one TCP connection exists at a
                ' time. A reply that GetReceivedData has not yet read is lost once the next
                ' command is sent.
                If tcpClient IsNot Nothing Then tcpClient.Close()
                tcpClient = New TcpClient()
                tcpClient.Connect(MyUsedIP, 2020)
                ' Timeouts are in milliseconds. A ReadLine in GetReceivedData that waits longer
                ' than 250 ms throws, and that call then returns "ERROR".
                tcpClient.ReceiveTimeout = 250
                tcpClient.SendTimeout = 350
                wifi = tcpClient.GetStream
                ' Both directions use code page 1252, so non-ASCII characters travel as single
                ' bytes, unlike the ASCII encoding on the UDP path.
                wifi_write = New StreamWriter(wifi, Encoding.GetEncoding(1252))
                wifi_read = New StreamReader(wifi, Encoding.GetEncoding(1252))
                wifi_write.WriteLine(value)
                wifi_write.Flush()
                ' Only when no reply is expected is the connection closed right away. Otherwise it
                ' stays open, and GetReceivedData must be the next call.
                If _ReceiveSTH = NOReceiveData Then tcpClient.Close()
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Reads exactly one line on the connection that SendWLAN_STRING left open and then closes it.
    ''' It returns "ERROR" when there is no open connection, when the read times out or throws, or
    ''' when the stream ends without a line. A second call for the same command therefore yields
    ''' "ERROR".
    ''' </summary>
    Public Function GetReceivedData() As String
        Try
            If tcpClient.Connected Then
                Dim _return As String = wifi_read.ReadLine()
                tcpClient.Close()
                If _return IsNot Nothing Then Return _return
            End If
        Catch ex As Exception
        End Try
        Return "ERROR"
    End Function

    ''' <summary>
    ''' Returns the text after the first "|" of the first line whose name field matches exactly,
    ''' e.g. "Kitchen|&lt;ip&gt;" gives "&lt;ip&gt;" for "Kitchen". A missing file or no matching
    ''' line gives "-". The InStr check keeps Split(...)(1) from running on a line without a
    ''' separator.
    ''' </summary>
    Public Function GetIPforName(ByVal _usedDev As String) As String
        If File.Exists(pathHC_DEVICES) Then
            For Each line As String In File.ReadAllLines(pathHC_DEVICES)
                If line.Split("|"c)(0) = _usedDev And InStr(1, line, "|") > 0 Then
                    Return line.Split("|"c)(1)
                End If
            Next
        End If
        Return "-"
    End Function

    ''' <summary>
    ''' Creates the device file with the two fixed entries when it is missing, and fills WLAN_DEVICES
    ''' with the names from it.
    ''' </summary>
    Public Sub LoadDeviceList()
        ' A new file is seeded with two entries whose IP is "-", the same value GetIPforName
        ' returns for unknown devices.
        If Not File.Exists(pathHC_DEVICES) Then
            File.WriteAllText(pathHC_DEVICES, "HouseBasic (unbenannt)|-" & vbNewLine & "HouseBasic (alle)|-" & vbNewLine)
            Dim finfo As FileInfo = My.Computer.FileSystem.GetFileInfo(pathHC_DEVICES)
            ' Or keeps the existing attributes and only adds Hidden.
            finfo.Attributes = finfo.Attributes Or FileAttributes.Hidden
        End If
        For Each line As String In File.ReadAllLines(pathHC_DEVICES)
            Dim _name As String = line.Split("|"c)(0)
            ' Blank lines give an empty name and are skipped, and names already in the combo box
            ' are not added twice. Calling this again therefore only appends new entries.
            If _name <> "" And Not WLAN_DEVICES.Items.Contains(_name) Then WLAN_DEVICES.Items.Add(_name)
        Next
    End Sub

    ''' <summary>
    ''' Writes a found device's IP into the device file ("name|ip"), replacing its line or adding one.
    ''' </summary>
    Private Sub SaveDeviceIP(ByVal _name As String, ByVal _ip As String)
        ' The file is rebuilt in memory with every line in its original order. Each line whose
        ' name matches is replaced. Example: with "A|-" and "B|x", SaveDeviceIP("A","y") gives
        ' "A|y" then "B|x", while SaveDeviceIP("C","z") appends "C|z" at the end.
        Dim buff As String = ""
        Dim _new As Boolean = True
        If File.Exists(pathHC_DEVICES) Then
            For Each line As String In File.ReadAllLines(pathHC_DEVICES)
                If line.Split("|"c)(0) = _name Then
                    line = _name & "|" & _ip
                    _new = False
                End If
                buff = buff & line & vbNewLine
            Next
            ' The file is deleted before writing because it carries the Hidden attribute, and
            ' File.WriteAllText throws UnauthorizedAccessException when asked to overwrite a
            ' hidden file.
            File.Delete(pathHC_DEVICES)
        End If
        If _new Then buff = buff & _name & "|" & _ip & vbNewLine
        File.WriteAllText(pathHC_DEVICES, buff)
        Dim finfo As FileInfo = My.Computer.FileSystem.GetFileInfo(pathHC_DEVICES)
        finfo.Attributes = finfo.Attributes Or FileAttributes.Hidden
    End Sub

    ''' <summary>
    ''' A reply "ON" to "i" gives the shutter layout (Up/Stopp/Down, percentage drive, run time),
    ''' anything else the light layout.
    ''' </summary>
    Public Sub ChangeRolloMakeForm(ByVal reply As String)
        ' RollerActive is also handed to SetChannelTimes when channel 1 times are edited, so the
        ' layout chosen here affects that dialog too.
        RollerActive = (reply = "ON")
        Up.Visible = RollerActive
        Stopp.Visible = RollerActive
        Down.Visible = RollerActive
        ProzentDrive.Visible = RollerActive
        RollladenfahrzeitKonfigurierenToolStripMenuItem.Visible = RollerActive
        If RollerActive Then
            RollladeAktivierenToolStripMenuItem.Text = "Rolllade deaktivieren"
        Else
            RollladeAktivierenToolStripMenuItem.Text = "Rolllade aktivieren"
        End If
    End Sub

    ''' <summary>
    ''' Width and height are in pixels. Margin 1 keeps a narrow quiet zone, and UTF-8 lets non-ASCII
    ''' text survive in the code.
    ''' </summary>
    Public Function CreateQRCode(ByVal text As String, ByVal size As Size) As Bitmap
        Dim writer As New BarcodeWriter With {.Format = BarcodeFormat.QR_CODE,
            .Options = New QrCodeEncodingOptions With {.Width = size.Width, .Height = size.Height, .Margin = 1, .CharacterSet = "UTF-8"}}
        Return writer.Write(text)
    End Function

    ''' <summary>
    ''' Asks the device for its version ("z", reply "HouseBasic.1.0.0") and offers an update when
    ''' Form1.Version_HouseBasic is higher. START_BOOL = True suppresses the notifications.
    ''' </summary>
    Public Sub CheckDeviceVersionForUpdate(ByVal START_BOOL As Boolean)
        If isDevicealive() Then
            ' Polling pauses for the check. The modal MsgBox below pumps messages, so a running
            ' GetStates could otherwise fire ReadStates while the question is open.
            GetStates.Stop()
            IPisWrong = False
            SendWLAN_STRING("z", YESReceiveData, method)
            Dim VersionReply As String = ""
            ' With UDP no reply is read, so VersionReply stays "", the test below fails, IPisWrong
            ' becomes True and GetStates stays stopped.
            If method = TCP_USE Then VersionReply = GetReceivedData()
            ' A failed read returns "ERROR", which is not empty and is therefore also shown as the
            ' balloon text.
            If VersionReply <> "" And START_BOOL = False Then
                NotifyIcon1.ShowBalloonTip(1500, "HouseBasic", VersionReply, ToolTipIcon.Info)
            End If
            ' Example: "HouseBasic.1.0.3" splits into four parts, and parts 1 to 3 are
            ' concatenated to "103", giving 103. Form1.Version_HouseBasic is compared in the same
            ' concatenated form, so parts 1 to 3 must be digits for CInt.
            Dim ResultSplitt() As String = VersionReply.Split(".")
            If InStr(1, VersionReply, "HouseBasic") > 0 And ResultSplitt.Length >= 4 Then
                Dim Versnumber As Integer = CInt(ResultSplitt(1) & ResultSplitt(2) & ResultSplitt(3))
                If Form1.Version_HouseBasic > Versnumber Then
                    Form1.MsgBoxResponse = MsgBox("Neues Update für 'HouseBasic' verfügbar. Möchten Sie auf neue Version updaten?", MsgBoxStyle.YesNo)
                    If Form1.MsgBoxResponse = Form1.MsgBoxYesReturn Then
                        Form1.EXT_UPDATE_START = 1
                        Form1.UpdateDevice = "HouseBasic"
                        ' The updater names the device "HouseBasic (<name>)".
                        Form1.HouseBasicDevice = WLAN_DEVICES.Text
                        ' An empty selection and the fixed unnamed entry both become "unbenannt";
                        ' any other name is passed unchanged.
                        If WLAN_DEVICES.Text = "" Or WLAN_DEVICES.Text = "HouseBasic (unbenannt)" Then Form1.HouseBasicDevice = "unbenannt"
                        Form1.MyUsedIPUpdate = MyUsedIP
                        ' All polling and check timers stop before MDUpdater takes over, so this
                        ' form sends no commands while it is hidden. Exit Sub skips restarting
                        ' GetStates.
                        TimerGetIntern.Stop()
                        CheckDeviceVersion.Stop()
                        MDUpdater.Show()
                        Me.Hide()
                        Exit Sub
                    End If
                End If
                ' Polling resumes only after a reply was parsed and no update was chosen.
                GetStates.Start()
            Else
                ' Reached when the reply lacks "HouseBasic" or has fewer than four dotted parts;
                ' polling then stays stopped.
                IPisWrong = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' The device's status ("s", reply "key=value;...", see stubs/Devices/HouseBasicMode.vb) shown
    ''' in the buttons, menus, times and the temperature/humidity labels.
    ''' </summary>
    Private Sub ReadStates()
        ' Only TCP reads the status. With UDP, replies arrive later through UDP_RECEIVE_HANDLER,
        ' which never parses a full status.
        If Not isDevicealive() Or method = UDP_USE Then Exit Sub
        SendWLAN_STRING("s", YESReceiveData, method)
        Dim st As New Dictionary(Of String, String)
        ' Each ";"-separated piece that contains "=" maps its key to the text between the first
        ' and second "=". Later duplicates overwrite earlier ones. Example: "c1=1;v1=8" gives
        ' c1→"1" and v1→"8". "ERROR" contains no "=", which leaves the dictionary empty.
        For Each kv As String In GetReceivedData().Split(";"c)
            If InStr(1, kv, "=") > 0 Then st(kv.Split("="c)(0)) = kv.Split("="c)(1)
        Next
        ' c1 marks a usable status. Once it is present, every other key read below must be present
        ' too, because the dictionary indexer throws KeyNotFoundException for a missing key.
        If Not st.ContainsKey("c1") Then Exit Sub
        ' The boxed version has a second dimming channel: its form is tall enough to show channel 2.
        BOXED_VERSION = (st("box") = "1")
        Size = If(BOXED_VERSION, MaximumSize, MinimumSize)
        POWER_1.Text = If(st("c1") = "1", "AUSSCHALTEN", "EINSCHALTEN")
        POWER_2.Text = If(st("c2") = "1", "AUSSCHALTEN", "EINSCHALTEN")
        ' BOXED_VERSION is set before this call because ShowDimming uses it to choose between
        ' "Dimming Kanal 1" and "Dimming" for channel 1.
        ShowDimming(False, st("k0") = "1")
        ShowDimming(True, st("k1") = "1")
        ' While SendTrackBarValue1 is pending, the slider holds a value not yet sent, and skipping
        ' the update keeps the poll from resetting it. "v1" must lie within the slider's Minimum
        ' to Maximum range, or the assignment throws.
        If Not SendTrackBarValue1.Enabled Then TrackBar1.Value = st("v1")
        If Not SendTrackBarValue2.Enabled Then TrackBar2.Value = st("v2")
        SchrankenmodusAktivierenToolStripMenuItem.Text = "Schrankenmodus" & If(st("d") = "1", " deaktivieren", " aktivieren")
        ' The flag is mapped to the "ON"/"OFF" reply convention so that status polls and the
        ' direct command reply share one layout routine.
        ChangeRolloMakeForm(If(st("i") = "1", "ON", "OFF"))
        LichtsensorAktivierenToolStripMenuItem.Text = If(st("l") = "1", "deaktivieren", "aktivieren")
        LichtsensorKonfigurierenToolStripMenuItem.Text = "Helligkeitssensor konfigurieren " & If(st("l") = "1", "(aktiv)", "(inaktiv)")
        BewegungsmelderAktivierenToolStripMenuItem.Text = If(st("p") = "1", "deaktivieren", "aktivieren")
        BewegungsmelderKonfigurierenToolStripMenuItem.Text = "Bewegungsmelder konfigurieren " & If(st("p") = "1", "(aktiv)", "(inaktiv)")
        BewegungsmelderzeitEinstellenToolStripMenuItem.Text = "Bewegungsmelderzeit einstellen (akt.: " & st("pt") & " sek.)"
        RollladenfahrzeitKonfigurierenToolStripMenuItem.Text = "Rollladenfahrzeit einstellen (akt.: " & st("rt") & " sek.)"
        TimeCntrl1Act.Text = If(st("a1") = "1", "deaktivieren", "aktivieren")
        TimeCntrl2Act.Text = If(st("a2") = "1", "deaktivieren", "aktivieren")
        TimeCntrl_SENS_Act.Text = If(st("as") = "1", "deaktivieren", "aktivieren")
        ' "la" is "on,off", e.g. "3,7" gives a_on 3 and a_off 7, and the strings are converted to
        ' Integer implicitly.
        times.ldr.a_on = st("la").Split(",")(0)
        times.ldr.a_off = st("la").Split(",")(1)
        times.timer1 = ToTimer(st("t1"))
        times.timer2 = ToTimer(st("t2"))
        times.timerLDRPIR = ToTimer(st("ts"))
        ' "sun" has the same four-part layout as the channel times but is stored in the separate
        ' sun_time_* fields.
        Dim sun As myTimer = ToTimer(st("sun"))
        sun_time_hon = sun.hon
        sun_time_mon = sun.mon
        sun_time_hoff = sun.hoff
        sun_time_moff = sun.moff
        TempLabel.Text = "Temperatur: " & st("tmp") & "°C"
        HumidyLabel.Text = "Luftfeuchtigkeit: " & st("hum") & "%"
        ' Val reads the leading number, so "35.5" gives 35.5 and "zu trocken". Values from 40 to
        ' 60 inclusive are "optimal", and non-numeric text gives 0 and "zu trocken".
        LabelFeuchtTrocken.Text = If(Val(st("hum")) < 40, "zu trocken", If(Val(st("hum")) > 60, "zu feucht", "optimal"))
    End Sub

    ''' <summary>
    ''' Dimming on/off as on "k0"/"k1": menu text, brightness slider and its labels.
    ''' </summary>
    Private Sub ShowDimming(ByVal channel2 As Boolean, ByVal _on As Boolean)
        If channel2 Then
            DimmingKanal2AktivierenToolStripMenuItem.Text = "Dimming Kanal 2" & If(_on, " deaktivieren", " aktivieren")
            Label5.Visible = _on
            Label4.Visible = _on
            TrackBar2.Visible = _on
            Label6.Visible = _on
        Else
            ' The channel-1 text depends on BOXED_VERSION, which ReadStates sets before calling
            ' here.
            DimmbarkeitAktivierenToolStripMenuItem.Text = If(BOXED_VERSION, "Dimming Kanal 1", "Dimming") & If(_on, " deaktivieren", " aktivieren")
            Label2.Visible = _on
            Label3.Visible = _on
            TrackBar1.Visible = _on
            Label1.Visible = _on
        End If
    End Sub

    ''' <summary>
    ''' Example: "7,30,22,0" gives hon 7, mon 30, hoff 22 and moff 0. Fewer than four parts throws
    ''' IndexOutOfRangeException, and each part is converted to Integer implicitly.
    ''' </summary>
    Private Function ToTimer(ByVal hmhm As String) As myTimer
        Dim p() As String = hmhm.Split(",")
        Return New myTimer With {.hon = p(0), .mon = p(1), .hoff = p(2), .moff = p(3)}
    End Function

    ''' <summary>
    ''' Switch times through TimeControlManagment: channel 1 "4", channel 2 "5", then as for the
    ''' sensor window ("9") on-hour, on-minute, off-hour, off-minute, each as two hex digits.
    ''' </summary>
    Private Sub SetChannelTimes(ByVal cmd As String, ByVal t As myTimer, ByVal _rollo As Boolean)
        If isDevicealive() Then
            ' TimeControlManagment exchanges data through these shared fields. They carry the
            ' current times in, and after a confirmed dialog they hold the edited values.
            time_hon = t.hon
            time_mon = t.mon
            time_hoff = t.hoff
            time_moff = t.moff
            isForRolloTimes = _rollo
            ' isValidData is cleared first, so only a confirmation given in this dialog leads to a
            ' send.
            isValidData = False
            isForLDR = False
            TimeControlManagment.ShowDialog()
            If isValidData Then
                ' Example: cmd "4" with 7:30 on and 22:05 off gives "4" & "07" & "1E" & "16" &
                ' "05" = "4071E1605". The sent string carries no reply request.
                SendWLAN_STRING(cmd & time_hon.ToString("X2") & time_mon.ToString("X2") & time_hoff.ToString("X2") & time_moff.ToString("X2"), False, method)
                NotifyIcon1.ShowBalloonTip(1500, "HouseBasic", "Steuerungszeiten übernommen", ToolTipIcon.Info)
                isValidData = False
            End If
        End If
    End Sub

    Private Sub ZeitenÄndernToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ZeitenÄndernToolStripMenuItem.Click
        ' Channel 1 passes RollerActive so the dialog knows when the channel drives a shutter,
        ' whereas channel 2 always passes False.
        SetChannelTimes("4", times.timer1, RollerActive)
    End Sub

    Private Sub ZeitenÄndernToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ZeitenÄndernToolStripMenuItem1.Click
        SetChannelTimes("5", times.timer2, False)
    End Sub

    ''' <summary>
    ''' Time control of channel 1 "6", channel 2 "7", sensor window "8" on/off; reply "ON" = active.
    ''' </summary>
    Private Sub TimeCntrlAct_Click(sender As Object, e As EventArgs) Handles TimeCntrl1Act.Click, TimeCntrl2Act.Click, TimeCntrl_SENS_Act.Click
        If isDevicealive() Then
            Dim item As ToolStripMenuItem = sender
            ' One handler serves all three items. Any sender that is neither of the first two gets
            ' "8", and a reply is requested with both methods.
            SendWLAN_STRING(If(item Is TimeCntrl1Act, "6", If(item Is TimeCntrl2Act, "7", "8")), True, method)
            If method = TCP_USE Then
                ' Any TCP reply other than "ON", including "ERROR", shows "aktivieren".
                item.Text = If(GetReceivedData() = "ON", "deaktivieren", "aktivieren")
            Else
                ' With UDP the reply arrives later, and ReceiveSwitch 10, 11 or 12 tells
                ' UDP_RECEIVE_HANDLER which item it belongs to.
                ReceiveSwitch = If(item Is TimeCntrl1Act, 10, If(item Is TimeCntrl2Act, 11, 12))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shutter: up "u", stop "x", down "n". Once the run-time calibration is armed, Up to Stopp is
    ''' timed and the seconds go to the device as "r" + two hex digits.
    ''' </summary>
    Private Sub Up_Click(sender As Object, e As EventArgs) Handles Up.Click
        If isDevicealive() Then
            SendWLAN_STRING("u", False, method)
            ' DriveModeNew = 1 marks the calibration as armed. Each Up press restarts the count at
            ' 0, and every tick of TimerCalcRollTime adds one.
            If DriveModeNew = 1 Then
                CalcedDriveTime = 0
                TimerCalcRollTime.Start()
            End If
        End If
    End Sub

    Private Sub Down_Click(sender As Object, e As EventArgs) Handles Down.Click
        If isDevicealive() Then
            ' Down takes no part in the calibration.
            SendWLAN_STRING("n", False, method)
        End If
    End Sub

    Private Sub Stopp_Click(sender As Object, e As EventArgs) Handles Stopp.Click
        If isDevicealive() Then
            SendWLAN_STRING("x", False, method)
            ' Only an Up press that started the timer completes the calibration, and a Stop
            ' without one sends just "x".
            If DriveModeNew = 1 And TimerCalcRollTime.Enabled Then
                TimerCalcRollTime.Stop()
                DriveModeNew = 0
                ' Example: 45 ticks give "r2D". "X2" is only a minimum width, so values above 255
                ' produce three hex digits.
                SendWLAN_STRING("r" & CalcedDriveTime.ToString("X2"), False, method)
                RollladenfahrzeitKonfigurierenToolStripMenuItem.Text = "Rollladenfahrzeit einstellen (akt.: " & CalcedDriveTime & " sek.)"
                NotifyIcon1.ShowBalloonTip(1500, "HouseBasic", "Rollladenfahrzeit übernommen", ToolTipIcon.Info)
            End If
        End If
    End Sub

    Private Sub TimerCalcRollTime_Tick(sender As Object, e As EventArgs) Handles TimerCalcRollTime.Tick
        CalcedDriveTime += 1
    End Sub

    ''' <summary>
    ''' Brightness of channel 1 "c0", channel 2 "c1", then the value (1-16) as two hex digits.
    ''' </summary>
    Private Sub SendTrackBarValue1_Tick(sender As Object, e As EventArgs) Handles SendTrackBarValue1.Tick
        ' Stopping first makes the timer one-shot: each start sends the current TrackBarValue1
        ' once, e.g. 12 gives "c00C" and 16 gives "c010".
        SendTrackBarValue1.Stop()
        SendWLAN_STRING("c0" & TrackBarValue1.ToString("X2"), False, method)
    End Sub

    Private Sub SendTrackBarValue2_Tick(sender As Object, e As EventArgs) Handles SendTrackBarValue2.Tick
        ' Same one-shot pattern for channel 2, e.g. 16 gives "c110".
        SendTrackBarValue2.Stop()
        SendWLAN_STRING("c1" & TrackBarValue2.ToString("X2"), False, method)
    End Sub

    ''' <summary>
    ''' Each tick is a full status round trip over TCP, and with UDP ReadStates returns at once.
    ''' </summary>
    Private Sub GetStates_Tick(sender As Object, e As EventArgs) Handles GetStates.Tick
        ReadStates()
    End Sub

    ''' <summary>
    ''' Reads the status once right after connecting; GetStates keeps polling it after that.
    ''' </summary>
    Private Sub TimerGetIntern_Tick(sender As Object, e As EventArgs) Handles TimerGetIntern.Tick
        ' Stopping the timer makes it fire once per start.
        TimerGetIntern.Stop()
        ReadStates()
    End Sub

    Private Sub CheckDeviceVersion_Tick(sender As Object, e As EventArgs) Handles CheckDeviceVersion.Tick
        ' One-shot, and START_BOOL True keeps this automatic check silent unless an update is
        ' found.
        CheckDeviceVersion.Stop()
        CheckDeviceVersionForUpdate(True)
    End Sub

    ''' <summary>
    ''' Searches the chosen device that has no IP: "Y" to all devices until it answers
    ''' (UDP_RECEIVE_HANDLER), at most 30 times.
    ''' </summary>
    Private Sub TimerGetIP_Tick(sender As Object, e As EventArgs) Handles TimerGetIP.Tick
        ' The first tick uses the configured interval and every later probe follows 350 ms apart.
        ' Ticks 1 to 30 each send "Y", and tick 31 gives up, about 10.5 s after the first probe.
        TimerGetIP.Interval = 350
        getIpCnt += 1
        If getIpCnt > 30 Then
            getIpCnt = 0
            TimerGetIP.Stop()
            ' Giving up also stops reading UDP replies.
            UDP_RECEIVE_HANDLER.Stop()
            NotifyIcon1.ShowBalloonTip(1500, "HouseBasic", "Gerät wurde nicht gefunden.", ToolTipIcon.Warning)
        Else
            ' A "Y" does not flush the UDP buffer, so answers to earlier probes still reach
            ' UDP_RECEIVE_HANDLER.
            SendWLAN_STRING("Y", YESReceiveData, UDP_USE)
        End If
    End Sub

    Private Sub SearchDevices_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles SearchDevices.LinkClicked
        ' ReloadDevices sends probes only while this flag is set, and UDP_RECEIVE_HANDLER adds
        ' names only while it is set. Flushing first discards stale replies, and TimerSearchOver
        ' ends the search.
        SearchDevicesNow = True
        GetStates.Stop()
        Form1.FlushUDPBuffer()
        UDP_RECEIVE_HANDLER.Start()
        TimerSearchOver.Start()
        NotifyIcon1.ShowBalloonTip(1500, "HouseBasic", "Gerätesuche gestartet.", ToolTipIcon.Info)
    End Sub

    Private Sub ReloadDevices_Tick(sender As Object, e As EventArgs) Handles ReloadDevices.Tick
        ' Outside a search the tick sends nothing.
        If SearchDevicesNow Then SendWLAN_STRING("Y", YESReceiveData, UDP_USE)
    End Sub

    Private Sub TimerSearchOver_Tick(sender As Object, e As EventArgs) Handles TimerSearchOver.Tick
        TimerSearchOver.Stop()
        SearchDevicesNow = False
        ' The receive handler keeps running while TimerGetIP is still looking for the chosen
        ' device.
        If Not TimerGetIP.Enabled Then UDP_RECEIVE_HANDLER.Stop()
        ' Polling resumes only for TCP.
        If method = TCP_USE Then GetStates.Start()
        NotifyIcon1.ShowBalloonTip(1500, "HouseBasic", "Gerätesuche abgeschlossen!", ToolTipIcon.Info)
    End Sub

    ''' <summary>
    ''' UDP replies: "#PING{ip|id|name}" answers the search (new devices go into the list and the file,
    ''' the chosen device without IP is then reached over TCP); any other reply answers the command
    ''' marked in ReceiveSwitch.
    ''' </summary>
    Private Sub UDP_RECEIVE_HANDLER_Tick(sender As Object, e As EventArgs) Handles UDP_RECEIVE_HANDLER.Tick
        ' Stripping CR and LF lets "ON" & vbCrLf compare equal to "ON".
        Dim _data As String = Form1.UDP_Receive(False, False).Replace(vbCr, "").Replace(vbLf, "")
        If _data = "" Then Exit Sub
        If InStr(1, _data, "#PING{") > 0 And InStr(1, _data, "}") > 0 Then
            Dim messageObject() As String = _data.Replace("#PING{", "").Replace("}", "").Split("|"c)
            If messageObject.Length < 3 Then Exit Sub
            Dim _ip As String = messageObject(0)
            ' Example: "Kueche" becomes "Küche". The converted name is what gets compared with the
            ' list and written to the file.
            Dim _name As String = messageObject(2).Replace("ae", "ä").Replace("ue", "ü").Replace("oe", "ö")
            If _ip = "0.0.0.0" Then Exit Sub
            ' During a search every answering device is listed and saved. Outside a search only
            ' the selected device's entry is updated.
            If SearchDevicesNow And Not WLAN_DEVICES.Items.Contains(_name) Then WLAN_DEVICES.Items.Add(_name)
            If SearchDevicesNow Or _name = WLAN_DEVICES.Text Then SaveDeviceIP(_name, _ip)
            ' This is reached when the selected device answers while TimerGetIP is searching for
            ' it. The form then switches to TCP with the reported IP and starts polling, a silent
            ' version check and a one-shot status read.
            If TimerGetIP.Enabled And _name = WLAN_DEVICES.Text Then
                TimerGetIP.Stop()
                getIpCnt = 0
                If Not SearchDevicesNow Then UDP_RECEIVE_HANDLER.Stop()
                MyUsedIP = _ip
                method = TCP_USE
                GotIpCorrect = True
                WrongIP = False
                NewDeviceSelected = True
                NotifyIcon1.ShowBalloonTip(1500, "HouseBasic", "Gerät wurde gefunden!", ToolTipIcon.Info)
                GetStates.Start()
                CheckDeviceVersion.Start()
                TimerGetIntern.Start()
            End If
            Exit Sub
        End If
        ' Any other reply answers the command recorded in ReceiveSwitch, and only "ON" counts as
        ' true. Case 3 passes the raw text because ChangeRolloMakeForm compares it itself, and
        ' case 9 shows it as seconds.
        Dim _on As Boolean = (_data = "ON")
        Select Case ReceiveSwitch
            Case 1
                POWER_1.Text = If(_on, "AUSSCHALTEN", "EINSCHALTEN")
            Case 2
                POWER_2.Text = If(_on, "AUSSCHALTEN", "EINSCHALTEN")
            Case 3
                ChangeRolloMakeForm(_data)
            Case 4
                ShowDimming(False, _on)
            Case 5
                ShowDimming(True, _on)
            Case 6
                SchrankenmodusAktivierenToolStripMenuItem.Text = "Schrankenmodus" & If(_on, " deaktivieren", " aktivieren")
            Case 7
                BewegungsmelderAktivierenToolStripMenuItem.Text = If(_on, "deaktivieren", "aktivieren")
            Case 8
                LichtsensorAktivierenToolStripMenuItem.Text = If(_on, "deaktivieren", "aktivieren")
            Case 9
                BewegungsmelderzeitEinstellenToolStripMenuItem.Text = "Bewegungsmelderzeit einstellen (akt.: " & _data & " sek.)"
            Case 10
                TimeCntrl1Act.Text = If(_on, "deaktivieren", "aktivieren")
            Case 11
                TimeCntrl2Act.Text = If(_on, "deaktivieren", "aktivieren")
            Case 12
                TimeCntrl_SENS_Act.Text = If(_on, "deaktivieren", "aktivieren")
        End Select
        ' After the reset, a later reply with no new command matches none of the cases.
        ReceiveSwitch = Nothing
    End Sub

    Private Sub MDHouseBasic_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The device list is loaded before the saved device is selected at the end, so that entry
        ' exists among the items.
        LoadDeviceList()
        ' The entries run from 5 % to 100 % in steps of 5, giving 20 items.
        For i As Integer = 1 To 20
            ProzentDrive.Items.Add((i * 5).ToString & " %")
        Next
        Try
            ' This avicap32 call returns nonzero when a capture driver exists at index 0, and the
            ' result becomes the Boolean.
            WEBCAM_AVAILABLE = capGetDriverDescriptionA(0, Space(80), 80, Space(80), 80)
        Catch ex As Exception
            ' Without avicap32 (not Windows) AForge's video inputs count.
            WEBCAM_AVAILABLE = New FilterInfoCollection(FilterCategory.VideoInputDevice).Count > 0
        End Try
        NotifyIcon1.Visible = True
        WLAN_DEVICES.SelectedItem = My.Settings.HouseBasicUsed
    End Sub

    Private Sub MDHouseBasic_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        ' The tray icon follows the form's visibility. Hiding stops every timer, while showing
        ' restarts only polling and only for TCP.
        NotifyIcon1.Visible = Me.Visible
        If Not Me.Visible Then
            StopTimers()
        ElseIf method = TCP_USE Then
            GetStates.Start()
        End If
    End Sub

    ''' <summary>
    ''' Clearing SearchDevicesNow at the end makes ReloadDevices send nothing, even though that
    ''' timer is not stopped here.
    ''' </summary>
    Private Sub StopTimers()
        GetStates.Stop()
        CheckDeviceVersion.Stop()
        TimerGetIntern.Stop()
        TimerGetIP.Stop()
        UDP_RECEIVE_HANDLER.Stop()
        TimerSearchOver.Stop()
        SendTrackBarValue1.Stop()
        SendTrackBarValue2.Stop()
        TimerCalcRollTime.Stop()
        SearchDevicesNow = False
    End Sub

    ''' <summary>
    ''' WinForms raises both Closing and FormClosing, so this body runs once for each of them.
    ''' </summary>
    Private Sub MDHouseBasic_Closing(sender As Object, e As EventArgs) Handles Me.Closing, Me.FormClosing
        StopTimers()
        tcpClient.Close()
        Form1.Close()
    End Sub

    Private Sub LinkLabel2_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        ' The start form is saved so the next launch opens Form1. Because this form only hides,
        ' its timers and tray icon are shut off explicitly.
        My.Settings.FORM_START_DEF = "FORM1"
        My.Settings.Save()
        StopTimers()
        NotifyIcon1.Visible = False
        Form1.Show()
        Me.Hide()
    End Sub

    Private Sub LinkLabel4_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel4.LinkClicked
        Updater_Hilfedatei1.Show()
    End Sub

    ''' <summary>
    ''' Ctrl+Alt+Shift+D: shows or hides the hidden items.
    ''' </summary>
    Private Sub DebugModeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DebugModeToolStripMenuItem.Click
        ' All eight items take the opposite of the current state of one of them, so they always
        ' toggle together.
        Dim show As Boolean = Not GerätInListeAufnehmenToolStripMenuItem.Available
        For Each item As ToolStripItem In New ToolStripItem() {RollladeAktivierenToolStripMenuItem, HelligkeitsComboBox, BewegungsComboBox, TouchSensorComboBox, ZeitsteuerungKanal2ToolStripMenuItem, GerätInListeAufnehmenToolStripMenuItem, GerätelisteFürHandyübertragungAnzeigenToolStripMenuItem, GerätelisteVomHandyÜbertragenToolStripMenuItem}
            item.Available = show
        Next
    End Sub

    ''' <summary>
    ''' Registers the device in the home network: "&amp;", length of IP_RouterLevel, IP_RouterLevel,
    ''' SSID, "~", password.
    ''' </summary>
    Private Sub NetzwerkregistrationToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NetzwerkregistrationToolStripMenuItem.Click
        NetworkRegistration.ShowDialog()
        If Form1.NetWorkRegistartation = True And isDevicealive() Then
            GetStates.Stop()
            ' The length is written in decimal, e.g. an IP_RouterLevel of 12 characters gives
            ' "&12" followed by that text, then the SSID, "~" and the password.
            SendWLAN_STRING("&" & Form1.IP_RouterLevel.Length.ToString() & Form1.IP_RouterLevel & Form1.NetWorkSSID & "~" & Form1.NetWorkPasswort, False, method)
            NotifyIcon1.ShowBalloonTip(1500, "Netzwerkregistration", "Sie können Sich nun wieder mit Ihrem Heimnetzwerk verbinden und das Gerät steuern.", ToolTipIcon.Info)
            ' Polling resumes only for TCP.
            If method = TCP_USE Then GetStates.Start()
        End If
    End Sub
End Class
