' Handles decoder programming on the form. Each serial handler first drains leftover input from
' SerialPort1, then writes a short command ending in Chr(10), sleeps for WaitTime or
' WaitReadOutTime, reads one reply line, and colours RW_LB and the value field according to the
' reply. Write replies are matched on the text DCC_WRITE together with CURRENT or TIMEOUT. Read
' replies are matched on Read-Value: followed by a status byte and a value byte. Single CV and
' register operations retry through a GoTo label while tries lasts, Button3 chains up to four
' reads that stop at the first failure, and the address calculators and checkbox handlers never
' touch the port.
Partial Public Class SmartController
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes one CV: cvaddr holds the CV number, 1 to 1024, and cvValue holds the byte to store.
    ''' While the port is closed the handler does nothing at all, not even a balloon tip, and every
    ''' other outcome is also shown as a balloon tip while CheckBox9 is unchecked.
    ''' </summary>
    Private Sub cvwrite_Click(sender As Object, e As EventArgs) Handles cvwrite.Click
        If SerialPort1.IsOpen = True Then
            Dim LastMessage As String
            ' The timer is switched off before the serial exchange starts, and this handler does
            ' not switch it back on.
            TimerCheckCurrent.Enabled = False
            ' tries = TRY_AGAIN_CNT (2) allows up to three attempts. The label shows attempt 2 - tries + 1, that
            ' is 1, 2, 3.
            Dim tries As Integer = TRY_AGAIN_CNT

            ' IsNumeric accepts decimal text, which CInt then rounds, so an entry of 3.6 is
            ' written as CV 4. The And operators do not short-circuit, so all four CInt
            ' conversions in the range check run every time.
            If IsNumeric(cvaddr.Text.Trim) And IsNumeric(cvValue.Text.Trim) Then
                ' The value must lie within one byte for Chr.
                If CInt(cvaddr.Text.Trim) > 0 And CInt(cvaddr.Text.Trim) <= 1024 And CInt(cvValue.Text.Trim) >= 0 And CInt(cvValue.Text.Trim) <= 255 Then
                    'Write CV
RetryCvWrite:
                    ' Every jump back to RetryCvWrite repeats the whole sequence of draining,
                    ' building, sending, waiting and reading, not just the read.
                    RW_LB.Text = "CV schreiben (Versuch: " & TRY_AGAIN_CNT - tries + 1 & ")"
                    RW_LB.ForeColor = Color.Red
                    ' Refresh repaints the attempt text right away, because the UI thread then
                    ' blocks in Sleep and ReadLine until the reply is handled.
                    Refresh()
                    ' Anything already buffered is read and discarded, so the ReadLine below sees
                    ' the reply to this command rather than a stale line from an earlier exchange.
                    LastMessage = If(SerialPort1.BytesToRead > 0, SerialPort1.ReadExisting(), "")
                    ' The index is zero-based, so CV 1 goes out as 0.
                    Dim CvIndex As Integer = CInt(cvaddr.Text.Trim) - 1
                    ' The command is C0, the CvIndex high byte, the low byte, the value, the
                    ' selected track protocol index and a line feed. For example, CV 300 gives
                    ' CvIndex 299, which is sent as 1 and 43, and CV 1024 gives 3 and 255.
                    Dim cmdtmp As String = "C0" & Chr(Fix(CvIndex / 256)) & Chr(CvIndex Mod 256) & Chr(CInt(cvValue.Text.Trim)) & Chr(ProtokollTrack.SelectedIndex) & Chr(10)
                    SerialPort1.Write(cmdtmp)

                    ' The fixed wait comes before ReadLine, which then still blocks until a line
                    ' feed arrives or the port's read timeout expires.
                    Threading.Thread.Sleep(WaitTime)
                    Try
                        ' A read timeout throws here and lands in the Catch, which only reports
                        ' that no reply came, with no retry and no recolouring of cvValue.
                        LastMessage = SerialPort1.ReadLine()
                        ' A reply without DCC_WRITE matches no branch, so RW_LB keeps its red
                        ' attempt text. CURRENT is tested before TIMEOUT, so a reply holding both
                        ' counts as a short circuit and is not retried.
                        If InStr(1, LastMessage, "DCC_WRITE") > 0 Then
                            If InStr(1, LastMessage, "CURRENT") > 0 Then
                                cvValue.BackColor = Color.Red
                                cvValue.ForeColor = Color.White
                                RW_LB.Text = "KURZSCHLUSS"
                                RW_LB.ForeColor = Color.Red
                                If CheckBox9.Checked = False Then NotifyIcon1.ShowBalloonTip(1500, "MD-Programmer", "Kurzschluss am Programmiergleis!", ToolTipIcon.Error)
                            Else
                                If InStr(1, LastMessage, "TIMEOUT") > 0 Then
                                    ' Only TIMEOUT replies are retried. tries counts down from
                                    ' TRY_AGAIN_CNT to 0, and the error colours appear only once
                                    ' it is used up.
                                    If tries > 0 Then
                                        tries -= 1
                                        GoTo RetryCvWrite
                                    End If

                                    cvValue.BackColor = Color.Red
                                    cvValue.ForeColor = Color.White
                                    RW_LB.Text = "FEHLER"
                                    RW_LB.ForeColor = Color.Red
                                    If CheckBox9.Checked = False Then NotifyIcon1.ShowBalloonTip(1500, "MD-Programmer", "Decoder antwortet nicht", ToolTipIcon.Error)
                                Else
                                    ' Any DCC_WRITE reply holding neither CURRENT nor TIMEOUT
                                    ' counts as success.
                                    cvValue.BackColor = Color.Green
                                    cvValue.ForeColor = Color.White
                                    RW_LB.Text = "OK"
                                    RW_LB.ForeColor = Color.Green
                                    ' CvIndex 0 is CV1, so the written value is mirrored into the
                                    ' address field.
                                    If CvIndex = 0 Then
                                        LokAdresse.Text = cvValue.Text
                                    End If
                                    If CheckBox9.Checked = False Then NotifyIcon1.ShowBalloonTip(1500, "MD-Programmer", "CV schreiben erfolgreich", ToolTipIcon.Info)
                                End If
                            End If
                        End If
                    Catch ex As Exception
                        If CheckBox9.Checked = False Then NotifyIcon1.ShowBalloonTip(1500, "MD-Programmer", "Keine Rückantwort vom Modul erhalten!", ToolTipIcon.Error)
                    End Try
                Else
                    ' A range failure and non-numeric text give the same message.
                    If CheckBox9.Checked = False Then NotifyIcon1.ShowBalloonTip(1500, "MD-Programmer", "Ungültige Werteingabe!", ToolTipIcon.Error)
                End If
            Else
                If CheckBox9.Checked = False Then NotifyIcon1.ShowBalloonTip(1500, "MD-Programmer", "Ungültige Werteingabe!", ToolTipIcon.Error)
            End If
            ' This repaints the final colours and texts on every path that ran with the port open.
            Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Reads one register, numbered 1 to 8 in RegisterRegValue, and shows the resulting byte in
    ''' RegisterValue. The retry structure matches cvwrite, but the outcome is decided by a status
    ''' byte instead of reply keywords.
    ''' </summary>
    Private Sub RegisterRead_Click(sender As Object, e As EventArgs) Handles RegisterRead.Click
        If SerialPort1.IsOpen = True Then
            Dim LastMessage As String
            Dim StatusByte As Integer
            Dim ValueByte As Integer
            ' As in cvwrite, the timer is disabled here and is not re-enabled by this handler.
            TimerCheckCurrent.Enabled = False
            Dim tries As Integer = TRY_AGAIN_CNT

            If IsNumeric(RegisterRegValue.Text.Trim) Then
                If CInt(RegisterRegValue.Text.Trim) > 0 And CInt(RegisterRegValue.Text.Trim) <= 8 Then
                    'READ Register
