Imports System.IO.Ports
Imports System.Threading
Imports System.IO

Partial Public Class MDUpdater
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Prefix of an Intel HEX extended segment address record (two data bytes, address 0000, type
    ''' 02). Any entry containing it is passed through unchanged and resets the running address.
    ''' </summary>
    Public Const EXT_RECORD As String = ":02000002"

    ''' <summary>
    ''' Rebuilds the first SizeOF lines of an Intel HEX image so that each rebuilt data record
    ''' carries 16 bytes at consecutive addresses. Short records borrow bytes from the records after
    ''' them, and the gap before the end record is padded with "F". Returns the new lines and leaves
    ''' the number of output lines, end record included, in IntelJumper.
    ''' </summary>
    Public Function ParseHEX_Line(Lines() As String, SizeOF As Integer) As String()
        ' Holds the data field of each data record, or the whole line for type 01 and 02 records.
        ' Entries are shortened, emptied and shifted up while lines are merged.
        Dim CopyArray((SizeOF * 2)) As String
        ' Sized to at least the input length, leaving room for the END_RECORD written into the
        ' slot after a padded last line.
        Dim WriteArray(Math.Max(SizeOF * 2, Lines.Length - 1)) As String
        Dim i As Integer
        Dim EndNotReached As Integer
        Dim DeleteLine As Integer
        Dim DevidingLength As Integer
        Dim ExtendIndicator As Integer
        Dim ZeroLo As UShort
        Dim ZeroLineCleared As Boolean
        Dim HighAddOn As Boolean
        Dim EndIsSet As Boolean
        DevidingLength = 0
        i = 0
        DeleteLine = 0
        ' The starting address comes from the first line's address field. After that it only
        ' advances by 16 per output line or is reloaded after an extended record.
        ZeroLo = Calc16Bit(ParseSpecialLine(Lines(0), GetAdress))
        HighAddOn = False
        ' True while the data is aligned to whole 16-byte lines. One short record turns it False,
        ' and from then on every line is assembled from pieces until alignment is restored.
        ZeroLineCleared = True
        EndNotReached = 0
        ExtendIndicator = 0
        EndIsSet = False

        ' First pass: type 01 and 02 records are kept whole so they can be recognised later, and
        ' every other record is reduced to its hex data characters.
        While i < SizeOF
            If (ParseSpecialLine(Lines(i), GetRekord) = "01" Or ParseSpecialLine(Lines(i), GetRekord) = "02") Then
                CopyArray(i) = Lines(i)
            Else
                CopyArray(i) = ParseSpecialLine(Lines(i), GetData)
            End If
            i += 1
        End While

        i = 0

        ' Second pass: builds WriteArray(i) from CopyArray(i). When an empty entry is removed, i
        ' steps back, so the same index is filled again.
        While i < SizeOF
            If CopyArray(i) <> "" Then
                ' do some with copy array
                If InStr(1, CopyArray(i), EXT_RECORD) > 0 Then ' new ExtendirungsZeile
                    WriteArray(i) = CopyArray(i)
                    ' The next line's own address becomes the new start, so addressing restarts
                    ' inside the new segment. An entry must follow the extended record, or the
                    ' index runs out of range.
                    ZeroLo = Calc16Bit(ParseSpecialLine(Lines(i + 1), GetAdress))
                    ' Alignment is restored only when no borrowed tail is pending (EndNotReached
                    ' is even) and the following record already holds 32 hex characters.
                    If (EndNotReached Mod 2 = 0) And CopyArray(i + 1).Length >= 32 Then
                        ZeroLineCleared = True
                    End If
                Else
                    ' The end record finishes the output at its current index, and IntelJumper
                    ' then counts it.
                    If CopyArray(i) = END_RECORD Then
                        WriteArray(i) = CopyArray(i)
                        Exit While
                    End If
                    ' Stuff Zero to make line
                    WriteArray(i) = ":10"
                    ' Each data record becomes a 16-byte type 00 record: ":10", the four-digit
                    ' address, then "00". Example: a ZeroLo of 256 gives ":10010000".
                    WriteArray(i) += Bit16HEX_TO_ASCII(ZeroLo)
                    WriteArray(i) += "00"

                    ' make line 32 char
                    If ZeroLo < 65520 Then
                        ' 65520 is the last 16-byte step below 65536. Past it, the address returns
                        ' to 0 instead of overflowing the UShort.
                        ZeroLo += 16
                    Else
                        ZeroLo = Nothing
                    End If

                    ' A full line of 32 hex characters is taken as it is only while nothing has
                    ' been borrowed.
                    If CopyArray(i).Length >= 32 And ZeroLineCleared Then
                        WriteArray(i) += CopyArray(i)
                    ElseIf CopyArray(i).Length < 32 Or ZeroLineCleared = False Then
                        ZeroLineCleared = False ' zeilen werden zusammengebaut
                        ' Number of hex characters still missing. Example: a 12-byte record has 24
                        ' characters, so 8 are needed. If the next record has 32, its first 8
                        ' complete this line and it shrinks to 24, so the next line again needs 8.
                        DevidingLength = 32 - CopyArray(i).Length
                        WriteArray(i) += CopyArray(i)
                        ' Before the end record there is nothing to borrow, so the gap is filled
                        ' with "F". EndIsSet then makes the loop write the end record into the
                        ' next slot.
                        If CopyArray(i + 1) = END_RECORD Then
                            For v = 0 To DevidingLength - 1
                                WriteArray(i) += "F"
                            Next
                            EndIsSet = True
                        Else
                            ' An extended record directly ahead is skipped, so bytes come from the
                            ' record after it. ExtendIndicator holds that offset of 1 until it is
                            ' reset below.
                            If InStr(1, CopyArray(i + 1), EXT_RECORD) > 0 Then
                                ExtendIndicator += 1
                            End If

                            ' auffüllen:
                            If CopyArray(i + 1 + ExtendIndicator).Length >= DevidingLength Then
                                ' If the next record alone cannot fill the gap, all of it is used.
                                ' The gap is then recomputed from NORMALLINELENGH, and the rest is
                                ' taken from the record after that one.
                                WriteArray(i) += CopyArray(i + 1 + ExtendIndicator).Substring(0, DevidingLength)
                            Else
                                WriteArray(i) += CopyArray(i + 1 + ExtendIndicator)
                                DevidingLength = (NORMALLINELENGH - WriteArray(i).Length - 2)
                                If CopyArray(i + 2 + ExtendIndicator) = END_RECORD Then
                                    For l = 0 To DevidingLength - 1
                                        WriteArray(i) += "F"
                                    Next
                                    EndIsSet = True
                                Else
                                    EndNotReached = 0
                                    ' The fully used record is emptied and the later entries move
                                    ' up by one. DeleteLine counts removed entries so the shift
                                    ' length shrinks with them.
                                    CopyArray(i + 1 + ExtendIndicator) = ""
                                    WriteArray(i) += CopyArray(i + 2 + ExtendIndicator).Substring(0, DevidingLength)
                                    DeleteLine += 1
                                    Dim CountLines As Integer
                                    CountLines = (SizeOF - DeleteLine) - i
                                    For b = 0 To CountLines
                                        CopyArray(i + b + 1) = CopyArray(i + b + 2)
                                    Next
                                End If
                            End If

                            ' Cuts the borrowed characters off the front of the next record. An
                            ' empty remainder counts toward EndNotReached, and an exception from
                            ' Substring leaves the entry empty instead of stopping the parse.
                            Try
                                CopyArray(i + 1 + ExtendIndicator) = CopyArray(i + 1 + ExtendIndicator).Substring(DevidingLength, (CopyArray(i + 1 + ExtendIndicator).Length - DevidingLength))
                                If CopyArray(i + 1 + ExtendIndicator) = "" Then
                                    EndNotReached += 1
                                End If
                            Catch ex As Exception
                                CopyArray(i + 1 + ExtendIndicator) = ""
                                EndNotReached += 1
                            End Try

                            ExtendIndicator = 0
                        End If
                    End If
                End If
                ' Check sum
                Dim CheckSum As Integer
                ' Adds the byte value of each hex pair after the colon, covering count, address,
                ' type and data as the Intel HEX checksum does.
                CheckSum = 0
                For k = 1 To (WriteArray(i).Length - 1) Step 2
                    CheckSum += ASCII_TO_HEX2(WriteArray(i).Substring(k, 1), WriteArray(i).Substring(k + 1, 1))
                Next
                ' Extended records were copied with their own checksum, so only rebuilt data
                ' records get one appended.
                If InStr(1, WriteArray(i), EXT_RECORD) <= 0 Then WriteArray(i) += CreateCheckSum_ToString(CheckSum)
            Else
                ' Empty entries are removed by shifting the later entries up one place. i is
                ' lowered so the loop revisits this index with the moved entry.
                DeleteLine += 1
                Dim CountSt As Integer
                CountSt = (SizeOF - DeleteLine) - i - 1
                For j = 0 To CountSt
                    CopyArray(i + j) = CopyArray(i + j + 1)
                Next
                i -= 1
            End If

            ' After padding against the end record, the end record goes into the next slot and
            ' parsing stops, so IntelJumper counts both lines.
            If EndIsSet Then
                i += 1
                WriteArray(i) = END_RECORD
                EndIsSet = False
                Exit While
            End If
            i += 1
        End While
        ' Number of lines in WriteArray, end record included. The caller copies it into HEXProcess
        ' to bound its writes.
        IntelJumper = (i + 1)
        Return WriteArray
    End Function
    ''' <summary>
    ''' Deletes the firmware file only if it is the one the automatic update downloaded. Then
    ''' restarts the old firmware, stops UDP reception and the port search thread, closes the port
    ''' and saves the selected device.
    ''' </summary>
    Private Sub MDUpdater_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If TextBoxFlash.Text <> "" AndAlso TextBoxFlash.Text = (Form1.Speicherort_Desktop & Form1.UpdateDevice & "_firmware.md") Then
            Try
                ' A failed delete is ignored so that it cannot block closing.
                My.Computer.FileSystem.DeleteFile(TextBoxFlash.Text)

            Catch ex As Exception

            End Try
        End If
        ' Runs on every close. It also clears the WLAN and boot-port flags and sets method back to
        ' True.
        RestartOldFirmware()
        DeinitializeGetUDP()
        ' The null-conditional call skips Abort when no search thread exists.
        GetComs?.Abort()
        NotifyIcon1.Visible = False
        labelState.BackColor = Color.WhiteSmoke
        labelState.Text = ""
        labeldeviceused.BackColor = Color.WhiteSmoke
        labeldeviceused.Text = ""
        If SerialPort1.IsOpen Then SerialPort1.Close()
        TrennenVerbinden.Text = "Nicht verbunden"
        My.Settings.UpdaterCOM = COM_BOX.Text
        My.Settings.Save()

        ' If the form was opened for an automatic update, closing it ends the thread's message
        ' loop. Otherwise the flag is cleared and the main form is restored.
        If Form1.EXT_UPDATE_START = 1 Then
            Application.ExitThread()
        End If
        Form1.EXT_UPDATE_START = 0
        Form1.WindowState = FormWindowState.Normal
    End Sub

    ''' <summary>
    ''' Restores the stored device choice and fills COM_BOX from the device list files. When started
    ''' for an automatic update, it also downloads the firmware and prepares the connection.
    ''' </summary>
    Private Sub MDUpdater_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Form1.FollowPowerModes(Me, AddressOf PowerChanged)
        BringToFront()
        Activate()
        Timer2.Interval = 5
        IP_TEXTBOX.Text = My.Settings.IP_30Z
        ' Starts an asynchronous ping to the device picked by CheckConnectionWlanCounter. The
        ' result arrives in Ping_Completed.
        PingAsyncDevice(CheckConnectionWlanCounter)
        CounterReadWlan = 5
        buffer = 0
        BootloaderWithOtherPort = False
        BootPortUsageNow = False
        NoEEProm.Enabled = True
        WLAN_UPDATE = False
        RealWLAN_UPDATE = False

        ' On first start the empty setting falls back to the unnamed aerolightPro entry and is
        ' saved at once.
        If My.Settings.UpdaterCOM = "" Then
            My.Settings.UpdaterCOM = "aerolightPro (unbenannt)"
            My.Settings.Save()
        End If
        COM_BOX.Text = My.Settings.UpdaterCOM

        ' Each line is split at "|" and its first field is used, with aerolightV2 shown as
        ' aerolightPro. "HouseBasic (alle)" is left out, named devices get the "HouseBasic (...)"
        ' wrapper, and Contains keeps the entries unique.
        If IO.File.Exists(MDHouseBasic.pathHC_DEVICES) Then
            Dim AllDevice() As String = File.ReadAllLines(MDHouseBasic.pathHC_DEVICES)
            For Each Device As String In AllDevice
                If InStr(1, Device, "aerolightV2") <> 0 Then Device = Device.Replace("aerolightV2", "aerolightPro")
                If InStr(1, Device, "HouseBasic (alle)") <= 0 Then
                    Dim PortSplitt() As String = Device.Split("|")
                    If InStr(1, Device, "HouseBasic (unbenannt)") > 0 Then
                        If Not (COM_BOX.Items.Contains(PortSplitt(0))) Then
                            COM_BOX.Items.Add(PortSplitt(0))
                        End If
                    Else
                        If Not (COM_BOX.Items.Contains("HouseBasic (" & PortSplitt(0) & ")")) Then
                            COM_BOX.Items.Add("HouseBasic (" & PortSplitt(0) & ")")
                        End If
                    End If
                End If
            Next
        End If


        ' Light devices are listed by the first field of each non-empty line, with the Sound and
        ' MULTI entries added on top. Without the file, a fixed set of unnamed entries is offered
        ' instead.
        If IO.File.Exists(MDLightPilot.pathLP_DEVICES) Then
            Dim AllLightPilotDevices() As String = File.ReadAllLines(MDLightPilot.pathLP_DEVICES)
            For Each Device As String In AllLightPilotDevices
                If Device = "" Then Continue For
                If InStr(1, Device, "aerolightV2") <> 0 Then Device = Device.Replace("aerolightV2", "aerolightPro")
                Dim PortSplitt() As String = Device.Split("|")
                If Not (COM_BOX.Items.Contains(PortSplitt(0))) Then
                    COM_BOX.Items.Add(PortSplitt(0))
                End If
            Next
            If Not (COM_BOX.Items.Contains("smartlight (unbenannt) Sound")) Then
                COM_BOX.Items.Add("smartlight (unbenannt) Sound")
            End If

            If Not (COM_BOX.Items.Contains("garleVex MULTI")) Then
                COM_BOX.Items.Add("garleVex MULTI")
            End If
        Else
            If Not (COM_BOX.Items.Contains("aerolightPro (unbenannt)")) Then
                COM_BOX.Items.Add("aerolightPro (unbenannt)")
            End If
            If Not (COM_BOX.Items.Contains("aerolight (unbenannt)")) Then
                COM_BOX.Items.Add("aerolight (unbenannt)")
            End If
            If Not (COM_BOX.Items.Contains("aerolightCompact (unbenannt)")) Then
                COM_BOX.Items.Add("aerolightCompact (unbenannt)")
            End If
            If Not (COM_BOX.Items.Contains("smartlight (unbenannt)")) Then
                COM_BOX.Items.Add("smartlight (unbenannt)")
            End If
            If Not (COM_BOX.Items.Contains("smartlight (unbenannt) Sound")) Then
                COM_BOX.Items.Add("smartlight (unbenannt) Sound")
            End If
            If Not (COM_BOX.Items.Contains("LaserLight (unbenannt)")) Then
                COM_BOX.Items.Add("LaserLight (unbenannt)")
            End If
            If Not (COM_BOX.Items.Contains("garleVex MULTI")) Then
                COM_BOX.Items.Add("garleVex MULTI")
            End If
        End If

        labelState.Text = ""
        labelState.BackColor = Color.WhiteSmoke

        ' For an automatic update, the list is replaced with the serial port names, WLAN or serial
        ' is chosen by the device name, the firmware is downloaded and the connection is prepared.
        If Form1.EXT_UPDATE_START = 1 Then
            Show()
            Activate()
            method = True
            MyUsedIP = Form1.MyUsedIPUpdate
            NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Update wird automatisch eingeleitet - Bitte warten", ToolTipIcon.Info)
            TrennenVerbinden.Text = "Bitte warten"
            myPort = System.IO.Ports.SerialPort.GetPortNames()
            COM_BOX.Items.Clear()
            COM_BOX.Items.AddRange(myPort)
            If Form1.UpdateDevice = "HouseControlBasis" Then
                Form1.UpdateDevice = "HouseControlBase"
            ElseIf Form1.UpdateDevice = "HouseControlDisplay" Then
                Form1.UpdateDevice = "HouseControlDisplay"
            End If

            ' Network families are pinged for 200 ms first, and _forPinging True keeps a
            ' HouseControl lookup from changing MyUsedIP. Only a reply sets RealWLAN_UPDATE;
            ' otherwise the serial branch below runs.
            If InStr(1, Form1.UpdateDevice, "aerolightPro") > 0 Or InStr(1, Form1.UpdateDevice, "aerolight") > 0 Or InStr(1, Form1.UpdateDevice, "aerolightCompact") > 0 Or InStr(1, Form1.UpdateDevice, "HouseControl") > 0 Or InStr(1, Form1.UpdateDevice, "smartlight") > 0 Or Form1.UpdateDevice = "LaserLight" Or InStr(1, Form1.UpdateDevice, "HouseBasic") > 0 Then
                'Wlan Update
                If My.Computer.Network.Ping(GetCorrectIPofState(Form1.UpdateDevice, True), 200) Then
                    RealWLAN_UPDATE = True
                    If InStr(1, Form1.UpdateDevice, "HouseBasic") > 0 Then
                        COM_BOX.Text = "HouseBasic (" + Form1.HouseBasicDevice + ")"
                    Else
                        COM_BOX.Text = Form1.UpdateDevice
                    End If
                End If
            Else
                If Form1.COM_PORT_UPDATE = "" Then
                    COM_BOX.Text = My.Settings.UpdaterCOM
                Else
                    COM_BOX.Text = Form1.COM_PORT_UPDATE
                End If
                If InStr(1, COM_BOX.Text, "aerolightPro (COM") > 0 Then
                    WLAN_UPDATE = True
                End If
            End If
            ' Dir returns an empty string when the file is absent, so an earlier download is
            ' deleted only if it exists.
            If Dir((Form1.Speicherort_Desktop & Form1.UpdateDevice & "_firmware.md")) <> "" Then
                My.Computer.FileSystem.DeleteFile((Form1.Speicherort_Desktop & Form1.UpdateDevice & "_firmware.md"))
            End If
            Dim DownloadFailed As Boolean = False
            Try
                My.Computer.Network.DownloadFile(Form1.WhichDeviceMustUse(Form1.UpdateDevice), (Form1.Speicherort_Desktop & Form1.UpdateDevice & "_firmware.md"))
                Form1.HEX_PATH = Form1.Speicherort_Desktop & Form1.UpdateDevice & "_firmware.md"
            Catch ex As Exception
                ' On a download failure, every progress counter and label is reset and the port is
                ' closed, so the user starts again with a manual file choice.
                NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Firmware konnte nicht heruntergeladen werden. Bitte LansaLia kontaktieren", ToolTipIcon.Error)
                ucHEXLineIndicator = 0
                ucHEXPageIndicator = 0
                ucEEPLineIndicator = 0
                ucEEPPageIndicator = 0
                ucHEXError = 0
                ucEEPError = 0
                WriteByte = 0
                labelState.Text = ""
                labeldeviceused.Text = ""
                labelState.BackColor = Color.WhiteSmoke
                If SerialPort1.IsOpen Then SerialPort1.Close()
                TrennenVerbinden.Text = "Verbinden"
                start_updatebtn.Enabled = False
                flashbutton.Enabled = True
                DownloadFailed = True
            End Try
            If Not DownloadFailed Then
                Timer1.Start()
                flashbutton.Enabled = False
                TextBoxFlash.Text = Form1.HEX_PATH
                FlashPath = TextBoxFlash.Text
                ' ConfigSerialSpeed may open and close the port for its handshake and leaves it
                ' closed. That is why encoding and timeouts are set before the port is opened
                ' here.
                If Not RealWLAN_UPDATE Then
                    SerialPort1.PortName = Form1.GetCOM_ID_PORTonly(COM_BOX.Text)
                    ConfigSerialSpeed()
                    SerialPort1.Encoding = System.Text.Encoding.GetEncoding(1252)
                    SerialPort1.ReadTimeout = 5500
                    SerialPort1.WriteTimeout = 1550
                    SerialPort1.Open()
                End If
                System.Threading.Thread.Sleep(220)
                TrennenVerbinden.Text = "Trennen"
                SetDeviceToUpdateStatus()
                NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Update von '" & ConDevice & "' durch Schaltfläche starten", ToolTipIcon.Info)
            End If
        End If

        ' Repeats while ErrorOcoured is True, clearing both WLAN flags and resetting the form on
        ' each pass. It leaves as soon as the flag reads False.
        Do
            CounterReadWlan = 5
            If Not ErrorOcoured Then Exit Do
            RealWLAN_UPDATE = False
            WLAN_UPDATE = False
            ResetFormToBegin()
        Loop
    End Sub

    ''' <summary>
    ''' The device choice is saved on click, on Enter and on losing focus, so the next start
    ''' restores it.
    ''' </summary>
    Private Sub COM_BOXClick(sender As Object, e As EventArgs) Handles COM_BOX.Click
        My.Settings.UpdaterCOM = COM_BOX.Text.ToString
        My.Settings.Save()
    End Sub

    Private Sub COM_BOX_Click(sender As Object, e As KeyEventArgs) Handles COM_BOX.KeyDown
        If e.KeyCode = Keys.Enter Then
            My.Settings.UpdaterCOM = COM_BOX.Text.ToString
            My.Settings.Save()
        End If
    End Sub
    Private Sub COM_BOX_Click(sender As Object, e As EventArgs)
        My.Settings.UpdaterCOM = COM_BOX.Text.ToString
        My.Settings.Save()
    End Sub
    Private Sub COM_BOX_LostFocus(sender As Object, e As EventArgs) Handles COM_BOX.LostFocus
        My.Settings.UpdaterCOM = COM_BOX.Text.ToString
        My.Settings.Save()
    End Sub
    ''' <summary>
    ''' Lets the user pick a firmware (.md) or sound (.mds) file. In Conversion mode the file is
    ''' split into flash and EEPROM lines, normalised, and written to the Desktop twice: as readable
    ''' ROW_ text and as an encrypted copy.
    ''' </summary>
    Private Sub flashbutton_Click(sender As Object, e As EventArgs) Handles flashbutton.Click
        buffer = 0
        OpenFileDialog1.Filter = "Firmwaredatei | *.md"
        If SoundConversion Then OpenFileDialog1.Filter = "Sounddatei | *.mds"
        OpenFileDialog1.Title = "Firmwaredatei auswählen"
        OpenFileDialog1.FileName = "Firmware auswählen für: " & ConDevice
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            TextBoxFlash.Text = OpenFileDialog1.FileName
            ' InStr on ".md" also matches ".mds" names, so only the sound case is strict about the
            ' extension.
            If (InStr(1, TextBoxFlash.Text, ".md") > 0 And SoundConversion = False) Or (InStr(1, TextBoxFlash.Text, ".mds") > 0 And SoundConversion) Then
                If Conversion Then
                    ' The encrypted file is written to the Desktop under the source's name, which
                    ' would delete a source lying there.
                    If String.Equals(System.IO.Path.GetFullPath(Form1.Speicherort_Desktop & "\" & System.IO.Path.GetFileName(TextBoxFlash.Text)), System.IO.Path.GetFullPath(TextBoxFlash.Text), StringComparison.OrdinalIgnoreCase) Then
                        NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Die Datei liegt auf dem Desktop und würde überschrieben. Bitte eine Datei aus einem anderen Ordner wählen", ToolTipIcon.Error)
                        Exit Sub
                    End If
                    ' Clears the mode flags and every progress counter before reading, so the
                    ' counts below start at zero.
                    Conversion = False
                    SoundConversion = False
                    garleVexUpdate = False
                    flashbutton.Enabled = False
                    Timer1.Stop()
                    Timer2.Stop()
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

                    Dim Epromstartet As Boolean = False
                    Dim EEPSectionStarted As Boolean = False

                    Dim AllProgCodes() As String = IO.File.ReadAllLines(TextBoxFlash.Text)

                    ' Lines up to the first END_RECORD go to IntelLineHEX, and the rest go to
                    ' IntelLineEEP. For EEPromMatix or Security file names, a record at address
                    ' 0B60 is replaced by END_RECORD and the lines after it are skipped up to the
                    ' next end record.
                    For Each line As String In AllProgCodes
                        If Not Epromstartet Then
                            If Not (EEPSectionStarted) Then ' In HEX
                                IntelLineHEX(HEXProcess) = line.ToString  'Gesamter Text in HEX
                                If InStr(1, TextBoxFlash.Text, "EEPromMatix") > 0 Then
                                    If ParseSpecialLine(IntelLineHEX(HEXProcess), GetAdress) = "0B60" Then
                                        IntelLineHEX(HEXProcess) = END_RECORD
                                        Epromstartet = True
                                    End If
                                ElseIf InStr(1, TextBoxFlash.Text, "Security") > 0 Then
                                    If ParseSpecialLine(IntelLineHEX(HEXProcess), GetAdress) = "0B60" Then
                                        IntelLineHEX(HEXProcess) = END_RECORD
                                        Epromstartet = True
                                    End If
                                End If

                                If Epromstartet Then
                                    NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Programm größer als Flash, Bootloader wird überschrieben!", ToolTipIcon.Error)
                                End If
                                HEXProcess += 1
                                If (IntelLineHEX((HEXProcess - 1)) = END_RECORD) Then
                                    EEPSectionStarted = True
                                End If
                            Else ' In EEPAktiv   'Nur Eeprom Daten werden ein zweites mal eingelesen
                                IntelLineEEP(EEPProcess) = line.ToString
                                EEPProcess += 1
                            End If
                        Else  ' Ende 
                            If line.ToString = END_RECORD Then
                                Epromstartet = False
                                EEPSectionStarted = True
                            End If
                        End If
                    Next
                    ' A parse error ends the thread's message loop instead of writing partial
                    ' files.
                    Try
                        IntelLineHEX = ParseHEX_Line(IntelLineHEX, HEXProcess)
                    Catch ex As Exception
                        NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Parsen fehlgeschlagen", ToolTipIcon.Error)
                        Application.ExitThread()
                        Exit Sub
                    End Try

                    ' HEXProcess now counts the normalised lines, which can differ from the number
                    ' read.
                    HEXProcess = IntelJumper

                    Dim WritePathHEX As String = Nothing
                    Dim IniParsing As Boolean = True

                    ' The file is deleted first so that the appending writer starts fresh. It
                    ' holds version and name, then the HEX and EEPROM line counts, then the lines.
                    ' Security files quote each line with a trailing comma, and a blank line
                    ' follows every 2500th line.
                    WritePathHEX = Form1.Speicherort_Desktop & "\ROW_" + System.IO.Path.GetFileName(TextBoxFlash.Text)
                    If My.Computer.FileSystem.FileExists(WritePathHEX) Then
                        My.Computer.FileSystem.DeleteFile(WritePathHEX)
                    End If
                    Dim MyComputerWriterStream As StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(WritePathHEX, True)

                    MyComputerWriterStream.WriteLine(get_FW_Version(WritePathHEX) & "-" & System.IO.Path.GetFileName(TextBoxFlash.Text))
                    MyComputerWriterStream.WriteLine(HEXProcess.ToString)
                    MyComputerWriterStream.WriteLine(EEPProcess.ToString)
                    For i As Integer = 0 To (HEXProcess - 1)
                        If InStr(1, TextBoxFlash.Text, "Security") > 0 Then
                            IntelLineHEX(i) = """" + IntelLineHEX(i) + ""","
                        End If
                        MyComputerWriterStream.WriteLine(IntelLineHEX(i))
                        If i Mod 2500 = 0 And i > 0 Then MyComputerWriterStream.WriteLine(vbCrLf)
                    Next
                    For i As Integer = 0 To (EEPProcess - 1)
                        If InStr(1, TextBoxFlash.Text, "Security") > 0 Then
                            MyComputerWriterStream.WriteLine("""" + ParseEEP_Line(IntelLineEEP(i)) + """,")
                        Else
                            MyComputerWriterStream.WriteLine(ParseEEP_Line(IntelLineEEP(i)))
                        End If
                    Next
                    MyComputerWriterStream.Close()
                    ' Verschlüsseltes Flashen
                    Dim ErrorOcoured As Boolean = False
                    Dim CreateAppend As Boolean = True
                    ' After a header with file name, counts and version, each record is passed to
                    ' EncryptData separately and written as its own line. The Desktop file with
                    ' the source's name is replaced.
                    Dim MyDesk3Des As Simple3Des = New Simple3Des(key_enctrypt)
                    WritePathHEX = Form1.Speicherort_Desktop & "\" + System.IO.Path.GetFileName(TextBoxFlash.Text)
                    If My.Computer.FileSystem.FileExists(WritePathHEX) Then
                        My.Computer.FileSystem.DeleteFile(WritePathHEX)
                    End If

                    Dim garlevexHeadLine As String = (":100000000," & System.IO.Path.GetFileName(TextBoxFlash.Text) & "," & HEXProcess.ToString & "," & EEPProcess.ToString() & "," & get_FW_Version(WritePathHEX) & "," & "C94160235")

                    MyComputerWriterStream = My.Computer.FileSystem.OpenTextFileWriter(WritePathHEX, True)
                    MyComputerWriterStream.WriteLine(MyDesk3Des.EncryptData(garlevexHeadLine))
                    For i As Integer = 0 To HEXProcess - 1
                        MyComputerWriterStream.WriteLine(MyDesk3Des.EncryptData(IntelLineHEX(i)))
                    Next
                    For i As Integer = 0 To EEPProcess - 1
                        MyComputerWriterStream.WriteLine(MyDesk3Des.EncryptData(ParseEEP_Line(IntelLineEEP(i))))
                    Next

                    MyComputerWriterStream.Close()
                    ' Clearing the path keeps a converted file from being used for flashing.
                    TextBoxFlash.Text = ""
                    NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Finished!", ToolTipIcon.Info)
                Else
                    ' Outside Conversion mode, the chosen path is only stored and Timer1 is
                    ' started.
                    Timer1.Start()
                    FlashPath = TextBoxFlash.Text.ToString
                End If
            Else
                ' An invalid choice leaves "0" in the path box and shows a message matching the
                ' mode.
                TextBoxFlash.Text = (CStr(0))
                If SoundConversion Then
                    NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Bitte gültige Sounddatei auswählen", ToolTipIcon.Error)
                Else
                    NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Bitte gültige Firmwaredatei für '" & ConDevice & "' auswählen", ToolTipIcon.Error)
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Process.Start with a web address opens it in the default browser.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        System.Diagnostics.Process.Start("http://www.lansalia.de/downloads.php")
    End Sub

End Class
