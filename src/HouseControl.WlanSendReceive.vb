Imports System.Threading

Partial Public Class HouseControl
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sends one line to the house controller over a fresh connection (ConnectToIP). With
    ''' _ReceiveSTH = False the connection is closed at once; otherwise it stays open for
    ''' GetWLAN_DATA. Connect and write failures are swallowed, as in ConnectToIP.
    ''' </summary>
    Public Sub SendWLAN_STRING(ByVal value As String, ByVal _ReceiveSTH As Boolean)
        Try
            ConnectToIP(Form1.IP_HouseControl)
            If Client.Connected = True Then
                wifi_write.WriteLine(value.ToString)
                wifi_write.Flush()
                If _ReceiveSTH = False Then
                    Client.Close()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Reads the one reply line and closes the connection. Without a connection the result is "";
    ''' a read that fails or times out throws, and every caller reads inside a Try. It never
    ''' returns a text of its own such as "ERROR", since ReadAllStatus takes any "ERR" as a device
    ''' error.
    ''' </summary>
    Public Function GetWLAN_DATA() As String
        If Client.Connected = False Then Return ""
        Dim _return As String = wifi_read.ReadLine
        Client.Close()
        Return _return
    End Function

    ''' <summary>
    ''' The device's number of the selected room as a decimal String (WichReceiveText selects on
    ''' it, "?9h" appends it): the position in this list, Esszimmer 0 to Zusatz 16, Torsysteme 17.
    ''' </summary>
    Public Function GiveChambreValue() As String
        Dim Geraetezimmer() As String = {"Esszimmer", "Wohnzimmer 1", "Wohnzimmer 2", "Schlafzimmer 1", "Schlafzimmer 2",
            "Kinderzimmer 1", "Kinderzimmer 2", "Bad 1", "Bad 2", "Flur 1", "Flur 2", "Küche", "Arbeitszimmer",
            "Zimmer 1", "Zimmer 2", "Aussenbeleuchtung", "Zusatz", "Torsysteme"}
        Return Array.IndexOf(Geraetezimmer, ZimmerNamen(ValueChmbr)).ToString()
    End Function

    ''' <summary>
    ''' Reads the on-time of motion sensor PIR (1 to 8) in seconds into its TimeBox. With
    ''' Meldung = True a balloon tells the time, or that it could not be read.
    ''' </summary>
    Public Sub Read_PIR_TIME(ByVal PIR As Integer, ByVal Meldung As Boolean)
        If isDevicealive() Then
            SendWLAN_STRING("?4r" & PIR, True)
            Thread.Sleep(ReceiveWaitDelay)
            Dim Sekunden As String = ""
            Try
                Sekunden = GetWLAN_DATA()
            Catch ex As Exception
            End Try
            If IsNumeric(Sekunden) Then
                Dim TimeBoxes() As ToolStripTextBox = {TimeBox1, TimeBox2, TimeBox3, TimeBox4, TimeBox5, TimeBox6, TimeBox7, TimeBox8}
                TimeBoxes(PIR - 1).Text = Sekunden
                If Meldung Then NotifyIcon1.ShowBalloonTip(1500, "HouseControl", "PIR " & PIR & ": Schaltzeit " & Sekunden & " Sekunden", ToolTipIcon.Info)
            ElseIf Meldung Then
                NotifyIcon1.ShowBalloonTip(1500, "HouseControl", "Die Schaltzeit konnte nicht gelesen werden", ToolTipIcon.Error)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Asks the device for its version ("HouseControl.a.b.c") and offers an update when
    ''' Form1.Version_HouseControl is higher. HouseBasic_Updatetyp asks which card to update; the
    ''' MD-Updater then takes over. START_BOOL = True keeps the version balloons quiet.
    ''' </summary>
    Public Function CheckDeviceVersionForUpdate(ByVal START_BOOL As Boolean)
        If isDevicealive() Then
            Dim Pollte As Boolean = PIR_STATE_READ.Enabled
            PIR_STATE_READ.Stop()
            Dim Versionstext As String = ""
            SendWLAN_STRING("?5v", YESReceiveData)
            Thread.Sleep(ReceiveWaitDelay)
            Try
                Versionstext = If(GetWLAN_DATA(), "")
            Catch ex As Exception
            End Try
            Dim ResultSplitt() As String = Versionstext.Split(".")
            If InStr(1, Versionstext, "HouseControl") > 0 And ResultSplitt.Length > 3 Then
                If START_BOOL = False Then
                    NotifyIcon1.ShowBalloonTip(1500, "HouseControl", "Version: " & Versionstext, ToolTipIcon.Info)
                End If
                ' "HouseControl.1.0.4" gives 104, the form of the Form1 version numbers.
                Dim Versnumber As Integer = Val(ResultSplitt(1) & ResultSplitt(2) & ResultSplitt(3))
                If Form1.Version_HouseControl > Versnumber Then
                    Form1.MsgBoxResponse = MsgBox("Neues Update für 'HouseControl' verfügbar. Möchten Sie auf neue Version updaten?", MsgBoxStyle.YesNo)
                    If Form1.MsgBoxResponse = Form1.MsgBoxYesReturn Then
                        HouseBasic_Updatetyp.ShowDialog()
                        If Form1.HouseControlTyp = 1 Or Form1.HouseControlTyp = 2 Then
                            Form1.EXT_UPDATE_START = 1
                            Form1.UpdateDevice = If(Form1.HouseControlTyp = 1, "HouseControlBasis", "HouseControlDisplay")
                            Form1.MyUsedIPUpdate = Form1.IP_HouseControl
                            MDUpdater.Show()
                            Me.Hide()
                            Return Nothing
                        End If
                    End If
                End If
            ElseIf START_BOOL = False Then
                NotifyIcon1.ShowBalloonTip(1500, "HouseControl", "Die Versionsnummer konnte nicht gelesen werden", ToolTipIcon.Error)
            End If
            If Pollte Then PIR_STATE_READ.Start()
        End If
        Return Nothing
    End Function

End Class
