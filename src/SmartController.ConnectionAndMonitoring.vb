' Connects the form to a USB programmer on a serial port and keeps talking to it. Timer1 saves the
' form settings on every tick and, while no port is open, probes each port whose entry mentions
' "Programmer" with a handshake at two baud rates, a version query and an optional update prompt.
' Once connected, SetSwitchProcess sends switch commands and starts TimerCheckCurrent, which polls
' the track current with "V" and stops the device with "S" on overload. cvread_Click reads one CV
' with retries. The version found at connect time, kept in meDeviceVersionIs, decides which status
' fields the current poll parses, and the closing, return and power-resume handlers release or
' reset the port.
Imports System.IO.Ports
Imports Microsoft.Win32

Partial Public Class SmartController
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds and writes one switch command, and starts the current poll if it is off; nothing is
    ''' sent while the port is closed. The direction text goes into the packet unchanged, between
    ''' the address and the toggle flag.
    ''' </summary>
    Public Function SetSwitchProcess(direction As String)
        If (SerialPort1.IsOpen = True) Then
            ' Switching is the only place that starts the current poll; cvread_Click stops it, and
            ' LabelTimer stops it once the port is gone.
            If TimerCheckCurrent.Enabled = False Then
                TimerCheckCurrent.Enabled = True
                RW_LB.Text = "FAHREN/TESTEN (" + StageCurrent.ToString + " mA)"
                RW_LB.ForeColor = Color.Black

            End If

            If IsNumeric(SwitchAddr.Text().Trim) = True Then
                ' Addresses 0 or above 2048 only raise a balloon. Checking CheckBox9 mutes every
                ' balloon in this form, so invalid input is then dropped silently.
                If (CInt(SwitchAddr.Text().Trim) <= 2048) And (CInt(SwitchAddr.Text().Trim) >= 1) Then

                    Dim ConvStr As String
                    ' The address goes as two raw characters, upper then lower: 300 gives Fix(300
                    ' / 256) = 1 and 300 Mod 256 = 44, so Chr(1) + Chr(44). The packet ends with a
                    ' line feed, like every other command here.
                    ConvStr = "O1" + Chr(getStateOfCheckBox(RocoMode.Checked)) + Chr(Fix(CInt(SwitchAddr.Text().Trim) / 256)) + Chr(CInt(SwitchAddr.Text().Trim) Mod 256) + direction + Chr(getStateOfCheckBox(ToggleTest.Checked)) + Chr(ProtokollTrack.SelectedIndex) + vbLf
                    SerialPort1.Write(ConvStr)

                Else
                    If CheckBox9.Checked = False Then NotifyIcon1.ShowBalloonTip(1500, "GALRARIX-Programmer", "Weichenadressen gültig zwischen 1 - 2048", ToolTipIcon.Error)
                End If
            Else
                If CheckBox9.Checked = False Then NotifyIcon1.ShowBalloonTip(1500, "GALRARIX-Programmer", "Weichenadressen nur zahlen möglich!", ToolTipIcon.Error)
            End If
        End If
    End Function

    ''' <summary>
    ''' On each tick, saves the form fields to settings. Then, only while no port is open, it
    ''' searches for the programmer. Load starts the timer at 100 ms so the first search comes
    ''' quickly; from then on, ticks are at least 1000 ms apart.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick

        My.Settings.LokAddr = LokAdresse.Text
        My.Settings.SwitchAddr = SwitchAddr.Text
        My.Settings.ProtoColl = ProtokollTrack.SelectedIndex
        My.Settings.SpeedSteps = DriveSteps.SelectedIndex
        My.Settings.RocoMode = RocoMode.Checked
        ' Save runs on every tick, whether or not anything changed.
        My.Settings.Save()

        If (Timer1.Interval < 1000) Then
            Timer1.Interval = 1000
        End If


        If (SerialPort1.IsOpen = False) Then


            ' Each entry pairs a port with its device name. Only non-empty entries mentioning
            ' "Programmer" are tried, in the order given.
            myPort = Form1.GetPortAndIDNames

            For i = 0 To myPort.Length - 1

                If Not (myPort(i) = "") And (InStr(1, myPort(i), "Programmer") > 0) Then

                    Try
                        SerialPort1.PortName = Form1.GetCOM_ID_PORTonly(myPort(i))

                        SerialPort1.BaudRate = 9600
                        SerialPort1.Encoding = System.Text.Encoding.GetEncoding(1252)

                        ' ReadLine below waits up to 8000 ms. On timeout it throws
                        ' TimeoutException, and the Catch reports a failed connection and closes
                        ' the port.
                        SerialPort1.ReadTimeout = 8000
                        SerialPort1.WriteTimeout = WaitReadOutTime
                        SerialPort1.Open()

                        Dim Packet255 As String

                        If SerialPort1.IsOpen = True Then

                            If CheckBox9.Checked = False Then
                                NotifyIcon1.ShowBalloonTip(1500, "GALRARIX-Programmer", "USB-Verbindung hergestellt", ToolTipIcon.Info)
                            End If

                            '############ INIT WITH NAN #############
                            Packet255 = Chr(255) + Chr(255) + vbNullChar + Chr(171) + vbLf

                            ' The init packet is sent up to BREAK + 1 times, 20 ms apart, until a
                            ' reply chunk contains "MDTERM". Getting no such reply does not abort;
                            ' the handshake simply goes on.
                            For j = 0 To BREAK
                                SerialPort1.Write(Packet255)
                                Threading.Thread.Sleep(20)
                                Dim myRes As String = ""
                                myRes = If(SerialPort1.BytesToRead > 0, SerialPort1.ReadExisting(), "")
                                If InStr(1, myRes, "MDTERM") > 0 Then
                                    Exit For
                                End If
                            Next
                            '############ INIT WITH NAN #############


                            Threading.Thread.Sleep(80)

                            ' Closing and reopening gives the second, identical handshake a fresh
                            ' port at 57600 baud.
                            SerialPort1.Close()


                            SerialPort1.BaudRate = 57600
                            SerialPort1.Encoding = System.Text.Encoding.GetEncoding(1252)

                            SerialPort1.ReadTimeout = 8000
                            SerialPort1.WriteTimeout = WaitReadOutTime
                            SerialPort1.Open()


                            If SerialPort1.IsOpen = True Then

                                Dim myRes_2 As String = ""

                                For j = 0 To BREAK
                                    SerialPort1.Write(Packet255)
                                    Threading.Thread.Sleep(20)
                                    myRes_2 = If(SerialPort1.BytesToRead > 0, SerialPort1.ReadExisting(), "")
                                    If InStr(1, myRes_2, "MDTERM") > 0 Then
                                        Exit For
                                    End If
                                Next

                                ' Sent after the second handshake loop, whether or not "MDTERM"
                                ' came back.
                                SerialPort1.Write(vbLf)
                            End If

                            Dim ReadBuffer As String
                            Dim SplitVersion() As String
                            Dim TrimVersion As String


                            If SerialPort1.IsOpen = True Then
                                Threading.Thread.Sleep(80)
                                ' Leftover handshake replies are drained so that the ReadLine
                                ' below sees the answer to "z".
                                ReadBuffer = If(SerialPort1.BytesToRead > 0, SerialPort1.ReadExisting(), "")
                                Dim DeviceVersion As Integer = 0

                                Threading.Thread.Sleep(WaitTime)
                                ' "z" is sent twice. ReadLine takes only the first full line; a
                                ' second answer stays buffered until the drain before the "U"
                                ' query.
                                SerialPort1.Write("z")
                                SerialPort1.Write(vbLf)

                                SerialPort1.Write("z")
                                SerialPort1.Write(vbLf)

                                Threading.Thread.Sleep(WaitTime)
                                ReadBuffer = SerialPort1.ReadLine()


                                ' A first line without "Programmer" leaves the port open but skips
                                ' the version, packet and update steps. The port loop then stops
                                ' at this port, because it is open.
                                If InStr(1, ReadBuffer, "Programmer") > 0 Then
                                    SplitVersion = ReadBuffer.Split(".")
                                    ' Joins the three parts after the first dot. A reply ending
                                    ' "V.1.2.6" gives "126", so DeviceVersion = 126. Fewer than three
                                    ' dots throws here, and the outer Catch closes the port.
                                    TrimVersion = SplitVersion(1) + SplitVersion(2) + SplitVersion(3)

                                    Try
                                        ' If the text does not convert, DeviceVersion stays 0. Every
                                        ' version check below then treats the device as the oldest
                                        ' kind.
                                        DeviceVersion = TrimVersion
                                    Catch ex As Exception

                                    End Try

                                    ' Builds the version shown in the title by removing spaces,
                                    ' brand words and "V.". For example, "... Programmer V.1.2.6"
                                    ' becomes "1.2.6".
                                    Dim Versions_String As String = ReadBuffer.Replace("Electronics", "").Replace("ELECTRONICS", "").Replace("GALRARIX", "").Replace(" ", "").Replace("Programmer", "").Replace("V.", "").Trim

                                    ' TimerCheckCurrent reads meDeviceVersionIs to choose which
                                    ' status fields to parse.
                                    meDeviceVersionIs = DeviceVersion
                                    Me.Text = "CV-Programmer (GALRARIX-Programmer unterstützt Programmiervorlagen)   [Geräte-Version: " + Versions_String + "]"


                                    ' Version 126 and later answer "U" with the data and reset
                                    ' packet counts. Older devices keep the defaults 15 and 12 set
                                    ' in Load.
                                    If DeviceVersion >= 126 Then

                                        '_________ CHK overload ____________

                                        ReadBuffer = If(SerialPort1.BytesToRead > 0, SerialPort1.ReadExisting(), "")
                                        ' The reply is "Paket:" followed by two raw characters
                                        ' split by a comma, so "Paket:" + Chr(15) + "," + Chr(12)
                                        ' shows 15 data and 12 reset packets. A missing or short
                                        ' reply is ignored, and the boxes keep their values.
                                        SerialPort1.Write("U")
                                        SerialPort1.Write(vbLf)
                                        Threading.Thread.Sleep(WaitTime)

                                        Try
                                            ReadBuffer = SerialPort1.ReadLine()
                                            If InStr(1, ReadBuffer, "Paket:") > 0 Then
                                                ReadBuffer = ReadBuffer.Replace("Paket:", "")
                                                Dim TempSplit() As String = ReadBuffer.Split(",")

                                                DatenPakets.Text = Asc(TempSplit(0)).ToString
                                                ResetPakets.Text = Asc(TempSplit(1)).ToString
                                            End If

                                        Catch ex As Exception

                                        End Try

                                    End If

                                    '_________ CHK overload ____________


                                    If Form1.Version_Programmer > DeviceVersion Then

                                        ' Runs when Form1's known version is above the device's,
                                        ' which includes the case where DeviceVersion stayed 0.
                                        Form1.MsgBoxResponse = MsgBox("Neues Update für 'GALRARIX-Programmer' verfügbar. Möchten Sie auf neue Version updaten?", MsgBoxStyle.YesNo)

                                        If Form1.MsgBoxResponse = Form1.MsgBoxYesReturn Then
                                            Form1.EXT_UPDATE_START = 1
                                            Form1.UpdateDevice = "GALRARIX Programmer"
                                            Form1.COM_PORT_UPDATE = myPort(i)

                                            ' The Form1 fields hand the port entry to the updater.
                                            ' This form closes the port and stops Timer1 so that
                                            ' no tick reopens it while the updater runs.
                                            SerialPort1.Close()
                                            Timer1.Stop()
                                            MDUpdater.Show()

                                        End If


                                    End If

                                End If

                            End If

                        End If

                        '############# INIT USB #############

                    Catch ex As Exception
                        ' Any exception in the open, handshake or version steps ends up here, and
                        ' the loop goes on to the next matching port.
                        If CheckBox9.Checked = False Then NotifyIcon1.ShowBalloonTip(1500, "GALRARIX-Programmer", "Verbinden fehlgeschlagen. Bitte COM-PORT prüfen", ToolTipIcon.Error)
                        SerialPort1.Close()

                    End Try

                    ' The first programmer that answers is kept.
                    If SerialPort1.IsOpen = True Then Exit For

                End If

            Next

        End If


    End Sub


    ''' <summary>
    ''' Stops itself first, so each Start leads to one UpdateDriveProcess call unless something
    ''' starts it again.
    ''' </summary>
    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        Timer2.Stop()
        UpdateDriveProcess()
    End Sub

    ''' <summary>
    ''' While the port is open, polls the device with "V" and turns its status line into a current
    ''' reading or an overload stop. Both overload branches stop the poll, send "S" and reset
    ''' StageCurrent to 0; only SetSwitchProcess starts the poll again.
    ''' </summary>
    Private Sub TimerCheckCurrent_Tick(sender As Object, e As EventArgs) Handles TimerCheckCurrent.Tick


        If (SerialPort1.IsOpen = True) Then

            Dim ReadVStatus As String = ""

            SerialPort1.Write("V")
            SerialPort1.Write(vbLf)

            ' Waits 50 ms, then appends up to four chunks that are already waiting. A reply that
            ' arrives later is left for the next read.
            Threading.Thread.Sleep(50)

            ReadVStatus = ReadVStatus + If(SerialPort1.BytesToRead > 0, SerialPort1.ReadExisting(), "")
            ReadVStatus = ReadVStatus + If(SerialPort1.BytesToRead > 0, SerialPort1.ReadExisting(), "")
            ReadVStatus = ReadVStatus + If(SerialPort1.BytesToRead > 0, SerialPort1.ReadExisting(), "")
            ReadVStatus = ReadVStatus + If(SerialPort1.BytesToRead > 0, SerialPort1.ReadExisting(), "")

            ' A reply without "STATUS:" changes nothing except the Sys_Connected reset at the end.
            If InStr(1, ReadVStatus, "STATUS:") > 0 Then

                ' This also trips on the StageCurrent stored by the previous tick, but only for
                ' version 129 or later. Before any "V" reply has been parsed, StageCurrent is 0 and
                ' the device maximum still WaitReadOutTime (2000), so nothing trips yet.
                If (InStr(1, ReadVStatus, "STATUS:1") > 0) Or ((meDeviceVersionIs >= 129) And (StageCurrent >= Current_Test_max)) Or ((meDeviceVersionIs >= 129) And (StageCurrent >= CurrentLimitSetter)) Then

                    RW_LB.Text = "ÜBERLAST"
                    RW_LB.ForeColor = Color.Red
                    TimerCheckCurrent.Stop()

                    SerialPort1.Write("S" + vbLf)

                    If CheckBox9.Checked = False Then NotifyIcon1.ShowBalloonTip(1500, "GALRARIX-Programmer", "Überlast am Programmiergleis!", ToolTipIcon.Error)

                    StageCurrent = 0

                ElseIf (meDeviceVersionIs >= 127) Then

                    ' Versions 127 and up carry the current in the status line. Older ones only
                    ' report the overload flag, so StageCurrent keeps its value for them.
                    Dim LowByte As Byte = 0
                    Dim HighByte As Byte = 0

                    Dim MyRes As Integer = 0

                    MyRes = StageCurrent

                    Dim SplitString() As String
                    ' Fields are taken by position through SplitStatusFields, not by splitting on
                    ' commas, because a raw byte may itself be a comma.
                    SplitString = SplitStatusFields(ReadVStatus)

                    ' Field 1 is the upper byte and field 2 the lower. Fields 1 =
                    ' Chr(1) and 2 = Chr(44) give 1 * 256 + 44 = 300 mA.
                    LowByte = Asc(SplitString(2))
                    HighByte = Asc(SplitString(1))

                    Try
                        ' Byte times the Integer 256 is computed as Integer, so values up to 255 *
                        ' 256 + 255 = 65535 fit.
                        MyRes = (HighByte * 256) + LowByte
                    Catch ex As Exception
                        MyRes = StageCurrent
                    End Try

                    ' Version 129 and later add the hardware version, the operating voltage and
                    ' two 16-bit limits, each sent upper byte first, in fields 5-6 and 7-8.
                    If meDeviceVersionIs >= 129 Then

                        Try
                            hw_version = Asc(SplitString(3))
                        Catch ex As Exception

                        End Try

                        Try
                            OP_Voltage = Asc(SplitString(4))
                        Catch ex As Exception

                        End Try

                        '_______________________________________________
                        '________ Current Test Max _____
                        '_______________________________________________



                        LowByte = Asc(SplitString(6))
                        HighByte = Asc(SplitString(5))

                        Try
                            ' The device's test limit also caps the current slider; fields Chr(2)
                            ' and Chr(88) give 2 * 256 + 88 = 600 mA.
                            Current_Test_max = (HighByte * 256) + LowByte
                            CurrentTrackbar.Maximum = (Current_Test_max)
                        Catch ex As Exception

                        End Try


                        '_______________________________________________
                        '________ Current Prog_max Max _____
                        '_______________________________________________


                        LowByte = Asc(SplitString(8))
                        HighByte = Asc(SplitString(7))

                        Try
                            Current_Prog_max = (HighByte * 256) + LowByte
                        Catch ex As Exception

                        End Try

                    End If


                    ' The new reading replaces StageCurrent before the check. So this branch acts
                    ' on the fresh value, while the STATUS branch above acts on the value from the
                    ' previous tick.
                    StageCurrent = MyRes


                    ' Here the limits apply to every version from 127 up. Current_Test_max is only
                    ' refreshed from version 129, so on earlier devices it keeps its previous
                    ' value.
                    If (StageCurrent >= Current_Test_max) Or (StageCurrent >= CurrentLimitSetter) Then

                        RW_LB.Text = "ÜBERLAST"
                        RW_LB.ForeColor = Color.Red
                        TimerCheckCurrent.Stop()

                        SerialPort1.Write("S" + vbLf)

                        If CheckBox9.Checked = False Then NotifyIcon1.ShowBalloonTip(1500, "GALRARIX-Programmer", "Überlast am Programmiergleis!", ToolTipIcon.Error)

                        StageCurrent = 0

                    Else
                        ' While Sys_Connected is set, the reading is not shown and the poll stops
                        ' instead.
                        If Sys_Connected = False Then
                            RW_LB.Text = "FAHREN/TESTEN (" + StageCurrent.ToString + " mA)"
                        Else
                            TimerCheckCurrent.Stop()
                        End If
                    End If
                    Me.Refresh()

                End If

            End If

            ' Cleared after every tick with an open port, so a set flag affects only one tick.
            Sys_Connected = False

        End If

    End Sub

    ' Field 0 is "STATUS:" plus one character. Every later field is one raw byte, which may itself
    ' be a comma, so the fields are taken by position.
    Private Function SplitStatusFields(status As String) As String()
        ' Callers check for "STATUS:" first, so this index marks the start of field 0.
        Dim Start As Integer = status.IndexOf("STATUS:")
        Dim Fields(0) As String
        ' Field 0 keeps "STATUS:" and the flag character; Min shortens it if the text ends early.
        Fields(0) = status.Substring(Start, Math.Min(8, status.Length - Start))
        ' Start + 8 is the separator after field 0, so reading starts at Start + 9 and steps by 2
        ' over each separator. "STATUS:0,A,B" gives "STATUS:0", "A" and "B", and anything after
        ' that is read the same way, one character per two positions.
        Dim Pos As Integer = Start + 9
        While Pos < status.Length
            ' ReDim Preserve grows the array by one slot per field and keeps the earlier entries.
            ReDim Preserve Fields(Fields.Length)
            Fields(Fields.Length - 1) = status.Substring(Pos, 1)
            Pos = Pos + 2
        End While
        Return Fields
    End Function

    ''' <summary>
    ''' Shows the connection state and port name, and turns the current poll off once the port is
    ''' closed.
    ''' </summary>
    Private Sub LabelTimer_Tick(sender As Object, e As EventArgs) Handles LabelTimer.Tick


        If (SerialPort1.IsOpen = True) Then
            Connected.Text = "Verbunden (" + SerialPort1.PortName + ")"
            Connected.ForeColor = Color.Green
        Else
            Connected.Text = "Nicht verbunden"
            Connected.ForeColor = Color.DarkRed
            If TimerCheckCurrent.Enabled = True Then TimerCheckCurrent.Enabled = False
        End If

        ' A user limit above 700 mA is flagged by coloring the limit label red.
        If (CurrentLimitSetter > 700) Then
            CurentMaxLabel.BackColor = Color.Red
            CurentMaxLabel.ForeColor = Color.White

        Else
            CurentMaxLabel.BackColor = Color.White
            CurentMaxLabel.ForeColor = Color.Black
        End If

        Me.Refresh()

    End Sub

    Private Sub _30Z_Z21_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' PowerChanged is registered through Form1 to handle suspend and resume.
        Form1.FollowPowerModes(Me, AddressOf PowerChanged)

        ' Placeholders until a device of version 126 or later reports its own counts on connect.
        ResetPakets.Text = "12"
        DatenPakets.Text = "15"
        Button3.Text = "Decoderinfos lesen" + vbCr + vbLf + "(nur GALRARIX-Decoder)"


        CheckBox9.Checked = My.Settings.NoNotifySC

        ' CurrentLimitSetter is the user limit that TimerCheckCurrent checks; it also sets the
        ' slider and the label below.
        CurrentLimitSetter = My.Settings.CurrentLimit

        LokAdresse.Text = My.Settings.LokAddr
        SwitchAddr.Text = My.Settings.SwitchAddr
        ProtokollTrack.SelectedIndex = My.Settings.ProtoColl
        ProtokollTrack.Refresh()
        ' The maximum is set first, so the speed-step choice below can lower it.
        SpeedStep.Maximum = 128
        DriveSteps.SelectedIndex = My.Settings.SpeedSteps
        DriveSteps.Refresh()
        RocoMode.Checked = My.Settings.RocoMode
        RocoMode.Refresh()

        CurrentTrackbar.Value = CurrentLimitSetter
        Me.Refresh()
        CurentMaxLabel.Text = "Test-Limit " + CurrentLimitSetter.ToString + "mA"

        NotifyIcon1.Visible = True

        DriveLeft.BackColor = Color.YellowGreen

        ' The short first interval makes the first connection attempt come after about 100 ms;
        ' Timer1_Tick then raises the interval to 1000.
        Timer1.Interval = 100
        Timer1.Start()


    End Sub

    ''' <summary>
    ''' Sends "-" and then "M0", WaitTime apart, and closes the port. Write errors are ignored so
    ''' that closing goes on, and closing this form also closes Form1.
    ''' </summary>
    Private Sub _30Z_Z21_Close(sender As Object, e As EventArgs) Handles Me.Closing

        If SerialPort1.IsOpen = True Then
            Try

                SerialPort1.Write("-")
                SerialPort1.Write(vbLf)
                Threading.Thread.Sleep(WaitTime)
                SerialPort1.Write("M0")
                SerialPort1.Write(vbLf)

                SerialPort1.Close()
            Catch ex As Exception


            End Try


        End If

        Form1.Close()


    End Sub

    ''' <summary>
    ''' Same release sequence as the Closing handler. If that handler has already closed the port,
    ''' this one only calls Form1.Close.
    ''' </summary>
    Private Sub _30Z_Z21_FormClosing(sender As Object, e As EventArgs) Handles Me.FormClosing

        If SerialPort1.IsOpen = True Then
            Try

                SerialPort1.Write("-")
                SerialPort1.Write(vbLf)
                Threading.Thread.Sleep(WaitTime)
                SerialPort1.Write("M0")
                SerialPort1.Write(vbLf)


                SerialPort1.Close()
            Catch ex As Exception

            End Try


        End If

        Form1.Close()

    End Sub

    ''' <summary>
    ''' On resume, the port is closed and Timer1 restarted, so the next tick reconnects with the
    ''' full handshake instead of reusing the port from before the sleep.
    ''' </summary>
    Private Sub PowerChanged(sender As Object, e As PowerModeChangedEventArgs)


        If e.Mode = PowerModes.Resume Then
            Me.ResumeLayout()

            SerialPort1.Close()
            Timer1.Start()


        ElseIf e.Mode = PowerModes.Suspend Then

            Me.SuspendLayout()

        End If

    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Process.Start("http://www.modellbahn-technik.example")
    End Sub

    Private Sub LinkLabel2_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        ' Stores FORM1 in the FORM_START_DEF setting, releases the device like the closing
        ' handlers, and hides this form instead of closing it.
        My.Settings.FORM_START_DEF = "FORM1"
        My.Settings.Save()

        If SerialPort1.IsOpen = True Then
            Try

                SerialPort1.Write("-")
                SerialPort1.Write(vbLf)
                Threading.Thread.Sleep(WaitTime)
                SerialPort1.Write("M0")
                SerialPort1.Write(vbLf)
                SerialPort1.Close()
            Catch ex As Exception

            End Try


        End If

        ' The tray icon and Timer1 stop, so the hidden form no longer searches for the device.
        NotifyIcon1.Visible = False
        Timer1.Stop()

        Me.Hide()

        Form1.Show()

    End Sub

    ''' <summary>
    ''' Timer1 and the tray icon follow visibility, so the device is searched for and settings are
    ''' saved only while this form is shown.
    ''' </summary>
    Private Sub EEPromMatix_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged

        NotifyIcon1.Visible = Me.Visible

        If (Me.Visible = True) Then
            Timer1.Start()
        Else
            Timer1.Stop()
        End If

    End Sub

    Private Sub cvread_Click(sender As Object, e As EventArgs) Handles cvread.Click

        If (SerialPort1.IsOpen = True) Then
            ' The current poll is stopped so that its "V" replies do not mix with the read reply.
            ' It stays off until the next switch command.
            TimerCheckCurrent.Enabled = False

            ' Tryer = TRY_AGAIN_CNT allows up to three attempts. The label counts them as 1, 2, 3.
            Dim Tryer As Integer = TRY_AGAIN_CNT
            If IsNumeric(cvaddr.Text().Trim) = True Then
                If (CInt(cvaddr.Text().Trim) > 0) And (CInt(cvaddr.Text().Trim) <= 1024) Then

                    Do
                        RW_LB.Text = "CV lesen (Versuch: " + (TRY_AGAIN_CNT - Tryer + 1).ToString + ")"
                        RW_LB.ForeColor = Color.Red
                        Me.Refresh()
                        cvValue.Text = ""

                        Dim ReadReply As String

                        ' Drains stale bytes so that ReadLine gets the reply to this request.
                        ReadReply = If(SerialPort1.BytesToRead > 0, SerialPort1.ReadExisting(), "")

                        Dim StatusByte As Integer = 0
                        Dim CvResult As Integer = 0
                        ' CV numbers are sent zero-based: CV 29 goes as ValueAdr 28, that is
                        ' Chr(0) + Chr(28).
                        Dim ValueAdr As Integer = CInt(cvaddr.Text().Trim) - 1

                        Dim ConvStr As String
                        ConvStr = "CR" + Chr(Fix(ValueAdr / 256)) + Chr(ValueAdr Mod 256) + Chr(ProtokollTrack.SelectedIndex) + vbLf

                        SerialPort1.Write(ConvStr)

                        ' The full WaitReadOutTime passes before reading, and ReadLine may then
                        ' still wait up to the ReadTimeout.
                        Threading.Thread.Sleep(WaitReadOutTime)

                        Try
                            ReadReply = SerialPort1.ReadLine()
                            ' ReadLine drops the line feed. A value byte of 10 is itself a line
                            ' feed, ends the line early and is restored by this append, so
                            ' CvResult becomes 10.
                            ReadReply = ReadReply + vbLf

                            If InStr(1, ReadReply, "Read-Value:") > 0 Then

                                ReadReply = ReadReply.Replace("Read-Value:", "")

                                ' After the prefix, the first character is the status and the
                                ' second is the value.
                                StatusByte = Asc(ReadReply.Substring(0, 1))

                                CvResult = Asc(ReadReply.Substring(1, 1))

                                ' A status above 1 is reported as a short circuit, 1 as a failed
                                ' read that is retried, and 0 as success.
                                If (StatusByte > 1) Then
                                    cvValue.BackColor = Color.Red
                                    cvValue.ForeColor = Color.White
                                    cvValue.Text = ""

                                    RW_LB.Text = "KURZSCHLUSS"
                                    RW_LB.ForeColor = Color.Red

                                    If CheckBox9.Checked = False Then NotifyIcon1.ShowBalloonTip(1500, "GALRARIX-Programmer", "Kurzschluss am Programmiergleis!", ToolTipIcon.Error)

                                ElseIf (StatusByte = 1) Then
                                    If Tryer > 0 Then
                                        Tryer = Tryer - 1
                                        ' Continue Do is the only way back to the top, and the
                                        ' attempt label then counts up.
                                        Continue Do
                                    Else
                                        cvValue.BackColor = Color.Red
                                        cvValue.ForeColor = Color.White
                                        cvValue.Text = ""

                                        RW_LB.Text = "FEHLER"
                                        RW_LB.ForeColor = Color.Red

                                        If CheckBox9.Checked = False Then NotifyIcon1.ShowBalloonTip(1500, "GALRARIX-Programmer", "Lesefehler aufgetreten!", ToolTipIcon.Error)

                                    End If

                                Else
                                    cvValue.Text = CvResult.ToString
                                    cvValue.BackColor = Color.Green
                                    cvValue.ForeColor = Color.White

                                    RW_LB.Text = "OK"
                                    RW_LB.ForeColor = Color.Green

                                    SetChannelValue(CvResult)

                                    RegisterValue.Text = ""
                                    Me.Refresh()

                                    ' ValueAdr 0 is CV 1, whose value is also put into the
                                    ' locomotive address box.
                                    If (ValueAdr = 0) Then
                                        LokAdresse.Text = cvValue.Text
                                    End If

                                    If CheckBox9.Checked = False Then NotifyIcon1.ShowBalloonTip(1500, "GALRARIX-Programmer", "Gelesener Wert: " + CvResult.ToString, ToolTipIcon.Info)

                                End If
                            End If

                        Catch ex As Exception

                            ' A timeout or a reply too short to parse ends up here, and it is not
                            ' retried.
                            If CheckBox9.Checked = False Then NotifyIcon1.ShowBalloonTip(1500, "GALRARIX-Programmer", "Keine Rückantwort vom Modul erhalten!", ToolTipIcon.Error)

                        End Try
                        ' Every path except the retry leaves the loop after one pass.
                        Exit Do
                    Loop

                Else
                    If CheckBox9.Checked = False Then NotifyIcon1.ShowBalloonTip(1500, "GALRARIX-Programmer", "Ungültige Werteingabe!", ToolTipIcon.Error)
                End If
            Else
                If CheckBox9.Checked = False Then NotifyIcon1.ShowBalloonTip(1500, "GALRARIX-Programmer", "Ungültige Werteingabe!", ToolTipIcon.Error)
            End If

        End If
    End Sub


End Class
