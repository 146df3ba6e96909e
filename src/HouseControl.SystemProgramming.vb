' Handles the main form's menu clicks and timers that talk to the house-control device over the
' WLAN link. A device query is sent with SendWLAN_STRING, the UI thread sleeps for
' ReceiveWaitDelay, and then one reply is read with GetWLAN_DATA and turned into menu text or a
' tray balloon. Showing the form starts the version check and the PIR/status polling, and hiding
' it stops them. Network registration pauses those timers, pushes the Wi-Fi credentials to the
' device and restarts them. The IP-camera settings live in My.Settings and in the Klingel fields,
' which the doorbell popup reads.
Imports System.Net.Mail
Imports System.Net.Sockets
Imports System.IO
Imports System.IO.Ports
Imports System.Threading
Imports System.Security.Cryptography
Partial Public Class HouseControl
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Times are held as strings and the LDR and consumer settings as Int32. Because this is a
    ''' structure, copying it copies every field, but ButtonSwitchText is an array, so copies still
    ''' share the same array.
    ''' </summary>
    Structure SystemProgramming
        Dim DimmCardAllowed As Integer
        Dim TimeUp1, TimDown1, TimeUp2, TimDown2, TimDownOutdoor, TimUpOutdoor As String
        Dim LDRUp1, LDRDown1, LDRUp2, LDRDown2, TAST1, TAST2, TAST3, TAST4, LDRDownOutdoor, LDRUpOutdoor As Int32
        Dim LDRsingleUse1, LDRsingleUse2, LDRAllUse, TimsingleUse1, TimsingleUse2, TimAllUse As Int32
        Dim TimVerbraucher1, TimVerbraucher2, TimVerbraucher3, TimVerbraucher4,
        LDRVerbraucher1, LDRVerbraucher2, LDRVerbraucher3, LDRVerbraucher4 As Int32
        Dim TimVerbraucher1_UP, TimVerbraucher2_UP,
        TimVerbraucher3_UP, TimVerbraucher4_UP, TimVerbraucher1_DOWN, TimVerbraucher2_DOWN, TimVerbraucher3_DOWN,
        TimVerbraucher4_DOWN As String
        Dim LDRVerbraucher1_UP, LDRVerbraucher2_UP, LDRVerbraucher3_UP, LDRVerbraucher4_UP, LDRVerbraucher1_DOWN, LDRVerbraucher2_DOWN, LDRVerbraucher3_DOWN, LDRVerbraucher4_DOWN As Int32
        Dim ButtonSwitchText() As String
    End Structure

    Delegate Sub SetTextCallBack(ByVal text As String)

    Private Sub RolladenStoppenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RolladenStoppenToolStripMenuItem.Click
        ' Sends "~" and does not read a reply, unlike the menu commands below.
        SendWLAN_STRING("~", False)
    End Sub

    Private Sub IPKamera_CheckedChanged(sender As Object, e As EventArgs) Handles IPKamera.Click
        ' With the camera off, a click opens the input dialog, which may set KlingelBrowser. With
        ' the camera on, a click switches it off.
        If KlingelBrowser = False Then
            IPCamera_Inputs.ShowDialog()
        Else
            KlingelBrowser = False
        End If
        ' The result is always persisted. For example, if the dialog leaves KlingelBrowser False,
        ' the IP is cleared and the name and password go back to "admin".
        If KlingelBrowser = True Then
            IPKamera.Text = "IP-Kamera aktiviert"
            IPKamera.Checked = True
            My.Settings.IPKamera_IP = KlingelIP
            My.Settings.IPKamera_activ = KlingelBrowser
            My.Settings.IPKamera_NAME = KlingelNAME
            My.Settings.IPKamera_PW = KlingelPW
            My.Settings.Save()
        Else
            IPKamera.Text = "IP-Kamera aktivieren"
            IPKamera.Checked = False
            KlingelBrowser = False
            KlingelNAME = "admin"
            KlingelPW = "admin"
            KlingelIP = ""
            My.Settings.IPKamera_IP = KlingelIP
            My.Settings.IPKamera_activ = KlingelBrowser
            My.Settings.IPKamera_NAME = KlingelNAME
            My.Settings.IPKamera_PW = KlingelPW
            My.Settings.Save()
        End If
    End Sub

    Private Sub RegensensorKonfigurierenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RegensensorMenu.Click
        ' If the device is not alive, nothing is sent and the menu is left unchanged.
        If isDevicealive() Then
            'Read Command
            SendWLAN_STRING("?9c", True)
            Thread.Sleep(ReceiveWaitDelay)
            'Read Command End
            Dim rg As String
            Try
                rg = GetWLAN_DATA()
                ' The menu text offers the opposite of the reported state. A reply other than
                ' these two leaves the text unchanged.
                If rg = "aktRG" Then
                    RegensensorMenu.Text = "Regensensor deaktivieren"
                    NotifyIcon1.ShowBalloonTip(1500, "HouseControl",
                                               "Regensenor aktiv. Bei Regen werden alle Rollladen runter- und Marquisen hochgefahren!",
                                               ToolTipIcon.Warning)
                ElseIf rg = "deaktRG" Then
                    RegensensorMenu.Text = "Regensensor aktivieren"
                End If
            Catch ex As Exception
                NotifyIcon1.ShowBalloonTip(1500, "HouseControl", "Fehler beim Schreiben der Werte", ToolTipIcon.Error)
            End Try
        End If
    End Sub

    Private Sub KontrastZurücksetzenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles KontrastZurücksetzenToolStripMenuItem.Click
        SendWLAN_STRING("?9g", True)
        Thread.Sleep(ReceiveWaitDelay)
        Try
            ' Only "Y-KON" counts as success. Any other reply, or an exception while reading,
            ' shows the error balloon.
            If GetWLAN_DATA() = "Y-KON" Then
                NotifyIcon1.ShowBalloonTip(1500, "HouseControl", "Kontrast zurückgesetzt", ToolTipIcon.Info)
            Else
                NotifyIcon1.ShowBalloonTip(1500, "HouseControl", "Fehler beim Schreiben der Werte", ToolTipIcon.Error)
            End If
        Catch ex As Exception
            NotifyIcon1.ShowBalloonTip(1500, "HouseControl", "Fehler beim Schreiben der Werte", ToolTipIcon.Error)
        End Try
    End Sub

    Private Sub LeuchtmittelEinstellenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LeuchtmittelEinstellenToolStripMenuItem.Click
        Dim daten As String
        If isDevicealive() Then
            ' The command is "?9h", then the text from GiveChambreValue, then four characters
            ' whose codes are the list indexes of the four lamp types. For example, indexes 0, 2,
            ' 1 and 3 append Chr(0), Chr(2), Chr(1) and Chr(3).
            Dim Befehl As String = ""
            Befehl += "?"
            Befehl += "9"
            Befehl += "h"
            Befehl += GiveChambreValue()
            Befehl += Chr(LampTypeDecke1.SelectedIndex)
            Befehl += Chr(LampTypeDecke2.SelectedIndex)
            Befehl += Chr(LampTypeWand.SelectedIndex)
            Befehl += Chr(LampTypeVerbraucher.SelectedIndex)
            SendWLAN_STRING(Befehl, True)
            Thread.Sleep(ReceiveWaitDelay)
            Try
                daten = ""
                daten = GetWLAN_DATA()
                ' "Y-LMP" succeeds silently. Only "N-LMP" or Befehl exception shows the error balloon,
                ' and any other reply is ignored.
                If daten = "Y-LMP" Then
                ElseIf daten = "N-LMP" Then
                    NotifyIcon1.ShowBalloonTip(1500, "HouseControl", "Fehler beim Schreiben der Werte", ToolTipIcon.Error)
                End If
            Catch ex As Exception
                NotifyIcon1.ShowBalloonTip(1500, "HouseControl", "Fehler beim Schreiben der Werte", ToolTipIcon.Error)
            End Try
        End If
    End Sub

    Private Sub HouseControl_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        ' The tray icon is visible only while the form is shown.
        NotifyIcon1.Visible = Me.Visible
        If Me.Visible = True Then
            TimerGetVersion.Start()
            PIR_STATE_READ.Start()
        Else
            TimerGetVersion.Stop()
            PIR_STATE_READ.Stop()
        End If
    End Sub

    Private Sub TimerGetVersion_Tick(sender As Object, e As EventArgs) Handles TimerGetVersion.Tick
        CheckDeviceVersionForUpdate(True)
        ' Runs once per start, because the tick disables the timer. VisibleChanged or registration
        ' enables it again.
        TimerGetVersion.Enabled = False
    End Sub

    Private Sub ImNetzwerkAnmeldenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImNetzwerkAnmeldenToolStripMenuItem.Click
        NetworkRegistration.ShowDialog()
        If Form1.NetWorkRegistartation = True Then
            ' Polling is paused so that the timers do not use the device link while the
            ' credentials are written.
            PIR_STATE_READ.Enabled = False
            TimerGetVersion.Enabled = False
            Timer7.Enabled = False
            ' The message is "&", the length of IP_RouterLevel as decimal text, IP_RouterLevel
            ' itself, the SSID, "~" and the password. The length prefix marks where IP_RouterLevel
            ' ends and the SSID begins. For example, an 11-character IP_RouterLevel gives "&11"
            ' followed by those 11 characters.
            Dim Konvertier As String = "&" + (Form1.IP_RouterLevel.Length).ToString() + Form1.IP_RouterLevel +
                Form1.NetWorkSSID.ToString() + "~" + Form1.NetWorkPasswort.ToString()
            Try
                ' Registration uses the device's access-point address (setting IP_HouseControl),
                ' not the usual device connection. Connect or write failures are swallowed, and
                ' the balloons and timer restart still follow.
                ConnectToIP(My.Settings.IP_HouseControl)
                If Client.Connected = True Then
                    wifi_write.WriteLine(Konvertier.ToString())
                    wifi_write.Flush()
                    Client.Close()
                End If
            Catch ex As Exception
            End Try
            NotifyIcon1.ShowBalloonTip(1500, "Netzwerkregistration", "Bitte warten Sie einen Moment!",
                                       ToolTipIcon.Info)
            ' Blocks the UI thread for 3.5 s between the two balloons.
            Thread.Sleep(3500)
            NotifyIcon1.ShowBalloonTip(1500, "Netzwerkregistration",
                                       "Sie können Sich nun wieder mit Ihrem Heimnetzwerk verbinden und das Gerät steuern.",
                                       ToolTipIcon.Info)
            PIR_STATE_READ.Enabled = True
            TimerGetVersion.Enabled = True
            Timer7.Enabled = True
        End If
    End Sub

    Private Sub PIR_READ_Tick(sender As Object, e As EventArgs) Handles PIR_STATE_READ.Tick
        ' Each tick reads PIR indexes 1 to 8 and then the full status.
        For i = 1 To 8
            Read_PIR_TIME(i, False)
        Next
        ReadAllStatus()
    End Sub

    Private Sub CheckVersionNowForUpdate_Tick(sender As Object, e As EventArgs) Handles CheckVersionNowForUpdate.Tick
        ' Stopping the timer first makes it one-shot, so the update check runs once per start.
        CheckVersionNowForUpdate.Stop()
        CheckDeviceVersionForUpdate(True)
    End Sub
End Class
