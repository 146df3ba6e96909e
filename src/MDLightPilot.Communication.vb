Imports Microsoft.VisualBasic.FileIO
Imports System.IO
Imports System.Threading
Imports System.Threading.Thread
Imports System.Runtime.InteropServices
Imports System.Text
Imports ZXing
Imports Microsoft.Win32

Partial Public Class MDLightPilot
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Carries commands and replies between this form and a light device, either over an open
    ''' serial port or over the network, and keeps a hidden file of device names and IPs. With the
    ''' serial port open, a send is framed as "+IPD,&lt;id&gt;,&lt;length&gt;:&lt;text&gt;" and
    ''' replies are read line by line from the port. Otherwise the text goes by UDP through Form1's
    ''' client to the multicast setting on port 4040, or over TCP to Form1.IP_TO_CONNECT on port
    ''' 2020. A TCP exchange uses one connection per request: SendLikeWLAN_STRING opens it and
    ''' either closes it or waits so that GetLikeWLAN_DATA can read one line and close it. Two
    ''' timers drive the device search: one repeats the "Y" request, the other parses "#PING"
    ''' replies.
    ''' </summary>
    Private WithEvents RunningMode As SystemEvents

    ''' <summary>
    ''' The balloon title is "aerolightPro" on serial and the selected device name otherwise. No
    ''' return value is ever set.
    ''' </summary>
    Public Overloads Function HandleNotifications(ByVal str As String, ByVal TipIcon As Byte)

        If SerialPort1.IsOpen = True Then
            notifyIcon1.ShowBalloonTip(1500, "aerolightPro", str, TipIcon)

        Else
            notifyIcon1.ShowBalloonTip(1500, WLAN_DEVICES.Text, str, TipIcon)

        End If
    End Function

    Public Overloads Function Switch_USB_WLAN_RECEIVE() As String
        If SerialPort1.IsOpen = True Then
            Return SerialPort1.ReadLine()
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' The UDP path only connects Form1's shared client. The TCP path throws away any earlier
    ''' client and builds a new one on every call, so the stream writer and reader are rebuilt here
    ''' each time. Exceptions are swallowed, which can leave an unconnected client, so callers have
    ''' to check Connected.
    ''' </summary>
    Public Sub ConnectToIP(ByVal _tcp As Boolean)
        Try

            If _tcp = False Then
                Form1.udpClient.Connect(My.Settings.IP_Multicast, 4040)
            Else
                If tcpClient IsNot Nothing Then tcpClient.Close()
                tcpClient = New System.Net.Sockets.TcpClient()
                tcpClient.Connect(Form1.IP_TO_CONNECT, 2020)
                tcpClient.ReceiveTimeout = 250
                tcpClient.SendTimeout = 350
                tcpClient.ReceiveBufferSize = 1500

                If tcpClient.Connected Then

                    wifi = tcpClient.GetStream
                    wifi_write = New StreamWriter(wifi, System.Text.Encoding.GetEncoding(1252))
                    wifi_read = New StreamReader(wifi, System.Text.Encoding.GetEncoding(1252))
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Serial framing example: value "ab" with ID_USER 3 is written as "+IPD,3,2:ab" followed by CR
    ''' and LF. The length is the character count of value.
    ''' </summary>
    Public Overloads Sub SendLikeWLAN_STRING(ByVal value As String, ByVal ID_USER As Integer, ByVal _ReceiveSTH As Boolean, ByVal _tcp As Boolean)

        If SerialPort1.IsOpen = True Then
            SerialPort1.Write("+IPD,")
            SerialPort1.Write(ID_USER.ToString)
            SerialPort1.Write(",")
            SerialPort1.Write(value.Length.ToString)
            SerialPort1.Write(":")
            SerialPort1.Write(value.ToString)
            SerialPort1.Write(vbCr)
            SerialPort1.Write(vbLf)
        Else
            If _tcp = False Then

                ConnectToIP(False)

                ' Any value with a "Y" anywhere in it skips Form1's buffer flush, not only the
                ' search request itself.
                If InStr(1, value, "Y") = 0 Then
                    Form1.FlushUDPBuffer()
                End If


                Dim bytes As Byte() = New Byte() {}
                bytes = Encoding.GetEncoding(1252).GetBytes(value & vbCrLf)

                Form1.udpClient.Send(bytes, bytes.Length)

                ' Every UDP send blocks the calling thread for 55 ms.
                Thread.Sleep(55)
            Else
                Try
                    ConnectToIP(True)
                    If tcpClient.Connected = True Then
                        wifi_write.WriteLine(value.ToString)
                        wifi_write.Flush()

                        ' Without an expected reply the connection is closed at once. With one, it
                        ' stays open and the thread sleeps ReceiveWaitDelay before
                        ' GetLikeWLAN_DATA reads from it.
                        If _ReceiveSTH = False Then
                            tcpClient.Close()
                        Else
                            Thread.Sleep(ReceiveWaitDelay)
                        End If

                    End If


                Catch ex As Exception

                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' On serial, a line containing "AT+CIP" is replaced by the next line, and any bytes still
    ''' waiting are read and dropped. Over TCP, one line is read and the client is closed. "ERROR"
    ''' is returned on exceptions, and Nothing when TCP is not connected.
    ''' </summary>
    Public Overloads Function GetLikeWLAN_DATA() As String
        Dim _readMessage As String = Switch_USB_WLAN_RECEIVE.ToString
        If SerialPort1.IsOpen = True Then
            If InStr(1, _readMessage, "AT+CIP") > 0 Then
                Try
                    _readMessage = SerialPort1.ReadLine.ToString
                    If _readMessage <> "" Then
                        Dim data As String = If(SerialPort1.BytesToRead > 0, SerialPort1.ReadExisting.ToString, "") ' DO not delete it!!!! --> prevent next thread case! -> bottleneck
                    End If
                Catch ex As Exception
                    Return "ERROR"
                End Try

                Dim data_large As String = If(SerialPort1.BytesToRead > 0, SerialPort1.ReadExisting.ToString, "") ' DO not delete it!!!! --> prevent next thread case! -> bottleneck

            End If

            Return _readMessage
        Else
            Try
                If tcpClient.Connected Then

                    Dim _return As String = wifi_read.ReadLine.ToString
                    tcpClient.Close()

                    Return _return

                End If

            Catch ex As Exception
                Return "ERROR"
            End Try
        End If

    End Function

    ''' <summary>
    ''' Lines are matched by substring, so the first line that contains the name anywhere wins. The
    ''' IP is the field after the first "|". The result is "-" when there is no file, no matching
    ''' line, or no "|" in it.
    ''' </summary>
    Public Overloads Function GetIPforName(ByVal _usedDev) As String
        If File.Exists(pathLP_DEVICES) Then
            Dim cText As String() = File.ReadAllLines(pathLP_DEVICES)
            For Each line In cText
                If InStr(1, line, _usedDev) > 0 Then
                    If InStr(1, line, "|") > 0 Then
                        Dim _currentDevice As String() = line.Split("|"c)
                        Return _currentDevice(1).Replace(vbCr, "").Replace(vbLf, "")
                    Else
                        Return "-"
                    End If
                End If
            Next
        End If
        Return "-"
    End Function

    ''' <summary>
    ''' Returns True without pinging when the network is unavailable or the IP has no ".", so "-"
    ''' counts as alive. Otherwise it pings with a 50 ms timeout.
    ''' </summary>
    Public Function IsDeviceAliveTCP_IP() As Boolean
        'TCP SERVER CLIENT PROTECTION HERE
        If My.Computer.Network.IsAvailable And InStr(1, Form1.IP_TO_CONNECT, ".") > 0 Then
            If My.Computer.Network.Ping(Form1.IP_TO_CONNECT, 50) Then
                Return True
            Else
                Return False
            End If
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' While a search runs, each tick sends the "Y" request again over UDP.
    ''' </summary>
    Private Sub ReloadDevices_Tick(sender As Object, e As EventArgs) Handles ReloadDevices.Tick
        If SearchDevicesNow = True Then
            SendLikeWLAN_STRING("Y", NormalUserID, YESReceiveData, False)
        End If

    End Sub

    Private Sub UDP_RECEIVE_HANDLER_Tick(sender As Object, e As EventArgs) Handles UDP_RECEIVE_HANDLER.Tick
        Dim _data As String = Form1.UDP_Receive(False, False)
        If SearchDevicesNow = True Then
            ' Example: "#PING{ip|7|aerolight(Kueche)}" is stripped and split into "ip", "7" and
            ' "aerolight(Kueche)". The name part after the first "(" gets umlauts restored, giving
            ' "aerolight(Küche)". Anything after a second "(" is dropped.
            If InStr(1, _data, "#PING") > 0 And InStr(1, _data, "{") > 0 And InStr(1, _data, "}") > 0 And InStr(1, _data, "|") > 0 Then
                _data = _data.Replace("#PING", "").Replace("{", "").Replace("}", "").Replace(vbCr, "").Replace(vbLf, "")
                Dim messageObject() As String = _data.Split("|"c)
                If messageObject.Length < 3 Then Exit Sub

                Dim _name As String() = messageObject(2).Split("("c)
                If _name.Length < 2 Then Exit Sub
                Dim _infos As String = _name(0) & "(" & _name(1).Replace("ae", "ä").Replace("ue", "ü").Replace("oe", "ö")
                Dim _ID As String = messageObject(1)
                Dim _ip As String = messageObject(0)
                Dim buff As String = Nothing
                Dim _new As Boolean = True

                If _ip = "0.0.0.0" Then Exit Sub
                ' While a new IP is sought, only a reply whose name contains the selected device
                ' text counts. It ends the search, switches to TCP, stores the IP, updates the
                ' file and restarts polling. Any other reply is ignored.
                If SearchNewIp = True Then
                    If InStr(1, _infos, WLAN_DEVICES.Text) > 0 Then

                        CheckDeviceVersion_NOW.Interval = 10
                        CheckDeviceVersion_NOW.Stop()
                        GetStates.Stop()
                        SearchNewIp = False
                        SearchDevicesNow = False
                        NewDeviceSelected = True
                        UDP_RECEIVE_HANDLER.Stop()
                        method = True
                        Form1.IP_TO_CONNECT = _ip

                        ' Each line is copied unchanged, except the entry for this name, which
                        ' gets the new IP. A smartlight also gets a " Sound" line with the same
                        ' IP, and its old Sound line is skipped. A name not found is appended.
                        ' Nothing is written when the file does not exist.
                        If File.Exists(pathLP_DEVICES) Then

                            Dim cText As String() = File.ReadAllLines(pathLP_DEVICES)
                            For Each line In cText
                                Dim LineName As String = Split(line, "|")(0)
                                If LineName = _infos & " Sound" Then
                                    ' A smartlight's Sound line is written anew after its entry.
                                    Continue For
                                ElseIf LineName = _infos Then
                                    buff = buff & _infos & "|" & _ip
                                    If InStr(1, _infos, "smartlight") > 0 Then
                                        buff = buff & vbNewLine & _infos & " Sound|" & _ip
                                    End If
                                    _new = False
                                Else
                                    buff = buff & line
                                End If

                                buff = buff & vbNewLine
                            Next

                            If _new = True Then
                                buff = buff & _infos & "|" & _ip & vbNewLine

                                If InStr(1, _infos, "smartlight") > 0 Then
                                    buff = buff & _infos & " Sound|" & _ip & vbNewLine
                                End If
                            End If

                            ' The file is deleted before writing because it is left Hidden, and
                            ' overwriting a hidden file this way fails with an access error.
                            File.Delete(pathLP_DEVICES)
                            File.Create(pathLP_DEVICES).Close()
                            File.WriteAllText(pathLP_DEVICES, buff)

                            'HIDE FILE ATTRIBUTE
                            Dim info As IO.FileInfo = My.Computer.FileSystem.GetFileInfo(pathLP_DEVICES)
                            info.Attributes = info.Attributes Or IO.FileAttributes.Hidden

                        End If

                        notifyIcon1.ShowBalloonTip(1500, "LightPilot", "Gerät wurde gefunden!", ToolTipIcon.Info)

                        GetStates.Start()
                        CheckDeviceVersion_NOW.Start()

                    Else
                        Exit Sub

                    End If
                Else

                    ' In a general search the name is added to the list only once, and the IP is
                    ' taken over, with spaces and line breaks removed, only when it matches the
                    ' selected device. The search keeps running.
                    If Not WLAN_DEVICES.Items.Contains(_infos) Then
                        WLAN_DEVICES.Items.Add(_infos)
                    End If

                    If InStr(1, _infos, WLAN_DEVICES.Text) > 0 Then
                        Form1.IP_TO_CONNECT = _ip.Replace(vbLf, "").Replace(vbCrLf, "").Replace(vbCr, "").Replace(" ", "")
                    End If

                    'ADD NEW DEVICE TO LP_DEVICES
                    If File.Exists(pathLP_DEVICES) Then

                        Dim cText As String() = File.ReadAllLines(pathLP_DEVICES)
                        For Each line In cText
                            Dim LineName As String = Split(line, "|")(0)
                            If LineName = _infos & " Sound" Then
                                ' A smartlight's Sound line is written anew after its entry.
                                Continue For
                            ElseIf LineName = _infos Then
                                buff = buff & _infos & "|" & _ip
                                If InStr(1, _infos, "smartlight") > 0 Then
                                    buff = buff & vbNewLine & _infos & " Sound|" & _ip
                                End If
                                _new = False
                            Else
                                buff = buff & line
                            End If

                            buff = buff & vbNewLine
                        Next

                        If _new = True Then
                            buff = buff & _infos & "|" & _ip & vbNewLine

                            If InStr(1, _infos, "smartlight") > 0 Then
                                buff = buff & _infos & " Sound|" & _ip & vbNewLine
                            End If
                        End If

                        File.Delete(pathLP_DEVICES)
                        File.Create(pathLP_DEVICES).Close()
                        File.WriteAllText(pathLP_DEVICES, buff)

                        'HIDE FILE ATTRIBUTE
                        Dim info As IO.FileInfo = My.Computer.FileSystem.GetFileInfo(pathLP_DEVICES)
                        info.Attributes = info.Attributes Or IO.FileAttributes.Hidden

                    End If

                End If


            End If
        End If

    End Sub

End Class
