Imports System
Imports System.IO.Ports
Imports System.Threading
Imports System.Text.RegularExpressions
Imports System.IO
Imports System.Text

Partial Public Class MDUpdater
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Key handed to Simple3Des in Update_garleVex. Every firmware line, the header line included,
    ''' is decrypted with it before use.
    ''' </summary>
    Private Const key_enctrypt As String = "%^$rgT.-9)="
    ''' <summary>
    ''' Intel HEX end-of-file record. In Update_garleVex, the decrypted line equal to it is the last
    ''' line stored as HEX, and every later line counts as EEPROM. In the WLAN loop, sending a line
    ''' equal to it switches reply checking to the end-of-phase answers.
    ''' </summary>
    Public Const END_RECORD As String = ":00000001FF" '00000001FF

    'Für garleVex MD-Updater


    ' Updater Timer interval

#Region "Update Soundchip MS Teensy"

    '#########################################################################################################################################

    ''' <summary>Counts the lines of the sound firmware file, reads it into zeile, sends the start line and starts the transmission
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Update_SoundChip()
        ' Holds the device's reply to the start line. A reply with a G but without FILE_TO_BIG
        ' allows the sound transfer to begin.
        Dim StabilizeIO As String

        'Start(Programmstart)-Bedingungen:

        Rows = 2
        ' These fields are shared with the TimerSendData and TimerDataReceived handlers, so they
        ' are reset here before the timer starts. A leftover value from an earlier run would
        ' otherwise carry into the new transfer.
        BytesForPage = ""
        Row_Run = 0
        start = False
        Jumper = 0
        ROW_CNT = 0
        EOF_cnt = 0
        steadyLine = 1
        ControlByte = False
        ErrorOcoured = False
        method = True
        TimerDataReceived.Interval = 10

        ' Only non-empty lines are counted, but zeile below keeps every line, blanks included.
        ' ROW_CNT can therefore be smaller than zeile.Length, and only ROW_CNT feeds the progress
        ' bar maximum.
        For Each readedfirmwarefile In (File.ReadAllLines(TextBoxFlash.Text)) 'Count the non-empty lines
            If readedfirmwarefile <> "" Then
                ROW_CNT += 1
            End If
        Next

        zeile = File.ReadAllLines(TextBoxFlash.Text)

        ' start was cleared above, so this block always runs. start only becomes True once the
        ' device has sent its go answer.
        If Not start Then

            'cleaning up the transmit mcu device
            SendLikeWLAN_STRING("$" & zeile(0), NormalUserID, True)

            ' The short pause gives the device time to answer the start line before the reply is
            ' read.
            Try
                Thread.Sleep(15)
                StabilizeIO = GetLikeWLAN_DATA(Switch_USB_WLAN_RECEIVE.ToString)
                ' "FILE_TO_BIG" holds a G too, so it does not count as the go.
                If InStr(1, StabilizeIO, "G", CompareMethod.Binary) > 0 And InStr(1, StabilizeIO, "FILE_TO_BIG", CompareMethod.Binary) = 0 Then
                    ' A go answer was seen. The block below uses ControlByte alone to decide
                    ' whether to start sending.
                    ControlByte = True
                ElseIf InStr(1, StabilizeIO, "FILE_TO_BIG", CompareMethod.Binary) > 0 Then
                    ControlByte = False
                    ' The device rejected the sound file as too large. The method returns before
                    ' the buttons are disabled or the timer is started, so the form stays ready
                    ' for another attempt.
                    NotifyIcon1.ShowBalloonTip(2000, "MD-Updater", "Sounddatei ist zu groß. Bitte auf passende Dateilänge achten. Klicken Sie auf '?' für weitere Informationen.", ToolTipIcon.Error)
                    ErrorOcoured = True
                    ControlByte = False
                    Exit Sub
                End If

            Catch outETime As System.TimeoutException
                ' The timeout path returns at once and does not reach the generic
                ' Vorstartbedingung message below.
                NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Zeitüberschreitung. Bitte erneut versuchen", ToolTipIcon.Error)
                ErrorOcoured = True
                ControlByte = False
                Exit Sub
            Catch ex As Exception
                ' Any other failure clears ControlByte. Control then falls through to the
                ' Vorstartbedingung error branch below instead of returning here.
                ControlByte = False
            End Try

            If ControlByte Then
                start_updatebtn.Enabled = False
                LinkLabel2.Enabled = False
                start = True
                labelState.BackColor = Color.Black
                labelState.ForeColor = Color.White
                labelState.Text = "SND 1"
                LabelProgState.Visible = True
                Progress_HEX.Visible = True
                HEXpercent.Visible = True
                HEXpercent.Text = "0%"
                Progress_HEX.Value = 0
                ' Fix truncates toward zero. With ROW_CNT = 101: Fix(100 / 2) + 3 - 1 = 52. With
                ' ROW_CNT = 100: Fix(49.5) + 2 = 51. With ROW_CNT = 0: Fix(-0.5) + 2 = 2.
                Progress_HEX.Maximum = CInt(Fix((ROW_CNT - 1) / 2) + 3 - 1)
                ' From here the transfer goes on in TimerSendData ticks, not in this method.
                TimerSendData.Start()
            Else
                NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Vorstartbedingung nicht erhalten", ToolTipIcon.Error)
                ErrorOcoured = True
                ControlByte = False
                Exit Sub
            End If
            Me.Refresh()
        End If
    End Sub

