' A dialog that collects a network SSID and password and hands them to Form1 through its
' NetWorkSSID, NetWorkPasswort and NetWorkRegistartation fields. Whenever the form is shown the
' flag is reset to False. Only btngrun, with a non-empty SSID, sets it to True and closes. Button1
' closes with the flag False.
Imports Microsoft.Win32

''' <summary>
''' 4.0.7.5: Neue Seite für Netzwerkregistration neuer Versuch (8.2.2020)
''' </summary>
Public Class NetworkRegistration

    Private WithEvents RunningMode As SystemEvents

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Form1.NetWorkRegistartation = False
        Me.Close()
    End Sub

    Private Sub btngrun_Click(sender As Object, e As EventArgs) Handles btngrun.Click
        ' Only the SSID is checked, so an empty password is accepted and passed on unchanged.
        If SSID.Text <> "" Then
            Form1.NetWorkPasswort = Passwort.Text
            Form1.NetWorkSSID = SSID.Text
            Form1.NetWorkRegistartation = True
            Me.Close()
        Else
            Notification2.ShowBalloonTip(1800, "Netzwerkregistration", "Bitte alle Felder korrekt ausfüllen!", ToolTipIcon.Info)
        End If
    End Sub

    Private Sub NetworkRegistration_Load(sender As Object, e As EventArgs) Handles Me.Load
        Form1.FollowPowerModes(Me, AddressOf PowerChanged)

    End Sub

    ''' <summary>
    ''' Every opening starts unregistered, so closing with the window button sends nothing; only
    ''' btngrun sets NetWorkRegistartation.
    ''' </summary>
    Private Sub NetworkRegistration_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then Form1.NetWorkRegistartation = False
    End Sub

    Private Sub PowerChanged(ByVal sender As Object,
        ByVal e As Microsoft.Win32.PowerModeChangedEventArgs) Handles RunningMode.PowerModeChanged
        ' Resume calls ResumeLayout and Suspend calls SuspendLayout; any other mode, such as
        ' StatusChange, does nothing.
        If e.Mode = Microsoft.Win32.PowerModes.Resume Then
            ' System came out of Standby
            Me.ResumeLayout()
        ElseIf e.Mode = Microsoft.Win32.PowerModes.Suspend Then
            ' System going into Standby
            Me.SuspendLayout()
        End If
    End Sub

    Private Sub Passwort_TextChanged(sender As Object, e As EventArgs) Handles Passwort.TextChanged
        ' InStr returns a 1-based position or 0, so the bitwise Or of the three results is nonzero
        ' as soon as one umlaut is present. For example, "Käse" gives 2, and the whole text is
        ' cleared. Only lowercase ä, ö and ü are caught.
        If InStr(1, Passwort.Text, "ä") Or InStr(1, Passwort.Text, "ö") Or InStr(1, Passwort.Text, "ü") Then
            ' Clearing raises TextChanged again, but the empty text has no umlaut, so it does not
            ' recurse further.
            Passwort.Text = ""
            Notification2.ShowBalloonTip(1800, "Netzwerkregistration", "Passwort darf keine Umlaute enthalten!", ToolTipIcon.Error)
        End If
    End Sub
End Class
