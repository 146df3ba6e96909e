Imports System.Threading
Imports System.IO
Partial Public Class SmartController
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' 1 for a checked box, 0 otherwise, as the flag bytes of the frames carry it.
    ''' </summary>
    Private Function getStateOfCheckBox(state As Boolean) As Integer
        If state Then Return 1
        Return 0
    End Function

    ''' <summary>
    ''' The value of the bit boxes: CheckBox1 is Bit7 (128) down to CheckBox8, Bit0 (1).
    ''' </summary>
    Private Function GetChannelValue() As Integer
        Dim Bits() As CheckBox = {CheckBox1, CheckBox2, CheckBox3, CheckBox4, CheckBox5, CheckBox6, CheckBox7, CheckBox8}
        Dim Value As Integer = 0
        For i = 0 To 7
            If Bits(i).Checked Then Value += 128 >> i
        Next
        Return Value
    End Function

    ''' <summary>
    ''' Sets the bit boxes from a value, the reverse of GetChannelValue.
    ''' </summary>
    Private Sub SetChannelValue(Value As Integer)
        Dim Bits() As CheckBox = {CheckBox1, CheckBox2, CheckBox3, CheckBox4, CheckBox5, CheckBox6, CheckBox7, CheckBox8}
        For i = 0 To 7
            Bits(i).Checked = (Value And (128 >> i)) <> 0
        Next
    End Sub

    ''' <summary>
    ''' Sends the drive frame for the locomotive in LokAdresse: "D", address high/low, speed,
    ''' direction (1 forward), speed-step index, F0-F7, F8-F15, F16-F23, F24-F28, LF. Like a turnout
    ''' command it turns current monitoring back on.
    ''' </summary>
    Private Sub UpdateDriveProcess()
        If SerialPort1.IsOpen = False Or IsNumeric(LokAdresse.Text.Trim) = False Then Exit Sub
        If TimerCheckCurrent.Enabled = False Then
            TimerCheckCurrent.Enabled = True
            RW_LB.Text = "FAHREN/TESTEN (" + StageCurrent.ToString + " mA)"
            RW_LB.ForeColor = Color.Black
        End If
        Dim Fn() As CheckBox = {F0, F1, F2, F3, F4, F5, F6, F7, F8, F9, F10, F11, F12, F13, F14, F15, F16, F17, F18, F19, F20, F21, F22, F23, F24, F25, F26, F27, F28}
        Dim FnBytes(3) As Integer
        For i = 0 To Fn.Length - 1
            If Fn(i).Checked Then FnBytes(i \ 8) += 1 << (i Mod 8)
        Next
        Dim LokAddr As Integer = CInt(LokAdresse.Text.Trim)
        SerialPort1.Write("D" + Chr(Fix(LokAddr / 256) Mod 256) + Chr(LokAddr Mod 256) + Chr(mySpeedStep) + Chr(getStateOfCheckBox(DriveDirForward)) + Chr(DriveSteps.SelectedIndex) + Chr(FnBytes(0)) + Chr(FnBytes(1)) + Chr(FnBytes(2)) + Chr(FnBytes(3)) + vbLf)
    End Sub

    ''' <summary>
    ''' Maker name for the ID in CV8 (NMRA manufacturer IDs). The own decoders carry 13.
    ''' </summary>
    Private Function getDeveloperName(ID As Integer) As String
        Select Case ID
            Case 13 : Return "MD-Electronics"
            Case 11 : Return "NCE"
            Case 62 : Return "Tams Elektronik"
            Case 85 : Return "Uhlenbrock"
            Case 97 : Return "Doehler & Haass"
            Case 99 : Return "Lenz"
            Case 109 : Return "Viessmann"
            Case 129 : Return "Digitrax"
            Case 145 : Return "Zimo"
            Case 151 : Return "ESU"
            Case 157 : Return "Kühn"
            Case 161 : Return "Roco"
            Case 162 : Return "Piko"
        End Select
        Return "Unbekannt (ID " + ID.ToString + ")"
    End Function

    ''' <summary>
    ''' Decoder type from CV105 of an own decoder.
    ''' </summary>
    Private Function getMyDecoderTyp(ID As Integer) As String
        Return "Typ-ID " + ID.ToString
    End Function

    ''' <summary>
    ''' Decoder type from CV106 of an own decoder.
    ''' </summary>
    Private Function getMyDecoderTyp2(ID As Integer) As String
        Return "Typ-ID " + ID.ToString
    End Function

    Private Sub SwitchLeft_Click(sender As Object, e As EventArgs) Handles SwitchLeft.Click
        SetSwitchProcess(Chr(0))
    End Sub

    Private Sub SwitchRight_Click(sender As Object, e As EventArgs) Handles SwitchRight.Click
        SetSwitchProcess(Chr(1))
    End Sub

    ''' <summary>
    ''' The toggle flag travels in the turnout frame, so the turnout is sent again at once.
    ''' </summary>
    Private Sub ToggleTest_CheckedChanged(sender As Object, e As EventArgs) Handles ToggleTest.CheckedChanged
        SetSwitchProcess(Chr(0))
    End Sub

    Private Sub SpeedStep_Scroll(sender As Object, e As EventArgs) Handles SpeedStep.Scroll
        mySpeedStep = CByte(SpeedStep.Value)
        Timer2.Start()
    End Sub

    ''' <summary>
    ''' 14, 28 or 128 speed steps; the trackbar keeps its value within the new maximum.
    ''' </summary>
    Private Sub DriveSteps_SelectedIndexChanged(sender As Object, e As EventArgs) Handles DriveSteps.SelectedIndexChanged
        If DriveSteps.SelectedIndex < 0 Then Exit Sub
        SpeedStep.Maximum = {14, 28, 128}(DriveSteps.SelectedIndex)
        If SpeedStep.Value > SpeedStep.Maximum Then SpeedStep.Value = SpeedStep.Maximum
        mySpeedStep = CByte(SpeedStep.Value)
        Timer2.Start()
    End Sub

    Private Sub Fx_CheckedChanged(sender As Object, e As EventArgs) Handles F0.CheckedChanged, F1.CheckedChanged, F2.CheckedChanged, F3.CheckedChanged, F4.CheckedChanged, F5.CheckedChanged, F6.CheckedChanged, F7.CheckedChanged, F8.CheckedChanged, F9.CheckedChanged, F10.CheckedChanged, F11.CheckedChanged, F12.CheckedChanged, F13.CheckedChanged, F14.CheckedChanged, F15.CheckedChanged, F16.CheckedChanged, F17.CheckedChanged, F18.CheckedChanged, F19.CheckedChanged, F20.CheckedChanged, F21.CheckedChanged, F22.CheckedChanged, F23.CheckedChanged, F24.CheckedChanged, F25.CheckedChanged, F26.CheckedChanged, F27.CheckedChanged, F28.CheckedChanged
        Timer2.Start()
    End Sub

    Private Sub StopTest_Click(sender As Object, e As EventArgs) Handles StopTest.Click
        If SerialPort1.IsOpen = True Then
            SerialPort1.Write("S" + vbLf)
            TimerCheckCurrent.Stop()
            SpeedStep.Value = 0
            mySpeedStep = 0
            RW_LB.Text = "STOP"
            RW_LB.ForeColor = Color.Red
        End If
    End Sub

    Private Sub LinkLabel5_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel5.LinkClicked
        HilfeProgrammer.Show()
    End Sub

    Private Sub flashbutton_Click(sender As Object, e As EventArgs) Handles flashbutton.Click
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            TextBoxFlash.Text = OpenFileDialog1.FileName
        End If
    End Sub

    ''' <summary>
    ''' Writes every "CV,Wert" line of the list file; lines without a value are skipped. Button8
    ''' cancels between two lines.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        If SerialPort1.IsOpen = False Or ListeSchreibenLesenInProgress = True Then Exit Sub
        If File.Exists(TextBoxFlash.Text.Trim) = False Then
            If CheckBox9.Checked = False Then NotifyIcon1.ShowBalloonTip(1500, "MD-Programmer", "CV-Datei nicht gefunden!", ToolTipIcon.Error)
            Exit Sub
        End If
        TimerCheckCurrent.Enabled = False
        ListeSchreibenLesenInProgress = True
        Dim Lines() As String = File.ReadAllLines(TextBoxFlash.Text.Trim)
        Dim Errors As Integer = 0
        For i = 0 To Lines.Length - 1
            Application.DoEvents()
            If ListeSchreibenLesenInProgress = False Then Exit Sub
            Dim Parts() As String = Lines(i).Split(",")
            If Parts.Length < 2 OrElse Not (IsNumeric(Parts(0).Trim) And IsNumeric(Parts(1).Trim)) Then Continue For
            Dim CV As Integer = CInt(Parts(0).Trim)
            Dim Value As Integer = CInt(Parts(1).Trim)
            If CV < 1 Or CV > 1024 Or Value < 0 Or Value > 255 Then
                Errors += 1
                Continue For
            End If
            ' Each line goes through cvwrite with its reply and retry rules.
            cvaddr.Text = CV.ToString
            cvValue.Text = Value.ToString
            cvwrite_Click(Nothing, Nothing)
            If RW_LB.Text = "KURZSCHLUSS" Then
                ListeSchreibenLesenInProgress = False
                Exit Sub
            End If
            If RW_LB.Text <> "OK" Then Errors += 1
        Next
        ListeSchreibenLesenInProgress = False
        If Errors = 0 Then
            RW_LB.Text = "OK"
            RW_LB.ForeColor = Color.Green
        Else
            RW_LB.Text = "FEHLER (" + Errors.ToString + " CVs)"
        End If
        If CheckBox9.Checked = False Then NotifyIcon1.ShowBalloonTip(1500, "MD-Programmer", "CV-Liste geschrieben", ToolTipIcon.Info)
    End Sub

    ''' <summary>
    ''' Reads every CV of the list file and writes the file back as "CV,Wert" lines; a CV that
    ''' could not be read keeps an empty value.
    ''' </summary>
    Private Sub readLIstCV_Click(sender As Object, e As EventArgs) Handles readLIstCV.Click
        If SerialPort1.IsOpen = False Or ListeSchreibenLesenInProgress = True Then Exit Sub
        If File.Exists(TextBoxFlash.Text.Trim) = False Then
            If CheckBox9.Checked = False Then NotifyIcon1.ShowBalloonTip(1500, "MD-Programmer", "CV-Datei nicht gefunden!", ToolTipIcon.Error)
            Exit Sub
        End If
        TimerCheckCurrent.Enabled = False
        ListeSchreibenLesenInProgress = True
        Dim Lines() As String = File.ReadAllLines(TextBoxFlash.Text.Trim)
        Dim Errors As Integer = 0
        For i = 0 To Lines.Length - 1
            Application.DoEvents()
            If ListeSchreibenLesenInProgress = False Then Exit For
            Dim CVText As String = Lines(i).Split(",")(0).Trim
            If Not IsNumeric(CVText) Then Continue For
            If CInt(CVText) < 1 Or CInt(CVText) > 1024 Then Continue For
            ' Each CV goes through cvread with its reply and retry rules.
            cvaddr.Text = CVText
            cvread_Click(Nothing, Nothing)
            If RW_LB.Text <> "OK" Then Errors += 1
            Lines(i) = CVText + "," + If(RW_LB.Text = "OK", cvValue.Text, "")
        Next
        File.WriteAllText(TextBoxFlash.Text.Trim, String.Join(vbCrLf, Lines) + vbCrLf)
        If ListeSchreibenLesenInProgress = False Then Exit Sub
        ListeSchreibenLesenInProgress = False
        If Errors = 0 Then
            RW_LB.Text = "OK"
            RW_LB.ForeColor = Color.Green
        Else
            RW_LB.Text = "FEHLER (" + Errors.ToString + " CVs)"
        End If
        If CheckBox9.Checked = False Then NotifyIcon1.ShowBalloonTip(1500, "MD-Programmer", "CV-Liste gelesen", ToolTipIcon.Info)
    End Sub

    ''' <summary>
    ''' Writes the long address of LangeAdrr: CV17 = 192 + high part, CV18 = low byte, the reverse
    ''' of Button5.
    ''' </summary>
    Private Sub WriteLokAddr_Click(sender As Object, e As EventArgs) Handles WriteLokAddr.Click
        If SerialPort1.IsOpen = False Then Exit Sub
        TimerCheckCurrent.Enabled = False
        If IsNumeric(LangeAdrr.Text.Trim) = False OrElse CInt(LangeAdrr.Text.Trim) > 10239 Then
            If CheckBox9.Checked = False Then NotifyIcon1.ShowBalloonTip(1500, "MD-Programmer", "Ungültige Werteingabe!", ToolTipIcon.Error)
            Exit Sub
        End If
        Dim Addr As Integer = CInt(LangeAdrr.Text.Trim)
        ' CV17 and then CV18 go through cvwrite with its reply and retry rules.
        cvaddr.Text = "17"
        cvValue.Text = (192 + Fix(Addr / 256)).ToString
        cvwrite_Click(Nothing, Nothing)
        If RW_LB.Text <> "OK" Then Exit Sub
        Thread.Sleep(600)
        cvaddr.Text = "18"
        cvValue.Text = (Addr Mod 256).ToString
        cvwrite_Click(Nothing, Nothing)
        If RW_LB.Text <> "OK" Then Exit Sub
        Label8.Text = "CV17 = " + (192 + Fix(Addr / 256)).ToString
        Label9.Text = "CV18 = " + (Addr Mod 256).ToString
    End Sub

End Class
