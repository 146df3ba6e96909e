' Collects a camera IP, user name and password into HouseControl's shared fields and turns
' KlingelBrowser on only when all three are filled and OK is pressed. Cancel or any other close
' leaves KlingelBrowser off, through the Bestaetigt flag read in FormClosing. Load registers
' power-mode handling through Form1.FollowPowerModes and empties the name and password boxes.
Imports Microsoft.Win32

Public Class IPCamera_Inputs
    ''' <summary>
    ''' 1 marks the values as saved by OK; 0 tells FormClosing to reset KlingelBrowser.
    ''' </summary>
    Dim Bestaetigt As Integer = 0
    Private Sub btn_cn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_cn.Click
        HouseControl.KlingelBrowser = False : Bestaetigt = 0 : Me.Close()
    End Sub
    Private Sub btn_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ok.Click


        ' A single empty box shows the message and keeps the form open with nothing stored.
        If BOX_NAME.Text <> "" And BOX_PW.Text <> "" And BOX_IP.Text <> "" Then
            HouseControl.KlingelBrowser = True
            HouseControl.KlingelIP = BOX_IP.Text
            HouseControl.KlingelNAME = BOX_NAME.Text
            HouseControl.KlingelPW = BOX_PW.Text
            ' Set before Close, because Close raises FormClosing, which would otherwise reset
            ' KlingelBrowser.
            Bestaetigt = 1
            Me.Close()
        Else
            MsgBox("Bitte alle Felder korrekt ausfüllen")

        End If
    End Sub

    ''' <summary>
    ''' Runs for every close, including the title-bar button, so KlingelBrowser is reset unless OK
    ''' set Bestaetigt first.
    ''' </summary>
    Private Sub IPCamera_Inputs_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Bestaetigt = 0 Then
            HouseControl.KlingelBrowser = False
        End If

    End Sub

    Private Sub IPCamera_Inputs_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Form1.FollowPowerModes(Me, AddressOf PowerChanged)
        ' The IP box keeps its text, so only the credentials must be re-entered.
        BOX_NAME.Text = ""
        BOX_PW.Text = ""

    End Sub

    Private Sub PowerChanged(ByVal sender As Object, ByVal e As Microsoft.Win32.PowerModeChangedEventArgs) Handles RunningMode.PowerModeChanged
        ' Any mode other than Resume or Suspend is ignored.
        If e.Mode = PowerModes.Resume Then
            Me.ResumeLayout()
        ElseIf e.Mode = PowerModes.Suspend Then
            Me.SuspendLayout()
        End If
    End Sub
End Class
