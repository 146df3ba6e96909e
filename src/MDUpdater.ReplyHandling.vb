' Evaluates the device's reply to the last transferred line of a firmware or sound update and
' moves the shared transfer state on. HandleReply stops the send and receive timers and reads one
' reply, either from the serial port or through the WLAN helpers. It looks for marker substrings
' such as G, H.G, ERROR_CHECKSUM or the end markers, then updates the fields it shares with the
' rest of the form: WriteByte, HEXAktiv/EEPAktiv, IntelJumper, the line and page counters and
' processbarHEX, along with the progress bar and status label. An acknowledgement restarts
' TimerSendData so the next line can go out. At the last record the code switches from the flash
' phase to the EEPROM or CHECK stage, or sends the closing commands and calls CompletePRG.
' Failures set ErrorOcoured, and all but one exit converge on Error1.
Partial Public Class MDUpdater
    Inherits Form

#Region "c - HandleReply (Antworten auf HEX- und EEPROM-Zeilen auswerten)"
    ''' <summary>
    ''' Handles the reply to the last line sent and advances the transfer state. The sound, garleVex
    ''' and default serial/WLAN paths are mutually exclusive. startTimer decides whether
    ''' TimerSendData or TimerDataReceived is restarted, and whether read failures in the default
    ''' path are swallowed.
    ''' </summary>
    Public Function HandleReply(startTimer As Boolean)
        ' PeReply collects every line read while waiting for the EEPROM start handshake.
        ' PeAckReply keeps that text as it stood when "pe+" first appeared. Starting from Nothing
        ' works because string concatenation treats Nothing as an empty string.
        Dim PeReply As String = Nothing
        Dim DiscardedInput As String = Nothing
        Dim PeAckReply As String = Nothing
        ' Assigning Nothing to a Boolean yields False, so the acknowledgement flag starts cleared
        ' on every call.
        Dim PeAckReceived As Boolean = Nothing
        ' Stays 0 unless one of the progress blocks below computes it.
        Dim Percents As Integer
        ' Cleared on every call because the sound path appends to it with +=. The default path
        ' also depends on it staying empty when a swallowed read failure produced no reply, which
        ' then triggers the "Systemfehler" branch after the reply block.
        ucHandShake = ""

        ' Both timers are stopped first, so neither fires while this call blocks on reads and
        ' sleeps. Acknowledgement branches restart TimerSendData, and Error1 starts
        ' TimerDataReceived only if TimerSendData is not running. As a result, one call never
        ' leaves both timers started.
        TimerSendData.Stop()
        TimerDataReceived.Stop()
        ' Lets pending UI messages be processed before the method blocks on serial reads and
        ' thread sleeps below.
        Application.DoEvents()

        ' Sound transfer: the reply comes from Switch_USB_WLAN_RECEIVE through GetLikeWLAN_DATA.
        ' An empty result leaves every counter, timer and flag untouched until Error1.
        If SoundConversion = True Then
            ucHandShake += GetLikeWLAN_DATA(Switch_USB_WLAN_RECEIVE().ToString())
            If ucHandShake <> "" Then
                ' Once EOF_cnt has reached NumberOfSounds, the reply is judged as the final one.
                ' PRG_FNSHD means success and resets the form; any other text marks the run as
                ' failed.
                If EOF_cnt >= NumberOfSounds Then
                    If InStr(1, ucHandShake, "PRG_FNSHD") > 0 Then
                        NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Programmierung erfolgreich", ToolTipIcon.Info)
                        ResetFormToBegin()
                        ControlByte = True
                    Else
                        NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Programmierung fehlerhaft. Bitte erneut versuchen", ToolTipIcon.Error)
                        ErrorOcoured = True
                        ControlByte = False
                    End If
                ElseIf InStr(1, ucHandShake, "PRG_TIMEOUT") > 0 Then
                    NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Programmierung fehlgeschlagen. Bitte erneut versuchen", ToolTipIcon.Error)
                    ErrorOcoured = True
                    ControlByte = False
                Else
                    ' A "G" disarms TimerErrorOccoured and, when startTimer is set, restarts
                    ' TimerSendData for the next chunk. Without a G no timer is restarted here, so
                    ' Error1 may start TimerDataReceived instead.
                    If InStr(1, ucHandShake, "G") > 0 Then
                        ControlByte = True
                        TimerErrorOccoured.Stop()
                        TimerErrorOccoured.Enabled = False
                        If startTimer = True Then
                            TimerSendData.Start()
                        End If
                    End If
                    ' An abort request jumps to Error1 without setting ErrorOcoured, so Error1
                    ' takes its no-error branch.
                    If ExitTryNow = True Then
                        GoTo Error1
                    End If
                    ' The counters and progress display are updated whether or not "G" was found,
                    ' as long as no abort is pending.
                    Row_Run = 0
                    Jumper += 1
                    Progress_HEX.Value = Jumper
                    ' "/" is floating-point division and the result is converted to Integer.
                    ' Example: Jumper 5, RefreshTimerIntervall 100 and Maximum 20 give 5*100/20 =
                    ' 25, shown as "25%".
                    Dim SoundPercents As Integer = (Jumper * RefreshTimerIntervall / Progress_HEX.Maximum)
                    HEXpercent.Text = SoundPercents & "%"
                    RefreshMeifOK(SoundPercents)
                End If
            End If
        ElseIf garleVexUpdate = True Then
            ' garleVex flash phase, selected by HEXAktiv = 1; EEPAktiv = 1 selects the EEPROM
            ' branch further down.
            If HEXAktiv = 1 Then
                ' A reply is evaluated only while WriteByte is not 0, 5 or 6. This method sets 0
                ' after an acknowledgement and 5 or 6 after a failure. A call in any of those
                ' states therefore lands in the "Speicher HEX-Fehler" branch instead of reading
                ' the port.
                If (WriteByte <> 5) And (WriteByte <> 6) And (WriteByte <> 0) Then
                    ' ReadLine blocks until a line ending arrives or the port's ReadTimeout
                    ' expires.
                    ucHandShake += SerialPort1.ReadLine().ToString()

                    If ucHandShake <> "" Then

                        ' Replies are handled differently depending on whether
                        ' IntelLineHEX(IntelJumper) is the END_RECORD line. Only that line gets
                        ' the finish handshake.
                        If IntelLineHEX(IntelJumper) <> END_RECORD Then
                            ' A checksum report is tested before "G" and aborts the transfer. When
                            ' ismXionORprg_Type() is true, the device is also sent "-" and a line
                            ' feed.
                            If InStr(1, ucHandShake, "ERROR_CHECKSUM") > 0 Then
                                NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Übertragungsfehler! Bitte erneut versuchen!", ToolTipIcon.Error)
                                If ismXionORprg_Type() Then
                                    SerialPort1.Write("-")
                                    SerialPort1.Write(vbLf)
                                End If
                                ErrorOcoured = True
                                GoTo Error1
                            End If
                            ' On acknowledgement, the line counter advances and WriteByte becomes
                            ' 0. The guard above then rejects another evaluation until WriteByte
                            ' is set to a different value.
                            If InStr(1, ucHandShake, "G") > 0 Then
                                ucHEXLineIndicator += 1
                                WriteByte = 0
                                TimerErrorOccoured.Stop()
                                TimerErrorOccoured.Enabled = False
                                If startTimer = True Then
                                    TimerSendData.Start()
                                End If
                            End If
                        Else
                            If InStr(1, ucHandShake, "ERROR_CHECKSUM") > 0 Then
                                NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Übertragungsfehler! Bitte erneut versuchen!", ToolTipIcon.Error)
                                If ismXionORprg_Type() Then
                                    SerialPort1.Write("-")
                                    SerialPort1.Write(vbLf)
                                End If
                                ErrorOcoured = True
                                GoTo Error1
                            End If
                            ' At END_RECORD, a second line follows the "G". After 25 ms it is read
                            ' into ucHandShake, replacing the first line, and it must contain
                            ' FINISHED_FLASH.
                            If InStr(1, ucHandShake, "G") > 0 Then
                                Threading.Thread.Sleep(25)
                                ucHandShake = SerialPort1.ReadLine().ToString()
                                If InStr(1, ucHandShake, "FINISHED_FLASH") > 0 Then 'on garleVex device end of record
                                    WriteByte = 0
                                    ' When EEP_WRITE_BYTE is "E", the device is sent "E" and a
                                    ' line feed. After a pause of RefreshTimerIntervall ms, a
                                    ' reply containing "G" switches the phase flags, the status
                                    ' label and the counters to the EEPROM stage, starting at
                                    ' IntelJumper 0. Without a "G" nothing changes, and the GoTo
                                    ' after this block ends the call.
                                    If EEP_WRITE_BYTE = "E" Then
                                        SerialPort1.Write("E")
                                        SerialPort1.Write(vbLf)
                                        Threading.Thread.Sleep(RefreshTimerIntervall)
                                        Try
                                            ReadedData = SerialPort1.ReadLine().ToString()
                                            If InStr(1, ReadedData, "G") > 0 Then
                                                HEXAktiv = 0 : EEPAktiv = 1
                                                labelState.BackColor = Color.Blue
                                                labelState.ForeColor = Color.White
                                                labelState.Text = "EEP"
                                                ucHandShake = 0
                                                ucEEPError = 0 : ucEEPLineIndicator = 0 : ucEEPPageIndicator = 0
                                                WriteByte = 0 : IntelJumper = 0
                                                TimerErrorOccoured.Stop()
                                                TimerErrorOccoured.Enabled = False
                                                If startTimer = True Then
                                                    TimerSendData.Start()
                                                End If
                                            End If
                                        Catch tex As TimeoutException
                                            NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Zeitüberschreitung. Bitte erneut versuchen", ToolTipIcon.Error)
                                            ErrorOcoured = True
                                        Catch ex As Exception
                                            NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Vorstartbedingung nicht erhalten", ToolTipIcon.Error)
                                            ' Any other failure restores the previous firmware
                                            ' through RestartOldFirmware. Exit Function skips
                                            ' Error1, so this path restarts no timer and does not
                                            ' call ResetFormToBegin itself.
                                            RestartOldFirmware()
                                            ErrorOcoured = True
                                            Exit Function
                                        End Try
                                    Else
                                        ' Without EEPROM data the run is closed after 500 ms.
                                        ' DCC-type devices first receive "e", a zero character,
                                        ' the version address and the version, each written with
                                        ' Chr. Every device then receives "l" and a zero
                                        ' character. Each command ends with a line feed and is
                                        ' followed by a pause of RefreshTimerIntervall ms before
                                        ' CompletePRG.
                                        Threading.Thread.Sleep(500)
                                        If garleVexDeviceTypeIsDCC = True Then
                                            SerialPort1.Write("e")
                                            SerialPort1.Write(Chr(0))
                                            SerialPort1.Write(Chr(garleVexDCC_VersionAdress))
                                            SerialPort1.Write(Chr(garleVexDCC_Version))
                                            SerialPort1.Write(vbLf)
                                            Threading.Thread.Sleep(RefreshTimerIntervall)
                                        End If
                                        SerialPort1.Write("l")
                                        SerialPort1.Write(Chr(0))
                                        SerialPort1.Write(vbLf)
                                        Threading.Thread.Sleep(RefreshTimerIntervall)
                                        CompletePRG()
                                    End If
                                    ' Every END_RECORD reply carrying FINISHED_FLASH leaves
                                    ' through Error1 here, skipping the progress update.
                                    GoTo Error1
                                Else
                                    ' A "G" without FINISHED_FLASH sets WriteByte to 6, so the
                                    ' next call takes the error branch. This call still runs the
                                    ' progress update below.
                                    WriteByte = 6
                                End If
                            End If
                        End If
                        If ExitTryNow = True Then
                            GoTo Error1
                        End If
                        ' Example: processbarHEX 37 and IntelLineMax 200 give 3700/200 = 18.5.
                        ' Integer conversion rounds half to even, giving 18, shown as "18%". The
                        ' bar shows the value before processbarHEX and IntelJumper advance. The
                        ' value must lie within the bar's Minimum and Maximum.
                        Progress_HEX.Value = processbarHEX
                        'compute %Bar
                        Percents = (processbarHEX * 100) / IntelLineMax
                        HEXpercent.Text = Percents & "%"
                        IntelJumper += 1 : processbarHEX += 1
                        RefreshMeifOK(Percents)
                    End If
                Else
                    ' Reached when the WriteByte guard fails. The code marks the device as
                    ' unknown, clears both phase flags, moves IntelJumper to 2 * HEXProcess and
                    ' sets ErrorOcoured, so Error1 resets the form.
                    NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Speicher HEX-Fehler! Bitte erneut versuchen!", ToolTipIcon.Error)
                    WriteByte = 5
                    ConDevice = "unbekannt"
                    HEXAktiv = 0 : EEPAktiv = 0 : IntelJumper = 2 * HEXProcess
                    If ismXionORprg_Type() Then
                        SerialPort1.Write("-")
                        SerialPort1.Write(vbLf)
                    End If
                    ErrorOcoured = True
                End If
            ElseIf EEPAktiv = 1 Then
                ' The EEPROM phase mirrors the flash phase, using IntelLineEEP and
                ' ucEEPLineIndicator. The first reply replaces ucHandShake instead of being
                ' appended to it.
                If (WriteByte <> 5) And (WriteByte <> 6) And (WriteByte <> 0) Then

                    ucHandShake = SerialPort1.ReadLine().ToString()
                    If ucHandShake <> "" Then
                        ' Ordinary EEPROM lines are checked for ERROR_CHECKSUM before "G", the
                        ' same way as flash lines.
                        If IntelLineEEP(IntelJumper) <> END_RECORD Then
                            If InStr(1, ucHandShake, "ERROR_CHECKSUM") > 0 Then
                                NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Übertragungsfehler! Bitte erneut versuchen!", ToolTipIcon.Error)
                                If ismXionORprg_Type() Then
                                    SerialPort1.Write("-")
                                    SerialPort1.Write(vbLf)
                                End If
                                ErrorOcoured = True
                                GoTo Error1
                            End If
                            If InStr(1, ucHandShake, "G") > 0 Then
                                ucEEPLineIndicator += 1
                                WriteByte = 0
                                TimerErrorOccoured.Stop()
                                TimerErrorOccoured.Enabled = False
                                If startTimer = True Then
                                    TimerSendData.Start()
                                End If
                            End If
                        Else
                            If InStr(1, ucHandShake, "ERROR_CHECKSUM") > 0 Then
                                NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Übertragungsfehler! Bitte erneut versuchen!", ToolTipIcon.Error)
                                If ismXionORprg_Type() Then
                                    SerialPort1.Write("-")
                                    SerialPort1.Write(vbLf)
                                End If
                                ErrorOcoured = True
                                GoTo Error1
                            End If
                            ' At the EEPROM END_RECORD, the second line is appended with +=, so
                            ' the FINISHED_EEPROM search covers both lines. Success sends the same
                            ' closing commands as the flash finish and then calls CompletePRG. Any
                            ' other text sets WriteByte to 6, reports a CV error and clears the
                            ' phase flags. Either way, the call then leaves through Error1.
                            If InStr(1, ucHandShake, "G") > 0 Then
                                Threading.Thread.Sleep(25)
                                ucHandShake += SerialPort1.ReadLine().ToString()
                                If InStr(1, ucHandShake, "FINISHED_EEPROM") > 0 Then
                                    Threading.Thread.Sleep(500)
                                    If garleVexDeviceTypeIsDCC = True Then
                                        SerialPort1.Write("e")
                                        SerialPort1.Write(Chr(0))
                                        SerialPort1.Write(Chr(garleVexDCC_VersionAdress))
                                        SerialPort1.Write(Chr(garleVexDCC_Version))
                                        SerialPort1.Write(vbLf)
                                        Threading.Thread.Sleep(RefreshTimerIntervall)
                                    End If
                                    SerialPort1.Write("l")
                                    SerialPort1.Write(Chr(0))
                                    SerialPort1.Write(vbLf)
                                    Threading.Thread.Sleep(RefreshTimerIntervall)
                                    WriteByte = 0
                                    CompletePRG()
                                Else
                                    WriteByte = 6
                                    NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "CV-Fehler! Bitte erneut versuchen!", ToolTipIcon.Error)
                                    ConDevice = "unbekannt"
                                    HEXAktiv = 0 : EEPAktiv = 0 : IntelJumper = 2 * HEXProcess
                                    If ismXionORprg_Type() Then
                                        SerialPort1.Write("-")
                                        SerialPort1.Write(vbLf)
                                    End If
                                    ErrorOcoured = True
                                End If
                                GoTo Error1
                            End If
                            IntelJumper += 1 : processbarHEX += 1
                            RefreshMeifOK(Percents)
                        End If
                        If ExitTryNow = True Then
                            GoTo Error1
                        End If
                        ' Same percentage formula and range rule as the flash phase above.
                        Progress_HEX.Value = processbarHEX
                        'compute %Bar
                        Percents = (processbarHEX * 100) / IntelLineMax
                        HEXpercent.Text = Percents & "%"
                        IntelJumper += 1 : processbarHEX += 1
                        RefreshMeifOK(Percents)
                    End If
                Else
                    ' WriteByte was 0, 5 or 6, so the EEPROM reply is not read. The state is
                    ' cleared as in the flash error branch, and Error1 resets the form.
                    NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "EEPROM-Fehler! Bitte erneut versuchen!", ToolTipIcon.Error)
                    WriteByte = 5
                    ConDevice = "unbekannt"
                    HEXAktiv = 0 : EEPAktiv = 0 : IntelJumper = 2 * HEXProcess
                    If ismXionORprg_Type() Then
                        SerialPort1.Write("-")
                        SerialPort1.Write(vbLf)
                    End If
                    ErrorOcoured = True
                End If
            End If
        Else
            ' Default serial or WLAN transfer. The flash phase requires HEXAktiv = 1 with EEPAktiv
            ' = 0, and the EEPROM phase the reverse. Any other combination skips straight to
            ' Error1.
            If (HEXAktiv = 1) And (EEPAktiv = 0) Then
                If (WriteByte <> 5) And (WriteByte <> 6) And (WriteByte <> 0) Then

                    ' When ifWLAN_UPDATED() is true, the reply comes from the WLAN helper;
                    ' otherwise ReadLine reads it from the serial port. With startTimer False, a
                    ' failed read is swallowed and ucHandShake stays empty, which leads to the
                    ' no-reply error after this block. With startTimer True, the exception leaves
                    ' the method.
                    If ifWLAN_UPDATED() Then
                        ucHandShake = GetLikeWLAN_DATA(Switch_USB_WLAN_RECEIVE)
                    Else
                        If startTimer = True Then
                            ucHandShake = SerialPort1.ReadLine().ToString()
                        Else
                            Try
                                ucHandShake = SerialPort1.ReadLine().ToString()
                            Catch ex As Exception
                            End Try
                        End If
                    End If

                    If ucHandShake <> "" Then
                        If IntelLineHEX(IntelJumper) <> END_RECORD Then
                            ' "H.G" accepts one line. "H.*G" also advances the page counter, and
                            ' neither marker contains the other, so their order does not matter.
                            ' "-" is tested last. A reply with none of these markers changes no
                            ' counter but still reaches the progress update.
                            If InStr(1, ucHandShake, "H.G") > 0 Then
                                ucHEXLineIndicator += 1
                                WriteByte = 0
                                TimerErrorOccoured.Stop()
                                TimerErrorOccoured.Enabled = False
                                If startTimer = True Then
                                    TimerSendData.Start()
                                End If
                            ElseIf InStr(1, ucHandShake, "H.*G") > 0 Then
                                ucHEXLineIndicator += 1 : ucHEXPageIndicator += 1
                                WriteByte = 0
                                TimerErrorOccoured.Stop()
                                TimerErrorOccoured.Enabled = False
                                If startTimer = True Then
                                    TimerSendData.Start()
                                End If
                            ElseIf InStr(1, ucHandShake, "-") > 0 Then
                                NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "HEX-Fehler! Bitte erneut versuchen!", ToolTipIcon.Error)
                                ucHEXError = 3
                                WriteByte = 5
                                ErrorOcoured = True
                                GoTo Error1
                            End If
                        Else
                            ' At END_RECORD, "+>G" reports flash success and "->G" reports
                            ' failure, each with or without the "*" that elsewhere advances the
                            ' page counter. Success switches the phase flags to EEPROM and raises
                            ' ReadTimeout to 5500 ms before deciding the next stage.
                            If InStr(1, ucHandShake, "H.+>G") > 0 Or InStr(1, ucHandShake, "H.*+>G") > 0 Then
                                WriteByte = 0 : statePrg = 1
                                HEXAktiv = 0 : EEPAktiv = 1
                                SerialPort1.ReadTimeout = 5500

                                ' Continues only if no HEX error was recorded during the transfer.
                                ' Otherwise it shows a warning and resets the form.
                                If ucHEXError = 0 Then
                                    ucHEXError = 0 : WriteByte = 0
                                    ucHEXLineIndicator = 0 : ucHEXPageIndicator = 0
                                    ' The EEPROM stage runs only when EEPProcess is greater than 1
                                    ' and the NoEEProm box is unchecked. Otherwise the run goes
                                    ' directly to the CHECK stage.
                                    If EEPProcess > 1 And NoEEProm.CheckState = CheckState.Unchecked Then
                                        Threading.Thread.Sleep(200)
                                        ' Buffered input is discarded before and after the bare
                                        ' line feed. This keeps leftover text out of PeReply,
                                        ' where it would be searched for "pe+" and "G".
                                        If SerialPort1.IsOpen Then
                                            DiscardedInput = If(SerialPort1.BytesToRead > 0, SerialPort1.ReadExisting(), "")
                                        End If

                                        startProgramm = 0
                                        If WLAN_UPDATE = False And SerialPort1.IsOpen Then
                                            SerialPort1.Write(vbLf)
                                        End If
                                        If SerialPort1.IsOpen Then
                                            Threading.Thread.Sleep(2)
                                            DiscardedInput = If(SerialPort1.BytesToRead > 0, SerialPort1.ReadExisting(), "").ToString
                                        End If
                                        Threading.Thread.Sleep(10)
                                        ' The "pe" request goes through SendLikeWLAN_STRING for
                                        ' WLAN updates, or as "p", "e" and a line feed on the
                                        ' serial port.
                                        If ifWLAN_UPDATED() Then
                                            SendLikeWLAN_STRING("pe", NormalUserID, True)
                                        Else
                                            SerialPort1.Write("p") : SerialPort1.Write("e") : SerialPort1.Write(vbLf)
                                        End If
                                        Threading.Thread.Sleep(15)
                                        Try
                                            ' Up to 11 reads (x from 0 to 10) are appended to
                                            ' PeReply until "pe+" appears. On serial, each read
                                            ' can wait up to the 5500 ms ReadTimeout. A timeout
                                            ' ends the wait with the "Zeitüberschreitung" error,
                                            ' and ExitTryNow is checked after each read that lacks
                                            ' "pe+".
                                            For x As Integer = 0 To 10
                                                If ifWLAN_UPDATED() Then
                                                    PeReply += GetLikeWLAN_DATA(Switch_USB_WLAN_RECEIVE)
                                                Else
                                                    PeReply += SerialPort1.ReadLine().ToString()
                                                End If
                                                If InStr(1, PeReply, "pe+") > 0 Then
                                                    ' startProgramm reaches 1 after "pe+" and 2 after
                                                    ' the following "G".
                                                    startProgramm += 1
                                                    x = 10
                                                    PeAckReply = PeReply
                                                    PeAckReceived = True
                                                    Exit For
                                                Else
                                                    If ExitTryNow = True Then
                                                        GoTo Error1
                                                    End If
                                                End If
                                            Next
                                        Catch tex As TimeoutException
                                            If Not PeAckReceived Then
                                                NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Zeitüberschreitung. Bitte erneut versuchen", ToolTipIcon.Error)
                                                ErrorOcoured = True
                                                GoTo Error1
                                            Else
                                                PeAckReceived = False
                                            End If
                                        Catch ex As Exception
                                            NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "EEPROM-Startbedingung nicht erhalten", ToolTipIcon.Error)
                                            ErrorOcoured = True
                                            GoTo Error1
                                        End Try
                                        ' If the acknowledgement line already read "pe+G", no
                                        ' further read is made. Otherwise one more serial line is
                                        ' appended, and if that read fails, PeReply falls back to
                                        ' PeAckReply. InStr returns 0 for a Nothing string, so a
                                        ' PeAckReply that was never set simply fails the test.
                                        ' Example: the lines "pe+" then "G" give PeReply "pe+G",
                                        ' which passes.
                                        If SerialPort1.IsOpen Or ifWLAN_UPDATED() Then
                                            Try
                                                System.Threading.Thread.Sleep(25)
                                                If ifWLAN_UPDATED() Then
                                                    PeReply = PeReply
                                                Else
                                                    If InStr(1, PeAckReply, "pe+G") > 0 Then
                                                        PeReply = PeAckReply
                                                    Else
                                                        Try
                                                            PeReply += SerialPort1.ReadLine().ToString()
                                                        Catch ex As Exception
                                                            PeReply = PeAckReply
                                                        End Try
                                                    End If
                                                End If
                                                ' The "G" test runs over the whole accumulated
                                                ' PeReply, so a "G" in any line collected since the
                                                ' request counts. Success starts the EEPROM phase at
                                                ' IntelJumper 0 with cleared counters and the "EEP"
                                                ' label.
                                                If InStr(1, PeReply, "G") > 0 Or InStr(1, PeAckReply, "pe+G") > 0 Then
                                                    startProgramm += 1
                                                    IntelJumper = 0 : statePrg = 1
                                                    labelState.BackColor = Color.Blue
                                                    labelState.ForeColor = Color.White
                                                    labelState.Text = "EEP"
                                                    ucHandShake = 0
                                                    ucEEPError = 0 : ucEEPLineIndicator = 0 : ucEEPPageIndicator = 0
                                                    WriteByte = 0
                                                    If SerialPort1.IsOpen Then
                                                        SerialPort1.ReadTimeout = 5500
                                                    End If
                                                    TimerErrorOccoured.Stop()
                                                    TimerErrorOccoured.Enabled = False
                                                    If startTimer = True Then
                                                        TimerSendData.Start()
                                                    End If
                                                    GoTo Error1
                                                Else
                                                    If ExitTryNow = True Then
                                                        GoTo Error1
                                                    End If
                                                End If
                                            Catch tex As TimeoutException
                                                NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Zeitüberschreitung. Bitte erneut versuchen", ToolTipIcon.Error)
                                                ErrorOcoured = True
                                                GoTo Error1
                                            Catch ex As Exception
                                                NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Startbedingung Firmwarezusatz nicht erhalten", ToolTipIcon.Error)
                                                ErrorOcoured = True
                                                GoTo Error1
                                            End Try
                                        End If
                                    Else
                                        ' No EEPROM stage: the phase flags are cleared, statePrg
                                        ' becomes 2 and IntelJumper is set to 550. The "CHECK"
                                        ' label is repainted with Me.Refresh before TimerSendData
                                        ' restarts.
                                        statePrg = 2
                                        HEXAktiv = 0 : EEPAktiv = 0 : IntelJumper = 550
                                        labelState.BackColor = Color.Beige
                                        labelState.ForeColor = Color.Black
                                        labelState.Text = "CHECK"
                                        If SerialPort1.IsOpen Then
                                            SerialPort1.ReadTimeout = 5500
                                        End If
                                        ucEEPError = 0
                                        WriteByte = 0 : ucEEPLineIndicator = 0 : ucEEPPageIndicator = 0
                                        Me.Refresh()
                                        TimerErrorOccoured.Stop()
                                        TimerErrorOccoured.Enabled = False
                                        If startTimer = True Then
                                            TimerSendData.Start()
                                        End If
                                        GoTo Error1
                                    End If
                                Else
                                    ' ErrorOcoured stays False here, so after ResetFormToBegin,
                                    ' Error1 takes its no-error branch.
                                    NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Firmware könnte fehlerhaft sein. Bitte erneut versuchen", ToolTipIcon.Error)
                                    ResetFormToBegin()
                                    GoTo Error1
                                End If
                            ElseIf InStr(1, ucHandShake, "H.->G") > 0 Or InStr(1, ucHandShake, "H.*->G") > 0 Then
                                NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Firmware könnte fehlerhaft sein. Bitte erneut versuchen", ToolTipIcon.Error)
                                ucHEXError = 3
                                WriteByte = 5
                                ErrorOcoured = True
                                GoTo Error1
                            End If
                        End If
                        ' An abort request reaches Error1 without ErrorOcoured and without
                        ' updating the progress display.
                        If ExitTryNow = True Then
                            GoTo Error1
                        End If
                        ' Same percentage formula as above. This point is reached only for
                        ' ordinary lines, or for END_RECORD replies that matched neither end
                        ' marker.
                        Progress_HEX.Value = processbarHEX
                        'compute %Bar
                        Percents = (processbarHEX * 100) / IntelLineMax
                        HEXpercent.Text = Percents & "%"
                        IntelJumper += 1 : processbarHEX += 1
                        RefreshMeifOK(Percents)
                    End If
                Else
                    ' WriteByte was 0, 5 or 6, so no reply is read. The phase state is cleared and
                    ' the run ends as an error.
                    NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "HEX2-Fehler! Bitte erneut versuchen!", ToolTipIcon.Error)
                    WriteByte = 5 : HEXAktiv = 0 : EEPAktiv = 0 : IntelJumper = 2 * HEXProcess
                    ErrorOcoured = True
                    GoTo Error1
                End If
                ' Reached only after the guarded read. An empty reply, including one left by a
                ' swallowed read failure, clears the phase state and raises the no-reply error.
                If ucHandShake = "" Then
                    NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Systemfehler. Keine Antowrt vom Gerät. Bitte erneut versuchen!", ToolTipIcon.Error)
                    WriteByte = 5 : HEXAktiv = 0 : EEPAktiv = 0 : IntelJumper = 2 * HEXProcess
                    ErrorOcoured = True
                End If
            ElseIf (HEXAktiv = 0) And (EEPAktiv = 1) Then
                If (WriteByte <> 5) And (WriteByte <> 6) And (WriteByte <> 0) Then

                    If ifWLAN_UPDATED() Then
                        ucHandShake = GetLikeWLAN_DATA(Switch_USB_WLAN_RECEIVE)
                    Else
                        If startTimer = True Then
                            ucHandShake = SerialPort1.ReadLine().ToString()
                        Else
                            Try
                                ucHandShake = SerialPort1.ReadLine().ToString()
                            Catch ex As Exception
                            End Try
                        End If
                    End If

                    If ucHandShake <> "" Then
                        If IntelLineEEP(IntelJumper) <> END_RECORD Then
                            If InStr(1, ucHandShake, "H.G") > 0 Then
                                ucEEPLineIndicator += 1
                                WriteByte = 0
                                TimerErrorOccoured.Stop()
                                TimerErrorOccoured.Enabled = False
                                If startTimer = True Then
                                    TimerSendData.Start()
                                End If
                            ElseIf InStr(1, ucHandShake, "H.*G") > 0 Then
                                ucEEPLineIndicator += 1 : ucEEPPageIndicator += 1
                                WriteByte = 0
                                TimerErrorOccoured.Stop()
                                TimerErrorOccoured.Enabled = False
                                If startTimer = True Then
                                    TimerSendData.Start()
                                End If
                            ElseIf InStr(1, ucHandShake, "-") > 0 Then
                                NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "EEP-Fehler! Bitte erneut versuchen!", ToolTipIcon.Error)
                                ucEEPError = 1
                                WriteByte = 6
                                ErrorOcoured = True
                                GoTo Error1
                            End If
                        Else
                            ' At the EEPROM END_RECORD, success with no recorded EEPROM error
                            ' moves to the CHECK stage, setting statePrg to 2 and IntelJumper to
                            ' 550. A recorded error ends the run with a warning instead.
                            If InStr(1, ucHandShake, "H.+>G") > 0 Or InStr(1, ucHandShake, "H.*+>G") > 0 Then
                                WriteByte = 0
                                If ucEEPError = 0 Then
                                    ucEEPError = 0 : WriteByte = 0
                                    ucEEPLineIndicator = 0 : ucEEPPageIndicator = 0
                                    statePrg = 2
                                    HEXAktiv = 0 : EEPAktiv = 0 : IntelJumper = 550
                                    labelState.BackColor = Color.Beige
                                    labelState.ForeColor = Color.Black
                                    labelState.Text = "CHECK"
                                    If SerialPort1.IsOpen Then
                                        SerialPort1.ReadTimeout = 5500
                                    End If

                                    TimerErrorOccoured.Stop()
                                    TimerErrorOccoured.Enabled = False
                                    If startTimer = True Then
                                        TimerSendData.Start()
                                    End If
                                    GoTo Error1
                                Else
                                    NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Firmware könnte fehlerhaft sein. Bitte erneut versuchen", ToolTipIcon.Error)
                                    ErrorOcoured = True
                                    GoTo Error1
                                End If
                            ElseIf InStr(1, ucHandShake, "H.->G") > 0 Or InStr(1, ucHandShake, "H.*->G") > 0 Then
                                ucEEPError = 3
                                WriteByte = 5
                                ErrorOcoured = True
                                GoTo Error1
                            End If
                        End If
                        If ExitTryNow = True Then
                            GoTo Error1
                        End If
                        ' Same percentage formula and range rule as above.
                        Progress_HEX.Value = processbarHEX
                        'compute %Bar
                        Percents = (processbarHEX * 100) / IntelLineMax
                        HEXpercent.Text = Percents & "%"
                        IntelJumper += 1 : processbarHEX += 1
                        RefreshMeifOK(Percents)
                    End If
                Else
                    ' WriteByte was 0, 5 or 6. Unlike the flash branch, the phase flags and
                    ' IntelJumper are left as they are, and Error1 resets the form.
                    NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "EEP-Fehler! Bitte erneut versuchen!", ToolTipIcon.Error)
                    WriteByte = 5
                    ErrorOcoured = True
                    GoTo Error1
                End If
                ' An empty EEPROM reply ends the run as a no-reply error, the same way as in the
                ' flash phase.
                If ucHandShake = "" Then
                    NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Systemfehler. Keine Antowrt vom Gerät. Bitte erneut versuchen!", ToolTipIcon.Error)
                    WriteByte = 5 : HEXAktiv = 0 : EEPAktiv = 0 : IntelJumper = 2 * HEXProcess
                    ErrorOcoured = True
                End If
            End If
        End If
' Every exit except the Exit Function in the "Vorstartbedingung" handler lands here. An error
' resets the form, which also clears ErrorOcoured. When there is no error, TimerDataReceived is
' started only if no acknowledgement restarted TimerSendData.
Error1:
        ' Runs on every path that reaches Error1, including acknowledgements that already stopped
        ' this timer.
        TimerErrorOccoured.Stop()
        TimerErrorOccoured.Enabled = False
        If ErrorOcoured Then
            ' myLoopError is set before the form reset, and TimerDataReceived is stopped so no
            ' receive tick follows a failed run.
            myLoopError = True
            TimerDataReceived.Stop()
            ResetFormToBegin()
        Else
            If Not (TimerSendData.Enabled) Then
                If startTimer = True Then
                    TimerDataReceived.Start()
                End If
            End If
        End If
    End Function
#End Region
End Class
