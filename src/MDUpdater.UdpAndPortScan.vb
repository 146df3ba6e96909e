Imports System.Drawing.Imaging
Imports System.IO
Imports System.Text
Imports System.Net
Imports System.Net.Sockets
Imports System.IO.Ports
Imports System.Threading
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.MyServices

Partial Public Class MDUpdater
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Data is dropped without notice while ServerOpen is False. length is a Byte, so one call
    ''' sends at most 255 bytes.
    ''' </summary>
    Public Function SendWifi(ByVal byteCommand() As Byte, ByVal length As Byte)
        If ServerOpen Then
            subscriber.Send(byteCommand, length)
        End If
    End Function

    Public Function SendWifiStr(ByVal data As String)
        ' Trims, then appends CR LF, so " PING " becomes "PING" plus CR LF, 6 bytes. The total
        ' must stay within 255 bytes for SendWifi.
        Dim b() As Byte = Encoding.ASCII.GetBytes(data.Trim & vbCrLf)
        SendWifi(b, b.Length)
    End Function
    '# CLIENT functions for UDP
    Public Function InitializeGetUDP()
        If Not ServerOpen Then
            Timer7.Stop()    '300ms nach allen daten ein neuer
            ServerOpen = True
            Try
                ' Port 0 binds to any free local port chosen by the system. ServerOpen was set
                ' first, so a failure here leaves it False and skips the setup below.
                subscriber = New UdpClient(0)        ' stellt einen client auf den empf
            Catch ex As Exception
                ServerOpen = False
            End Try
            If ServerOpen Then
                subscriber.Client.ReceiveTimeout = 20 '300 default (ich weiß nicht was es heißt vl im ms)
                subscriber.Client.SendTimeout = 350
                subscriber.Client.ReceiveBufferSize = 20000 ' wurde auf 20000 reduziert
                ' A poll from the UI thread never waits for a datagram. ReceiveUDP relies on
                ' catching the exception this gives when nothing is queued.
                subscriber.Client.Blocking = False     '1.wenn true wartet der thread auf daten 2.obwohl es threading set to Waiting hat empfängt er daten des senders vorher nicht (sieht es aber)
                subscriber.EnableBroadcast = True      'eventuell vl aber nicht nötig um broadcast zu empfangen?
                subscriber.MulticastLoopback = False
                ' Connect fixes the default destination for Send and drops datagrams from other
                ' senders. IP_TEXTBOX must hold a valid address; when Parse or Connect throws, the
                ' socket is closed, ServerOpen is cleared and the exception is passed on.
                Try
                    subscriber.Connect(System.Net.IPAddress.Parse(IP_TEXTBOX.Text.Trim), 21105)
                Catch ex As Exception
                    subscriber.Close()
                    ServerOpen = False
                    Throw
                End Try
            End If
        End If
        ' Only sets the interval; the timer stays stopped from above.
        If ServerOpen Then Timer7.Interval = 200   ' timer 7 darf erst scharf gefsagt werden wenn der socket bereit zum empfangen ist (es wäre also gut) dass das programm auf einen kontakt mit dem sender hinweist
    End Function

    ''' <summary>
    ''' Clears ServerOpen and stops Timer7 even when nothing was open, so it can be called
    ''' repeatedly.
    ''' </summary>
    Public Function DeinitializeGetUDP()
        If ServerOpen Then
            Timer7.Stop()
            Try        'during disconnection errors can occour when
                subscriber.Close() ' war ausgeschaltet

            Catch ex As Exception
                'network timeout (2 sec)
            End Try
        End If
        ServerOpen = False
        Timer7.Stop()
    End Function

    Public Function ReceiveUDP() As String
        rcvString = ""
        Dim receiveBytes() As Byte
        Try
            ' On the non-blocking socket, an empty queue makes Receive throw at once, and the
            ' Catch leaves receiveBytes Nothing. ep receives the sender's endpoint.
            receiveBytes = subscriber.Receive(ep)
        Catch ex As Exception
            'FEHLER WIRD NACH DEM ABSCHALTEN VON LP AUßERHALB DES VERGLEICHS NOCH EINMAL IN DIE FUNCTION HINEINGESPRUNGEN
        End Try
        If (Not (receiveBytes Is Nothing)) Then
            ' Datagrams under 3 bytes are dropped and give "", the same result as no data.
            If (receiveBytes.Length >= 3) Then
                rcvString = Encoding.ASCII.GetString(receiveBytes)
                Timer7.Stop() ' tagdaff hat ganze window ausgeblendet
            End If
        End If
        Return rcvString
    End Function
    Private Sub Timer7_Tick(sender As Object, e As EventArgs) Handles Timer7.Tick
        ' Polls only while the serial port is closed and IsmXionZ21WLAN holds; the result is left
        ' in rcvString.
        If Not SerialPort1.IsOpen And IsmXionZ21WLAN() Then ' MODZE OR MODZ    
            ReceiveUDP()
        End If
    End Sub
    ''' <summary>
    ''' Returns True only when compareStr was found before TimerUDPTimeOut set
    ''' UDPWaitTimedOut.
    ''' </summary>
    Public Function IsUDPdataReceived(compareStr As String) As Boolean 'vl 200 aufgerufen // stoppt aber abbruch des wait for sether daten beim form shunk funzt nicht
        'Restart Receive Function until isnot Receivedstr compares to first Encoded String \\ UDPWaitDone is set True when Compare is confirmed
        UDPWaitTimedOut = False
        UDPWaitDone = False
        'Receive while udp data is received for first time in subroutine

        TimerUDPTimeOut.Start()
        While UDPWaitDone = False 'until confirmed or TimerUDPTimeOut fires

            ' Each datagram is searched on its own, so compareStr must arrive within one datagram.
            ' An empty compareStr matches on the first pass, since InStr returns 1 for an empty
            ' search string.
            If InStr(1, ReceiveUDP, compareStr) > 0 Then
                UDPWaitDone = True     'Stops the While loop / is set True after the Compare is confirmed
            End If
            If UDPWaitTimedOut = True Then
                UDPWaitDone = True
            End If
            ' Keeps the form responsive while this loop holds the UI thread, so user actions can
            ' run inside this call.
            Application.DoEvents()
        End While

        TimerUDPTimeOut.Stop()
        If UDPWaitTimedOut = True Then
            Return False
        Else
            Return UDPWaitDone 'Returns true when the aimed comparision is executed 
        End If
    End Function
    Public Function ReceiveAllUDP() As Boolean 'vl 200 aufgerufen // stoppt aber abbruch des wait for sether daten beim form shunk funzt nicht
        'keeps receiving until everything has been stored to written variable ; Variable rcvString is reset before every statement and used by other functions
        UDPWaitTimedOut = False
        UDPWaitDone = False
        rcvString = ""
        'Receive as long as udp data is received for first time in subroutine
        TimerUDPTimeOut.Start()
        While UDPWaitDone = False 'until confirmed or TimerUDPTimeOut fires
            ' ReceiveUDP resets rcvString itself, and the loop leaves on the first non-empty
            ' result. rcvString therefore ends up holding exactly one datagram, or "" on timeout.
            rcvString += ReceiveUDP()
            Application.DoEvents()
            If rcvString <> "" Then
                UDPWaitDone = True     'Stops the While loop / is set True after the Compare is confirmed
                Exit While
            End If
            If UDPWaitTimedOut = True Then
                rcvString = ""
                Exit While
            End If
        End While

        TimerUDPTimeOut.Stop()
        If UDPWaitTimedOut = True Then
            Return False
        Else
            Return True 'Returns only after everything has been printed(received) 
        End If
    End Function
    Public Function GetPortAndIDNamesLP() As String()
        Dim COMID As Object
        Dim objWMI As Object : objWMI = GetObject("winmgmts:\\.\root\cimv2")
        Dim objItems As Object : objItems = objWMI.ExecQuery("Select * From Win32_PnPEntity")
        Dim nextItem As String
        ' Capacities are fixed at 10001 Bluetooth entries per list and 1001 result entries. More
        ' than that raises an exception that ends the scan.
        Dim y(10000) As String 'ursprünglich 200  da dort m anchmal name zweimal genannt hat   //neu erweitert um zu sehen was alles angeschlossen ist------ evntl liste deradnre häufig vorkommnie bereinigen selbst für kompiablität mit alten version dann könnt amn liste horizontal durchsuche
        'sortiert jetzt nach hinzugefügtem seriell usb plug
        Dim y2(10000) As String 'UNSORTIERT^^
        Dim b(1000) As String 'alle COM häfen ausgegeben in liste welche devices dran sind // + auch DMSA-  Box wird erkannt/ LaserLight und die drahtlose Programm und Updateübertragung wird erkannt!!!
        Dim k(5) As Integer 'k(0)=COM k(1)= Seriell USB

        ' Stored ports that no longer look like "... (COMn)" are cleared, and LightPilotCOM must
        ' also contain "aerolightPro". The scan below refills them from what is attached.
        If InStr(1, My.Settings.LightPilotCOM, "(COM") <= 0 Or InStr(1, My.Settings.LightPilotCOM, "aerolightPro") <= 0 Then My.Settings.LightPilotCOM = "Bitte wählen"
        If InStr(1, My.Settings.UpdaterCOM, "(COM") <= 0 Then My.Settings.UpdaterCOM = "Bitte wählen"
        If InStr(1, My.Settings.EEPromMatixCOM, "(COM") <= 0 Then My.Settings.EEPromMatixCOM = "Bitte wählen"
        If InStr(1, My.Settings.ProgrammerCOM, "(COM") <= 0 Then My.Settings.ProgrammerCOM = "Bitte wählen"
        If InStr(1, My.Settings.DMSA_COM, "(COM") <= 0 Then My.Settings.DMSA_COM = "Bitte wählen"
        If InStr(1, My.Settings.ScaffBox_COM, "(COM") <= 0 Then My.Settings.ScaffBox_COM = "Bitte wählen"
        My.Settings.Save()

        Try
            For Each COMID In objItems
                nextItem = (COMID.Caption & "{" & COMID.DeviceID)
                ' Every branch of this test requires "BTHENUM", so only Bluetooth entries pass.
                ' Entries with "COM" in caption or ID are port entries (y); the rest are device
                ' nodes (y2), paired with their ports below.
                If (InStr(1, nextItem, "Seriell") > 0 Or InStr(1, nextItem, "Serial") > 0 Or InStr(1, nextItem, "BTHENUM\DEV") > 0) And InStr(1, nextItem, "BTHENUM") > 0 Then 'mit BLUETOOTH VERSUCH ZU RETTEN/ HIER DIE ENUMRATION kann nicht sein wie funnzt overhaupt die clickfunction  '       ---virtual bluetooth seriell comm ports are the same as in real world??????? not wtf???????

                    If InStr(1, nextItem, "COM") > 0 Then
                        y(k(0)) = nextItem '' com werden gefunden über die 
                        k(0) += 1       ' liste mit entsprechend zugeordneten COM port nummer
                    Else
                        y2(k(1)) = nextItem '' com werden gefunden über die 
                        k(1) += 1       ' liste mit entsprechend zugeordneten COM port nummer
                    End If
                End If
                ' if two same occur... 
                If (InStr(1, nextItem, "Seriell") > 0 Or InStr(1, nextItem, "Serial") > 0) And InStr(1, nextItem, "FTDIBUS") > 0 Then
                    'Prüfen welches Device ist dann connecten 

                    If InStr(1, nextItem, "SA") > 0 Then
                        ' The port is the fourth space-separated word of the caption. For example
                        ' "USB Serial Port (COM5)" gives "(COM5)" and the entry "DMSA (COM5)". A
                        ' caption with fewer than four words throws, which ends the whole scan
                        ' through the outer Catch.
                        Dim PortName = nextItem.Split("{")
                        PortName = PortName(0).Split(" ")
                        b(k(3)) = "DMSA " & PortName(3)

                        My.Settings.DMSA_COM = b(k(3))
                        My.Settings.Save()
                        k(3) += 1
                    End If
                    If InStr(1, nextItem, "MX") > 0 Then
                        Dim PortName = nextItem.Split("{")
                        PortName = PortName(0).Split(" ")
                        b(k(3)) = "E²PromMatix " & PortName(3)

                        My.Settings.EEPromMatixCOM = b(k(3))
                        My.Settings.Save()
                        k(3) += 1
                    End If
                    If InStr(1, nextItem, "V2") > 0 Then
                        Dim PortName = nextItem.Split("{")
                        PortName = PortName(0).Split(" ")
                        b(k(3)) = "aerolightPro " & PortName(3)

                        My.Settings.LightPilotCOM = b(k(3))
                        My.Settings.Save()
                        k(3) += 1
                    End If
                    If InStr(1, nextItem, "PR") > 0 Then
                        Dim PortName = nextItem.Split("{")
                        PortName = PortName(0).Split(" ")
                        b(k(3)) = "MD Programmer " & PortName(3)

                        My.Settings.ProgrammerCOM = b(k(3))
                        My.Settings.Save()
                        k(3) += 1
                    End If
                    ' Also writes ProgrammerCOM, so when "PR" and "30" both match, the "garleVex
                    ' 30Z USB" name is the one kept.
                    If InStr(1, nextItem, "30") > 0 Then
                        Dim PortName = nextItem.Split("{")
                        PortName = PortName(0).Split(" ")
                        b(k(3)) = "garleVex 30Z USB " & PortName(3)

                        My.Settings.ProgrammerCOM = b(k(3))
                        My.Settings.Save()
                        k(3) += 1
                    End If
                    ' Adds two entries for the same port and leaves the settings untouched.
                    If InStr(1, nextItem, "A5") > 0 Then
                        Dim PortName = nextItem.Split("{")
                        PortName = PortName(0).Split(" ")
                        b(k(3)) = "garleVex 30Z USB " & PortName(3)
                        k(3) += 1
                        Dim PortName2 = nextItem.Split("{")
                        PortName2 = PortName2(0).Split(" ")
                        b(k(3)) = "MD Programmer " & PortName2(3)
                        k(3) += 1

                    End If
                End If

            Next
            ' Pairs each Bluetooth device node with a port entry. The third "_"-separated part
            ' after "{" in the node's ID must appear in the port entry; for example "A_B_C"
            ' searches for "C". The result is the node's caption plus the third space-separated
            ' word of the port entry, cut at "{".
            For g = 0 To k(1) - 1
                Dim Port As String() = y2(g).Split("{")
                Port = Port(1).Split("_")
                For ds = 0 To k(0) - 1
                    If InStr(1, y(ds), Port(2)) > 0 Then
                        Dim PortName2 = y(ds).Split(" ") ' INPUT becomes PortName()
                        PortName2 = PortName2(2).Split("{")
                        Dim Lightpilot = y2(g).Split("{")
                        b(k(3)) = Lightpilot(0) & " " & PortName2(0)
                        If InStr(1, b(k(3)), "aerolightPro") > 0 Then My.Settings.LightPilotCOM = b(k(3))
                        My.Settings.Save()
                        k(3) += 1
                    End If
                Next


            Next
        Catch
        End Try
        ' Any exception above, including an array running full, ends the scan. b is returned with
        ' whatever was added so far, and its unused slots are Nothing.
        Return b

    End Function
    ''' <summary>
    ''' Returns the text between the first "(" and the next ")", so "MD Programmer (COM3)" gives
    ''' "COM3". Without a "(" the split fails, the Catch swallows it and the result is Nothing, so
    ''' the caller then builds "()".
    ''' </summary>
    Public Function GetCOM_ID_PORTonlyLP(ByVal DeviceString As String) As String
        Try
            Dim DeviceName = DeviceString.Split("(") '' wenn statt device name ein text etc übergeben wbird erprobt noch wies sich verhält
            DeviceName = DeviceName(1).Split(")")
            Return DeviceName(0)
        Catch
            'An error occoured

        End Try

    End Function
    Public Sub GetComsAndConvert()

        Dim Programmer = "(" & GetCOM_ID_PORTonlyLP(My.Settings.ProgrammerCOM.ToString) & ")"
        myPort = GetPortAndIDNamesLP()

        If COM_BOX.Items.Count > 0 Then
            Dim bo As Boolean = False
            ' CByte caps the list at 256 items, and a larger list throws OverflowException. The
            ' bound is fixed at entry while RemoveAt shrinks the list, hence the guard on the next
            ' line.
            For u = 0 To CByte(COM_BOX.Items.Count - 1)
                If u < COM_BOX.Items.Count Then
                    ' Network device names and empty items are always kept. Any other item stays
                    ' only if some scanned entry contains it.
                    If Not COM_BOX.Items(u) = "" And InStr(1, COM_BOX.Items(u), "aerolightPro") <= 0 And InStr(1, COM_BOX.Items(u), "aerolight") <= 0 And InStr(1, COM_BOX.Items(u), "smartlight") <= 0 And InStr(1, COM_BOX.Items(u), "HouseControl") <= 0 And InStr(1, COM_BOX.Items(u), "LaserLight") <= 0 And InStr(1, COM_BOX.Items(u), "HouseBasic") <= 0 Then
                        For i = 0 To myPort.Length - 1
                            If InStr(1, myPort(i), COM_BOX.Items(u)) > 0 Then
                                bo = True
                            End If
                        Next
                        'Weil log eintraege
                        If bo = False And InStr(1, COM_BOX.Items(u), "garleVex") <= 0 Then
                            COM_BOX.Items.RemoveAt(u)
                            u -= 1
                        End If
                        bo = False
                    End If
                End If
            Next
        End If

        For d = 0 To myPort.Length - 1

            ' Also skips the Nothing slots returned by the scan, since Nothing compares equal to
            ' "" here.
            If Not myPort(d) = "" Then
                If Not COM_BOX.Items.Contains(myPort(d)) Then   'myPort = Liste aller angemeldeteten COM Ports
                    Try '------------------ DIE COM BOX ZEIGT HIER BEREITS ALLE ANGESCHLOSSENEN COM PORTS
                        COM_BOX.Items.Add(myPort(d))
                    Catch ex As Exception

                    End Try


                    ' Settings are updated only for ports new to the list; a port already shown
                    ' keeps whatever setting it had.
                    If InStr(1, myPort(d), "MD Programmer") > 0 Then
                        My.Settings.ProgrammerCOM = myPort(d)
                        My.Settings.Save()
                        Programmer = "(" & GetCOM_ID_PORTonlyLP(My.Settings.ProgrammerCOM.ToString) & ")"
                    End If
                    If InStr(1, myPort(d), "DMSA") > 0 Then
                        My.Settings.DMSA_COM = myPort(d)
                        My.Settings.Save()
                    End If
                    ' "DTB" ports are stored as ProgrammerCOM too, overwriting an "MD Programmer"
                    ' match from the same pass.
                    If InStr(1, myPort(d), "DTB") > 0 Then
                        My.Settings.ProgrammerCOM = myPort(d)
                        My.Settings.Save()
                    End If
                    If InStr(1, myPort(d), "ScaffBox") > 0 Then
                        My.Settings.ScaffBox_COM = myPort(d)
                        My.Settings.Save()
                    End If

                End If
            End If
        Next

    End Sub
    Public Sub ResetFormToBegin() 'Entfernt Jungs

        TimerErrorOccoured.Stop()

        ' Runs before TextBoxFlash is cleared further down, because that text is the path of the
        ' file deleted here. A failed delete is ignored.
        If Form1.EXT_UPDATE_START = 1 Or SelfDownLoad = 1 Then
            Try
                My.Computer.FileSystem.DeleteFile(TextBoxFlash.Text)
            Catch
            End Try

            Form1.EXT_UPDATE_START = 0
            SelfDownLoad = 0
        End If
        TimerDataReceived.Stop()
        TimerSendData.Stop()
        IP_TEXTBOX.Enabled = True 'true
        SetBaseCardorDisplayPRG = "B"
        BasicVersion = 0
        PrgEingeleitet = 0

        buffer = 0
        HEXAktiv = 0
        EEPAktiv = 0
        IntelLineMax = 0
        HEXProcess = 0
        EEPProcess = 0
        IntelJumper = 0
        ucHEXLineIndicator = 0
        ucHEXPageIndicator = 0
        ucEEPLineIndicator = 0
        ucEEPPageIndicator = 0
        ucHEXError = 0
        ucEEPError = 0
        WriteByte = 0
        labelState.Text = ""   ''
        TextBoxFlash.Text = "" ''
        labeldeviceused.Text = ""
        garleVexDeviceTypeIsDCC = False
        BootloaderWithOtherPort = False
        garleVexType = ""
        garleVexFirmwareType = ""
        garleVexDevice = ""
        ConDevice = "unbekannt"
        ConDeviceHalf = "unbekannt"
        TrennenVerbinden.Text = "Verbinden"

        BootPortUsageNow = False
        WLAN_UPDATE = False
        RealWLAN_UPDATE = False
        labelState.BackColor = Color.WhiteSmoke
        flashbutton.Enabled = False
        SoundFileCreate.Enabled = True
        Progress_HEX.Visible = False
        HEXpercent.Visible = False
        TrennenVerbinden.Enabled = True
        COM_BOX.Enabled = True
        garleVexZ21WLANUPDATE = False
        LabelProgState.Visible = False
        NoEEProm.Checked = True
        NoEEProm.Visible = True
        NoEEProm.Enabled = True
        start_updatebtn.Enabled = False
        LinkLabel2.Enabled = True
        garleVexUpdate = False
        Form1.UpdateDevice = "unbekannt"
        SoundConversion = False

        Form1.EXT_UPDATE_START = 0
        Form1.COM_PORT_UPDATE = ""
        Form1.HouseControlTyp = 0
        Timer2.Start()
        Rows = 2
        BytesForPage = ""
        Row_Run = 0  ''
        start = False
        Jumper = 0  ''
        ROW_CNT = 0 ''
        EOF_cnt = 0
        ControlByte = False
        ErrorOcoured = False
        ExitTryNow = False
        steadyLine = 1
        startEEP = False
        EEP_WRITE_BYTE = "X"
        ReadedData = ""
        If SerialPort1.IsOpen = True Then
            SerialPort1.Close()
        End If
        Me.Refresh()
        RefreshCounter = 0
        MyUsedIP = "0.0.0.1"
        ' method True makes the next ConnectToIP use TCP, also after a failed connect, since the
        ' Catch blocks there call this reset.
        method = True 'garleVexZ21wlanUPDATE
        UpdateTCPnoClose = False
        Form1.FlushUDPBuffer()
        If TcpCLIENT.Connected = True Then
            TcpCLIENT.Close()
        End If
    End Sub
    Public Sub ConnectToIP(ByVal IP As String)
        Try
            If method = False Then          '  UDP
                If BootloaderWithOtherPort = True And BootPortUsageNow = True Then
                    If isHouseBsaic() = True Then
                        Form1.udpClient.Connect(My.Settings.IP_Multicast, 3020)
                    Else
                        Form1.udpClient.Connect(My.Settings.IP_Multicast, 4030)
                    End If
                Else
                    If isHouseBsaic() = True Then
                        Form1.udpClient.Connect(My.Settings.IP_Multicast, 3030)
                    Else
                        Form1.udpClient.Connect(My.Settings.IP_Multicast, 4040)
                    End If
                End If
            Else

                ' A new TcpClient is made on every call. Bootloader transfers use port 2010,
                ' normal traffic 2020.
                If TcpCLIENT IsNot Nothing Then TcpCLIENT.Close()
                TcpCLIENT = New System.Net.Sockets.TcpClient()
                If BootloaderWithOtherPort = True And BootPortUsageNow = True Then 'Performs the Protocol and Hexfile Transfer to the Bootloader programms which are working under separate Ports
                    TcpCLIENT.Connect(IP, 2010)
                Else
                    TcpCLIENT.Connect(IP, 2020)
                End If
                ' Timeouts are in milliseconds and govern later reads and writes on the stream,
                ' not Connect itself.
                TcpCLIENT.ReceiveTimeout = 10000 'false
                TcpCLIENT.SendTimeout = 2000
                TcpCLIENT.ReceiveBufferSize = 5000


                If TcpCLIENT.Connected = True Then
                    wifi = TcpCLIENT.GetStream()
                    ' Windows-1252 maps each character to a
                    ' single byte.
                    wifi_write = New StreamWriter(wifi, System.Text.Encoding.GetEncoding(1252))
                    wifi_read = New StreamReader(wifi, System.Text.Encoding.GetEncoding(1252))
                End If


            End If
        Catch ex As TimeoutException
            NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Zeitüberschreitung. Bitte erneut versuchen", ToolTipIcon.Error)
            ErrorOcoured = True       'Stops Communication
            ResetFormToBegin()
        Catch ex As Exception
            ' Connect failures arrive here, typically as SocketException. The TimeoutException
            ' handler must stay above this one, or it would never be reached.
            NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Keine Verbindung zur IP möglich", ToolTipIcon.Error)
            ErrorOcoured = True
            ExitTryNow = True              'Breaks a subcondition
            ResetFormToBegin()
        End Try
    End Sub
    Public Function GetIPFromTxT(ByVal Device As String)
        ' Without the file, or when no line and no known name matches, the function returns
        ' Nothing.
        If File.Exists(MDLightPilot.pathLP_DEVICES) Then
            Dim allDevices As String() = File.ReadAllLines(MDLightPilot.pathLP_DEVICES)
            Dim line As String()
            Dim found As Boolean = False
            Dim IP As String = "0.0.0.1"
            For Each item As String In allDevices
                If InStr(1, item, "|") > 0 And InStr(1, item, Device) > 0 Then
                    line = item.Split("|")
                    IP = line(1)
                    found = True

                    Return IP
                End If
            Next

            If found = True Then Return IP
            If InStr(1, Device, "smartlight") > 0 Or InStr(1, Device, "Sound") > 0 Then
                Return ZalriVik.Form1.IP_smartlight
            ElseIf InStr(1, Device, "aerolightPro") > 0 Then
                Return ZalriVik.Form1.IP_aerolightPro
            ElseIf InStr(1, Device, "aerolight") > 0 Then
                Return ZalriVik.Form1.IP_aerolight
            ElseIf InStr(1, Device, "LaserLight") > 0 Then
                Return ZalriVik.Form1.IP_LaserLight
            Else
                'MinisXion enthält kein Firmware Upload
            End If
        End If
    End Function

End Class
