Imports System.IO
Imports System.IO.Ports
Imports System.Net.NetworkInformation

Partial Public Class MDUpdater
    Inherits System.Windows.Forms.Form


    '##########################################################
    '##########################################################
    '################################################################
    '################################################################

    Private Sub LinkLabel2_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        ' Errors from the delete are swallowed, so a missing or locked file named in TextBoxFlash
        ' does not stop the reset sequence below.
        If TextBoxFlash.Text <> "" Then
            Try
                My.Computer.FileSystem.DeleteFile(TextBoxFlash.Text)
            Catch ex As Exception
            End Try
        End If

        ' RestartOldFirmware runs while the serial port is still open. The port is closed only
        ' near the end of this handler.
        RestartOldFirmware()
        ResetFormToBegin()
        ' The null-conditional call skips Abort when Timer2_Tick has not yet started a port-scan
        ' thread.
        GetComs?.Abort()
        NotifyIcon1.Visible = False
        labelState.BackColor = Color.WhiteSmoke
        labelState.Text = ""
        labeldeviceused.BackColor = Color.WhiteSmoke
        labeldeviceused.Text = ""
        ' These shared flags and counters are zeroed so that a later start finds nothing left over
        ' from this run. statePrg is set to 10 here, while starting a transfer sets it to 0.
        GlobalAktivPrg = 0
        FlashPath = 0
        ok = 0
        startProgramm = 0
        HEXProcess = 0
        EEPProcess = 0
        EEPAktiv = 0
        HEXAktiv = 0
        Form1.EXT_UPDATE_START = 0
        processbarHEX = 0
        IntelJumper = 0
        statePrg = 10
        ' The start button stays off until Timer1_Tick finds a fitting file again and sets ok to
        ' 1. The file choice controls are opened again.
        start_updatebtn.Enabled = False
        LinkLabel2.Enabled = True
        flashbutton.Enabled = True
        TextBoxFlash.Enabled = True
        TextBoxFlash.Clear()
        Progress_HEX.Visible = False
        LabelProgState.Visible = False
        HEXpercent.Visible = False
        ' A closed port with the menu showing "Verbinden" is the state that Timer2_Tick reads as
        ' disconnected, which makes it start scanning ports.
        SerialPort1.Close()
        TrennenVerbinden.Text = "Verbinden"
        ' Form1 is hidden and shown again before this form takes focus and closes itself.
        Form1.Hide()
        Form1.Show()
        Me.Focus()
        Me.Close()
    End Sub
    ''' <summary>
    ''' Polls FlashPath on each tick until it names a file that fits the current mode, then stops
    ''' itself, locks the file choice and enables the start button. In sound mode the path needs
    ''' ".mds" plus "Sound" or "sound", so the name "smartlight Sounddateien.mds" written by
    ''' SoundFileCreate_Click passes. Otherwise the path needs ".md" and the connected device name
    ''' ConDevice.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer1.Tick
        '##########################################################
        If SoundConversion Then
            If InStr(1, FlashPath, ".mds") > 0 Then
                ' Binary comparison is case-sensitive, which is why both spellings are tested.
                ' "SOUND" would not match.
                If InStr(1, FlashPath, "Sound", CompareMethod.Binary) > 0 Or InStr(1, FlashPath, "sound", CompareMethod.Binary) > 0 Then
                    Timer1.Stop()
                    start_updatebtn.Enabled = True
                    flashbutton.Enabled = False
                    TextBoxFlash.Enabled = False
                    ok = 1
                End If
            End If
        Else
            ' ".md" is also found inside ".mds", so this test alone does not tell the two file
            ' kinds apart. The ConDevice test must pass as well.
            If InStr(1, FlashPath, ".md") > 0 Then
                If InStr(1, FlashPath, ConDevice) > 0 Then
                    Timer1.Stop()
                    start_updatebtn.Enabled = True
                    flashbutton.Enabled = False
                    TextBoxFlash.Enabled = False
                    ' "Display" is tested before "Base", so a path containing both selects "C". If
                    ' neither word is present, SetBaseCardorDisplayPRG keeps its earlier value and
                    ' the button text is unchanged.
                    If InStr(1, FlashPath, "Display") <> 0 Then
                        SetBaseCardorDisplayPRG = "C"
                        start_updatebtn.Text = "HouseControlDisplay aktualisieren"
                    ElseIf InStr(1, FlashPath, "Base") <> 0 Then
                        SetBaseCardorDisplayPRG = "B"
                        start_updatebtn.Text = "HouseControlBase aktualisieren"
                    End If
                    ' start_updatebtn_Click requires ok = 1 in addition to an open port or WLAN
                    ' link.
                    ok = 1
                End If
            End If
        End If
        '##########################################################
    End Sub
    ''' <summary>
    ''' The first tick raises a 5 ms interval to 1650 ms, so the first scan starts almost at once
    ''' and later scans follow at the slower rate.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer2.Tick
        If Timer2.Interval = 5 Then
            Timer2.Interval = 1650
        End If
        ' Each tick while disconnected starts a new thread. GetComs keeps only the newest one,
        ' which is the thread that LinkLabel2 aborts.
        If TrennenVerbinden.Text = "Verbinden" Then
            GetComs = New Threading.Thread(AddressOf GetComsAndConvert)
            GetComs.Start()
        End If
    End Sub
    ''' <summary>
    ''' Only results for counter 0 change COM_BOX: a successful reply adds "HouseControl" once, and
    ''' an error or non-success status removes it. The counter wraps when it reaches Length - 1, so
    ''' with four fixed IPs it runs 0, 1, 2, 0, and with one IP it stays at 0.
    ''' </summary>
    Private Sub Ping_Completed(sender As Object, e As PingCompletedEventArgs)
        If CheckConnectionWlanCounter = 0 Then
            If e.Error Is Nothing AndAlso e.Reply.Status = IPStatus.Success Then
                ' The Contains check keeps the entry from being listed twice across repeated
                ' successful pings.
                If Not COM_BOX.Items.Contains("HouseControl") Then
                    COM_BOX.Items.Add("HouseControl")
                End If
            Else
                If COM_BOX.Items.Contains("HouseControl") Then
                    COM_BOX.Items.Remove("HouseControl")
                End If
            End If
        End If
        CheckConnectionWlanCounter += 1
        If CheckConnectionWlanCounter >= Wlan_Devices_Fix_IP.Length - 1 Then
            CheckConnectionWlanCounter = 0
        End If
        ' Ends with the form; otherwise every opened updater keeps pinging after it is closed.
        If IsDisposed Then Exit Sub
        ' Each completion starts the next ping, so the checks run as a chain with one ping in
        ' flight at a time.
        PingAsyncDevice(CheckConnectionWlanCounter)
    End Sub
    Private Sub linkhelp_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles linkhelp.LinkClicked
        MDUpdater_Hilfedatei.Show()
    End Sub
    ''' <summary>
    ''' Runs the whole update on the UI thread. It resets the transfer counters, then either
    ''' branches to the sound-chip or garleVex routines, or decrypts the firmware file. In that case
    ''' it runs the bootloader handshake ("E", then Ctrl-C expecting "G", unit selection for
    ''' HouseControl, "pf" expecting "pf+", then "G") and drives SendNextLine and HandleReply in a
    ''' loop. Most failures jump to Beenden with ErrorOcoured set.
    ''' </summary>
    Private Sub start_updatebtn_Click(sender As Object, e As EventArgs) Handles start_updatebtn.Click
        Dim dataBuffer5 As String

        ' If either condition fails, nothing runs and control drops straight to Beenden.
        If (SerialPort1.IsOpen Or ifWLAN_UPDATED()) And ok = 1 Then
            ' The polling timers are stopped so that file checks and port scans do not interleave
            ' with the update. Only the error paths restart them.
            Timer1.Stop()
            Timer2.Stop()
            TimerErrorOccoured.Stop()
            BasicVersion = 0
            PrgEingeleitet = 1
            EEPProcess = 0
            HEXProcess = 0
            buffer = 0
            HEXAktiv = 1
            EEPAktiv = 0
            IntelLineMax = 0
            HEXProcess = 0
            EEPProcess = 0
            IntelJumper = 0
            '################################################################
            ucHEXLineIndicator = 0
            ucHEXPageIndicator = 0
            ucEEPLineIndicator = 0
            ucEEPPageIndicator = 0
            ucHEXError = 0
            ucEEPError = 0
            ucHEXLineIndicator = 0
            ucHEXPageIndicator = 0
            ucEEPLineIndicator = 0
            ucEEPPageIndicator = 0
            ucHEXError = 0
            ucEEPError = 0
            WriteByte = 0
            HouseControlFlag = False
            NoEEProm.Enabled = False
            '################################################################
            TrennenVerbinden.Enabled = False
            BootPortUsageNow = False
            COM_BOX.Enabled = False
            ErrorOcoured = False
            ExitTryNow = False
            LinkLabel2.Enabled = False
            Me.Refresh()
            ' The sound-chip and garleVex updates are handed to their own routines. Only
            ' ErrorOcoured is checked afterwards.
            If SoundConversion Then
                Update_SoundChip()
                If ErrorOcoured Then
                    GoTo Beenden
                End If
            ElseIf garleVexUpdate Then
                Update_garleVex()
                If ErrorOcoured Then
                    GoTo Beenden
                End If
            Else
                If MyUsedIP <> "" And MyUsedIP <> "0.0.0.1" Then
                    method = True '// true for TCP/IP, false for UDP
                Else
                    method = False
                End If
                ' These intervals matter only to the tick handlers. Both timers are stopped again
                ' before the transfer loop, which calls the same two routines directly with False.
                TimerDataReceived.Interval = 5
                TimerSendData.Interval = 1
                Dim kommentar As Boolean = False
                Dim EEPSectionStarted As Boolean = False
                HEXProcess = 0
                EEPProcess = 0
                If SerialPort1.IsOpen Then
                    ' A 3800 ms read timeout covers the handshake replies. It is raised to 5500 ms
                    ' before the transfer.
                    SerialPort1.ReadTimeout = 3800
                End If
                '################################################################
                Dim Konvertfertig As Boolean = True
                ' Each line of the file is a separate Base64 string of 3DES ciphertext and is
                ' decrypted on its own with this key.
                Dim mycrypt As New Simple3Des(key_enctrypt)
                Try
                    ' The whole file is read at once. Any exception inside this Try, such as a
                    ' line that is not Base64 or fails the padding check on decryption, ends the
                    ' update with the read-error message.
                    Dim Linestring() As String = System.IO.File.ReadAllLines(TextBoxFlash.Text)
                    Dim ASCII_Line As String
                    Dim entsschlusselt As String
                    '##################################################################################################
                    For Each ASCII_Line In Linestring
                        ' Only the first line takes this branch, and its decrypted text must
                        ' contain the device name. For this check "garleVex 30Z" is compared as
                        ' "garleVex30Z" and restored afterwards, while a name containing "MULTI"
                        ' becomes "XP-Z21" and stays that way.
                        If Konvertfertig Then
                            Konvertfertig = False
                            If InStr(1, ConDevice, "garleVex 30Z") > 0 Then
                                ConDevice = "garleVex30Z"
                            End If
                            If InStr(1, ConDevice, "MULTI") > 0 Then
                                ConDevice = "XP-Z21"
                            End If
                            ' InStr returns 0 when the name is absent, so a file for another
                            ' device is rejected before anything is sent to the device.
                            If InStr(1, mycrypt.DecryptData(ASCII_Line), ConDevice) <= 0 Then
                                NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Ungültige Firmware-Datei!", ToolTipIcon.Error)
                                RestartOldFirmware()
                                Konvertfertig = True
                                ErrorOcoured = True
                                GoTo Beenden
                            End If
                            If ConDevice = "garleVex30Z" Then
                                ConDevice = "garleVex 30Z"
                            End If
                        Else
                            If Not kommentar Then
                                ' Lines up to and including the first END_RECORD go to
                                ' IntelLineHEX, and all later lines go to IntelLineEEP. Example: a
                                ' tag line, 100 HEX lines ending in END_RECORD and 20 more lines
                                ' give HEXProcess = 100 and EEPProcess = 20.
                                If Not EEPSectionStarted Then
                                    IntelLineHEX(HEXProcess) = mycrypt.DecryptData(ASCII_Line.ToString)
                                    If kommentar Then
                                        NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Programm größer als Flash, Bootloader wird überschrieben!", ToolTipIcon.Error)
                                    End If
                                    HEXProcess += 1
                                    ' The counter has already been advanced, so the line just
                                    ' stored sits at HEXProcess - 1.
                                    If IntelLineHEX(HEXProcess - 1) = END_RECORD Then
                                        EEPSectionStarted = True
                                    End If
                                Else
                                    IntelLineEEP(EEPProcess) = mycrypt.DecryptData(ASCII_Line.ToString)
                                    EEPProcess += 1
                                End If
                            Else
                                entsschlusselt = mycrypt.DecryptData(ASCII_Line.ToString)
                                If entsschlusselt = END_RECORD Then
                                    kommentar = False
                                    EEPSectionStarted = True
                                End If
                            End If
                        End If
                        '##################################################################################################
                    Next
                Catch ex As Exception
                    NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Firmware-Datei konnte nicht gelesen werden", ToolTipIcon.Error)
                    ErrorOcoured = True
                    GoTo Beenden
                End Try
                Try
                    ' The parsed array replaces IntelLineHEX. A parse exception ends the update
                    ' before the device is contacted.
                    IntelLineHEX = ParseHEX_Line(IntelLineHEX, HEXProcess)
                Catch ex As Exception
                    NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Parsen fehlgeschlagen", ToolTipIcon.Error)
                    ErrorOcoured = True
                    GoTo Beenden
                End Try
                Me.Refresh()
                ' HEXProcess takes the value IntelJumper has after the parse, and IntelJumper is
                ' zeroed again below for the transfer.
                HEXProcess = IntelJumper
                ' This sets the progress maximum. Example: HEXProcess 100 and EEPProcess 20 give
                ' 121, or 101 when NoEEProm is checked and the EEPROM lines are left out of the
                ' count.
                If NoEEProm.CheckState = CheckState.Checked Then
                    IntelLineMax = CInt((HEXProcess + 1)) '####################################*
                Else
                    IntelLineMax = CInt((EEPProcess + HEXProcess + 1)) '####################################*
                End If
                IntelJumper = 0
                '################################################################
                Progress_HEX.Value = 0
                Progress_HEX.Maximum = IntelLineMax
                '################################################################

                BootPortUsageNow = False
                If SerialPort1.IsOpen Or ifWLAN_UPDATED() Then
                    Dim dataBuffer4 As String
                    If SerialPort1.IsOpen Then
                        ' Reading whatever is buffered empties the receive buffer, so old bytes
                        ' are not taken as the reply to "E".
                        dataBuffer4 = If(SerialPort1.BytesToRead > 0, SerialPort1.ReadExisting(), "").ToString() '// EmptyRecBuffer function replacement for6 .net
                        dataBuffer4 = 0
                    End If
                    ok = 0

                    ' Over WLAN, "E" is sent with False. When the bootloader listens on another
                    ' port, it is sent again with True and BootPortUsageNow records the switch.
                    If ifWLAN_UPDATED() Then
                        SendLikeWLAN_STRING("E", NormalUserID, False)
                        If BootloaderWithOtherPort Then
                            SendLikeWLAN_STRING("E", NormalUserID, True)
                            BootPortUsageNow = True
                        End If
                    Else
                        SerialPort1.Write("E")
                        SerialPort1.Write(ChrW(LF))
                    End If

                    ' Devices for which isHouseBsaic is true get an extra 1550 ms before the reply
                    ' is read.
                    If isHouseBsaic() Then
                        System.Threading.Thread.Sleep(1550)
                    End If
                    Try

                        If ifWLAN_UPDATED() Then
                            Threading.Thread.Sleep(10)
                            dataBuffer5 = GetLikeWLAN_DATA(Switch_USB_WLAN_RECEIVE().ToString())
                        Else
                            ' Ctrl-C (character 3) follows the "E". A reply containing "G"
                            ' disables the start button, but a reply without it does not stop the
                            ' sequence. A read timeout or other exception ends it with
                            ' "Vorstartbedingung nicht erhalten".
                            SerialPort1.Write(ChrW(3))
                            System.Threading.Thread.Sleep(10)
                            dataBuffer5 = SerialPort1.ReadLine().ToString()
                        End If
                        If InStr(1, dataBuffer5, "G") > 0 Then
                            start_updatebtn.Enabled = False
                            If BootloaderWithOtherPort Then
                                BootPortUsageNow = True
                            End If
                        End If
                    Catch ex As Exception
                        NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Vorstartbedingung nicht erhalten", ToolTipIcon.Error)
                        ErrorOcoured = True
                        GoTo Beenden
                    End Try
                End If
                If SerialPort1.IsOpen Or ifWLAN_UPDATED() Then
                    dataBuffer5 = 0
                    startProgramm = 0
                    ' Pending input is discarded, LF is sent, and whatever arrives in the next 10
                    ' ms is read and dropped too.
                    If SerialPort1.IsOpen Then
                        Dim dataBuffer3 As String
                        dataBuffer3 = If(SerialPort1.BytesToRead > 0, SerialPort1.ReadExisting(), "") '///array empty in 1 position when reading from sBuf
                        dataBuffer3 = 0
                        SerialPort1.Write(ChrW(LF))
                        System.Threading.Thread.Sleep(10)
                        dataBuffer3 = If(SerialPort1.BytesToRead > 0, SerialPort1.ReadExisting(), "").ToString()
                    End If

                    ' Pauses for RefreshTimerIntervall ms before the unit selection or the "pf"
                    ' command.
                    System.Threading.Thread.Sleep(RefreshTimerIntervall)
                    ' HouseControl devices must confirm the unit picked in Timer1_Tick: "B" must
                    ' come back with "B+G" and "C" with "C+G". The confirmed name goes to the
                    ' label and to ConDevice.
                    If InStr(1, ConDevice, "HouseControl") > 0 Then
                        If ifWLAN_UPDATED() Then
                            SendLikeWLAN_STRING(SetBaseCardorDisplayPRG, NormalUserID, True)
                        Else
                            SerialPort1.Write(SetBaseCardorDisplayPRG)
                            SerialPort1.Write(ChrW(LF))
                        End If
                        System.Threading.Thread.Sleep(65)

                        Dim OldDeviceDefinitionErrorOccours As Integer
                        OldDeviceDefinitionErrorOccours = 0
                        Try
                            If ifWLAN_UPDATED() Then
                                dataBuffer5 = GetLikeWLAN_DATA(Switch_USB_WLAN_RECEIVE().ToString())
                            Else
                                dataBuffer5 = If(SerialPort1.BytesToRead > 0, SerialPort1.ReadExisting(), "").ToString()
                            End If

                            If InStr(1, dataBuffer5, "B+G") > 0 And InStr(1, SetBaseCardorDisplayPRG, "B") > 0 Then
                                labeldeviceused.Text = "HouseControlBase"
                                ConDevice = labeldeviceused.Text.ToString()
                            ElseIf InStr(1, dataBuffer5, "C+G") > 0 And InStr(1, SetBaseCardorDisplayPRG, "C") > 0 Then
                                labeldeviceused.Text = "HouseControlDisplay"
                                ConDevice = labeldeviceused.Text.ToString()
                            Else
                                OldDeviceDefinitionErrorOccours = 1
                            End If
                        Catch ex As Exception
                            OldDeviceDefinitionErrorOccours = 1
                        End Try
                        ' This path resets the form and restarts the timers itself without setting
                        ' ErrorOcoured, so the cleanup at Beenden does not run a second time.
                        If OldDeviceDefinitionErrorOccours = 1 Then
                            NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Einheit konnte nicht ausgewählt werden", ToolTipIcon.Error)
                            ResetFormToBegin()
                            Timer1.Start()
                            Timer2.Start()
                            TrennenVerbinden.Text = "Verbinden"
                            ConDevice = "unbekannt"
                            GoTo Beenden
                        End If
                        ' An extra LF goes to the serial port, followed by a 15 ms pause, only
                        ' when RealWLAN_UPDATE is False.
                        If Not RealWLAN_UPDATE Then
                            SerialPort1.Write(ChrW(LF))
                            System.Threading.Thread.Sleep(15)
                        End If
                    End If
                    ' "pf" is the flash start command. The 4000 ms wait that follows comes before
                    ' any reply is read.
                    If ifWLAN_UPDATED() Then
                        SendLikeWLAN_STRING("pf", NormalUserID, True)
                    Else
                        SerialPort1.Write("p")
                        SerialPort1.Write("f")
                        SerialPort1.Write(ChrW(LF))
                    End If
                    Me.Refresh()
                    System.Threading.Thread.Sleep(4000)
                    Try
                        ' Up to 11 lines are read looking for "pf+". Setting i to 10 makes Next
                        ' step it to 11, which leaves the loop. A read timeout throws and ends the
                        ' update. If 11 lines arrive without "pf+", the loop simply finishes and
                        ' the sequence goes on with startProgramm unchanged.
                        For i As Integer = 0 To 10 'Test on +   // schreibt neue LInie und + verdoppelt sich
                            If ifWLAN_UPDATED() Then
                                dataBuffer5 = GetLikeWLAN_DATA(Switch_USB_WLAN_RECEIVE())
                            Else
                                dataBuffer5 = SerialPort1.ReadLine().ToString()
                            End If
                            If InStr(1, dataBuffer5, "pf+") > 0 Then
                                startProgramm += 1
                                i = 10
                            End If
                        Next
                    Catch ex As Exception
                        NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "FLASH-Startbedingung nicht erhalten", ToolTipIcon.Error)
                        ErrorOcoured = True
                        GoTo Beenden
                    End Try
                End If

                If (SerialPort1.IsOpen Or ifWLAN_UPDATED()) Then
                    Try
                        System.Threading.Thread.Sleep(10)
                        Dim dataBuffer5_old As String
                        ' The last line from the "pf" loop is kept so that a start marker already
                        ' received is not lost. On serial, one more line is read with a 500 ms
                        ' timeout; on timeout the kept line is used, and the old timeout is
                        ' restored afterwards. Over WLAN no new line is read here.
                        dataBuffer5_old = dataBuffer5
                        If ifWLAN_UPDATED() Then
                            'Keep Data to not mix them up 
                            dataBuffer5 = dataBuffer5_old
                        Else
                            Dim oldReadTimeout As Integer
                            oldReadTimeout = SerialPort1.ReadTimeout
                            SerialPort1.ReadTimeout = 500
                            Try
                                dataBuffer5 = SerialPort1.ReadLine().ToString()
                            Catch
                                dataBuffer5 = dataBuffer5_old
                            End Try
                            SerialPort1.ReadTimeout = oldReadTimeout
                        End If


                        ' Either a "G" in the newest line or "pf+G" in the kept line starts the
                        ' transfer. Example: a device that answered "pf+G" in one line passes even
                        ' when the 500 ms read times out.
                        If InStr(1, dataBuffer5, "G") > 0 Or InStr(1, dataBuffer5_old, "pf+G") > 0 Then
                            ' The progress bar, percent label and state label are shown and zeroed
                            ' before the first line is sent.
                            processbarHEX = 0
                            start_updatebtn.Enabled = False
                            labelState.BackColor = Color.Yellow
                            LabelProgState.Visible = True
                            Progress_HEX.Visible = True
                            HEXpercent.Visible = True
                            UpdateFinished = False
                            ErrorOcoured = False
                            myLoopError = False
                            HEXpercent.Text = "0%"
                            startProgramm += 1
                            GlobalAktivPrg = 1
                            statePrg = 0
                            System.Threading.Thread.Sleep(50)
                            '####################################################################################################################
                            Me.Refresh()
                            IntelJumper = 0
                            labelState.BackColor = Color.Yellow
                            labelState.ForeColor = Color.Black
                            '################################################################
                            labelState.Text = "HEX"
                            ucHandShake = 0
                            ucHEXError = 0
                            ucEEPError = 0
                            WriteByte = 0
                            If SerialPort1.IsOpen Then
                                ' The transfer gets a 5500 ms read timeout. After 200 ms, any
                                ' bytes still pending are read and dropped.
                                SerialPort1.ReadTimeout = 5500
                                System.Threading.Thread.Sleep(200)
                                Dim dataBuffer6 As String
                                dataBuffer6 = If(SerialPort1.BytesToRead > 0, SerialPort1.ReadExisting(), "")
                            End If

                            ' Z21 WLAN updates of the garleVex use UpdateZ21WLANasLoop, and all
                            ' others run the loop below.
                            If garleVexZ21WLANUPDATE Then
                                'special X30Z Update
                                UpdateZ21WLANasLoop()
                            Else
                                Dim FirstScan As Boolean = True
                                ' The tick timers are stopped so that SendNextLine and HandleReply
                                ' run only from this loop. The loop ends only when myLoopError or
                                ' UpdateFinished turns true; both were cleared just above, and the
                                ' UI thread stays inside the loop until then.
                                TimerSendData.Stop()
                                TimerDataReceived.Stop()
                                While Not myLoopError And Not UpdateFinished
                                    If Not myLoopError And Not UpdateFinished Then
                                        SendNextLine(False)
                                        HandleReply(False)
                                    End If
                                End While
                            End If
                        End If
                    Catch ex As Exception
                        NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Startbedingung nicht erhalten", ToolTipIcon.Error)
                        ErrorOcoured = True
                        GoTo Beenden
                    End Try
                End If

            End If
        End If
' Reached by every GoTo and by normal completion. Cleanup runs only with ErrorOcoured set: the
' form is reset, polling restarted, transfer timers stopped, counters zeroed, and the link shown
' as "Verbinden" so that Timer2_Tick scans ports again. After success this handler undoes nothing
' and does not restart Timer1 and Timer2.
Beenden:

        If ErrorOcoured Then
            ResetFormToBegin()
            ErrorOcoured = False
            Timer1.Start()
            Timer2.Start()
            TimerDataReceived.Stop()
            TimerSendData.Stop()
            WriteByte = 0
            HEXAktiv = 0
            EEPAktiv = 0
            IntelJumper = 0
            TrennenVerbinden.Text = "Verbinden"
            ConDevice = "unbekannt"
        End If
    End Sub

End Class