RetryRegisterRead:
                    RW_LB.Text = "Register lesen (Versuch: " & TRY_AGAIN_CNT - tries + 1 & ")"
                    RW_LB.ForeColor = Color.Red
                    Refresh()
                    ' cvValue is emptied before each attempt, and the status branches below empty
                    ' it again, so a register read leaves it blank.
                    cvValue.Text = ""
                    LastMessage = If(SerialPort1.BytesToRead > 0, SerialPort1.ReadExisting(), "")
                    StatusByte = 0
                    ValueByte = 0
                    Dim myreg As Integer = CInt(RegisterRegValue.Text.Trim) - 1
                    ' The command is RR, the zero-based register 0 to 7, the track protocol index
                    ' and a line feed. For example, register 8 goes out as 7.
                    Dim cmdtmp As String = "RR" & Chr(myreg) & Chr(ProtokollTrack.SelectedIndex) & Chr(10)
                    SerialPort1.Write(cmdtmp)

                    ' Reads wait WaitReadOutTime rather than the WaitTime used by writes.
                    Threading.Thread.Sleep(WaitReadOutTime)
                    Try
                        ' ReadLine strips the line feed that ends the line. If the value byte
                        ' itself is 10, the line ends at that byte and loses it, so appending
                        ' Chr(10) restores it, given that the port's line ending is Chr(10). The
                        ' reply's real terminator then stays buffered until the next drain.
                        LastMessage = SerialPort1.ReadLine() & Chr(10)

                        If InStr(1, LastMessage, "Read-Value:") > 0 Then
                            LastMessage = LastMessage.Replace("Read-Value:", "")
                            ' With the prefix removed, the first character is the status and the
                            ' second is the value. Status 0 means success, 1 is a read failure
                            ' that is retried, and anything above 1 is treated as a short circuit.
                            StatusByte = Asc(LastMessage.Substring(0, 1))
                            ValueByte = Asc(LastMessage.Substring(1, 1))

                            If StatusByte > 1 Then
                                RegisterValue.BackColor = Color.Red
                                RegisterValue.ForeColor = Color.White
                                cvValue.Text = ""
                                RW_LB.Text = "KURZSCHLUSS"
                                RW_LB.ForeColor = Color.Red
                                If CheckBox9.Checked = False Then NotifyIcon1.ShowBalloonTip(1500, "MD-Programmer", "Kurzschluss am Programmiergleis!", ToolTipIcon.Error)
                            ElseIf StatusByte = 1 Then
                                ' Only status 1 is retried, using the same countdown as the
                                ' writes.
                                If tries > 0 Then
                                    tries -= 1
                                    GoTo RetryRegisterRead
                                End If
                                RegisterValue.BackColor = Color.Red
                                RegisterValue.ForeColor = Color.White
                                cvValue.Text = ""
                                RW_LB.Text = "FEHLER"
                                RW_LB.ForeColor = Color.Red
                                If CheckBox9.Checked = False Then NotifyIcon1.ShowBalloonTip(1500, "MD-Programmer", "Lesefehler aufgetreten!", ToolTipIcon.Error)

                            Else
                                ' The byte is shown as decimal text and passed to SetChannelValue.
                                ' cvValue is then cleared again, so only RegisterValue keeps the
                                ' result.
                                RegisterValue.Text = ValueByte.ToString
                                RegisterValue.BackColor = Color.Green
                                RegisterValue.ForeColor = Color.White
                                RW_LB.Text = "OK"
                                RW_LB.ForeColor = Color.Green
                                SetChannelValue(ValueByte)
                                cvValue.Text = ""
                                Refresh()
                                If CheckBox9.Checked = False Then NotifyIcon1.ShowBalloonTip(1500, "MD-Programmer", "Gelesener Wert: " & ValueByte.ToString, ToolTipIcon.Info)
                            End If
                        End If

                    Catch ex As Exception
                        If CheckBox9.Checked = False Then NotifyIcon1.ShowBalloonTip(1500, "MD-Programmer", "Keine Rückantwort vom Modul erhalten!", ToolTipIcon.Error)
                    End Try
                Else
                    If CheckBox9.Checked = False Then NotifyIcon1.ShowBalloonTip(1500, "MD-Programmer", "Ungültige Werteingabe!", ToolTipIcon.Error)
                End If
            Else
                If CheckBox9.Checked = False Then NotifyIcon1.ShowBalloonTip(1500, "MD-Programmer", "Ungültige Werteingabe!", ToolTipIcon.Error)
            End If
            Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Writes RegisterValue, 0 to 255, into register 1 to 8. The reply keywords,
    ''' CURRENT-before-TIMEOUT order and retries match cvwrite, but there is no mirroring into
    ''' LokAdresse.
    ''' </summary>
    Private Sub RegisterWrite_Click(sender As Object, e As EventArgs) Handles RegisterWrite.Click
        If SerialPort1.IsOpen = True Then
            Dim LastMessage As String
            TimerCheckCurrent.Enabled = False
            Dim tries As Integer = TRY_AGAIN_CNT
            ' Both fields must be numeric before any conversion runs; CInt rounds decimal text in
            ' the same way as in cvwrite.
            If IsNumeric(RegisterRegValue.Text.Trim) And IsNumeric(RegisterValue.Text.Trim) Then
                If CInt(RegisterRegValue.Text.Trim) > 0 And CInt(RegisterRegValue.Text.Trim) <= 8 And CInt(RegisterValue.Text.Trim) >= 0 And CInt(RegisterValue.Text.Trim) <= 255 Then
                    'Write Register
RetryRegisterWrite:
                    RW_LB.Text = "Register schreiben (Versuch: " & TRY_AGAIN_CNT - tries + 1 & ")"
                    RW_LB.ForeColor = Color.Red
                    Refresh()

                    ' Stale input is discarded so the reply read below belongs to this write.
                    LastMessage = If(SerialPort1.BytesToRead > 0, SerialPort1.ReadExisting(), "")
                    Dim myreg As Integer = CInt(RegisterRegValue.Text.Trim) - 1
                    ' The command is R0, the zero-based register, the value byte, the track
                    ' protocol index and a line feed. For example, register 8 with value 200 is
                    ' sent as 7 and 200.
                    Dim cmdtmp As String = "R0" & Chr(myreg) & Chr(CInt(RegisterValue.Text.Trim)) & Chr(ProtokollTrack.SelectedIndex) & Chr(10)
                    SerialPort1.Write(cmdtmp)

                    Threading.Thread.Sleep(WaitTime)
                    Try
                        ' A timeout here goes to the Catch without retry, and RegisterValue keeps
                        ' its previous colours.
                        LastMessage = SerialPort1.ReadLine()
                        If InStr(1, LastMessage, "DCC_WRITE") > 0 Then
                            If InStr(1, LastMessage, "CURRENT") > 0 Then
                                RegisterValue.BackColor = Color.Red
                                RegisterValue.ForeColor = Color.White
                                RW_LB.Text = "KURZSCHLUSS"
                                RW_LB.ForeColor = Color.Red
                                If CheckBox9.Checked = False Then NotifyIcon1.ShowBalloonTip(1500, "MD-Programmer", "Kurzschluss am Programmiergleis!", ToolTipIcon.Error)
                            Else
                                If InStr(1, LastMessage, "TIMEOUT") > 0 Then
                                    If tries > 0 Then
                                        tries -= 1
                                        GoTo RetryRegisterWrite
                                    End If
                                    RegisterValue.BackColor = Color.Red
                                    RegisterValue.ForeColor = Color.White
                                    RW_LB.Text = "FEHLER"
                                    RW_LB.ForeColor = Color.Red
                                    If CheckBox9.Checked = False Then NotifyIcon1.ShowBalloonTip(1500, "MD-Programmer", "Decoder antwortet nicht", ToolTipIcon.Error)
                                Else
                                    RegisterValue.BackColor = Color.Green
                                    RegisterValue.ForeColor = Color.White
                                    RW_LB.Text = "OK"
                                    RW_LB.ForeColor = Color.Green
                                    If CheckBox9.Checked = False Then NotifyIcon1.ShowBalloonTip(1500, "MD-Programmer", "Register schreiben erfolgreich", ToolTipIcon.Info)
                                End If
                            End If
                        End If
                    Catch ex As Exception
                        If CheckBox9.Checked = False Then NotifyIcon1.ShowBalloonTip(1500, "MD-Programmer", "Keine Rückantwort vom Modul erhalten!", ToolTipIcon.Error)
                    End Try
                Else
                    If CheckBox9.Checked = False Then NotifyIcon1.ShowBalloonTip(1500, "MD-Programmer", "Ungültige Werteingabe!", ToolTipIcon.Error)
                End If
            Else
                If CheckBox9.Checked = False Then NotifyIcon1.ShowBalloonTip(1500, "MD-Programmer", "Ungültige Werteingabe!", ToolTipIcon.Error)
            End If
            Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Only calculates and displays the CV17 and CV18 values for a long address in LangeAdrr.
    ''' Nothing is sent, so it works with the port closed.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim LongAddr, HighPart As Integer
        If IsNumeric(LangeAdrr.Text.Trim) Then
            If CInt(LangeAdrr.Text.Trim) <= 10239 Then
                LongAddr = CInt(LangeAdrr.Text.Trim)
                ' High part of the long address. The Fix truncation makes LongAddr - HighPart * 256 the
                ' low byte.
                HighPart = Fix(LongAddr / 256)

                ' CV17 is 192 plus the high part, CV18 the low byte. 2000 gives HighPart 7, so CV17 =
                ' 199 and CV18 = 208. The limit 10239 gives CV17 = 231 and CV18 = 255.
                Label8.Text = "CV17 = " & (192 + HighPart).ToString
                Label9.Text = "CV18 = " & (LongAddr - (HighPart * 256)).ToString
            Else
                If CheckBox9.Checked = False Then NotifyIcon1.ShowBalloonTip(1500, "MD-Programmer", "Ungültige Werteingabe!", ToolTipIcon.Error)
            End If
        Else
            If CheckBox9.Checked = False Then NotifyIcon1.ShowBalloonTip(1500, "MD-Programmer", "Ungültige Werteingabe!", ToolTipIcon.Error)
        End If
        Refresh()
    End Sub

    ''' <summary>
    ''' Splits a switch address of up to 2048 into a high part and the remainder below 256 and shows
    ''' both; there is no port access.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim SwitchAddress, HighPart As Integer
        If IsNumeric(Weichenaddr.Text.Trim) Then
            If CInt(Weichenaddr.Text.Trim) <= 2048 Then
                SwitchAddress = CInt(Weichenaddr.Text.Trim)
                ' For example, 1000 gives high part 3 and low value 232, and the limit 2048 gives
                ' 8 and 0.
                HighPart = Fix(SwitchAddress / 256)

                Label10.Text = "CV hoch = " & HighPart.ToString
                Label11.Text = "CV tief = " & (SwitchAddress - (HighPart * 256)).ToString
            Else
                If CheckBox9.Checked = False Then NotifyIcon1.ShowBalloonTip(1500, "MD-Programmer", "Ungültige Werteingabe!", ToolTipIcon.Error)
            End If
        Else
            If CheckBox9.Checked = False Then NotifyIcon1.ShowBalloonTip(1500, "MD-Programmer", "Ungültige Werteingabe!", ToolTipIcon.Error)
        End If
        Refresh()
    End Sub

    ''' <summary>
    ''' The eight checkbox handlers all do the same thing: rebuild the value text from
    ''' GetChannelValue and copy it into RegisterValue, so the two value fields match after any box
    ''' changes.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        cvValue.Text = GetChannelValue().ToString
        RegisterValue.Text = cvValue.Text
    End Sub

    Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2.CheckedChanged
        cvValue.Text = GetChannelValue().ToString
        RegisterValue.Text = cvValue.Text
    End Sub

    Private Sub CheckBox3_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox3.CheckedChanged
        cvValue.Text = GetChannelValue().ToString
        RegisterValue.Text = cvValue.Text
    End Sub

    Private Sub CheckBox4_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox4.CheckedChanged
        cvValue.Text = GetChannelValue().ToString
        RegisterValue.Text = cvValue.Text
    End Sub

    Private Sub CheckBox5_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox5.CheckedChanged
        cvValue.Text = GetChannelValue().ToString
        RegisterValue.Text = cvValue.Text
    End Sub

    Private Sub CheckBox6_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox6.CheckedChanged
        cvValue.Text = GetChannelValue().ToString
        RegisterValue.Text = cvValue.Text
    End Sub

    Private Sub CheckBox7_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox7.CheckedChanged
        cvValue.Text = GetChannelValue().ToString
        RegisterValue.Text = cvValue.Text
    End Sub

    Private Sub CheckBox8_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox8.CheckedChanged
        cvValue.Text = GetChannelValue().ToString
        RegisterValue.Text = cvValue.Text
    End Sub
    ''' <summary>
    ''' Reads the manufacturer, then the version and, for one manufacturer only, two decoder ID
    ''' bytes, with no retries. Fehlerundvorzeitig is set True before each read and False only on a
    ''' status 0 reply, and each later step runs only while it is False.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        If SerialPort1.IsOpen = True Then
            TimerCheckCurrent.Enabled = False
            Dim ValueByte As Integer
            Dim StatusByte As Integer
            Dim LastMessage As String
            Dim Fehlerundvorzeitig As Boolean
            Dim cvadress As Integer
            Dim Telegram As String

            ' The tip's display time reuses WaitReadOutTime.
            If CheckBox9.Checked = False Then NotifyIcon1.ShowBalloonTip(WaitReadOutTime, "MD-Programmer", "Prozess gestartet, bitte warten Sie!", ToolTipIcon.Info)
            RW_LB.Text = "Decoder Hersteller lesen"
            RW_LB.ForeColor = Color.Red

            Fehlerundvorzeitig = True
            LastMessage = If(SerialPort1.BytesToRead > 0, SerialPort1.ReadExisting(), "")
            'Hersteller
            StatusByte = 0
            ValueByte = 0
            cvadress = 7
            ' SchonFehler records that some read returned status 1; at the end it selects
            ' LESEFEHLER instead of KURZSCHLUSS.
            Dim SchonFehler As Boolean = False
            ' The telegram is CR, high byte, low byte, track protocol index and line feed. The
            ' index is sent without the minus one used in cvwrite, so 7 goes out as 0 and 7, and
            ' all four indices in this handler are below 256, so their high byte is 0.
            Telegram = "CR" & Chr(Fix(cvadress / 256)) & Chr(cvadress) & Chr(ProtokollTrack.SelectedIndex) & Chr(10)
            SerialPort1.Write(Telegram)

            Threading.Thread.Sleep(WaitReadOutTime)

            Try
                ' As in RegisterRead, the line feed that ReadLine strips is appended back before
                ' the two bytes are taken.
                LastMessage = SerialPort1.ReadLine() & Chr(10)

                If InStr(1, LastMessage, "Read-Value:") > 0 Then
                    LastMessage = LastMessage.Replace("Read-Value:", "")
                    StatusByte = Asc(LastMessage.Substring(0, 1))
                    ValueByte = Asc(LastMessage.Substring(1, 1))

                    ' A short circuit jumps straight to weiter1. Status 1, a missing reply and a
                    ' reply without the prefix also leave the flag True, so every later step is
                    ' skipped in all these cases.
                    If StatusByte > 1 Then
                        If CheckBox9.Checked = False Then NotifyIcon1.ShowBalloonTip(1500, "MD-Programmer", "Kurzschluss am Programmiergleis!", ToolTipIcon.Error)
                        Fehlerundvorzeitig = True
                        GoTo weiter1
                    ElseIf StatusByte = 1 Then
                        If CheckBox9.Checked = False Then NotifyIcon1.ShowBalloonTip(1500, "MD-Programmer", "Lesefehler aufgetreten!", ToolTipIcon.Error)
                        SchonFehler = True
                    Else
                        Fehlerundvorzeitig = False
                        ' getDeveloperName turns the byte into the manufacturer text, and the ID
                        ' steps below test this label's text.
                        Label13.Text = "Hersteller: " & getDeveloperName(ValueByte)
                        If CheckBox9.Checked = False Then NotifyIcon1.ShowBalloonTip(1500, "MD-Programmer", "Hersteller-ID: " & getDeveloperName(ValueByte), ToolTipIcon.Info)
                    End If
                End If

            Catch ex As Exception
                If CheckBox9.Checked = False Then NotifyIcon1.ShowBalloonTip(1500, "MD-Programmer", "Keine Rückantwort vom Modul erhalten!", ToolTipIcon.Error)
            End Try
weiter1:
            ' The 600 ms pause runs even when the next step is going to be skipped.
            Threading.Thread.Sleep(600)
            If Fehlerundvorzeitig = False Then
                'Version
                RW_LB.Text = "Decoder Version lesen"
                Fehlerundvorzeitig = True
                LastMessage = If(SerialPort1.BytesToRead > 0, SerialPort1.ReadExisting(), "")
                cvadress = 6
                Telegram = "CR" & Chr(Fix(cvadress / 256)) & Chr(cvadress) & Chr(ProtokollTrack.SelectedIndex) & Chr(10)
                SerialPort1.Write(Telegram)

                Threading.Thread.Sleep(WaitReadOutTime)

                Try
                    LastMessage = SerialPort1.ReadLine() & Chr(10)

                    If InStr(1, LastMessage, "Read-Value:") > 0 Then
                        LastMessage = LastMessage.Replace("Read-Value:", "")
                        StatusByte = Asc(LastMessage.Substring(0, 1))
                        ValueByte = Asc(LastMessage.Substring(1, 1))

                        If StatusByte > 1 Then
                            If CheckBox9.Checked = False Then NotifyIcon1.ShowBalloonTip(1500, "MD-Programmer", "Kurzschluss am Programmiergleis!", ToolTipIcon.Error)
                            Fehlerundvorzeitig = True
                            GoTo weiter2
                        ElseIf StatusByte = 1 Then
                            If CheckBox9.Checked = False Then NotifyIcon1.ShowBalloonTip(1500, "MD-Programmer", "Lesefehler aufgetreten!", ToolTipIcon.Error)
                            SchonFehler = True
                        Else
                            Fehlerundvorzeitig = False
                            Dim zaehler As Double = ValueByte
                            ' zaehler is a Double, so 23 is shown as 2.3 and 105 as 10.5.
                            Label14.Text = "Version: " & Fix(zaehler / 10).ToString & "." & (zaehler Mod 10).ToString
                            If CheckBox9.Checked = False Then NotifyIcon1.ShowBalloonTip(1500, "MD-Programmer", "Version: " & Fix(zaehler / 10).ToString & "." & (zaehler Mod 10).ToString, ToolTipIcon.Info)
                        End If
                    End If

                Catch ex As Exception
                    If CheckBox9.Checked = False Then NotifyIcon1.ShowBalloonTip(1500, "MD-Programmer", "Keine Rückantwort vom Modul erhalten!", ToolTipIcon.Error)
                End Try
weiter2:
            End If

            Threading.Thread.Sleep(600)
            If Fehlerundvorzeitig = False Then
                'Decoder-ID 1
                If InStr(1, Label13.Text, "MD-Electronics") > 0 Then
                    RW_LB.Text = "Decoder Decoder-ID 1 lesen"

                    Fehlerundvorzeitig = True
                    LastMessage = If(SerialPort1.BytesToRead > 0, SerialPort1.ReadExisting(), "")
                    cvadress = 104
                    Telegram = "CR" & Chr(Fix(cvadress / 256)) & Chr(cvadress) & Chr(ProtokollTrack.SelectedIndex) & Chr(10)

                    SerialPort1.Write(Telegram)

                    Threading.Thread.Sleep(WaitReadOutTime)

                    Try
                        LastMessage = SerialPort1.ReadLine() & Chr(10)

                        If InStr(1, LastMessage, "Read-Value:") > 0 Then
                            LastMessage = LastMessage.Replace("Read-Value:", "")
                            StatusByte = Asc(LastMessage.Substring(0, 1))
                            ValueByte = Asc(LastMessage.Substring(1, 1))

                            If StatusByte > 1 Then
                                If CheckBox9.Checked = False Then NotifyIcon1.ShowBalloonTip(1500, "MD-Programmer", "Kurzschluss am Programmiergleis!", ToolTipIcon.Error)
                                Fehlerundvorzeitig = True
                                GoTo weiter3
                            ElseIf StatusByte = 1 Then
                                If CheckBox9.Checked = False Then NotifyIcon1.ShowBalloonTip(1500, "MD-Programmer", "Lesefehler aufgetreten!", ToolTipIcon.Error)
                                SchonFehler = True
                            Else
                                Fehlerundvorzeitig = False
                                Label15.Text = "Decodertyp 1: " & getMyDecoderTyp(ValueByte)
                                If CheckBox9.Checked = False Then NotifyIcon1.ShowBalloonTip(1500, "MD-Programmer", "Decoder-ID 1: " & getMyDecoderTyp(ValueByte), ToolTipIcon.Info)
                            End If
                        End If

                    Catch ex As Exception
                        If CheckBox9.Checked = False Then NotifyIcon1.ShowBalloonTip(1500, "MD-Programmer", "Keine Rückantwort vom Modul erhalten!", ToolTipIcon.Error)
                    End Try
weiter3:
                Else
                    Label15.Text = "Decodertyp 1: ?"
                End If
            End If


            Threading.Thread.Sleep(600)
            If Fehlerundvorzeitig = False Then
                'Decoder-ID 2
                If InStr(1, Label13.Text, "MD-Electronics") > 0 Then
                    RW_LB.Text = "Decoder Decoder-ID 2 lesen"

                    Fehlerundvorzeitig = True
                    LastMessage = If(SerialPort1.BytesToRead > 0, SerialPort1.ReadExisting(), "")
                    cvadress = 105
                    Telegram = "CR" & Chr(Fix(cvadress / 256)) & Chr(cvadress) & Chr(ProtokollTrack.SelectedIndex) & Chr(10)
                    SerialPort1.Write(Telegram)

                    Threading.Thread.Sleep(WaitReadOutTime)

                    Try
                        LastMessage = SerialPort1.ReadLine() & Chr(10)

                        If InStr(1, LastMessage, "Read-Value:") > 0 Then
                            LastMessage = LastMessage.Replace("Read-Value:", "")
                            StatusByte = Asc(LastMessage.Substring(0, 1))
                            ValueByte = Asc(LastMessage.Substring(1, 1))

                            ' This branch does not set the flag itself, but it is still True from
                            ' before the send, so the run still ends in an error state.
                            If StatusByte > 1 Then
                                If CheckBox9.Checked = False Then NotifyIcon1.ShowBalloonTip(1500, "MD-Programmer", "Kurzschluss am Programmiergleis!", ToolTipIcon.Error)
                                GoTo weiter4
                            ElseIf StatusByte = 1 Then
                                If CheckBox9.Checked = False Then NotifyIcon1.ShowBalloonTip(1500, "MD-Programmer", "Lesefehler aufgetreten!", ToolTipIcon.Error)
                                SchonFehler = True
                            Else
                                Fehlerundvorzeitig = False
                                Label16.Text = "Decodertyp 2: " & getMyDecoderTyp2(ValueByte)
                                If CheckBox9.Checked = False Then NotifyIcon1.ShowBalloonTip(1500, "MD-Programmer", "Decoder-ID 2: " & getMyDecoderTyp2(ValueByte), ToolTipIcon.Info)
                            End If
                        End If

                    Catch ex As Exception
                        If CheckBox9.Checked = False Then NotifyIcon1.ShowBalloonTip(1500, "MD-Programmer", "Keine Rückantwort vom Modul erhalten!", ToolTipIcon.Error)
                    End Try
weiter4:
                Else
                    Label16.Text = "Decodertyp 2: ?"
                End If
                ' OK is shown whenever the flag is still False after the ID steps, which includes
                ' the case where they were skipped for another manufacturer.
                RW_LB.Text = "OK"
                RW_LB.ForeColor = Color.Green
            Else
                ' A missing reply, or a reply without Read-Value:, leaves SchonFehler False, so
                ' those cases also end with KURZSCHLUSS.
                If SchonFehler = True Then
                    RW_LB.Text = "LESEFEHLER"
                    RW_LB.ForeColor = Color.Red
                Else
                    RW_LB.Text = "KURZSCHLUSS"
                    RW_LB.ForeColor = Color.Red
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' The configured manual link is passed to Process.Start only when it is not empty; the
    ''' template link below follows the same rule.
    ''' </summary>
    Private Sub LinkLabel3_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
        If LinkToManuel <> "" Then
            System.Diagnostics.Process.Start(LinkToManuel)
        End If
    End Sub
    Private Sub LinkLabel4_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel4.LinkClicked
        If LinkToTemplate <> "" Then
            System.Diagnostics.Process.Start(LinkToTemplate)
        End If
    End Sub
End Class
