' Picks and drives the link to the connected device. When SerialPort1 is open, traffic goes over
' the serial port. Otherwise it goes over the network: through SendWifiStr/ReceiveAllUDP when
' garleVexZ21WLANUPDATE is set, or else over UDP or TCP as chosen by the method flag. The device
' kind is read from substrings of COM_BOX.Text, which decide the baud rate, the target IP and
' whether the bootloader uses another port. SendLikeWLAN_STRING and GetLikeWLAN_DATA form a
' send/receive pair that shares MyUsedIP, tcpClient and its wifi_write/wifi_read streams.
' GetCorrectIPofState updates MyUsedIP as a side effect that later sends rely on, and
' RestartOldFirmware uses all of this to send "E" and then "g" before resetting the shared mode
' flags.
Imports AForge.Video
Imports AForge.Video.DirectShow
Imports zxing
Imports zxing.common
Imports System.Runtime.InteropServices
Imports System.Threading
Imports System.IO
Imports System.IO.Ports
Imports Microsoft.Win32
Imports System, System.Net, System.Net.Sockets
Imports System.Net.NetworkInformation

Partial Public Class MDUpdater
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns an address by device kind. HouseControl gives Form1.IP_HouseControl and stores it in
    ''' MyUsedIP only when _forPinging is False, so pinging does not change the send target. Sound
    ''' looks the address up in the device file. Any other text returns the current MyUsedIP
    ''' unchanged.
    ''' </summary>
    Public Function GetCorrectIPofState(ByVal Device As String, ByVal _forPinging As Boolean) As String
        If InStr(1, Device, "HouseControl") > 0 Then
            If _forPinging = False Then
                MyUsedIP = Form1.IP_HouseControl
            End If
            Return Form1.IP_HouseControl
        ElseIf InStr(1, Device, "Sound") > 0 Then
            If File.Exists(MDLightPilot.pathLP_DEVICES) Then
                Dim DEVICE_HW_FILE() As String
                DEVICE_HW_FILE = File.ReadAllLines(MDLightPilot.pathLP_DEVICES)
                Dim DEVICE_found As Boolean = False
                For Each NEW_LINE_COM As String In DEVICE_HW_FILE
                    If InStr(1, NEW_LINE_COM, COM_BOX.Text) > 0 Then
                        Dim LineSplit() As String
                        ' A matching line without a "|" leaves LineSplit with one element, so
                        ' LineSplit(1) throws IndexOutOfRangeException.
                        LineSplit = NEW_LINE_COM.Split("|")

                        ' A "-" in the second field means the device has no address of its own and
                        ' falls back to Form1.IP_smartlight.
                        If LineSplit(1) = "-" Then
                            MyUsedIP = Form1.IP_smartlight
                            Return MyUsedIP
                        Else
                            MyUsedIP = LineSplit(1)
                            Return MyUsedIP
                        End If
                    End If
                Next

                If DEVICE_found = True Then
                    Exit Function
                Else
                    ' When no line matches, or when the file is absent, the address falls back to
                    ' the smartlight default and is stored in MyUsedIP.
                    MyUsedIP = Form1.IP_smartlight
                    Return MyUsedIP
                End If

            Else
                MyUsedIP = Form1.IP_smartlight
                Return MyUsedIP
            End If
        Else
            Return MyUsedIP
        End If
    End Function

    ''' <summary>
    ''' Uses the same file lookup as the Sound branch above, but a "-" entry, no match or a missing
    ''' file all keep the current MyUsedIP instead of replacing it with a default.
    ''' </summary>
    Public Function GetIPFromWLANBOXandTXT() As String
        If File.Exists(MDLightPilot.pathLP_DEVICES) Then
            Dim DEVICE_HW_FILE() As String
            DEVICE_HW_FILE = File.ReadAllLines(MDLightPilot.pathLP_DEVICES)
            Dim DEVICE_found As Boolean = False
            For Each NEW_LINE_COM As String In DEVICE_HW_FILE
                If InStr(1, NEW_LINE_COM, COM_BOX.Text) > 0 Then
                    Dim LineSplit() As String
                    LineSplit = NEW_LINE_COM.Split("|")
                    If LineSplit(1) = "-" Then
                        Return MyUsedIP
                    Else
                        MyUsedIP = LineSplit(1)
                        Return MyUsedIP
                    End If
                End If
            Next

            If DEVICE_found = True Then
                Exit Function
            Else
                Return MyUsedIP
            End If
        Else
            Return MyUsedIP
        End If
    End Function

    ''' <summary>
    ''' Over serial, the value is wrapped in a frame of the form
    ''' "+IPD,&lt;id&gt;,&lt;length&gt;:&lt;value&gt;" followed by CR LF, where length is the
    ''' character count. Example: value "E" with ID 0 is written as "+IPD,0,1:E" plus CR LF.
    ''' </summary>
    Public Sub SendLikeWLAN_STRING(ByVal value As String, ByVal ID_USER As Integer, ByVal _ReceiveSTH As Boolean)
        If SerialPort1.IsOpen = True Then
            'USB_ENVIROMENT
            SerialPort1.Write("+IPD,")
            SerialPort1.Write(CStr(ID_USER))
            SerialPort1.Write(",")
            SerialPort1.Write(CStr(value.Length))
            SerialPort1.Write(":")
            SerialPort1.Write(CStr(value))
            SerialPort1.Write(vbCr)
            SerialPort1.Write(vbLf)
        Else
            If garleVexZ21WLANUPDATE = True Then
                ' Clearing MyUsedIP means any later GetCorrectIPofState call for a box text that
                ' is neither HouseControl nor Sound returns an empty string.
                MyUsedIP = ""
                BootloaderWithOtherPort = False
                SendWifiStr(value)
            Else
                If method = False Then
                    ' Each UDP send reconnects to the address resolved from the box text, which
                    ' also refreshes MyUsedIP. It then sends the value as ASCII plus CR LF, so
                    ' characters above 127 become "?".
                    ConnectToIP(GetCorrectIPofState(COM_BOX.Text, False))
                    Dim DateneinfuegenClient() As Byte = New Byte(-1) {} 'Bytearray Client deklarieren
                    DateneinfuegenClient = System.Text.Encoding.ASCII.GetBytes(value & vbCrLf)
                    Form1.udpClient.Send(DateneinfuegenClient, DateneinfuegenClient.Length)
                Else
                    ' Closes and reconnects before every TCP send and repeats until Connected is
                    ' true, up to 11 tries. tcpClient must not be Nothing here.
                    Dim Counter As Integer = 0
                    While True
                        tcpClient.Close()
                        Thread.Sleep(20)
                        ConnectToIP(GetCorrectIPofState(COM_BOX.Text, False))
                        Thread.Sleep(15)
                        If tcpClient.Connected = True Then
                            ' WriteLine appends the writer's newline, and Flush pushes the line
                            ' out before the loop exits.
                            wifi_write.WriteLine(value.ToString)
                            wifi_write.Flush()
                            Exit While
                        End If
                        Counter += 1
                        If Counter > 10 Then
                            Exit While
                        End If
                    End While
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Over serial, the port is read only when DATA contains "AT+CIPSE". The first line read is
    ''' returned, and a second line is read and dropped. Any other serial input is handed back
    ''' unchanged, so callers can pass already received text through this function.
    ''' </summary>
    Public Function GetLikeWLAN_DATA(ByVal DATA As String) As String
        If SerialPort1.IsOpen = True Then
            If InStr(1, DATA, "AT+CIPSE") > 0 Then 'AT+CIPSEND
                Dim SerialInput As String, ReadSerial As String
                Try
                    SerialInput = SerialPort1.ReadLine()
                    If Not SerialInput = "" Then

                    End If
                Catch ex As TimeoutException
                    Return ""
                Catch ex As Exception
                    Return ""
                End Try
                ' This second read sits outside the Try, so a timeout here reaches the caller as a
                ' TimeoutException.
                ReadSerial = SerialPort1.ReadLine()
                Return SerialInput
            Else
                Return DATA
            End If
        Else
            If garleVexZ21WLANUPDATE = True Then
                If ReceiveAllUDP() = True Then
                    ' rcvString is returned only when ReceiveAllUDP reports success; otherwise the
                    ' result is an empty string.
                    Return rcvString
                Else
                    Return ""
                End If
            Else
                If method = True Then
                    Try
                        If tcpClient.Connected = True Then
                            ' If tcpClient is not connected, no Return runs and the function
                            ' yields Nothing, the default for a String function in VB.
                            Return wifi_read.ReadLine.ToString
                        End If
                    Catch ex As TimeoutException
                        Return ""
                    Catch ex As Exception
                        Return ""
                    End Try
                Else
                    ' The UDP path waits 350 ms to give the device time to answer before
                    ' GetUDP_DATA collects the reply.
                    Thread.Sleep(350)
                    Return GetUDP_DATA()
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Sets SerialPort1.BaudRate from markers in the box text. Programmer and DTB devices also get
    ''' a handshake that opens the port, so the port must be closed on entry, because Open on an
    ''' already open port throws InvalidOperationException.
    ''' </summary>
    Public Sub ConfigSerialSpeed()
        If InStr(1, COM_BOX.Text, "aerolightPro") > 0 Then
            SerialPort1.BaudRate = 128000
        ElseIf InStr(1, COM_BOX.Text, "Programmer") > 0 Or InStr(1, COM_BOX.Text, "DTB") > 0 Or InStr(1, COM_BOX.Text, "30Z USB") > 0 Or InStr(1, COM_BOX.Text, "garleVex") > 0 Then
            If InStr(1, COM_BOX.Text, "Programmer") > 0 Or InStr(1, COM_BOX.Text, "DTB") > 0 Then
                ' This fixed byte sequence is the probe written in both handshake rounds. A reply
                ' containing "MDTERM" ends a round early.
                Dim SendString As String = Chr(255) & Chr(255) & vbNullChar & Chr(171) & vbLf
                SerialPort1.BaudRate = 9600
                ' Windows-1252 is set before writing so the characters above 127 are not
                ' turned into "?", which SerialPort's default ASCII encoding would do.
                SerialPort1.Encoding = System.Text.Encoding.GetEncoding(1252)
                SerialPort1.ReadTimeout = 5500
                SerialPort1.WriteTimeout = 1550
                ' Open sits outside the Try, so a port that cannot be opened throws to the caller.
                SerialPort1.Open()
                Dim SerialInput As String
                Try
                    If SerialPort1.IsOpen = True Then
                        Dim Counter As Integer = 0
                        Do
                            SerialPort1.Write(SendString)
                            Thread.Sleep(20)
                            SerialInput = If(SerialPort1.BytesToRead > 0, SerialPort1.ReadExisting(), "")
                            If InStr(1, SerialInput, "MDTERM") > 0 Then
                                Exit Do
                            End If
                            Counter += 1
                            ' The counter is checked after each write, so the 9600 round writes
                            ' the probe at most 6 times, 20 ms apart.
                            If Counter > 5 Then
                                Exit Do
                            End If
                        Loop
                    End If
                Catch ex As Exception
                End Try

                ' The port is reopened at 57600 for a second round of at most 11 writes, because
                ' Counter > 10 ends that round.
                SerialPort1.Close()
                SerialPort1.BaudRate = 57600
                SerialPort1.Open()
                If SerialPort1.IsOpen = True Then
                    Dim Counter As Integer = 0
                    Do
                        SerialPort1.Write(SendString)
                        Thread.Sleep(20)
                        SerialInput = If(SerialPort1.BytesToRead > 0, SerialPort1.ReadExisting(), "")
                        If InStr(1, SerialInput, "MDTERM") > 0 Then
                            Exit Do
                        End If
                        Counter += 1
                        If Counter > 10 Then
                            Exit Do
                        End If
                    Loop

                    ' The port is left closed after the handshake, so the caller opens it again at
                    ' the baud rate chosen below.
                    SerialPort1.Close()
                    Thread.Sleep(80)
                End If
            End If

            ' Every device in this branch ends at 57600, whether or not it got the handshake.
            Thread.Sleep(350)
            SerialPort1.BaudRate = 57600
        Else
            SerialPort1.BaudRate = 38400
        End If
        ' EEpromMatix is checked after DMSA, so a name containing both ends at 38400.
        If InStr(1, COM_BOX.Text, "DMSA") > 0 Then
            ' A DMSA marker overrides whatever rate the branches above chose.
            SerialPort1.BaudRate = 115200
        End If
        If InStr(1, COM_BOX.Text, "EEpromMatix") > 0 Then
            SerialPort1.BaudRate = 38400
        End If
        Exit Sub
    End Sub

    ''' <summary>
    ''' Returns True when any of the three network-update flags is set.
    ''' </summary>
    Public Function ifWLAN_UPDATED() As Boolean
        If WLAN_UPDATE = True Or RealWLAN_UPDATE = True Or garleVexZ21WLANUPDATE = True Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' True during a network update when the box text has no "(COM" marker and none of the listed
    ''' device names, which is the case treated as HouseBasic in RestartOldFirmware.
    ''' </summary>
    Public Function isHouseBsaic() As Boolean
        If ifWLAN_UPDATED() = True And InStr(1, COM_BOX.Text, "(COM") = 0 And InStr(1, COM_BOX.Text, "aerolight") = 0 And InStr(1, COM_BOX.Text, "LaserLight") = 0 And
            InStr(1, COM_BOX.Text, "smartlight") = 0 And InStr(1, COM_BOX.Text, "HouseControl") = 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Depends only on the box text and ignores the update flags, unlike isBootDifferentPort below,
    ''' which applies the same name test but also requires ifWLAN_UPDATED.
    ''' </summary>
    Public Function isWlanDevice() As Boolean
        If InStr(1, COM_BOX.Text, "(COM") <= 0 And (InStr(1, COM_BOX.Text, "aerolight") > 0 Or InStr(1, COM_BOX.Text, "HouseControl") > 0 Or
            InStr(1, COM_BOX.Text, "smartlight") > 0 Or InStr(1, COM_BOX.Text, "LaserLight") > 0 Or InStr(1, COM_BOX.Text, "HouseBasic") > 0) Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Function isBootDifferentPort() As Boolean
        If ifWLAN_UPDATED() = True And InStr(1, COM_BOX.Text, "(COM") = 0 And (InStr(1, COM_BOX.Text, "aerolight") > 0 Or InStr(1, COM_BOX.Text, "HouseControl") > 0 Or
            InStr(1, COM_BOX.Text, "smartlight") > 0 Or InStr(1, COM_BOX.Text, "LaserLight") > 0 Or InStr(1, COM_BOX.Text, "HouseBasic") > 0) Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Function Switch_USB_WLAN_RECEIVE() As String
        If SerialPort1.IsOpen = True Then
            ' ReadLine blocks until a newline arrives or ReadTimeout expires. A closed port gives
            ' an empty string, which GetLikeWLAN_DATA's network path does not use.
            Return SerialPort1.ReadLine.ToString
        Else
            Return ""
        End If
    End Function

    Public Function ismXionORprg_Type() As Boolean
        ' "Matix" also matches names containing "EEpromMatix".
        If InStr(1, COM_BOX.Text, "Matix") > 0 Or InStr(1, COM_BOX.Text, "Programmer") > 0 Or InStr(1, COM_BOX.Text, "DTB") > 0 Or InStr(1, COM_BOX.Text, "garleVex") > 0 Or InStr(1, COM_BOX.Text, "DMSA") > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Sub WhichFirmwareOfmXion(ByVal PopUpDialog As Boolean)
        ' The type fields are cleared first, so a box text without "MFB" leaves them empty.
        ' garleVexFirmwareType, garleVexDevice and ConDevice keep their previous values.
        garleVexType = ""
        garleVexDeviceTypeIsDCC = False
        garleVexDCC_Type = 0
        garleVexDCC_SubType = 0

        ' Only box text containing "MFB" fills the type fields and shows the firmware type in
        ' labeldeviceused.
        If InStr(1, COM_BOX.Text, "MFB") > 0 Then
            garleVexType = "MFB"
            ConDevice = "garleVex MFB"
            garleVexFirmwareType = "garleVexMFB"
            garleVexDevice = "atmega328"
            labeldeviceused.Text = garleVexFirmwareType
            garleVexDeviceTypeIsDCC = True
            garleVexDCC_Type = 1
            garleVexDCC_SubType = 0
            Me.Refresh()
        End If
    End Sub

    Public Sub RefreshMeifOK(ByVal NewRefreshCounter As Int32)
        ' Repaints the two controls only when the counter value changes, so repeated calls with
        ' the same value cost nothing.
        If Not RefreshCounter = NewRefreshCounter Then
            RefreshCounter = NewRefreshCounter
            HEXpercent.Refresh()
            labelState.Refresh()
        End If
    End Sub

    Public Sub RestartOldFirmware()
        ' When the port is closed and no network update is active, the branch is skipped and only
        ' the flag reset at the end runs.
        If SerialPort1.IsOpen = True Or ifWLAN_UPDATED() = True Then
            If garleVexUpdate = True Then
                SerialPort1.Write("-")
                SerialPort1.Write(vbLf)
            ElseIf SoundConversion = True Then
                ResetFormToBegin()
                TrennenVerbinden.Text = "Verbinden"
                Me.Refresh()
            Else
                Dim SerialInput As String = ""
                If isHouseBsaic() = True Then
                    ' For HouseBasic, method is forced to False, which makes the sends use UDP and
                    ' skips reading a reply further down.
                    method = False
                End If
                If SerialPort1.IsOpen = True Then
                    ' Drains pending serial input so that a later ReadExisting sees only the
                    ' answer to "g". The drained text is discarded.
                    Dim SerialReadid As String = If(SerialPort1.BytesToRead > 0, SerialPort1.ReadExisting(), "")
                End If


                If ifWLAN_UPDATED() = True Then
                    ' BootPortUsageNow is False while "E" is sent. For boot-different-port devices
                    ' it is set True only after a 1200 ms wait, so "g" is sent with it True.
                    BootPortUsageNow = False
                    SendLikeWLAN_STRING("E", NormalUserID, False)
                Else
                    SerialPort1.Write("E")
                    SerialPort1.Write(vbLf)
                End If

                Thread.Sleep(25)

                If isBootDifferentPort() = True Then
                    Thread.Sleep(1200)
                    BootloaderWithOtherPort = True
                    BootPortUsageNow = True
                End If

                If ifWLAN_UPDATED() = True Then
                    SendLikeWLAN_STRING("g", NormalUserID, True)
                Else
                    SerialPort1.Write("g")
                    SerialPort1.Write(vbLf)
                End If

                Thread.Sleep(35)
                ' With method False (UDP), no reply is read and the success balloon is shown
                ' without confirmation.
                If method = False Then
                    NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Alte Firmware wurde wieder gestartet", ToolTipIcon.Info)
                Else
                    Try
                        If ifWLAN_UPDATED() = True Then
                            ' Over the network, Switch_USB_WLAN_RECEIVE returns an empty string
                            ' and GetLikeWLAN_DATA does the actual read.
                            SerialInput = GetLikeWLAN_DATA(Switch_USB_WLAN_RECEIVE())
                            If method = False Then
                                SerialInput = SerialInput & "g+"
                            End If
                        Else
                            SerialInput = If(SerialPort1.BytesToRead > 0, SerialPort1.ReadExisting(), "").ToString
                        End If

                        ' The restart counts as confirmed only if the reply contains "g+". Any
                        ' other reply shows no message.
                        If InStr(1, SerialInput, "g+") > 0 Then
                            NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Alte Firmware wurde wieder gestartet", ToolTipIcon.Info)
                        End If
                    Catch ex As TimeoutException
                        NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Zeitüberschreitung. Bitte gerät manuell neustarten!", ToolTipIcon.Error)
                        ResetFormToBegin()
                        TrennenVerbinden.Text = "Verbinden"
                    Catch ex As Exception
                        NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Alte Firmware konnte nicht gestartet werden", ToolTipIcon.Error)
                        ResetFormToBegin()
                        TrennenVerbinden.Text = "Verbinden"
                    End Try
                End If

                ' ResetFormToBegin runs here after both the success and the error paths, so the
                ' catches above call it a second time.
                ResetFormToBegin()

                TrennenVerbinden.Text = "Verbinden"
                Me.Refresh()
            End If

        End If


        ' These flags are reset on every path through the method, and method returns to True so
        ' the next session uses TCP.
        WLAN_UPDATE = False
        HouseControlFlag = False
        RealWLAN_UPDATE = False
        BootPortUsageNow = False
        SoundFileCreate.Enabled = True
        BootloaderWithOtherPort = False
        method = True
    End Sub

    Public Sub PingAsyncDevice(ByVal device_run As Byte)
        Dim ping As New System.Net.NetworkInformation.Ping
        AddHandler ping.PingCompleted, AddressOf Ping_Completed
        ' Resolves the address with _forPinging True so that a HouseControl ping does not
        ' overwrite MyUsedIP. A new Ping with its own handler is made for each call, and it waits
        ' up to 50 ms before Ping_Completed receives the result.
        ping.SendAsync(GetCorrectIPofState(Wlan_Devices_Fix_IP(device_run), True), 50, Nothing)
    End Sub

    Public Function isBluetoothDevice() As Boolean
        ' The Bluetooth check uses only box-text markers and does not look at any port state.
        If InStr(1, COM_BOX.Text, "DMSA") > 0 Or InStr(1, COM_BOX.Text, "DTB") > 0 Or InStr(1, COM_BOX.Text, "ScaffBox") > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

End Class