#End Region


    ''' <summary>
    ''' Ending the MDU Updater and close comport
    ''' </summary>
    Sub CompletePRG()

        ' All three timers are stopped first, so no tick handler touches the port or the shared
        ' counters while they are torn down and reset below.
        TimerErrorOccoured.Stop()
        TimerDataReceived.Stop()
        TimerSendData.Stop()

        ' Only for the device types that ismXionORprg_Type accepts, a "-" and a line feed are
        ' written before closing. The port must still be open for that, so this comes before the
        ' Close.
        If ismXionORprg_Type() And SerialPort1.IsOpen() Then
            'Exit garleVex FirmwareMode
            SerialPort1.Write("-")
            SerialPort1.Write(vbLf)
        End If
        If SerialPort1.IsOpen Then
            SerialPort1.Close()
        End If

        ' Dir returns an empty string when the desktop firmware file is missing. In that case
        ' nothing is deleted.
        If Not Dir(Form1.Speicherort_Desktop & Form1.UpdateDevice & "_firmware.md") = "" Then
            If Form1.EXT_UPDATE_START = 1 Or SelfDownLoad = 1 Then
                ' The file named in TextBoxFlash is deleted only when the update was started
                ' externally or downloaded by the program itself. Both flags are then cleared, so
                ' a later manual update keeps its file.
                My.Computer.FileSystem.DeleteFile(TextBoxFlash.Text) 'Removes after update the update file automatically
                Form1.EXT_UPDATE_START = 0
                SelfDownLoad = 0
            End If
        End If

        labelState.BackColor = Color.Green
        labelState.ForeColor = Color.Black
        labelState.Text = "OK!"
        GlobalAktivPrg = 0
        TrennenVerbinden.Text = "Verbinden"
        ' FlashPath is reset to the text "0", not to an empty string.
        FlashPath = CStr(0)
        ok = 0
        IntelLineMax = 0
        startProgramm = 0
        HEXProcess = 0
        EEPProcess = 0
        EEPAktiv = 0
        HEXAktiv = 0
        processbarHEX = 0
        IntelJumper = 0
        ' statePrg is left at 10 here, while Update_garleVex sets it to 0 when a transfer starts.
        statePrg = 10
        buffer = 0
        start_updatebtn.Enabled = False
        LinkLabel2.Enabled = True
        flashbutton.Enabled = True
        TextBoxFlash.Enabled = True
        TextBoxFlash.Clear()
        Progress_HEX.Visible = False
        LabelProgState.Visible = False
        HEXpercent.Visible = False
        ExitTryNow = False
        ucHEXLineIndicator = 0
        ucHEXPageIndicator = 0
        ucEEPLineIndicator = 0
        ucEEPPageIndicator = 0
        ucHEXError = 0
        ucEEPError = 0
        WriteByte = 0
        buffer = 0
        ' ConDevice is read for this message before it is reset to "unbekannt" on the next line.
        NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Aktualisierung '" & ConDevice & "' abgeschlossen!", ToolTipIcon.Info)
        ConDevice = "unbekannt"
        labeldeviceused.Text = ConDevice
        UpdateFinished = True
        ' The form is reset before Timer1 and Timer2 are restarted, so their ticks start from the
        ' initial form state.
        ResetFormToBegin()

        Timer1.Start()
        Timer2.Start()
    End Sub

    ''' <summary>
    ''' Decrypts the firmware file, checks the connected device and starts the transmission to the garleVex device.
    ''' </summary>
    Public Sub Update_garleVex()

        'Start(Programmstart)-Bedingungen:
        startEEP = False
        ' "X" is the default command byte sent with the "F" start command. It becomes "E" only
        ' when EEPROM lines are to be written.
        EEP_WRITE_BYTE = "X"
        ReadedData = ""
        EEPAktiv = 0
        HEXAktiv = 0
        HEXProcess = 0
        EEPProcess = 0

        If SerialPort1.IsOpen Then
            ' The 5.5 s read timeout applies to the ReadLine that waits for the device's answer to
            ' the start command. DCC devices replace it with 8 s when the port is reconfigured.
            SerialPort1.ReadTimeout = 5500
        End If

        Dim writeFirstLine As Boolean
        writeFirstLine = True
        ' A single decryptor serves the header check and every HEX and EEPROM line.
        Dim engine As New Simple3Des(key_enctrypt)
        Try
            Dim ReadedFirmwareFile() As String = (File.ReadAllLines(TextBoxFlash.Text))

            'Prepare and decrypt firmware update file
            For Each DecrpytOneLine As String In ReadedFirmwareFile

                ' The first line is a header, not firmware. Once decrypted, it must contain both
                ' "garleVex" and the current garleVexType, or the update is refused before
                ' anything is sent.
                If writeFirstLine Then
                    writeFirstLine = False

                    If InStr(1, engine.DecryptData(DecrpytOneLine), "garleVex", CompareMethod.Binary) <= 0 Or InStr(1, engine.DecryptData(DecrpytOneLine), garleVexType, CompareMethod.Binary) <= 0 Then
                        'Firmeware file not for that device. Exit.
                        NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Ungültige Firmware-Datei!", ToolTipIcon.Error)
                        RestartOldFirmware()
                        writeFirstLine = True
                        ErrorOcoured = True
                        Exit Sub
                    End If

                Else

                    ' Decrypted lines go into IntelLineHEX until one equals END_RECORD. That
                    ' record is stored as the last HEX line, and every line after it goes to
                    ' IntelLineEEP. Example: a header, three HEX lines ending with the end record,
                    ' then two EEPROM lines gives HEXProcess = 3 and EEPProcess = 2.
                    If Not startEEP Then
                        IntelLineHEX(HEXProcess) = engine.DecryptData(DecrpytOneLine.ToString)
                        HEXProcess += 1
                        If IntelLineHEX(HEXProcess - 1) = END_RECORD Then
                            startEEP = True
                        End If
                    Else
                        IntelLineEEP(EEPProcess) = engine.DecryptData(DecrpytOneLine.ToString)
                        EEPProcess += 1 'Process 
                    End If

                End If
            Next
        Catch ex As Exception
            ' Any failure while reading the file or decrypting a line lands here. The update stops
            ' before the port is touched.
            NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Firmware-Datei konnte nicht gelesen werden", ToolTipIcon.Error)
            ErrorOcoured = True
            Exit Sub
        End Try

        ' For DCC devices the version is built by ASCII_TO_HEX2 from the two characters at
        ' zero-based positions 21 and 22 of the first EEPROM line.
        If (garleVexDeviceTypeIsDCC) Then
            'Read Version of mTrain Firmeware
            garleVexDCC_Version = ASCII_TO_HEX2(IntelLineEEP(0).Substring(21, 1), IntelLineEEP(0).Substring(22, 1))
        End If

        'Parse garleVex Version parameter HEX Data
        Try
            ' The HEX array is replaced by the result of ParseHEX_Line. HEXProcess tells it how
            ' many entries are filled.
            IntelLineHEX = ParseHEX_Line(IntelLineHEX, HEXProcess)
        Catch ex As Exception
            NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Parsen fehlgeschlagen", ToolTipIcon.Error)
            RestartOldFirmware()
            ErrorOcoured = True
            Exit Sub
        End Try

        ' The EEPROM step is skipped when the box is ticked or fewer than two EEPROM lines exist,
        ' for example only an end record. Example: HEXProcess = 3 and EEPProcess = 2 give a
        ' maximum of 4 without EEPROM, or 6 with it, and then the command byte becomes "E".
        If NoEEProm.CheckState = CheckState.Checked Or EEPProcess < 2 Then
            IntelLineMax = HEXProcess + 1

        Else 'We need to write EEP
            IntelLineMax = EEPProcess + HEXProcess + 1
            EEP_WRITE_BYTE = "E"
        End If

        Dim accept_dcc_update As Boolean
        'Prepare Progress-Bar and Status Update Info Outputs
        IntelJumper = 0
        Progress_HEX.Value = 0 'Starting with 0 entry
        Progress_HEX.Maximum = IntelLineMax
        ' Bytes still waiting on the port are read and dropped into ReadedData. They can then not
        ' be mistaken for the reply to the start command later.
        ReadedData = If(SerialPort1.BytesToRead > 0, SerialPort1.ReadExisting(), "").ToString  'read COM data if some is laying around (For garleVex Clones)
        ok = 0
        accept_dcc_update = False
        If garleVexDeviceTypeIsDCC Then
            'A DCC device needs a second confirmation, cause danger of connecting the wrong device
            If MsgBox("ACHTUNG! Vergewissern Sie sich, dass das korrekte Gerät angeschlossen ist über das Tag-Connect Kabel!", vbYesNo) = Form1.MsgBoxYesReturn Then
                accept_dcc_update = True
            Else
                accept_dcc_update = False
            End If
        End If

        ' And binds tighter than Or, so this reads (DCC And confirmed) Or not DCC. Non-DCC devices
        ' always continue, and a DCC device only continues after Yes.
        If garleVexDeviceTypeIsDCC And accept_dcc_update Or Not garleVexDeviceTypeIsDCC Then

            'Special handling for Double garleVexDCC control
            If garleVexDeviceTypeIsDCC Then
                ' The sequence is bytes 255, 255, 0 and 171, followed by a line feed.
                Dim garlevex_start_sequence As String = Chr(255) & Chr(255) & vbNullChar & Chr(171) & vbLf 'Start Command=171
                Thread.Sleep(80) 'Stabilize
                ' The port is closed, reconfigured and reopened. Code page 1252 maps Chr(255) and
                ' Chr(171) to single bytes 0xFF and 0xAB. SerialPort's default ASCII encoding
                ' would replace characters above 127.
                SerialPort1.Close() 'Shift COM Parameterd to high speed reconfigure Comport for garleVex Special start sequence
                SerialPort1.BaudRate = 57600
                SerialPort1.Encoding = Encoding.GetEncoding(1252)
                SerialPort1.ReadTimeout = 8000
                SerialPort1.WriteTimeout = 2000
                SerialPort1.Open()
                If SerialPort1.IsOpen Then
                    'Start procedure and wait for terminal MODUS ANSWER!
                    Dim counter As Integer = 0
                    Dim SerialInput As String

                    ' The sequence is written every 20 ms until a reply holding MDTERM arrives, or
                    ' counter passes 10, which is 11 tries. If MDTERM never comes, the method
                    ' still goes on to the commands below.
                    Do
                        SerialPort1.Write(garlevex_start_sequence)
                        Thread.Sleep(20)
                        SerialInput = If(SerialPort1.BytesToRead > 0, SerialPort1.ReadExisting(), "")
                        If InStr(1, SerialInput, "MDTERM", CompareMethod.Binary) > 0 Then
                            Exit Do
                        Else
                            counter += 1
                        End If
                    Loop Until counter > 10
                    SerialPort1.Write(vbLf)

                End If
                ' After "/" the code waits 5.5 s before querying the type ID, giving the device
                ' time to get ready.
                SerialPort1.Write("/" & vbLf)
                Threading.Thread.Sleep(5500)
                ' The reply is read as a line and converted with CInt. A value of zero or less
                ' skips the type comparison. A non-numeric reply or a read timeout throws and is
                ' handled as a wrong device.
                SerialPort1.Write("e" & Chr(&H1) & "h" & vbLf) 'GARLEVEX DCC Get TypeID
                Threading.Thread.Sleep(200)
                Try
                    Dim strvar As String = SerialPort1.ReadLine.ToString
                    If CInt(strvar) > 0 Then
                        If CInt(strvar) <> garleVexDCC_Type Then
                            'Connected device type does not match
                            NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Ungültiges Gerät angeschlossen! Update für dieses Gerät starten, da Software gelöscht!", ToolTipIcon.Error)
                            RestartOldFirmware()
                            ErrorOcoured = True
                            Exit Sub
                        End If
                    End If
                Catch ex As Exception

                    NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Ungültiges Gerät angeschlossen! Update für dieses Gerät starten, da Software gelöscht!", ToolTipIcon.Error)
                    RestartOldFirmware()
                    ErrorOcoured = True
                    Exit Sub
                End Try
            End If

            If garleVexDeviceTypeIsDCC Then
                ' The subtype is checked the same way as the type: a positive value must equal
                ' garleVexDCC_SubType, and a failed read or parse aborts.
                SerialPort1.Write("e" & Chr(&H1) & "i" & vbLf) 'GARLEVEX DCC Get SubTypeID
                Threading.Thread.Sleep(200)
                Try
                    Dim strvar As String = SerialPort1.ReadLine.ToString
                    If CInt(strvar) > 0 Then
                        If CInt(strvar) <> garleVexDCC_SubType Then
                            'Connected device subtype does not match
                            NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Ungültiges Gerät angeschlossen! Update für dieses Gerät starten, da Software gelöscht!", ToolTipIcon.Error)
                            RestartOldFirmware()
                            ErrorOcoured = True
                            Exit Sub
                        End If
                    End If
                Catch ex As Exception
                    NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Ungültiges Gerät angeschlossen! Update für dieses Gerät starten, da Software gelöscht!", ToolTipIcon.Error)
                    RestartOldFirmware()
                    ErrorOcoured = True
                    Exit Sub
                End Try
            End If


            'Start Updating garleVex type device!
            SerialPort1.Write("F" & EEP_WRITE_BYTE & garleVexDevice & vbLf)

            ' After the "F" start command, built from EEP_WRITE_BYTE and garleVexDevice, the code
            ' waits 1.5 s before reading the device's answer.
            Thread.Sleep(1500)
            Me.Refresh()

            ' Defining the generic default mTrain DCC setting

            garleVexDCC_Type = 0
            ' Type and subtype are cleared once the checks are done, so a later DCC run compares
            ' against freshly set values only.
            garleVexDCC_SubType = 0

            Try
                ' ReadLine waits up to the port's ReadTimeout for a line; a timeout is caught
                ' below.
                ReadedData = SerialPort1.ReadLine.ToString

                ' ERROR is tested before G, so a reply holding ERROR always counts as a failure,
                ' even if it also contains a G.
                If InStr(1, ReadedData, "ERROR", CompareMethod.Binary) > 0 Then
                    If InStr(1, ReadedData, "ERROR_DEVICE", CompareMethod.Binary) > 0 Then
                        'Device isn't a garleVex device of this type
                        NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Angeschlossenes Gerät nicht kompatibel (kein garleVex " & garleVexType & ")", ToolTipIcon.Error)
                        RestartOldFirmware()
                        ErrorOcoured = True
                        Exit Sub
                    ElseIf InStr(1, ReadedData, "ERROR_CONNECTION", CompareMethod.Binary) > 0 Then
                        NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Verbindung zum Gerät nicht herstellbar", ToolTipIcon.Error)
                        RestartOldFirmware()
                        ErrorOcoured = True
                        Exit Sub
                    Else
                        NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Vorstartbedingung nicht erhalten", ToolTipIcon.Error)
                        RestartOldFirmware()
                        ' This branch does not return, but nothing follows the If chain, so the
                        ' method ends here anyway.
                        ErrorOcoured = True
                    End If


                ElseIf InStr(1, ReadedData, "G", CompareMethod.Binary) > 0 Then
                    start_updatebtn.Enabled = False
                    LinkLabel2.Enabled = False
                    ' HEXAktiv = 1 with statePrg = 0 and zeroed error counters sets up the state
                    ' the TimerSendData ticks work from.
                    HEXAktiv = 1
                    processbarHEX = 0
                    start_updatebtn.Enabled = False
                    LabelProgState.Visible = True
                    Progress_HEX.Visible = True
                    HEXpercent.Visible = True
                    HEXpercent.Text = "0%"
                    labelState.Text = "HEX"
                    labelState.BackColor = Color.Yellow
                    labelState.ForeColor = Color.Black
                    startProgramm += 1
                    GlobalAktivPrg = 1
                    statePrg = 0
                    ucHandShake = Nothing
                    ucHEXError = 0
                    ucEEPError = 0
                    WriteByte = 0
                    IntelJumper = 0
                    Thread.Sleep(50)
                    Me.Refresh()
                    ' From here the HEX and EEPROM lines are sent on timer ticks.
                    TimerSendData.Start()
                Else
                    NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Vorstartbedingung nicht erhalten", ToolTipIcon.Error)
                    RestartOldFirmware()
                    ErrorOcoured = True
                End If

            Catch ex As System.TimeoutException
                NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Zeitüberschreitung. Bitte erneut versuchen", ToolTipIcon.Error)
                ' The timeout path sets the error flag without calling RestartOldFirmware, unlike
                ' the other failure paths in this Try.
                ErrorOcoured = True
            Catch ex As Exception
                NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Vorstartbedingung nicht erhalten", ToolTipIcon.Error)
                RestartOldFirmware()
                ErrorOcoured = True
            End Try

        Else
            NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Vorgang abgebrochen!", ToolTipIcon.Error)
        End If
    End Sub

    'WLAN - MD-Updater
    ''' <summary>
    ''' Sends the HEX and EEPROM lines over WLAN in a loop and evaluates the answers of the device
    ''' </summary>
    ''' <remarks></remarks>
    Sub UpdateZ21WLANasLoop()

        ' These locals steer the loop. notReadyUdp is True while a sent line still waits for its
        ' reply. EEP_StartByteSend is True once an end record has been sent. EEPROM_Trigger makes
        ' sure "pe" is sent only once.
        Dim EndFirmwareProcess As Boolean = False
        Dim updaterInfoComplete As Boolean = False
        Dim EEPROM_Trigger As Boolean = False
        Dim notReadyUdp As Boolean = False
        Dim EEP_StartByteSend As Boolean = False

        ' IntelJumper selects the next line in the current array and starts at the HEX phase.
        TimerUDPTimeOut.Interval = 650
        HEXAktiv = 1
        EEPAktiv = 0

        While Not EndFirmwareProcess
            ' While a reply is still missing, ":XXXXX" is sent as a poll instead of resending the
            ' line. A new line goes out only after a reply has been received.
            If Not notReadyUdp Then
                If HEXAktiv = 1 And EEPAktiv = 0 Then
                    SendLikeWLAN_STRING(":" & IntelLineHEX(IntelJumper), NormalUserID, True)
                    If IntelLineHEX(IntelJumper) = END_RECORD Then EEP_StartByteSend = True
                ElseIf HEXAktiv = 0 And EEPAktiv = 1 Then
                    ' EEPROM lines pass through ParseEEP_Line before sending. The end-record check
                    ' still uses the raw stored line.
                    SendLikeWLAN_STRING(":" & ParseEEP_Line(IntelLineEEP(IntelJumper)), NormalUserID, True)
                    If IntelLineEEP(IntelJumper) = END_RECORD Then EEP_StartByteSend = True
                End If
                notReadyUdp = True
            Else
                SendLikeWLAN_STRING(":XXXXX", NormalUserID, True)
            End If
            ' A True result is treated as a reply being in rcvString. notReadyUdp is cleared, so
            ' the next pass sends the current line again or the next one.
            If ReceiveAllUDP() Then
                notReadyUdp = False
                If Not EEP_StartByteSend Then
                    ' InStr compares literally, so "H.*G" matches an asterisk, not a pattern. A
                    ' reply matching none of the three tests leaves IntelJumper as it is, and the
                    ' same line is sent again.
                    If InStr(1, rcvString, "H.G", CompareMethod.Binary) > 0 Then
                        IntelJumper += 1
                        'Normal HEX READY ANSWER from garleVex device
                    ElseIf InStr(1, rcvString, "H.*G", CompareMethod.Binary) > 0 Then
                        IntelJumper += 1 'Perfect Hit
                        'Normal HEX Ready ANSWER from garleVex Clone device
                    ElseIf InStr(1, rcvString, "-", CompareMethod.Binary) > 0 Then 'Clone Controller Minus Signal
                        NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "HEX-Fehler! Bitte erneut versuchen!", ToolTipIcon.Error)
                        ErrorOcoured = True
                        Exit While
                    End If
                Else
                    ' The negative answer "H.->G" holds ">G" too and is handled below.
                    If InStr(1, rcvString, "H.+>G", CompareMethod.Binary) > 0 Or InStr(1, rcvString, "H.*+>G", CompareMethod.Binary) > 0 Or (InStr(1, rcvString, ">G", CompareMethod.Binary) > 0 And InStr(1, rcvString, "->G", CompareMethod.Binary) = 0) Then
                        ' An accepted end record switches to the EEPROM array from index 0.
                        HEXAktiv = 0
                        EEPAktiv = 1
                        IntelJumper = 0
                        Dim StabilizeIO As String = GetLikeWLAN_DATA(Switch_USB_WLAN_RECEIVE.ToString)
                        ' Normal order: HEX end, then "pe" and "e+G", then the EEPROM lines. When
                        ' the EEPROM end record is accepted, EEPROM_Trigger is already set, so the
                        ' next step is the final "g" below.
                        If NoEEProm.CheckState = CheckState.Unchecked And Not EEPROM_Trigger Then
                            Thread.Sleep(200)
                            EEPROM_Trigger = True
                            SendLikeWLAN_STRING("pe", NormalUserID, True)
                            Thread.Sleep(RefreshTimerIntervall)
                            If ReceiveAllUDP() Then
                                If InStr(1, rcvString, "e+G", CompareMethod.Binary) > 0 Then
                                    'O.K. EEPROM Ready start transmitting EEPROM lines
                                    EEP_StartByteSend = False
                                    labelState.BackColor = Color.Blue
                                    labelState.ForeColor = Color.White
                                    labelState.Text = "EEP"
                                Else
                                    NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "EEPROM-Startbedingung nicht erhalten", ToolTipIcon.Error)
                                    ErrorOcoured = True
                                    Exit While
                                End If
                            Else
                                NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "EEPROM-Startbedingung nicht erhalten", ToolTipIcon.Error)
                                ErrorOcoured = True
                                Exit While
                            End If
                        Else 'No EEPROM, finish the programming
                            Thread.Sleep(800)
                            SendLikeWLAN_STRING("g", NormalUserID, True)
                            Try
                                ' If the check or the read throws, the exception is dropped and
                                ' StabilizeIO keeps the value read above. The "g+" test then
                                ' decides on that older text.
                                If ifWLAN_UPDATED() Then
                                    Thread.Sleep(10)
                                    StabilizeIO = GetLikeWLAN_DATA(Switch_USB_WLAN_RECEIVE.ToString)
                                End If
                            Catch ex As Exception
                            End Try
                            If InStr(1, StabilizeIO, "g+", CompareMethod.Binary) > 0 Then
                                NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Software Update erfolgreich", ToolTipIcon.Info)
                            Else
                                NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Systemübertragungsfehler! Bitte erneut versuchen!", ToolTipIcon.Error)
                            End If
                            HEXAktiv = 0
                            EEPAktiv = 0
                            labelState.BackColor = Color.Beige
                            labelState.ForeColor = Color.Black
                            labelState.Text = "CHECK"
                            ' The error flag is cleared on both outcomes of the "g+" test. The
                            ' message at the end of the method therefore does not repeat the one
                            ' just shown.
                            ErrorOcoured = False
                            Me.Refresh()
                            Exit While

                        End If
                    ElseIf InStr(1, rcvString, "H.->G", CompareMethod.Binary) > 0 Or InStr(1, rcvString, "H.*->G", CompareMethod.Binary) > 0 Then
                        ' A negative end-phase answer aborts the loop with the error flag set.
                        NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Firmware könnte fehlerhaft sein. Bitte erneut versuchen", ToolTipIcon.Error)
                        ErrorOcoured = True
                        Exit While
                    End If
                End If

                ' Jumper counts every received reply, including answers to ":XXXXX" polls, not
                ' only accepted lines.
                Jumper += 1
                Progress_HEX.Value = Jumper
                ' The percentage is Jumper times RefreshTimerIntervall divided by the bar maximum.
                ' CInt rounds halves to the nearest even number.
                Dim percentComplete As Integer = CInt(Jumper * RefreshTimerIntervall / Progress_HEX.Maximum)
                HEXpercent.Text = percentComplete & "%"
                HEXpercent.Refresh()
            End If
        End While

        If ErrorOcoured Then
            NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Systemübertragungsfehler! Bitte erneut versuchen!", ToolTipIcon.Error)
        End If
        ' The form is reset whether the loop ended by success or by error.
        ResetFormToBegin()
    End Sub

    ''' <summary>
    ''' Same as ParseHEX_Line for WLAN EEP lines: builds a full ":10" line with padding and checksum
    ''' </summary>
    ''' <param name="Line">selected EEP line</param>
    ''' <returns></returns>
    Function ParseEEP_Line(ByVal Line As String) As String

        Dim row_sum As UShort = 0
        Dim ausgabe As String = ""

        ' Only short lines other than the end record are rebuilt. Full-length lines and END_RECORD
        ' are returned unchanged.
        If Line.Length < NORMALLINELENGH And Line <> END_RECORD Then

            ' The rebuilt line always claims 10 hex, which is 16 data bytes, followed by the
            ' address, record type and data taken from the stored line by ParseSpecialLine.
            ausgabe = ":10" & ParseSpecialLine(Line, GetAdress) & ParseSpecialLine(Line, GetRekord) & ParseSpecialLine(Line, GetData)
            Dim o As Integer
            ' The loop runs NORMALLINELENGH - length - 2 times, so the padded line ends two
            ' characters short of NORMALLINELENGH. Example: with a length of 20 and
            ' NORMALLINELENGH of 43, o goes from 0 to 20, adding 21 "F" and giving 41.
            For o = 0 To NORMALLINELENGH - ausgabe.Length - 3
                ausgabe += "F"
            Next

            ' Starting at index 1 skips the colon. Each pair of characters goes through
            ' ASCII_TO_HEX2, and the results are summed into a UShort for the checksum.
            For b As Integer = 1 To ausgabe.Length - 1 Step 2
                row_sum += (ASCII_TO_HEX2(ausgabe.Substring(b, 1), ausgabe.Substring(b + 1, 1)))
            Next
            ausgabe += CreateCheckSum_ToString(row_sum)
            Return ausgabe.ToString

        Else
            Return Line.ToString
        End If

    End Function


End Class
