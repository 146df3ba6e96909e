' Polls a device for a status string of single-character flags and mirrors each flag into form and
' menu texts, and sets up all per-room defaults when the form loads. ReadAllStatus checks
' isDevicealive, sends a query with SendWLAN_STRING, reads the answer with GetWLAN_DATA, and maps
' fixed character positions to captions, the doorbell popup, and an error indicator.
' HouseControl_Load must size and fill the ButtonSwitchText arrays before its first ReadAllStatus
' call, because that call writes into Zusatz.ButtonSwitchText(0). Later reads come from prgLabel
' clicks, and the form's timers are started or stopped around loading, closing and switching to
' Form1.
Partial Public Class HouseControl
    Inherits System.Windows.Forms.Form

    'Raum und Verbraucher-Array deklarieren

    Public Function ReadAllStatus()
        ' Nothing happens unless the device answers isDevicealive. The Function has no return
        ' statement, so callers always get Nothing and use it only for its side effects on the UI.
        If isDevicealive() Then
            SendWLAN_STRING("?5p", True)
            ' Waits 50 ms so the reply can arrive before it is read. This blocks the calling
            ' thread, which is the UI thread when called from Load or prgLabel_Click.
            Threading.Thread.Sleep(50)
            Dim ack As Boolean
            ack = True
            Dim RD As String = ""
            ' Any exception from GetWLAN_DATA clears ack, and an empty reply is treated the same
            ' way, so either case skips all parsing and leaves every caption unchanged.
            Try
                RD = GetWLAN_DATA()
            Catch ex As Exception
                ack = False
            End Try
            If ack = True And RD <> "" Then
                Dim charArray() As Char

                charArray = RD.ToCharArray

                ' Each flag is one character at a fixed index, and only "1" counts as set. The
                ' length guards make a short reply update only the positions it reaches. For
                ' example, a 12-character reply (indices 0–11) updates positions 1, 3, 8, 10 and
                ' 11 and leaves the later captions as they were.
                If charArray.Length > 1 Then
                    If charArray(1) = "1" Then
                        Zusatz.ButtonSwitchText(0) = "ausschalten"
                    Else
                        Zusatz.ButtonSwitchText(0) = "einschalten"
                    End If
                End If

                ' Appending "/ERR" marks the error so the InStr check at the end finds it. That
                ' check also fires if the raw reply itself already contains "ERR".
                If charArray.Length > 3 Then
                    If charArray(3) = "1" Then
                        RD = RD & "/ERR"
                    End If
                End If

                ' The doorbell state fields are reset before the popup is shown. The popup is
                ' shown again on every read in which position 8 is "1".
                If charArray.Length > 8 Then
                    If charArray(8) = "1" Then
                        KlingelIvent = 1 : KlingelAction = 0
                        KlingelPopUp.Show()
                        ' Timer5 acts on the popup's answer.
                        Timer5.Start()
                    End If
                End If

                ' Positions 10–13 drive the captions for PIR 1–4. Positions 24–27 drive PIR 5–8,
                ' while 20–23 and 28–31 drive the matching brightness items. Positions 0, 2, 4–7,
                ' 9 and 16–19 are not read here.
                If charArray.Length > 10 Then
                    If charArray(10) = "1" Then
                        PIR1StripMenue.Text = "PIR 1 (aktiv)"
                    Else
                        PIR1StripMenue.Text = "PIR 1 (inaktiv)"
                    End If
                End If
                If charArray.Length > 11 Then
                    If charArray(11) = "1" Then
                        PIR2StripMenue.Text = "PIR 2 (aktiv)"
                    Else
                        PIR2StripMenue.Text = "PIR 2 (inaktiv)"
                    End If
                End If
                If charArray.Length > 12 Then
                    If charArray(12) = "1" Then
                        PIR3StripMenue.Text = "PIR 3 (aktiv)"
                    Else
                        PIR3StripMenue.Text = "PIR 3 (inaktiv)"
                    End If
                End If
                If charArray.Length > 13 Then
                    If charArray(13) = "1" Then
                        PIR4StripMenue.Text = "PIR 4 (aktiv)"
                    Else
                        PIR4StripMenue.Text = "PIR 4 (inaktiv)"
                    End If
                End If

                ' The caption offers the opposite action: "1" means the mode is on, so the menu
                ' item offers to turn it off.
                If charArray.Length > 14 Then
                    If charArray(14) = "1" Then
                        UrlaubsmodusAktivierenToolStripMenuItem.Text = "Urlaubsmodus deaktivieren"
                    Else
                        UrlaubsmodusAktivierenToolStripMenuItem.Text = "Urlaubsmodus aktivieren"
                    End If
                End If

                If charArray.Length > 15 Then
                    If charArray(15) = "1" Then
                        ÖffnungsmelderAktivierenToolStripMenuItem.Text = "Alarmsystem deaktivieren"
                    Else
                        ÖffnungsmelderAktivierenToolStripMenuItem.Text = "Alarmsystem aktivieren"
                    End If
                End If

                If charArray.Length > 20 Then
                    If charArray(20) = "1" Then
                        HelligkeitPIR1.Text = "Helligkeitseinstellung (aktiv)"
                    Else
                        HelligkeitPIR1.Text = "Helligkeitseinstellung (inaktiv)"
                    End If
                End If
                If charArray.Length > 21 Then
                    If charArray(21) = "1" Then
                        HelligkeitPIR2.Text = "Helligkeitseinstellung (aktiv)"
                    Else
                        HelligkeitPIR2.Text = "Helligkeitseinstellung (inaktiv)"
                    End If
                End If
                If charArray.Length > 22 Then
                    If charArray(22) = "1" Then
                        HelligkeitPIR3.Text = "Helligkeitseinstellung (aktiv)"
                    Else
                        HelligkeitPIR3.Text = "Helligkeitseinstellung (inaktiv)"
                    End If
                End If
                If charArray.Length > 23 Then
                    If charArray(23) = "1" Then
                        HelligkeitPIR4.Text = "Helligkeitseinstellung (aktiv)"
                    Else
                        HelligkeitPIR4.Text = "Helligkeitseinstellung (inaktiv)"
                    End If
                End If


                If charArray.Length > 24 Then
                    If charArray(24) = "1" Then
                        PIR5StripMenue.Text = "PIR 5 (aktiv)"
                    Else
                        PIR5StripMenue.Text = "PIR 5 (inaktiv)"
                    End If
                End If
                If charArray.Length > 25 Then
                    If charArray(25) = "1" Then
                        PIR6StripMenue.Text = "PIR 6 (aktiv)"
                    Else
                        PIR6StripMenue.Text = "PIR 6 (inaktiv)"
                    End If
                End If
                If charArray.Length > 26 Then
                    If charArray(26) = "1" Then
                        PIR7StripMenue.Text = "PIR 7 (aktiv)"
                    Else
                        PIR7StripMenue.Text = "PIR 7 (inaktiv)"
                    End If
                End If
                If charArray.Length > 27 Then
                    If charArray(27) = "1" Then
                        PIR8StripMenue.Text = "PIR 8 (aktiv)"
                    Else
                        PIR8StripMenue.Text = "PIR 8 (inaktiv)"
                    End If
                End If


                If charArray.Length > 28 Then
                    If charArray(28) = "1" Then
                        HelligkeitPIR5.Text = "Helligkeitseinstellung (aktiv)"
                    Else
                        HelligkeitPIR5.Text = "Helligkeitseinstellung (inaktiv)"
                    End If
                End If
                If charArray.Length > 29 Then
                    If charArray(29) = "1" Then
                        HelligkeitPIR6.Text = "Helligkeitseinstellung (aktiv)"
                    Else
                        HelligkeitPIR6.Text = "Helligkeitseinstellung (inaktiv)"
                    End If
                End If
                If charArray.Length > 30 Then
                    If charArray(30) = "1" Then
                        HelligkeitPIR7.Text = "Helligkeitseinstellung (aktiv)"
                    Else
                        HelligkeitPIR7.Text = "Helligkeitseinstellung (inaktiv)"
                    End If
                End If
                If charArray.Length > 31 Then
                    If charArray(31) = "1" Then
                        HelligkeitPIR8.Text = "Helligkeitseinstellung (aktiv)"
                    Else
                        HelligkeitPIR8.Text = "Helligkeitseinstellung (inaktiv)"
                    End If
                End If


                If charArray.Length > 32 Then
                    If charArray(32) = "1" Then
                        RegensensorMenu.Text = "Regensensor deaktivieren"
                    Else
                        RegensensorMenu.Text = "Regensensor aktivieren"
                    End If
                End If

                ' Position 33 selects which of the two gong captions is shown. It is the last
                ' index read, so a reply needs at least 34 characters to update every flag.
                If charArray.Length > 33 Then
                    If charArray(33) = "1" Then
                        MechanischerGongAktiviertToolStripMenuItem.Text = "Melodischer-Gong aktiviert"
                    Else
                        MechanischerGongAktiviertToolStripMenuItem.Text = "Mechanischer-Gong aktiviert"
                    End If
                End If

                ' The error branch runs after all flags are parsed, so it overrides the Zusatz
                ' switch text that position 1 may have set. The visible button changes only when
                ' the current selection is Zusatz/Aussenanlage. ZeigerFarbe is only made visible
                ' here, never hidden.
                If InStr(1, RD, "ERR") > 0 Then
                    ZeigerFarbe.Visible = True
                    Zusatz.ButtonSwitchText(0) = "einschalten"
                    If ZimmerNamen(ValueChmbr) = "Zusatz" AndAlso ObjektZusatzNamen(ValueObjkt) = "Aussenanlage" Then
                        button_upORswitch.Text = Zusatz.ButtonSwitchText(0)
                        Me.Refresh()
                    End If
                    Timer4.Start()
                End If

            End If
        End If
    End Function

    ''' <summary>
    ''' Re-evaluated on every tick, so the menu item follows whichever room is selected without
    ''' handling the slider events.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        If (ZimmerNamen(ValueChmbr) = "Aussenbeleuchtung") Or (ZimmerNamen(ValueChmbr) = "Torsysteme") Or (ZimmerNamen(ValueChmbr) = "Zusatz") Then
            LeuchtmittelEinstellenToolStripMenuItem.Enabled = False
        Else
            LeuchtmittelEinstellenToolStripMenuItem.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Stops the PIR polling timer before closing Form1, so it cannot tick while the forms shut
    ''' down.
    ''' </summary>
    Private Sub HouseControl_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        PIR_STATE_READ.Stop()
        Form1.Close()
    End Sub

    ''' <summary>
    ''' Suspend and resume must arrive in pairs. A resume without an earlier suspend would call
    ''' ResumeLayout on unsuspended layout.
    ''' </summary>
    Private Sub PowerChanged(sender As Object, e As Microsoft.Win32.PowerModeChangedEventArgs) Handles RunningMode.PowerModeChanged
        If e.Mode = Microsoft.Win32.PowerModes.Resume Then
            Me.ResumeLayout()
        ElseIf e.Mode = Microsoft.Win32.PowerModes.Suspend Then
            Me.SuspendLayout()
        End If
    End Sub

    ''' <summary>
    ''' The order matters. Timers are stopped and arrays are sized and filled before ReadAllStatus
    ''' writes into them, and the polling timers start only after the first read and refresh.
    ''' </summary>
    Private Sub HouseControl_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Form1.FollowPowerModes(Me, AddressOf PowerChanged)
        Timer4.Stop()
        Timer5.Stop()
        Me.Size = Me.MinimumSize
        NotifyIcon1.Visible = True


        ' The range 0..UBound keeps every slider position a valid index into its name array.
        SliderZimmer.SetRange(0, UBound(ZimmerNamen))
        SliderObjekt.SetRange(0, UBound(ObjektNamen))

        'Öffnungsmeldermenüsteuerung
        PIR1aktivieren.Enabled = False : PIR2aktivieren.Enabled = False
        PIR3aktivieren.Enabled = False : PIR4aktivieren.Enabled = False
        SchwelleSetzenToolStripMenuItem.Enabled = False : SchwelleSetzenToolStripMenuItem1.Enabled = False : SchwelleSetzenToolStripMenuItem2.Enabled = False : SchwelleSetzenToolStripMenuItem3.Enabled = False
        PIR5aktivieren.Enabled = False : PIR6aktivieren.Enabled = False
        PIR7aktivieren.Enabled = False : PIR8aktivieren.Enabled = False
        SchwellePIR5.Enabled = False : SchwellePIR6.Enabled = False
        SchwellePIR7.Enabled = False : SchwellePIR8.Enabled = False


        ' ReDim(20) gives 21 elements, indices 0–20. The loop below takes its bound from Esszimmer
        ' alone, so all 18 arrays must keep the same size.
        ReDim Esszimmer.ButtonSwitchText(20)
        ReDim Wohnzimmer1.ButtonSwitchText(20)
        ReDim Wohnzimmer2.ButtonSwitchText(20)
        ReDim Schlafzimmer1.ButtonSwitchText(20)
        ReDim Schlafzimmer2.ButtonSwitchText(20)
        ReDim Kinderzimmer1.ButtonSwitchText(20)
        ReDim Kinderzimmer2.ButtonSwitchText(20)
        ReDim Bad1.ButtonSwitchText(20)
        ReDim Bad2.ButtonSwitchText(20)
        ReDim Flur1.ButtonSwitchText(20)
        ReDim Flur2.ButtonSwitchText(20)
        ReDim Kueche.ButtonSwitchText(20)
        ReDim Arbeitszimmer.ButtonSwitchText(20)
        ReDim Zimmer1.ButtonSwitchText(20)
        ReDim Zimmer2.ButtonSwitchText(20)
        ReDim Aussenlicht.ButtonSwitchText(20)
        ReDim Tore.ButtonSwitchText(20)
        ReDim Zusatz.ButtonSwitchText(20)

        For i = 0 To Esszimmer.ButtonSwitchText.Length - 1
            Esszimmer.ButtonSwitchText(i) = "einschalten"
            Wohnzimmer1.ButtonSwitchText(i) = "einschalten"
            Wohnzimmer2.ButtonSwitchText(i) = "einschalten"
            Schlafzimmer1.ButtonSwitchText(i) = "einschalten"
            Schlafzimmer2.ButtonSwitchText(i) = "einschalten"
            Kinderzimmer1.ButtonSwitchText(i) = "einschalten"
            Kinderzimmer2.ButtonSwitchText(i) = "einschalten"
            Bad1.ButtonSwitchText(i) = "einschalten"
            Bad2.ButtonSwitchText(i) = "einschalten"
            Flur1.ButtonSwitchText(i) = "einschalten"
            Flur2.ButtonSwitchText(i) = "einschalten"
            Kueche.ButtonSwitchText(i) = "einschalten"
            Arbeitszimmer.ButtonSwitchText(i) = "einschalten"
            Zimmer1.ButtonSwitchText(i) = "einschalten"
            Zimmer2.ButtonSwitchText(i) = "einschalten"
            Aussenlicht.ButtonSwitchText(i) = "einschalten"
            Tore.ButtonSwitchText(i) = "einschalten"
            Zusatz.ButtonSwitchText(i) = "einschalten"
        Next
        ' Zusatz entries 1 and 3 start as "aktivieren" instead of "einschalten", overriding the
        ' loop's default.
        Zusatz.ButtonSwitchText(1) = "aktivieren" : Zusatz.ButtonSwitchText(3) = "aktivieren"
        Zusatz.TimDownOutdoor = "19:00" : Zusatz.TimUpOutdoor = "09:00"
        Zusatz.LDRDownOutdoor = 3 : Zusatz.LDRUpOutdoor = 7

        ' K runs 0–10 but is written only while K < UBound of the chosen name array, so the last
        ' name is excluded and at most 11 objects per room are set. For example, with
        ' UBound(ObjektNamen) = 5, indices 0–4 are written. Aussenbeleuchtung uses its own name
        ' array. The values repeat the Zusatz defaults above: times 09:00/19:00 and levels 7/3.
        For I = 0 To ZimmerNamen.Length - 1

            For K = 0 To 10
                If (ZimmerNamen(I) = "Aussenbeleuchtung") And K < UBound(ObjektAußenlichtNamen) Then
                    WriteTimeLevels("09:00", "19:00", ZimmerNamen(I), ObjektAußenlichtNamen(K))
                    WriteLDRLevels(7, 3, ZimmerNamen(I), ObjektAußenlichtNamen(K))
                Else
                    If K < UBound(ObjektNamen) Then
                        WriteTimeLevels("09:00", "19:00", ZimmerNamen(I), ObjektNamen(K))
                        WriteLDRLevels(7, 3, ZimmerNamen(I), ObjektNamen(K))
                    End If
                End If
            Next
        Next
        Wohnzimmer1.TimVerbraucher4_DOWN = "19:00" : Wohnzimmer1.TimVerbraucher4_UP = "09:00"
        Wohnzimmer2.TimVerbraucher4_DOWN = "19:00" : Wohnzimmer2.TimVerbraucher4_UP = "09:00"
        Aussenlicht.LDRVerbraucher1_DOWN = 3 : Aussenlicht.LDRVerbraucher1_UP = 7
        ' Outdoor light 1 gets the same 3/7 level pair as Zusatz. Both outdoor consumers start
        ' with their level and time values at 0.
        Aussenlicht.LDRVerbraucher1 = 0 : Aussenlicht.LDRVerbraucher2 = 0 : Aussenlicht.TimVerbraucher1 = 0 : Aussenlicht.TimVerbraucher2 = 0
        BoxLDRUP.SelectedIndex = 3 : BoxLDRDown.SelectedIndex = 7
        ReadAllStatus()
        ' The camera settings are loaded into the Klingel fields used elsewhere, and the menu
        ' item's text and check state reflect whether the camera is enabled.
        KlingelBrowser = My.Settings.IPKamera_activ
        KlingelNAME = My.Settings.IPKamera_NAME
        KlingelPW = My.Settings.IPKamera_PW
        KlingelIP = My.Settings.IPKamera_IP
        If KlingelBrowser = True Then
            IPKamera.Text = "IP-Kamera aktiviert"
            IPKamera.Checked = True
        Else
            IPKamera.Text = "IP-Kamera aktivieren"
            IPKamera.Checked = False
        End If

        Me.Refresh()
        PIR_STATE_READ.Start()
        CheckVersionNowForUpdate.Start()
    End Sub

    ''' <summary>
    ''' Every click reads status first, then toggles between minimum and maximum size. Timer7 starts
    ''' only when expanding and the device answers, and stops on every collapse whether or not it
    ''' was running.
    ''' </summary>
    Private Sub prgLabel_Click(sender As Object, e As EventArgs) Handles prgLabel.Click
        ReadAllStatus()
        If Me.Size <> Me.MaximumSize Then
            Me.Size = Me.MaximumSize
            prgLabel.Text = "<<"
            If (isDevicealive() = True) Then Timer7.Start()
        Else
            Me.Size = Me.MinimumSize
            prgLabel.Text = ">>"
            Timer7.Stop()
        End If
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
        System.Diagnostics.Process.Start("http://vendor.example")
    End Sub

    ''' <summary>
    ''' The FORM_START_DEF choice is saved immediately so it persists. The form is hidden rather
    ''' than closed, so HouseControl_FormClosing does not run and Form1 stays open. That is why the
    ''' timers and tray icon are stopped and hidden here instead.
    ''' </summary>
    Private Sub LinkLabel2_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        My.Settings.FORM_START_DEF = "FORM1"
        My.Settings.Save()
        PIR_STATE_READ.Stop()
        TimerGetVersion.Stop()
        NotifyIcon1.Visible = False
        Form1.Show()
        Me.Hide()
    End Sub

End Class
