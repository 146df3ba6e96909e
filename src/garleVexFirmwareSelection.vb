' Lets the user pick the firmware for the garleVex device kind held in MDUpdater.garleVexType, and
' writes the chosen device and firmware names back to MDUpdater. Load fills the list for PGS (four
' entries) or SMB (five entries) and sets the device to attiny13. FirmwareOK maps the selected
' index to a firmware name and hides the form. If the form closes before OK was pressed,
' FormClosing writes a per-type default instead. ExitWithoutChoice is the state shared between
' these two paths.
Imports Microsoft.Win32

Public Class garleVexFirmwareSelection

    ''' <summary>
    ''' Cleared by FirmwareOK and never set back to True, so after one OK a later close of the same
    ''' instance keeps the last choice instead of applying the default.
    ''' </summary>
    Dim ExitWithoutChoice As Boolean = True

    Private WithEvents RunningMode As SystemEvents
    ''' <summary>
    ''' Same suspend and resume layout handling as on the other dialogs.
    ''' </summary>
    Private Sub PowerChanged(ByVal sender As Object,
        ByVal e As Microsoft.Win32.PowerModeChangedEventArgs) Handles RunningMode.PowerModeChanged
        If e.Mode = Microsoft.Win32.PowerModes.Resume Then
            ' System came out of Standby
            Me.ResumeLayout()
        ElseIf e.Mode = Microsoft.Win32.PowerModes.Suspend Then
            ' System going into Standby
            Me.SuspendLayout()
        End If
    End Sub

    ''' <summary>
    ''' garleVexType must be "PGS" or "SMB"; otherwise the list stays empty and setting
    ''' SelectedIndex to 0 throws.
    ''' </summary>
    Private Sub garleVexFirmwareSelection_Load(sender As Object, e As EventArgs) Handles Me.Load
        Form1.FollowPowerModes(Me, AddressOf PowerChanged)
        TextBox1.Text = "Wählen Sie die zu programmierende Firmware-Version aus dem Reiter aus und bestätigen Sie diese mit der unteren Schaltfläche. Informationen zu den einzelnen Funktionen dieser Firmware finden Sie in der entsprechenden Bedienungsanleitung bzw. gehen vom Namen aus."
        ' Load runs only before the first showing of an instance. Because FirmwareOK hides rather
        ' than closes, showing the same instance again keeps this list even if garleVexType has
        ' changed since.
        FirmwareSelection.Items.Clear()
        If MDUpdater.garleVexType = "PGS" Then
            MDUpdater.garleVexDevice = "attiny13"
            FirmwareSelection.Items.Add("garleVex PGS Scherenpantograph 2-fach")
            FirmwareSelection.Items.Add("garleVex PGS Scherenpantograph 1-fach")
            FirmwareSelection.Items.Add("garleVex PGS Einholmpantograph schnell")
            FirmwareSelection.Items.Add("garleVex PGS Einholmpantograph langsam")
        ElseIf MDUpdater.garleVexType = "SMB" Then
            MDUpdater.garleVexDevice = "attiny13"
            FirmwareSelection.Items.Add("garleVex SMB Bahnschranke sensorgesteuert")
            FirmwareSelection.Items.Add("garleVex SMB Bahnschranke tastergesteuert")
            FirmwareSelection.Items.Add("garleVex SMB Seilbahn")
            FirmwareSelection.Items.Add("garleVex SMB als PGS (Einholm, schnell) und KLI (Neonröhre)")
            FirmwareSelection.Items.Add("garleVex SMB als PGS (Einholm, langsam) und KLI (Neonröhre)")
        End If
        ' The first entry is preselected, so pressing OK without touching the list yields the
        ' first firmware of the type.
        FirmwareSelection.SelectedIndex = 0
    End Sub

    Private Sub FirmwareOK_Click(sender As Object, e As EventArgs) Handles FirmwareOK.Click
        ExitWithoutChoice = False
        ' The index order must match the Items order built in Load. For example, SMB index 3 is
        ' the "SMB als PGS (Einholm, schnell)" entry and maps to garleVexKLIPGSFAST.
        If MDUpdater.garleVexType = "PGS" Then
            If FirmwareSelection.SelectedIndex = 0 Then
                MDUpdater.garleVexFirmwareType = "garleVexScheren2Way"
            ElseIf FirmwareSelection.SelectedIndex = 1 Then
                MDUpdater.garleVexFirmwareType = "garleVexScheren1Way"
            ElseIf FirmwareSelection.SelectedIndex = 2 Then
                MDUpdater.garleVexFirmwareType = "garleVexEinholmFast"
            ElseIf FirmwareSelection.SelectedIndex = 3 Then
                MDUpdater.garleVexFirmwareType = "garleVexEinholmSlow"
            Else
                MDUpdater.garleVexFirmwareType = "garleVexScheren2Way"
            End If
        ElseIf MDUpdater.garleVexType = "SMB" Then
            If FirmwareSelection.SelectedIndex = 0 Then
                MDUpdater.garleVexFirmwareType = "garleVexBahnschrankeSensor"
            ElseIf FirmwareSelection.SelectedIndex = 1 Then
                MDUpdater.garleVexFirmwareType = "garleVexBahnschrankeTaster"
            ElseIf FirmwareSelection.SelectedIndex = 2 Then
                MDUpdater.garleVexFirmwareType = "garleVexSeilbahn"
            ElseIf FirmwareSelection.SelectedIndex = 3 Then
                MDUpdater.garleVexFirmwareType = "garleVexKLIPGSFAST"
            ElseIf FirmwareSelection.SelectedIndex = 4 Then
                MDUpdater.garleVexFirmwareType = "garleVexKLIPGSSLOW"
            Else
                MDUpdater.garleVexFirmwareType = "garleVexBahnschrankeSensor"
            End If
        End If
        ' Hide rather than Close, so FormClosing does not run now, and the instance and the
        ' MDUpdater values stay available to the caller.
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Only PGS and SMB get a default; any other type leaves garleVexFirmwareType unchanged.
    ''' </summary>
    Private Sub garleVexFirmwareSelection_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' True here means FirmwareOK was never pressed on this instance.
        If ExitWithoutChoice = True Then
            If MDUpdater.garleVexType = "PGS" Then
                MDUpdater.garleVexFirmwareType = "garleVexScheren2Way"
            ElseIf MDUpdater.garleVexType = "SMB" Then
                MDUpdater.garleVexFirmwareType = "garleVexBahnschrankeSensor"
            End If
        End If
    End Sub
End Class
