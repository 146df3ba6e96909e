' Form whose only behaviour registers with Form1.FollowPowerModes on load so that system power
' changes pause and restore its layout.
Imports Microsoft.Win32
Public Class LightPilot_hilfe
    Private Sub LightPilot_hilfe_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Form1.FollowPowerModes(Me, AddressOf PowerChanged)

    End Sub

    ''' <summary>
    ''' Suspend pauses layout and Resume restarts it; other modes do nothing.
    ''' </summary>
    Private Sub PowerChanged(ByVal sender As Object, ByVal e As Microsoft.Win32.PowerModeChangedEventArgs) Handles RunningMode.PowerModeChanged
        If e.Mode = PowerModes.Resume Then
            Me.ResumeLayout()
        ElseIf e.Mode = PowerModes.Suspend Then
            Me.SuspendLayout()
        End If
    End Sub
End Class
