' Handles finding the device's serial and Bluetooth ports and polling its status for the main
' form. TimerSearchOver_Tick ends a device search and restarts the version check and state timers.
' GetPortAndIDNamesLP reads Plug and Play entries through WMI, labels matching ports with the
' device type and COM name, and stores the chosen ports in My.Settings. GetComsAndConvert uses
' those labels to keep toolboxcom in step with the ports present. SetValuesFromDevice is gated by
' CheckIfDeviceIsExisting and turns the reply to a "Z" request into menu texts, slider mode and
' control values. GetColorCharacter maps colour names to one-character codes.
Imports System.Net.NetworkInformation
Imports System.Runtime.InteropServices
Imports System.Security.Principal
Imports AForge.Video
Imports System
Imports System.IO.Ports
Imports Microsoft.Win32
Imports System.Threading

Partial Public Class MDLightPilot
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One-shot end of a device search: it stops itself, stops the UDP receive handler and starts
    ''' CheckDeviceVersion_NOW and GetStates. The button text and balloon tip change only when
    ''' SearchNewIp is False.
    ''' </summary>
    Private Sub TimerSearchOver_Tick(sender As Object, e As EventArgs) Handles TimerSearchOver.Tick
        If SearchNewIp = False Then
            SearchDevices.Text = "Gerätesuche starten"
            notifyIcon1.ShowBalloonTip(1500, "LightPilot", "Gerätesuche abgeschlossen!", ToolTipIcon.Info)
        End If
        ' A 10 ms interval makes the version check run almost at once after the search ends.
        CheckDeviceVersion_NOW.Interval = 10
        CheckDeviceVersion_NOW.Start()
        GetStates.Start()
        UDP_RECEIVE_HANDLER.Stop()
        TimerSearchOver.Stop()
        SearchDevicesNow = False
    End Sub

    ''' <summary>
    ''' Returns a 1001-slot array whose labels, such as "aerolightPro (COM5)", are packed from index
    ''' 0 with the rest left Nothing. Count2(0) counts Bluetooth port entries, Count2(1) counts
    ''' Bluetooth device entries and Count2(3) counts labels written.
    ''' </summary>
    Public Function GetPortAndIDNamesLP() As String()
        Dim objWMIService = GetObject("winmgmts:\\.\root\cimv2")
        Dim objItems = objWMIService.ExecQuery("Select * From Win32_PnPEntity")
        Dim objItem As Object
        Dim pName As String
        Dim pNames(10000) As String
        Dim pNamesNEW(10000) As String
        Dim StringArray(1000) As String
        Dim Count2(5) As Integer

        ' Stored ports are reset to "Bitte wählen" before the scan, so a port that is not found
        ' again keeps the placeholder. LightPilotCOM also needs "aerolightPro", while the other
        ' three only need "(COM". The scan below overwrites any setting it finds.
        If InStr(1, My.Settings.LightPilotCOM, "(COM") <= 0 Or InStr(1, My.Settings.LightPilotCOM, "aerolightPro") <= 0 Then
            My.Settings.LightPilotCOM = "Bitte wählen"
        End If
        If Not InStr(1, My.Settings.UpdaterCOM, "(COM") > 0 Then
            My.Settings.UpdaterCOM = "Bitte wählen"
        End If
        If Not InStr(1, My.Settings.EEPromMatixCOM, "(COM") > 0 Then
            My.Settings.EEPromMatixCOM = "Bitte wählen"
        End If
        If Not InStr(1, My.Settings.ProgrammerCOM, "(COM") > 0 Then
            My.Settings.ProgrammerCOM = "Bitte wählen"
        End If
        My.Settings.Save()

        Try
            For Each objItem In objItems

                ' Caption and device ID are joined with "{" so later splits can separate the
                ' readable name from the ID.
                pName = objItem.Caption & "{" & objItem.DeviceID
                ' Only Bluetooth-enumerated entries are taken here. Those with "COM" in caption or
                ' ID are port entries and the others are device entries, which the second pass
                ' pairs with them.
                If ((InStr(1, pName, "Seriell") > 0) Or (InStr(1, pName, "Serial") > 0) Or (InStr(1, pName, "BTHENUM\DEV") > 0)) And InStr(1, pName, "BTHENUM") > 0 Then
                    If InStr(1, pName, "COM") > 0 Then
                        pNames(Count2(0)) = pName
                        Count2(0) += 1
                    Else
                        pNamesNEW(Count2(1)) = pName
                        Count2(1) += 1
                    End If
                End If

                ' FTDI serial entries are labelled by the markers "MX", "V2" and "PR" in caption
                ' or ID. One entry can match several markers and then yields several labels.
                If ((InStr(1, pName, "Seriell") > 0) Or (InStr(1, pName, "Serial") > 0)) And InStr(1, pName, "FTDIBUS") > 0 Then
                    If InStr(1, pName, "MX") > 0 Then
                        Dim myNE As String() = pName.Split("{")
                        Dim myNE2 As String() = myNE(0).Split(" ")
                        ' The COM name is the fourth space-separated word of the caption: for "USB
                        ' Serial Port (COM5)" it is "(COM5)", giving "E²PromMatix (COM5)".
                        StringArray(Count2(3)) = "E²PromMatix " & myNE2(3)
                        ' Each match is saved at once, so with several matching ports the last one
                        ' scanned stays in the setting.
                        My.Settings.EEPromMatixCOM = StringArray(Count2(3))
                        My.Settings.Save()
                        Count2(3) += 1

                    End If

                    If InStr(1, pName, "V2") > 0 Then
                        Dim myNE As String() = pName.Split("{")
                        Dim myNE2 As String() = myNE(0).Split(" ")
                        StringArray(Count2(3)) = "aerolightPro " & myNE2(3)
                        My.Settings.LightPilotCOM = StringArray(Count2(3))
                        My.Settings.Save()
                        Count2(3) += 1
                    End If

                    If InStr(1, pName, "PR") > 0 Then
                        Dim myNE As String() = pName.Split("{")
                        Dim myNE2 As String() = myNE(0).Split(" ")
                        StringArray(Count2(3)) = "MD Programmer " & myNE2(3)
                        My.Settings.ProgrammerCOM = StringArray(Count2(3))
                        My.Settings.Save()
                        Count2(3) += 1
                    End If

                End If
            Next
            Dim myNE1 As String()
            Dim myNEX As String()
            ' Second pass: the third "_"-separated piece of each device entry's ID is a key, and
            ' any port entry containing that key gives a label made of the device caption and the
            ' port's COM name.
            For counter12 = 0 To (Count2(1) - 1)
                myNEX = pNamesNEW(counter12).Split("{")
                myNEX = myNEX(1).Split("_")

                For counter13 = 0 To (Count2(0) - 1)

                    ' A device entry can match several port entries and a port entry several
                    ' devices, and each match adds its own label.
                    If InStr(1, pNames(counter13), myNEX(2)) > 0 Then
                        ' The COM name is the third space-separated word of the port caption,
                        ' taken before "{": for a caption like "Word Word (COM7)" it is "(COM7)".
                        myNE1 = pNames(counter13).Split(" ")
                        myNE1 = myNE1(2).Split("{")
                        Dim myNE2 As String() = pNamesNEW(counter12).Split("{")
                        StringArray(Count2(3)) = myNE2(0) & " " & myNE1(0)
                        ' Of the Bluetooth labels, only aerolightPro ones are stored as
                        ' LightPilotCOM.
                        If InStr(1, StringArray(Count2(3)), "aerolightPro") > 0 Then
                            My.Settings.LightPilotCOM = StringArray(Count2(3))
                        End If
                        My.Settings.Save()
                        Count2(3) = Count2(3) + 1
                    End If
                Next
            Next
        Catch

        End Try

        ' An exception anywhere in the scan ends it silently, and the labels gathered up to that
        ' point are still returned.
        Return StringArray
    End Function

    ''' <summary>
    ''' Syncs the toolboxcom list with the current ports. smartlight, HouseControl, LaserLight,
    ''' aerolightCompact and non-Pro aerolight items, and any item containing "garleVex", are kept.
    ''' Other items are dropped when no scanned port contains them. Missing aerolightPro ports
    ''' are then added.
    ''' </summary>
    Function GetComsAndConvert()

        ' myport keeps this scan for the removal and add steps below.
        myport = GetPortAndIDNamesLP()
        If toolboxcom.Items.Count > 0 Then
            Dim FoundInPorts As Boolean = False
            Dim Count As Byte = CByte(toolboxcom.Items.Count - 1)

            For i = 0 To Count
                ' Removing items shortens the list while the loop bound stays fixed, so this check
                ' keeps i within the list.
                If i < toolboxcom.Items.Count Then
                    If (toolboxcom.Items.Item(i) <> "" And
                                        InStr(1, toolboxcom.Items.Item(i), "smartlight") <= 0 And
                                        InStr(1, toolboxcom.Items.Item(i), "HouseControl") <= 0 And
                                        InStr(1, toolboxcom.Items.Item(i), "LaserLight") <= 0 And
                                        InStr(1, toolboxcom.Items.Item(i), "aerolightCompact") <= 0 And
                                        (InStr(1, toolboxcom.Items.Item(i), "aerolight") <= 0 Or
                                        InStr(1, toolboxcom.Items.Item(i), "aerolightPro") > 0)) Then
                        For z = 0 To myport.Length - 1
                            ' Matching is by substring, so an item counts as present when its text
                            ' appears inside any scanned label. Nothing entries in myport never
                            ' match.
                            If InStr(1, myport(z), toolboxcom.Items.Item(i)) > 0 Then
                                FoundInPorts = True

                            End If
                        Next
                        If FoundInPorts = False And InStr(1, toolboxcom.Items.Item(i), "garleVex") <= 0 Then
                            toolboxcom.Items.RemoveAt(i)
                        End If
                        ' The flag is reset for each item, so one match cannot keep later items
                        ' from being removed.
                        FoundInPorts = False
                    End If
                End If
            Next
        End If

        ' Only aerolightPro labels are added. Contains needs an exact text match, which prevents
        ' duplicates.
        For i = 0 To myport.Length - 1
            If (myport(i) <> "" And
                                        InStr(1, myport(i), "aerolightPro") > 0) Then

                If toolboxcom.Items.Contains(myport(i)) = False Then
                    toolboxcom.Items.Add(myport(i))
                End If
            End If

        Next
    End Function

    ''' <summary>
    ''' Polls the device with "Z" and updates menus and controls from the reply. Runs only when
    ''' a device is reachable and colour mirroring is off. A read that throws or returns an
    ''' empty string or "ERROR" skips the whole update.
    ''' </summary>
    Sub SetValuesFromDevice()
        If CheckIfDeviceIsExisting() And Not ColorMirroring.Enabled Then
            Dim ReplyValid As Boolean = False
            Dim myvalue As String = ""
            ' The reply is read 5 ms after the request is sent.
            SendLikeWLAN_STRING("Z", NormalUserID, YESReceiveData, method)
            Threading.Thread.Sleep(5)
            Try
                myvalue = GetLikeWLAN_DATA()
                If (myvalue <> "" And myvalue <> "ERROR") Then
                    ReplyValid = True
                End If
            Catch ex As Exception
                ReplyValid = False
            End Try
            If ReplyValid Then
                Dim characters() As Char = myvalue.ToCharArray() 'passende Zeichenanzahl
                ' Character 4 holds the light pattern from 0 to 3. Patterns 2 and 3 have different
                ' names on aerolightPro.
                If characters.Length > 4 Then
                    If characters(4) = "0" Then
                        LichtMusterStrip.Text = "Lichtmuster (deaktiv)"
                    ElseIf characters(4) = "1" Then
                        If ConnectedDevice <> "aerolightPro" Then
                            LichtMusterStrip.Text = "Lichtmuster (aktiv: Wellen)"
                        Else
                            LichtMusterStrip.Text = "Lichtmuster (aktiv: Wellen)"
                        End If
                    ElseIf characters(4) = "2" Then
                        If ConnectedDevice <> "aerolightPro" Then
                            LichtMusterStrip.Text = "Lichtmuster (aktiv: Feuer)"
                        Else
                            LichtMusterStrip.Text = "Lichtmuster (aktiv: Tanz)"
                        End If
                    ElseIf characters(4) = "3" Then
                        If ConnectedDevice <> "aerolightPro" Then
                            LichtMusterStrip.Text = "Lichtmuster (aktiv: Wald)"
                        Else
                            LichtMusterStrip.Text = "Lichtmuster (aktiv: Tempo)"
                        End If
                    End If
                    ' A smartlight with an active pattern switches the slider to volume mode "T".
                    ' Every other case uses brightness mode "E".
                    If ConnectedDevice = "smartlight" And characters(4) <> "0" Then
                        ChangeSliderMode("T")

                    Else
                        ChangeSliderMode("E")

                    End If
                End If

                ' Character 3 is the light on/off state and is ignored for aerolightPro. Character
                ' 2 below is the sensor state and is ignored for LaserLight.
                If ConnectedDevice <> "aerolightPro" And characters.Length > 3 Then
                    If characters(3) = "1" Then
                        GerätAusschaltenToolStripMenuItem.Text = "Licht ausschalten"
                    Else
                        GerätAusschaltenToolStripMenuItem.Text = "Licht einschalten"
                    End If
                End If

                If ConnectedDevice <> "LaserLight" And characters.Length > 2 Then
                    If characters(2) = "1" Then
                        SensorikEinToolStripMenuItem.Text = "Sensorik ausschalten"
                    Else
                        SensorikEinToolStripMenuItem.Text = "Sensorik einschalten"
                    End If
                End If

                ' Characters 7 to 12 are single digits read by code: '5' gives 53 - 48 = 5.
                ' Characters 13 to 18 are colour codes. The flag is cleared only after every value
                ' was set, so a value a control rejects leaves it set and the next poll tries
                ' again.
                If ChangeTimeModeValues And characters.Length > 18 Then
                    Try
                        NumericUpDown1.Value = Asc(characters(7)) - 48
                        NumericUpDown11.Value = NumericUpDown1.Value
                        NumericUpDown2.Value = Asc(characters(8)) - 48
                        NumericUpDown4.Value = NumericUpDown2.Value
                        NumericUpDown3.Value = Asc(characters(9)) - 48
                        NumericUpDown6.Value = NumericUpDown3.Value
                        NumericUpDown5.Value = Asc(characters(10)) - 48
                        NumericUpDown8.Value = NumericUpDown5.Value
                        NumericUpDown7.Value = Asc(characters(11)) - 48
                        NumericUpDown10.Value = NumericUpDown7.Value
                        NumericUpDown9.Value = Asc(characters(12)) - 48
                        NumericUpDown12.Value = NumericUpDown9.Value

                        ComboBox1.Text = GetCharacterColor(characters(13))
                        ComboBox2.Text = GetCharacterColor(characters(14))
                        ComboBox3.Text = GetCharacterColor(characters(15))
                        ComboBox4.Text = GetCharacterColor(characters(16))
                        ComboBox5.Text = GetCharacterColor(characters(17))
                        ComboBox6.Text = GetCharacterColor(characters(18))
                        ChangeTimeModeValues = False
                    Catch ex As Exception

                    End Try
                End If

                ' No length check is needed here because a valid reply is never empty.
                If (characters(0)) = "1" Then
                    WeckerAusToolStripMenuItem.Text = "Wecker deaktivieren"
                    WeckerToolStripMenuItem.Text = "Wecker (aktiv)"

                Else
                    WeckerAusToolStripMenuItem.Text = "Wecker aktivieren"
                    WeckerToolStripMenuItem.Text = "Wecker (deaktiv)"
                End If

                If characters.Length > 1 Then
                    If characters(1) = "1" Then
                        FadeModusToolStripMenuItem.Text = "Fade-Modus aktivieren"
                    Else
                        FadeModusToolStripMenuItem.Text = "Strobe-Modus aktivieren"
                    End If
                End If

                If characters.Length > 5 Then
                    If characters(5) = "1" Then
                        TimerControlActive.Text = "Timer deaktivieren"
                        ZeitsteuerungTimerToolStripMenuItem.Text = "Zeitsteuerung/Timer (aktiv)"
                    Else
                        TimerControlActive.Text = "Timer aktivieren"
                        ZeitsteuerungTimerToolStripMenuItem.Text = "Zeitsteuerung/Timer (deaktiv)"
                    End If

                End If

                ' The comma-separated part holds: field 1 the smooth time in minutes, fields 3 to
                ' 5 the alarm colour, hour and minute, field 6 the timer colour, fields 7 and 8
                ' the on time, and fields 9 and 10 the off time.
                If InStr(1, myvalue, ",") > 0 Then
                    Dim values() As String = myvalue.Split(",")
                    ' Fields the user is editing or has open are left alone, so a poll does not
                    ' overwrite input in progress.
                    If SmoothTimeBox.Focused = False Then SmoothTimeBox.Text = values(1) & " min."
                    If WeckzeitStrip.Focused = False And Weckfarbe.Focused = False And WeckzeitStrip.Focused = False And WeckerToolStripMenuItem.Selected = False Then
                        ' This depends on the alarm menu text set from character 0 earlier in this
                        ' call, so that step must stay before this one.
                        If WeckerToolStripMenuItem.Text = "Wecker (aktiv)" Then
                            ' Field 3 is a character code: "50" becomes Chr(50), the character
                            ' "2", before colour lookup.
                            Weckfarbe.SelectedItem = GetCharacterColor(Chr(values(3)))
                            Dim txt As String = ""
                            Dim value1 As Integer = values(4)
                            Dim value2 As Integer = values(5)
                            ' The light keeps the start of its wake-up light, 30 minutes
                            ' before the alarm time shown: hour 6 with minute 40 shows "07:10".
                            If value2 >= 30 Then
                                value2 -= 30
                                If value1 >= 0 Then
                                    ' Minutes at 30 or above carry into the next hour, with 23
                                    ' wrapping to 0: hour 23 and minute 45 show "00:15".
                                    value1 = (value1 + 1) Mod 24
                                Else
                                    ' With a negative hour, the minute is set to 0 and the hour is
                                    ' kept.
                                    value2 = 0
                                End If
                            Else
                                ' Minutes below 30 only add 30: hour 6 and minute 10 show "06:40".
                                value2 += 30
                            End If
                            values(4) = value1.ToString
                            values(5) = value2.ToString
                            ' Hour and minute are zero-padded to two digits, so 7 becomes "07".
                            If CInt(values(4)) < 10 Then
                                txt += "0" & values(4)
                            Else
                                txt += values(4)
                            End If
                            txt += ":"
                            If CInt(values(5)) < 10 Then
                                txt += "0" & values(5)
                            Else
                                txt += values(5)
                            End If
                            WeckzeitStrip.Text = txt
                        End If
                    End If

                    If TimerON.Focused = False And TimerOFF.Focused = False And TimerColor.Focused = False And ZeitsteuerungTimerToolStripMenuItem.Selected = False Then
                        ' Like the alarm, this depends on the timer menu text set from character 5
                        ' earlier in this call.
                        If ZeitsteuerungTimerToolStripMenuItem.Text = "Zeitsteuerung/Timer (aktiv)" Then
                            TimerColor.SelectedItem = GetCharacterColor(Chr(values(6)))

                            Dim txt As String = ""

                            If CInt(values(7)) < 10 Then
                                txt += "0" & values(7)
                            Else
                                txt += values(7)
                            End If
                            txt += ":"
                            If CInt(values(8)) < 10 Then
                                txt += "0" & values(8)
                            Else
                                txt += values(8)
                            End If
                            TimerON.Text = txt
                            Dim txt2 As String = ""
                            If CInt(values(9)) < 10 Then
                                txt2 += "0" & values(9)
                            Else
                                txt2 += values(9)
                            End If
                            txt2 += ":"
                            If CInt(values(10)) < 10 Then
                                txt2 += "0" & values(10)
                            Else
                                txt2 += values(10)
                            End If
                            TimerOFF.Text = txt2
                        End If
                    End If

                End If

                ' Character 6 is the sleep timer, with index 1 meaning on. The combo is skipped
                ' while its menu is open.
                If characters.Length > 6 And SleepTimerMenüToolStripMenuItem.Selected = False Then
                    If characters(6) = "1" Then
                        SleepTimerCombo.SelectedIndex = 1
                    Else
                        SleepTimerCombo.SelectedIndex = 0
                    End If
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' "T" gives a volume range of 0 to 127, shown only when the WLAN_DEVICES text contains
    ''' "smartlight". Any other character gives a brightness range of 1 to 51, always shown. The
    ''' mode is kept in SliderCharacter.
    ''' </summary>
    Public Sub ChangeSliderMode(ByVal character As String)
        If character = "T" Then
            If InStr(1, WLAN_DEVICES.Text, "smartlight") > 0 Then
                SliderBrighness.Visible = True
                Label2.Visible = True
            Else
                SliderBrighness.Visible = False
                Label2.Visible = False
            End If
            Label2.Text = "Lautstärke"
            SliderBrighness.Minimum = 0
            SliderBrighness.Maximum = 127
        Else
            Label2.Text = "Helligkeit"
            SliderBrighness.Minimum = 1
            SliderBrighness.Maximum = 51
            SliderBrighness.Visible = True
            Label2.Visible = True

        End If
        SliderCharacter = character
    End Sub

    ''' <summary>
    ''' An open serial port, or method being False, counts as reachable without a network check.
    ''' Otherwise the device at Form1.IP_TO_CONNECT must answer a ping within 50 ms, and both
    ''' branches below make the same check.
    ''' </summary>
    Public Function CheckIfDeviceIsExisting() As Boolean


        If SerialPort1.IsOpen Then
            Return True
        End If
        If Not method Then Return True


        If (ColorMirroring.Enabled = True Or FarbauswahlAktivierenToolStripMenuItem.Text = "Farbauswahl deaktivieren") Then
            Try

                ' And does not short-circuit, so Ping runs even when no network is available. Any
                ' exception from it returns False.
                If My.Computer.Network.IsAvailable = True And My.Computer.Network.Ping(Form1.IP_TO_CONNECT, 50) Then
                    Return True
                Else
                    Return False
                End If

            Catch ex As Exception
                Return False
            End Try
        Else
            Try

                If My.Computer.Network.IsAvailable = True And My.Computer.Network.Ping(Form1.IP_TO_CONNECT, 50) Then
                    Return True
                Else
                    Return False
                End If

            Catch ex As Exception
                Return False
            End Try
        End If
    End Function

    ''' <summary>
    ''' Maps German colour names to the one-character codes the device uses. Matching is exact and
    ''' case-sensitive, and an unknown name returns Nothing.
    ''' </summary>
    Function GetColorCharacter(ByVal ColorName As String) As String
        If ColorName = "aus" Then
            Return "0"
        ElseIf ColorName = "SMOOTH" Then
            Return "1"
        ElseIf ColorName = "rot" Then
            Return "2"
        ElseIf ColorName = "blau" Then
            Return "3"
        ElseIf ColorName = "grün" Then
            Return "4"
        ElseIf ColorName = "rosé" Then
            Return "5"
        ElseIf ColorName = "lila" Then
            Return "b"
        ElseIf ColorName = "hellblau" Then
            Return "a"
        ElseIf ColorName = "warmweiss" Then
            Return "c"
        ElseIf ColorName = "weiss" Then
            Return "d"
        ElseIf ColorName = "blutorange" Then
            Return "6"
        ElseIf ColorName = "gelb" Then
            Return "7"
        ElseIf ColorName = "limogelb" Then
            Return "n"
        ElseIf ColorName = "limette" Then
            Return "e"
        ElseIf ColorName = "veilchen" Then
            Return "f"
        ElseIf ColorName = "orange" Then
            Return "8"
        ElseIf ColorName = "cyan" Then
            Return "9"
        ElseIf ColorName = "smartgrün" Then
            Return "g"
        ElseIf ColorName = "eisblau" Then
            Return "h"
        ElseIf ColorName = "abendblau" Then
            Return "o"
        ElseIf ColorName = "BONUSFARBE 1" Then
            Return "F"
        ElseIf ColorName = "BONUSFARBE 2" Then
            Return "G"
        ElseIf ColorName = "BONUSFARBE 3" Then
            Return "H"
        End If
    End Function

End Class
