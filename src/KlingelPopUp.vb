' Doorbell popup: the buttons store the user's choice in HouseControl.KlingelAction (255 to
' ignore, 250 to open) and close the window. When the camera is enabled, loading the form
' maximizes it and points the embedded browser at KlingelIP; otherwise the form shrinks to its
' minimum size. Power-mode events suspend or resume the layout.
Imports Microsoft.Win32

Public Class KlingelPopUp
    Private WithEvents RunningMode As SystemEvents
    Private Sub ignore_Click(sender As Object, e As EventArgs) Handles ignore.Click
        HouseControl.KlingelAction = 255
        WebBrowser1.Stop()
        Me.Close()
    End Sub
    Private Sub open_Click(sender As Object, e As EventArgs) Handles open.Click
        HouseControl.KlingelAction = 250
        WebBrowser1.Stop()
        Me.Close()
    End Sub

    Private Sub KlingelPopUp_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Stops the browser on every close path, including the window's own close button.
        WebBrowser1.Stop()
    End Sub

    Private Sub KlingelPopUp_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Form1.FollowPowerModes(Me, AddressOf PowerChanged)
        WebBrowser1.Visible = HouseControl.KlingelBrowser
        If HouseControl.KlingelBrowser = True Then
            Me.Size = Me.MaximumSize
            WebBrowser1.Navigate(HouseControl.KlingelIP)
        Else
            Me.Size = Me.MinimumSize
        End If
    End Sub

    Private Sub PowerChanged(ByVal sender As Object, ByVal e As PowerModeChangedEventArgs) Handles RunningMode.PowerModeChanged
        If e.Mode = PowerModes.Resume Then
            Me.ResumeLayout()
        ElseIf e.Mode = PowerModes.Suspend Then
            Me.SuspendLayout()
        End If
    End Sub
End Class
