' Event handlers for a form that talks to a module over SerialPort1 with short commands of ASCII
' letters, binary bytes and a closing line feed. The handlers read the long locomotive address,
' send programming-on-main writes, set packet counts, drive a locomotive, write a CV list file and
' store settings. Numbers wider than a byte are sent as two characters, high byte first, using
' Fix(n / 256) and n Mod 256. Handlers that use the port turn TimerCheckCurrent off first, and
' nothing here turns it back on. When CheckBox9 is ticked, every balloon notification is
' suppressed.
Imports System.Threading
Imports System.IO
Partial Public Class SmartController
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the two CVs that hold a long address, one after the other, and shows the combined
    ''' address. The loop runs once and ends at Exit Do; it repeats only when a Continue Do retries
    ''' after a read error.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        If SerialPort1.IsOpen Then
            TimerCheckCurrent.Enabled = False
            Dim Retries As Integer = TRY_AGAIN_CNT
            Dim CV18Retries As Integer = TRY_AGAIN_CNT
            Do
                RW_LB.Text = "Lokadresse lesen"
                RW_LB.ForeColor = Color.Red
                LangeAdrr.Text = ""
                Me.Refresh()
                ' Drains any bytes already waiting on the port, so an old line is not taken as the
                ' reply to the command below.
                Dim ReadString As String = If(SerialPort1.BytesToRead > 0, SerialPort1.ReadExisting(), "")
                Dim StatusByte As Integer = 0
                Dim ValueByte As Integer = 0
                ' The number sent is 16 although the result is labelled CV17, which is the same
                ' offset of one that the POM handlers subtract.
                Dim CVNumber As Integer = 16
                Dim CV17Ok As Boolean = False
                Dim CV17Value As Integer = 0
                Dim CV18Value As Integer = 0
                ' For 16 the frame is "CR", Chr(0), Chr(16), then the selected protocol index as
                ' one byte, then LF.
                Dim CommandString As String = "CR" + Chr(Fix(CVNumber / 256)) + Chr(CVNumber Mod 256) + Chr(ProtokollTrack.SelectedIndex) + vbLf
                SerialPort1.Write(CommandString)
                Thread.Sleep(WaitReadOutTime)
                Try
                    ' A reply that counts is "Read-Value:" followed by a status character and a
                    ' value character. Status 0 means success, 1 means a read error and any larger
                    ' value means a short circuit. A line without the marker leaves CV17Ok False.
                    ReadString = SerialPort1.ReadLine() + vbLf
                    If InStr(1, ReadString, "Read-Value:") > 0 Then
                        ReadString = ReadString.Replace("Read-Value:", "")
                        StatusByte = Asc(ReadString.Substring(0, 1))
                        ValueByte = Asc(ReadString.Substring(1, 1))
                        If StatusByte > 1 Then
                            LangeAdrr.BackColor = Color.Red
                            LangeAdrr.ForeColor = Color.White
                            LangeAdrr.Text = ""
                            CV17Ok = False
                            RW_LB.Text = "KURZSCHLUSS"
                            RW_LB.ForeColor = Color.Red
                            If CheckBox9.Checked = False Then
                                NotifyIcon1.ShowBalloonTip(1500, "MD-Programmer", "Kurzschluss am Programmiergleis!", ToolTipIcon.Error)
                            End If
                        ElseIf StatusByte = 1 Then
                            ' Continue Do restarts the pass from the top, so the UI is reset and
                            ' the CV17 command is sent again, at most TRY_AGAIN_CNT more times.
                            If Retries > 0 Then
                                Retries = Retries - 1
                                Continue Do
                            End If
                            LangeAdrr.BackColor = Color.Red
                            LangeAdrr.ForeColor = Color.White
                            LangeAdrr.Text = ""
                            RW_LB.Text = "FEHLER"
                            RW_LB.ForeColor = Color.Red
                            If CheckBox9.Checked = False Then
                                NotifyIcon1.ShowBalloonTip(1500, "MD-Programmer", "Lesefehler aufgetreten!", ToolTipIcon.Error)
                            End If
                        Else
                            CV17Value = ValueByte
                            CV17Ok = True
                        End If
                    End If
                Catch ex As Exception
                    If CheckBox9.Checked = False Then
                        NotifyIcon1.ShowBalloonTip(1500, "MD-Programmer", "Keine Rückantwort vom Modul erhalten!", ToolTipIcon.Error)
                    End If
                End Try
                Thread.Sleep(600)
                Retries = TRY_AGAIN_CNT
                ' Stops here after a short circuit, exhausted retries, a missing reply or an
                ' unmarked reply. No CV18 read is attempted without a good CV17.
                If Not CV17Ok Then
                    Exit Do
                End If
                ' The same offset applies here: 17 is sent for the value labelled CV18.
                CVNumber = 17
                CommandString = "CR" + Chr(Fix(CVNumber / 256)) + Chr(CVNumber Mod 256) + Chr(ProtokollTrack.SelectedIndex) + vbLf
                SerialPort1.Write(CommandString)
                Thread.Sleep(WaitReadOutTime)
                Try
                    ReadString = SerialPort1.ReadLine() + vbLf
                    If InStr(1, ReadString, "Read-Value:") > 0 Then
                        ReadString = ReadString.Replace("Read-Value:", "")
                        StatusByte = Asc(ReadString.Substring(0, 1))
                        ValueByte = Asc(ReadString.Substring(1, 1))
                        If StatusByte > 1 Then
                            LangeAdrr.BackColor = Color.Red
                            LangeAdrr.ForeColor = Color.White
                            LangeAdrr.Text = ""
                            RW_LB.Text = "KURZSCHLUSS"
                            RW_LB.ForeColor = Color.Red
                            If CheckBox9.Checked = False Then
                                NotifyIcon1.ShowBalloonTip(1500, "MD-Programmer", "Kurzschluss am Programmiergleis!", ToolTipIcon.Error)
                            End If
                        ElseIf StatusByte = 1 Then
                            ' A CV18 read error restarts the whole pass, so CV17 is read again
                            ' first. Only CV18Retries limits these restarts, and it is never
                            ' reset.
                            If CV18Retries > 0 Then
                                CV18Retries = CV18Retries - 1
                                Continue Do
                            End If
                            LangeAdrr.BackColor = Color.Red
                            LangeAdrr.ForeColor = Color.White
                            LangeAdrr.Text = ""
                            RW_LB.Text = "FEHLER"
                            RW_LB.ForeColor = Color.Red
                            If CheckBox9.Checked = False Then
                                NotifyIcon1.ShowBalloonTip(1500, "MD-Programmer", "Lesefehler aufgetreten!", ToolTipIcon.Error)
                            End If
                        Else
                            CV18Value = ValueByte
                            Label8.Text = "CV17 = " + CV17Value.ToString
                            Label9.Text = "CV18 = " + CV18Value.ToString
                            ' CV17 carries 192 in its top bits for a long address, so that is
                            ' removed before the high byte is scaled. Example: CV17 = 195 and CV18
                            ' = 232 give (195 - 192) * 256 + 232 = 1000.
                            LangeAdrr.Text = CStr((CV17Value - 192) * 256 + CV18Value)
                            LangeAdrr.BackColor = Color.Green
                            LangeAdrr.ForeColor = Color.White
                            ' Copies the result into LokAdresse, which Button7 uses as the target
                            ' locomotive for POM writes.
                            LokAdresse.Text = LangeAdrr.Text
                            RW_LB.Text = "OK"
                            RW_LB.ForeColor = Color.Green
                            If CheckBox9.Checked = False Then
                                NotifyIcon1.ShowBalloonTip(1500, "MD-Programmer", "Lange Lokadresse korrekt ausgelesen", ToolTipIcon.Info)
                            End If
                        End If
                    End If
                Catch ex As Exception
                    If CheckBox9.Checked = False Then
                        NotifyIcon1.ShowBalloonTip(1500, "MD-Programmer", "Keine Rückantwort vom Modul erhalten!", ToolTipIcon.Error)
                    End If
                End Try
                ' Reached after the CV18 attempt whatever its outcome, which ends the single pass.
                Exit Do
            Loop
        End If
    End Sub
    Private Sub DriveStop_Click(sender As Object, e As EventArgs) Handles DriveStop.Click
        ' mySpeedStep is kept equal to the slider value before Timer2 is started.
        SpeedStep.Value = 0
        mySpeedStep = CByte(SpeedStep.Value)
        Timer2.Start()
    End Sub

    Private Sub DriveLeft_Click(sender As Object, e As EventArgs) Handles DriveLeft.Click
        ' Left maps to forward. The two buttons swap highlight colours so the active direction is
        ' visible.
        DriveDirForward = True
        DriveLeft.BackColor = Color.YellowGreen
        DriveRight.BackColor = Color.Gainsboro
        UpdateDriveProcess()
    End Sub

    Private Sub DriveRight_Click(sender As Object, e As EventArgs) Handles DriveRight.Click
        DriveDirForward = False
        DriveLeft.BackColor = Color.Gainsboro
        DriveRight.BackColor = Color.YellowGreen
        UpdateDriveProcess()
    End Sub

    ''' <summary>
    ''' Sends a POM write addressed to an accessory decoder identified by SwitchAddr.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        If SerialPort1.IsOpen Then
            TimerCheckCurrent.Enabled = False

            If IsNumeric(POM_SW_ADR.Text.Trim) And IsNumeric(POM_SW_VAL.Text.Trim) And IsNumeric(SwitchAddr.Text.Trim) Then
                ' Accepts CV numbers from 1 to 1024 and values from 0 to 255. The switch address is
                ' only checked for being numeric.
                If (CInt(POM_SW_ADR.Text.Trim) > 0 And CInt(POM_SW_ADR.Text.Trim) <= 1024) And CInt(POM_SW_VAL.Text.Trim) >= 0 And CInt(POM_SW_VAL.Text.Trim) <= 255 Then
                    ' The CV goes out zero-based, so an entry of 29 is sent as 28, which is Chr(0)
                    ' + Chr(28).
                    Dim myaddr As Integer = CInt(POM_SW_ADR.Text.Trim) - 1
                    Dim myswitch As Integer = CInt(SwitchAddr.Text.Trim)
                    ' Frame: "PS", a mode byte from RocoMode, switch address high and low bytes,
                    ' CV high and low bytes, value, LF. Example: switch 300 becomes Chr(1) +
                    ' Chr(44).
                    Dim dataString As String = "PS" + Chr(getStateOfCheckBox(RocoMode.Checked)) + Chr(Fix(myswitch / 256)) + Chr(myswitch Mod 256) + Chr(Fix(myaddr / 256)) + Chr(myaddr Mod 256) + Chr(CInt(POM_SW_VAL.Text.Trim)) + vbLf
                    SerialPort1.Write(dataString)
                    If CheckBox9.Checked = False Then
                        NotifyIcon1.ShowBalloonTip(1500, "MD-Programmer", "POM gesendet", ToolTipIcon.Info)
                    End If

                Else
                    If CheckBox9.Checked = False Then
                        NotifyIcon1.ShowBalloonTip(1500, "MD-Programmer", "Ungültige Werteingabe!", ToolTipIcon.Error)
                    End If
                End If
            Else
                If CheckBox9.Checked = False Then
                    NotifyIcon1.ShowBalloonTip(1500, "MD-Programmer", "Ungültige Werteingabe!", ToolTipIcon.Error)
                End If
            End If
            Me.Refresh()
        End If

    End Sub

    ''' <summary>
    ''' Sends a POM write to the locomotive whose address is in LokAdresse, using the same CV and
    ''' value ranges as Button6.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        If SerialPort1.IsOpen Then
            TimerCheckCurrent.Enabled = False
            If IsNumeric(POM_LOC_ADDR.Text.Trim) And IsNumeric(POM_LOC_VALUE.Text.Trim) And IsNumeric(LokAdresse.Text.Trim) Then
                If (CInt(POM_LOC_ADDR.Text.Trim) > 0 And CInt(POM_LOC_ADDR.Text.Trim) <= 1024) And CInt(POM_LOC_VALUE.Text.Trim) >= 0 And CInt(POM_LOC_VALUE.Text.Trim) <= 255 Then
                    Dim myaddr As Integer = CInt(POM_LOC_ADDR.Text.Trim) - 1
                    Dim LokAddr As Integer = CInt(LokAdresse.Text.Trim)
                    ' Frame: "PL", address high and low bytes, zero-based CV high and low bytes,
                    ' value, LF. Example: address 1000 becomes Chr(3) + Chr(232).
                    Dim dataString As String = "PL" + Chr(Fix(LokAddr / 256)) + Chr(LokAddr Mod 256) + Chr(Fix(myaddr / 256)) + Chr(myaddr Mod 256) + Chr(CInt(POM_LOC_VALUE.Text.Trim)) + vbLf
                    SerialPort1.Write(dataString)
                    If CheckBox9.Checked = False Then
                        NotifyIcon1.ShowBalloonTip(1500, "MD-Programmer", "POM gesendet", ToolTipIcon.Info)
                    End If
                Else
                    If CheckBox9.Checked = False Then
                        NotifyIcon1.ShowBalloonTip(1500, "MD-Programmer", "Ungültige Werteingabe!", ToolTipIcon.Error)
                    End If
                End If
            Else
                If CheckBox9.Checked = False Then
                    NotifyIcon1.ShowBalloonTip(1500, "MD-Programmer", "Ungültige Werteingabe!", ToolTipIcon.Error)
                End If
            End If

            Me.Refresh()
        End If

    End Sub

    ''' <summary>
    ''' Unlike the other port handlers, this one leaves TimerCheckCurrent as it is.
    ''' </summary>
    Private Sub ResetDatenPaket_Click(sender As Object, e As EventArgs) Handles ResetDatenPaket.Click
        Dim ResultString As String
        If SerialPort1.IsOpen = True Then
            If (IsNumeric(ResetPakets.Text) And IsNumeric(DatenPakets.Text)) Then
                ' Both counts must lie strictly between 0 and 255, so 1 to 254 pass the check.
                If (CInt(ResetPakets.Text) > 0 And CInt(ResetPakets.Text) < 255 And CInt(DatenPakets.Text) > 0 And CInt(DatenPakets.Text) < 255) Then
                    ' The data packet count is sent before the reset packet count, each as a
                    ' single byte.
                    ResultString = "Y" + Chr(CInt(DatenPakets.Text)) + Chr(CInt(ResetPakets.Text)) + vbLf
                    SerialPort1.Write(ResultString)
                    If CheckBox9.Checked = False Then
                        NotifyIcon1.ShowBalloonTip(1500, "MD-Programmer", "Werte geändert", ToolTipIcon.Info)
                    End If

                Else
                    If CheckBox9.Checked = False Then
                        NotifyIcon1.ShowBalloonTip(1500, "MD-Programmer", "Nur Werte von 1-250 erlaubt", ToolTipIcon.Error)
                    End If
                End If
            Else
                If CheckBox9.Checked = False Then
                    NotifyIcon1.ShowBalloonTip(1500, "MD-Programmer", "Nur Werte von 1-250 erlaubt", ToolTipIcon.Error)
                End If
            End If
        End If
    End Sub

    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        Const MySpacer As String = "," & vbCrLf
        Dim MaxCVnums As Integer
        ' When the dialog is cancelled InputBox returns an empty string, which fails IsNumeric and
        ' leads to the error balloon.
        Dim MaxCVnumberString As String = InputBox("Max. CV-Anzahl eingeben:").Trim
        Dim FileString As String = ""
        If IsNumeric(MaxCVnumberString) Then
            MaxCVnums = CInt(MaxCVnumberString)
            If (MaxCVnums < 1 Or MaxCVnums > 1024) Then
                If CheckBox9.Checked = False Then
                    NotifyIcon1.ShowBalloonTip(1500, "MD-Programmer", "Nur Zahlenwerte gültig 1 bis 1024", ToolTipIcon.Error)
                End If
                Exit Sub
            End If
            Dim OutFileName As String = InputBox("Geben Sie einen Dateinamen ein:").Trim
            If OutFileName.Length < 1 Then
                If CheckBox9.Checked = False Then
                    NotifyIcon1.ShowBalloonTip(1500, "MD-Programmer", "Dateiname zu kurz", ToolTipIcon.Error)
                End If
                Exit Sub
            End If
            ' The desktop location and the name are joined with no separator added, and ".txt" is
            ' appended.
            OutFileName = Form1.Speicherort_Desktop + OutFileName + ".txt"
            ' Writes one line per CV number, each followed by a comma. Example: 3 gives "1," "2,"
            ' "3," on separate CRLF-terminated lines.
            For i = 1 To MaxCVnums
                FileString = FileString + i.ToString + MySpacer
            Next
            ' Any existing file of that name is replaced without asking.
            If (File.Exists(OutFileName)) Then
                File.Delete(OutFileName)
            End If
            File.Create(OutFileName).Close()
            File.WriteAllText(OutFileName, FileString)
            ' Puts the new path into TextBoxFlash so it can be used as the list file straight
            ' away.
            TextBoxFlash.Text = OutFileName
            If CheckBox9.Checked = False Then
                NotifyIcon1.ShowBalloonTip(1500, "MD-Programmer", "Leere CV-Datei erstellt auf dem Desktop!", ToolTipIcon.Info)
            End If
        Else
            If CheckBox9.Checked = False Then
                NotifyIcon1.ShowBalloonTip(1500, "MD-Programmer", "Nur Zahlenwerte gültig 1 bis 1024", ToolTipIcon.Error)
            End If
        End If
    End Sub

    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        ' Cancelling only clears the shared ListeSchreibenLesenInProgress flag. The list routine
        ' that checks the flag must stop on its own, and the balloon appears only if a run was
        ' flagged as in progress.
        If ListeSchreibenLesenInProgress = True Then
            ListeSchreibenLesenInProgress = False
            If CheckBox9.Checked = False Then
                NotifyIcon1.ShowBalloonTip(1500, "MD-Programmer", "Listenprogrammierung abgebrochen!", ToolTipIcon.Info)
            End If
        End If
    End Sub
    Private Sub CheckBox9_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox9.CheckedChanged
        ' Saved as soon as the box changes, so the suppression setting outlasts a restart.
        My.Settings.NoNotifySC = CheckBox9.Checked
        My.Settings.Save()
    End Sub

    Private Sub CurrentTrackbar_Scroll(sender As Object, e As EventArgs) Handles CurrentTrackbar.Scroll
        ' Every scroll step updates the shared limit and the label, and writes the setting to disk
        ' at once.
        CurrentLimitSetter = CurrentTrackbar.Value
        CurentMaxLabel.Text = "Test-Limit " + CStr(CurrentLimitSetter) + "mA"
        My.Settings.CurrentLimit = CurrentLimitSetter
        My.Settings.Save()
    End Sub

End Class
