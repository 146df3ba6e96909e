' Lets the user pick a house control type, stored in Form1.HouseControlTyp as 1, 2 or 3 before the
' form hides itself. Load resets the value to 0, so closing without a choice falls back to 3.
' Power mode changes suspend or resume this form's layout.
Imports Microsoft.Win32

Public Class HouseBasic_Updatetyp

    Private WithEvents RunningMode As SystemEvents

    Private Sub button_upORswitch_Click(sender As Object, e As EventArgs) Handles button_upORswitch.Click


        Form1.HouseControlTyp = 1
        ' Hide, unlike Close, does not raise FormClosing, so the chosen value stays as set.
        Me.Hide()

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Form1.HouseControlTyp = 2
        Me.Hide()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Form1.HouseControlTyp = 3
        Me.Hide()
    End Sub

    ''' <summary>
    ''' The value is still 0 only when no button was pressed; it then becomes 3, the same as
    ''' Button2.
    ''' </summary>
    Private Sub HouseBasic_Updatetyp_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyClass.FormClosing

        If Form1.HouseControlTyp = 0 Then
            Form1.HouseControlTyp = 3
        End If

    End Sub

    Private Sub HouseBasic_Updatetyp_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Form1.HouseControlTyp = 0
        Form1.FollowPowerModes(Me, AddressOf PowerChanged)
    End Sub
    Private Sub PowerChanged(ByVal sender As Object, ByVal e As Microsoft.Win32.PowerModeChangedEventArgs) Handles RunningMode.PowerModeChanged
        If e.Mode = PowerModes.Resume Then
            Me.ResumeLayout()

        ElseIf e.Mode = PowerModes.Suspend Then
            Me.SuspendLayout()

        End If

    End Sub

End Class
