' A form that passes its PowerChanged handler to Form1.FollowPowerModes when it loads, not when it
' is constructed. It calls ResumeLayout on Resume and SuspendLayout on Suspend.
Partial Public Class Updater_Hilfedatei1
    Private WithEvents RunningMode As Microsoft.Win32.SystemEvents

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub Updater_Hilfedatei1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Form1.FollowPowerModes(Me, AddressOf PowerChanged)
    End Sub
    Private Sub PowerChanged(sender As Object, e As Microsoft.Win32.PowerModeChangedEventArgs) Handles RunningMode.PowerModeChanged
        If e.Mode = Microsoft.Win32.PowerModes.Resume Then
            Me.ResumeLayout()
        ElseIf e.Mode = Microsoft.Win32.PowerModes.Suspend Then
            Me.SuspendLayout()
        End If
    End Sub

End Class
