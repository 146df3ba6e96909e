' A form that passes its PowerChanged handler to Form1.FollowPowerModes in its constructor. It
' resumes its layout on a Resume notice and suspends its layout on a Suspend notice.
Imports Microsoft.Win32

Partial Public Class MDUpdater_Hilfedatei
    Private WithEvents RunningMode As SystemEvents

    Public Sub New()
        InitializeComponent()
        Form1.FollowPowerModes(Me, AddressOf PowerChanged)
    End Sub

    Private Sub MDUpdater_Hilfedatei_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
    End Sub

    Private Sub PowerChanged(sender As Object, e As Microsoft.Win32.PowerModeChangedEventArgs) Handles RunningMode.PowerModeChanged
        If e.Mode = Microsoft.Win32.PowerModes.Resume Then
            Me.ResumeLayout()
        ElseIf e.Mode = Microsoft.Win32.PowerModes.Suspend Then
            Me.SuspendLayout()
        End If
    End Sub

End Class
