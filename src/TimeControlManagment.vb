''' <summary>
''' A dialog edits either two switching times (up/on and down/off) or two light-sensor thresholds,
''' reading from and writing back to shared fields in MDHouseBasic. The isForLDR flag picks the
''' mode: Load fills the time boxes or the combo boxes from those fields, and the button handler
''' validates the input and writes it back. Besides real hours and minutes, each time pair can hold
''' one of two marker values, shown by a checkbox. The checkbox handlers and the timer keep each
''' time box disabled while one of its two markers is ticked. The caller learns whether new data was
''' stored only through MDHouseBasic.isValidData, which Load clears and a successful save sets.
''' </summary>
Public Class TimeControlManagment
    ''' <summary>
    ''' Marker stored in both the hour and minute field when the sun checkbox (CheckBox3 up,
    ''' CheckBox2 down) is ticked. Valid hours stop at 23 and minutes at 59, so 190 cannot be
    ''' mistaken for a real time.
    ''' </summary>
    Const SUN_TIME = 190
    ''' <summary>
    ''' Marker stored in both fields when the ignore checkbox (CheckBox4 up, CheckBox1 down) is
    ''' ticked. Load then shows an empty, disabled time box.
    ''' </summary>
    Const IGN_TIME = 200
    ''' <summary>
    ''' Set True at the start of each click and cleared by any failed parse or range check. The down
    ''' side is only processed while it is still True.
    ''' </summary>
    Dim DataOK As Boolean = True
    Private Sub TimeControlManagment_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim timeSTRUP, timeSTRDOWN As String
        TimeBoxUP.Text = ""
        TimeBoxDOWN.Text = ""
        Refresh()
        timeSTRUP = ""
        timeSTRDOWN = ""
        ' Sensor mode hides every time control and shows the two threshold combo boxes instead.
        ' Time mode does the reverse.
        If MDHouseBasic.isForLDR = True Then
            Timer2.Stop()
            TimeBoxUP.Visible = False
            CheckBox3.Visible = False
            CheckBox4.Visible = False
            TimeBoxDOWN.Visible = False
            CheckBox2.Visible = False
            CheckBox1.Visible = False
            ComboBoxUP.Visible = True
            ComboBoxDOWN.Visible = True
            ' The adc values are 1-based and the combo indexes are 0-based, so adc_on = 3 selects
            ' the third entry (index 2). The save handler adds the 1 back.
            ComboBoxUP.SelectedIndex = MDHouseBasic.adc_on - 1
            ComboBoxDOWN.SelectedIndex = MDHouseBasic.adc_off - 1
            btn_setTime.Text = "Schaltschwellen einstellen"
            Refresh()
        Else

            ' The timer runs only in time mode, where it re-syncs the time boxes with the
            ' checkboxes.
            Timer2.Start()
            TimeBoxUP.Visible = True
            CheckBox3.Visible = True
            CheckBox4.Visible = True
            TimeBoxDOWN.Visible = True
            CheckBox2.Visible = True
            CheckBox1.Visible = True
            ComboBoxUP.Visible = False
            ComboBoxDOWN.Visible = False
            'Check Up (On)
            If MDHouseBasic.time_hon = IGN_TIME Or MDHouseBasic.time_mon = IGN_TIME Then
                ' Either field equal to 200 is enough to pick this case. It is tested before the
                ' sun marker, so a pair holding both markers is treated as ignored.
                timeSTRUP = ""
                TimeBoxUP.Enabled = False
                CheckBox3.Enabled = False
                CheckBox3.Checked = False
                CheckBox4.Enabled = True
                CheckBox4.Checked = True
            ElseIf MDHouseBasic.time_hon = SUN_TIME Or MDHouseBasic.time_mon = SUN_TIME Then
                ' With the sun marker set, the box shows sun_time_hon and sun_time_mon, not the
                ' stored pair. Each part is padded to two digits, so 6 and 5 give "06:05". The box
                ' stays read-only.
                If MDHouseBasic.sun_time_hon < 10 Then
                    timeSTRUP = timeSTRUP & "0" & MDHouseBasic.sun_time_hon.ToString
                Else
                    timeSTRUP = timeSTRUP & MDHouseBasic.sun_time_hon.ToString
                End If
                timeSTRUP = timeSTRUP & ":"
                If MDHouseBasic.sun_time_mon < 10 Then
                    timeSTRUP = timeSTRUP & "0" & MDHouseBasic.sun_time_mon.ToString
                Else
                    timeSTRUP = timeSTRUP & MDHouseBasic.sun_time_mon.ToString
                End If
                TimeBoxUP.Enabled = False
                CheckBox3.Enabled = True
                CheckBox3.Checked = True
                CheckBox4.Enabled = False
                CheckBox4.Checked = False
            Else
                TimeBoxUP.Enabled = True
                CheckBox3.Enabled = True
                CheckBox3.Checked = False
                CheckBox4.Enabled = True
                CheckBox4.Checked = False
                ' A real stored time is shown editable and padded the same way: time_hon = 9 and
                ' time_mon = 30 give "09:30".
                If MDHouseBasic.time_hon < 10 Then
                    timeSTRUP = timeSTRUP & "0" & MDHouseBasic.time_hon.ToString
                Else
                    timeSTRUP = timeSTRUP & MDHouseBasic.time_hon.ToString
                End If
                timeSTRUP = timeSTRUP & ":"
                If MDHouseBasic.time_mon < 10 Then
                    timeSTRUP = timeSTRUP & "0" & MDHouseBasic.time_mon.ToString
                Else
                    timeSTRUP = timeSTRUP & MDHouseBasic.time_mon.ToString
                End If
            End If

            'Check Down (Off)
            If MDHouseBasic.time_hoff = IGN_TIME Or MDHouseBasic.time_moff = IGN_TIME Then
                ' The down pair follows the same rules as the up pair, with CheckBox1 as ignore
                ' and CheckBox2 as sun.
                timeSTRDOWN = ""
                TimeBoxDOWN.Enabled = False
                CheckBox2.Enabled = False
                CheckBox2.Checked = False
                CheckBox1.Enabled = True
                CheckBox1.Checked = True
            ElseIf MDHouseBasic.time_hoff = SUN_TIME Or MDHouseBasic.time_moff = SUN_TIME Then
                If MDHouseBasic.sun_time_hoff < 10 Then
                    timeSTRDOWN = timeSTRDOWN & "0" & MDHouseBasic.sun_time_hoff.ToString
                Else
                    timeSTRDOWN = timeSTRDOWN & MDHouseBasic.sun_time_hoff.ToString
                End If
                timeSTRDOWN = timeSTRDOWN & ":"
                If MDHouseBasic.sun_time_moff < 10 Then
                    timeSTRDOWN = timeSTRDOWN & "0" & MDHouseBasic.sun_time_moff.ToString
                Else
                    timeSTRDOWN = timeSTRDOWN & MDHouseBasic.sun_time_moff.ToString
                End If
                TimeBoxDOWN.Enabled = False
                CheckBox2.Enabled = True
                CheckBox2.Checked = True
                CheckBox1.Enabled = False
                CheckBox1.Checked = False
            Else
                TimeBoxDOWN.Enabled = True
                CheckBox2.Enabled = True
                CheckBox2.Checked = False
                CheckBox1.Enabled = True
                CheckBox1.Checked = False
                If MDHouseBasic.time_hoff < 10 Then
                    timeSTRDOWN = timeSTRDOWN & "0" & MDHouseBasic.time_hoff.ToString
                Else
                    timeSTRDOWN = timeSTRDOWN & MDHouseBasic.time_hoff.ToString
                End If
                timeSTRDOWN = timeSTRDOWN & ":"
                If MDHouseBasic.time_moff < 10 Then
                    timeSTRDOWN = timeSTRDOWN & "0" & MDHouseBasic.time_moff.ToString
                Else
                    timeSTRDOWN = timeSTRDOWN & MDHouseBasic.time_moff.ToString
                End If
            End If
            TimeBoxUP.Text = timeSTRUP
            TimeBoxDOWN.Text = timeSTRDOWN
            btn_setTime.Text = "Schaltzeiten einstellen"
        End If
        ' Cleared on every open, so a caller sees True only after a save in this session.
        MDHouseBasic.isValidData = False
        If MDHouseBasic.isForRolloTimes = True Then
            LabelUP.Text = "HOCH"
            LabelDOWN.Text = "RUNTER"
        Else
            LabelUP.Text = "AN"
            LabelDOWN.Text = "AUS"
        End If
        Refresh()
    End Sub

    ''' <summary>
    ''' The ignore and sun checkboxes of each side exclude each other: ticking one disables the
    ''' other and the time box, and unticking re-enables both. CheckBox3, CheckBox1 and CheckBox2
    ''' below follow the same pattern.
    ''' </summary>
    Private Sub CheckBox4_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox4.CheckedChanged
        If CheckBox4.Checked = True Then
            TimeBoxUP.Enabled = False
            CheckBox3.Enabled = False
        Else
            TimeBoxUP.Enabled = True
            CheckBox3.Enabled = True
        End If
    End Sub

    Private Sub CheckBox3_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox3.CheckedChanged
        If CheckBox3.Checked = True Then
            TimeBoxUP.Enabled = False
            CheckBox4.Enabled = False
        Else
            TimeBoxUP.Enabled = True
            CheckBox4.Enabled = True
        End If
    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked = True Then
            TimeBoxDOWN.Enabled = False
            CheckBox2.Enabled = False
        Else
            TimeBoxDOWN.Enabled = True
            CheckBox2.Enabled = True
        End If
    End Sub

    Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2.CheckedChanged
        If CheckBox2.Checked = True Then
            TimeBoxDOWN.Enabled = False
            CheckBox1.Enabled = False
        Else
            TimeBoxDOWN.Enabled = True
            CheckBox1.Enabled = True
        End If
    End Sub

    Private Sub btn_setTime_Click(sender As Object, e As EventArgs) Handles btn_setTime.Click

        ' Resets any failure left from an earlier click before validation starts.
        DataOK = True

        If MDHouseBasic.isForLDR = False Then

            'Check Up (On)
            If CheckBox3.Checked = True Or CheckBox4.Checked = True Then
                ' If both boxes were somehow ticked, sun wins because it is tested first.
                If CheckBox3.Checked = True Then
                    MDHouseBasic.time_hon = SUN_TIME
                    MDHouseBasic.time_mon = SUN_TIME
                ElseIf CheckBox4.Checked = True Then
                    MDHouseBasic.time_hon = IGN_TIME
                    MDHouseBasic.time_mon = IGN_TIME
                End If
            Else
                Dim timeSTR(3) As String
                Dim time(3) As Integer
                ' Text without a colon is rejected at once. Anything before the first colon is the
                ' hour and the part after it is the minute. Further parts, as in "1:2:3", are
                ' ignored.
                If InStr(1, TimeBoxUP.Text, ":") > 0 Then
                    timeSTR = TimeBoxUP.Text.Split(":"c)
                    Try
                        ' A non-numeric or empty part, such as "12:" giving an empty minute, makes
                        ' CInt throw. The time entries that were not parsed stay 0.
                        time(0) = CInt(timeSTR(0))
                        time(1) = CInt(timeSTR(1))
                    Catch ex As Exception
                        Me.NotifyIcon1.ShowBalloonTip(1500, "Zeitmanagment", "Uhrzeitformat XX:XX", ToolTipIcon.Error)
                        DataOK = False
                    End Try
                    ' The range check still runs after a parse failure, but the ElseIf DataOK
                    ' guard stops those leftover zeros from being written. "24:00" and "-1:30" are
                    ' rejected here; "23:59" is stored.
                    If time(0) < 0 Or time(1) < 0 Or time(0) >= 24 Or time(1) >= 60 Then
                        Me.NotifyIcon1.ShowBalloonTip(1500, "Zeitmanagment", "Bitte Beachten:" & vbNewLine & "Stunden: max. 23, Minuten: max. 59", ToolTipIcon.Error)
                        DataOK = False
                    ElseIf DataOK Then
                        MDHouseBasic.time_hon = time(0)
                        MDHouseBasic.time_mon = time(1)
                    End If
                Else
                    Me.NotifyIcon1.ShowBalloonTip(1500, "Zeitmanagment", "Uhrzeitformat XX:XX", ToolTipIcon.Error)
                    DataOK = False
                End If
            End If
        End If
        'Check Down (OFF)
        If DataOK = True Then
            ' This block runs only when the up side succeeded, so a bad up time leaves the down
            ' fields unchanged. In sensor mode it stores the thresholds instead.
            If MDHouseBasic.isForLDR = True Then

                ' Converts the 0-based selections back to the 1-based adc values that Load
                ' expects.
                MDHouseBasic.adc_on = ComboBoxUP.SelectedIndex + 1
                MDHouseBasic.adc_off = ComboBoxDOWN.SelectedIndex + 1
            Else

                If CheckBox1.Checked = True Or CheckBox2.Checked = True Then
                    ' Mirrors the up side: sun takes precedence, then ignore, else the text is
                    ' parsed with the same format and range rules.
                    If CheckBox2.Checked = True Then
                        MDHouseBasic.time_hoff = SUN_TIME
                        MDHouseBasic.time_moff = SUN_TIME
                    ElseIf CheckBox1.Checked = True Then
                        MDHouseBasic.time_hoff = IGN_TIME
                        MDHouseBasic.time_moff = IGN_TIME
                    End If
                Else
                    Dim timeSTR(3) As String
                    Dim time(3) As Integer
                    If InStr(1, TimeBoxDOWN.Text, ":") > 0 Then
                        timeSTR = TimeBoxDOWN.Text.Split(":"c)
                        Try
                            time(0) = CInt(timeSTR(0))
                            time(1) = CInt(timeSTR(1))
                        Catch ex As Exception
                            Me.NotifyIcon1.ShowBalloonTip(1500, "Zeitmanagment", "Uhrzeitformat XX:XX", ToolTipIcon.Error)
                            DataOK = False
                        End Try
                        If time(0) < 0 Or time(1) < 0 Or time(0) >= 24 Or time(1) >= 60 Then
                            Me.NotifyIcon1.ShowBalloonTip(1500, "Zeitmanagment", "Bitte Beachten:" & vbNewLine & "Stunden: max. 23, Minuten: max. 59", ToolTipIcon.Error)
                            DataOK = False
                        ElseIf DataOK Then
                            MDHouseBasic.time_hoff = time(0)
                            MDHouseBasic.time_moff = time(1)
                        End If
                    Else
                        Me.NotifyIcon1.ShowBalloonTip(1500, "Zeitmanagment", "Uhrzeitformat XX:XX", ToolTipIcon.Error)
                        DataOK = False
                    End If
                End If
            End If
        End If
        'reset
        CheckBox1.Checked = False
        ' Clears every input and restores the default enabled state before closing, whether or not
        ' the save succeeded.
        CheckBox2.Checked = False
        CheckBox3.Checked = False
        CheckBox4.Checked = False
        TimeBoxUP.Enabled = True
        TimeBoxDOWN.Enabled = True
        CheckBox1.Enabled = True
        CheckBox2.Enabled = True
        CheckBox3.Enabled = True
        CheckBox4.Enabled = True
        ComboBoxUP.Visible = False
        ComboBoxDOWN.Visible = False
        btn_setTime.Text = "Schaltzeiten einstellen"
        TimeBoxDOWN.Text = ""
        TimeBoxUP.Text = ""
        'Go back
        If DataOK Then
            ' Only this path tells the caller that new values were written.
            MDHouseBasic.isValidData = True
            Me.Close()
        Else
            ' On failure the form still closes. The error balloon is the only feedback, and
            ' isValidData stays False.
            DataOK = True
            Me.Close()
        End If
    End Sub

    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        ' Periodically forces each time box to be enabled only when neither of its two checkboxes
        ' is ticked, regardless of how a checkbox changed.
        TimeBoxDOWN.Enabled = Not (CheckBox1.Checked Or CheckBox2.Checked)
        TimeBoxUP.Enabled = Not (CheckBox3.Checked Or CheckBox4.Checked)
    End Sub

End Class
