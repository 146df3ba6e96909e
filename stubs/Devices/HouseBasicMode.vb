' Stand-in for the HouseBasic WLAN switch/shutter box (a host, not part of the program).
' "mono Devices.exe HouseBasic [address] [name] [version] [boxed]" listens on address (default 127.0.0.1):
' TCP 2020 (one line in, at most one line back per connection) and UDP 3030 (the program's group
' and search messages, the reply goes back to the sender). It keeps the box's state from the
' commands it gets and answers from it. name defaults to "HouseBasic (unbenannt)", version to 1.0.0.
' boxed: the boxed version, which has a second dimming channel (status box=1); without it the box
' has one dimming channel and does not answer k1 or c1XX (status box=0).
' Commands (a reply "ON"/"OFF" is the new state):
'   00, 01        switch channel 1 / 2              -> ON/OFF
'   k0, k1        dimming channel 1 / 2 on/off       -> ON/OFF (k1 boxed only)
'   c0XX, c1XX    brightness channel 1 / 2 (1-16, XX hex; c1XX boxed only)
'   d             barrier mode on/off                -> ON/OFF
'   i             shutter mode on/off                -> ON/OFF
'   2 / 2n        light sensor on/off -> ON/OFF / its channel n (0-3)
'   3 / 3n        motion sensor on/off -> ON/OFF / its channel n (0-3)
'   bXX           motion sensor on-time in seconds   -> the seconds
'   1XXYY         light sensor thresholds on, off
'   4..., 5..., 9... HHMMHHMM (hex) times channel 1, channel 2, sensor window (190 sun, 200 ignore)
'   6, 7, 8       time control channel 1, channel 2, sensor window on/off -> ON/OFF
'   mn            touch sensor channel n;  h0n, h1n  lamp type channel 1 / 2
'   aXX           drive the shutter to XX percent;  u, n, x  up (100 %), down (0 %), stop
'   rXX           shutter run time in seconds
'   j             factory settings (name and network stay)
'   Mname         the box's name;  &<n><ip>ssid~password  network registration
'   z             -> "HouseBasic.<version>"
'   s             -> status "key=value;..." (c1 c2 k0 k1 v1 v2 d i l lc la p pc pt m h0 h1 t1 t2 ts
'                    a1 a2 as sun rt pos tmp hum name ssid box)
'   Y             -> "#PING{address|1|name}"
Module HouseBasicMode
    Private ReadOnly Gate As New Object()
    Private st As Dictionary(Of String, String)
    Private address As String

    Private Function Defaults() As Dictionary(Of String, String)
        Return New Dictionary(Of String, String) From {
            {"c1", "0"}, {"c2", "0"}, {"k0", "0"}, {"k1", "0"}, {"v1", "16"}, {"v2", "16"}, {"d", "0"}, {"i", "0"},
            {"l", "0"}, {"lc", "0"}, {"la", "5,5"}, {"p", "0"}, {"pc", "0"}, {"pt", "30"}, {"m", "0"}, {"h0", "0"}, {"h1", "0"},
            {"t1", "200,200,200,200"}, {"t2", "200,200,200,200"}, {"ts", "200,200,200,200"},
            {"a1", "0"}, {"a2", "0"}, {"as", "0"}, {"sun", "7,30,18,45"}, {"rt", "35"}, {"pos", "0"},
            {"tmp", "21.5"}, {"hum", "45"}}
    End Function

    Sub Run(args As String())
        Dim boxed = args.Contains("boxed")
        args = args.Where(Function(a) a <> "boxed").ToArray()
        address = If(args.Length > 1, args(1), "127.0.0.1")
        st = Defaults()
        st("name") = If(args.Length > 2, args(2), "HouseBasic (unbenannt)")
        st("version") = If(args.Length > 3, args(3), "1.0.0")
        st("ssid") = ""
        st("box") = If(boxed, "1", "0")
        Dim udp As New UdpClient(New IPEndPoint(IPAddress.Parse(address), 3030))
        Dim t As New Thread(Sub()
                                Do
                                    Dim from As New IPEndPoint(IPAddress.Any, 0)
                                    Dim text = Wire.GetString(udp.Receive(from))
                                    For Each line In text.Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)
                                        Dim reply = Handle(line)
                                        If reply IsNot Nothing Then
                                            Dim b = Encoding.ASCII.GetBytes(reply & vbCrLf)
                                            udp.Send(b, b.Length, from)
                                        End If
                                    Next
                                Loop
                            End Sub) With {.IsBackground = True}
        t.Start()
        Dim tcp As New TcpListener(IPAddress.Parse(address), 2020)
        tcp.Start()
        Do
            Using c = tcp.AcceptTcpClient()
                Try
                    c.ReceiveTimeout = 2000
                    Dim s = c.GetStream()
                    Dim line = New StreamReader(s, Wire, False).ReadLine()
                    Dim reply = If(line Is Nothing, Nothing, Handle(line))
                    If reply IsNot Nothing Then
                        Dim w As New StreamWriter(s, Wire)
                        w.Write(reply & vbCrLf)
                        w.Flush()
                    End If
                Catch ex As Exception
                End Try
            End Using
        Loop
    End Sub

    Private Function Toggle(key As String) As String
        st(key) = If(st(key) = "1", "0", "1")
        Return If(st(key) = "1", "ON", "OFF")
    End Function

    Private Function Hex2(s As String, at As Integer) As Integer
        Return Convert.ToInt32(s.Substring(at, 2), 16)
    End Function

    Private Function Times(cmd As String) As String
        Return Hex2(cmd, 1) & "," & Hex2(cmd, 3) & "," & Hex2(cmd, 5) & "," & Hex2(cmd, 7)
    End Function

    ''' <summary>Carries out one command; its reply or Nothing.</summary>
    Function Handle(cmd As String) As String
        SyncLock Gate
            Select Case True
                Case cmd = "00" : Return Toggle("c1")
                Case cmd = "01" : Return Toggle("c2")
                Case cmd = "k0" : Return Toggle("k0")
                Case cmd = "k1" AndAlso st("box") = "1" : Return Toggle("k1")
                Case cmd.Length = 4 AndAlso (cmd.StartsWith("c0") Or (cmd.StartsWith("c1") And st("box") = "1")) : st("v" & (CInt(cmd.Substring(1, 1)) + 1)) = Hex2(cmd, 2)
                Case cmd = "d" : Return Toggle("d")
                Case cmd = "i" : Return Toggle("i")
                Case cmd = "2" : Return Toggle("l")
                Case cmd = "3" : Return Toggle("p")
                Case cmd.Length = 2 AndAlso cmd(0) = "2"c : st("lc") = cmd.Substring(1)
                Case cmd.Length = 2 AndAlso cmd(0) = "3"c : st("pc") = cmd.Substring(1)
                Case cmd.Length = 3 AndAlso cmd(0) = "b"c
                    st("pt") = Hex2(cmd, 1)
                    Return st("pt")
                Case cmd.Length = 5 AndAlso cmd(0) = "1"c : st("la") = Hex2(cmd, 1) & "," & Hex2(cmd, 3)
                Case cmd.Length = 9 AndAlso cmd(0) = "4"c : st("t1") = Times(cmd)
                Case cmd.Length = 9 AndAlso cmd(0) = "5"c : st("t2") = Times(cmd)
                Case cmd.Length = 9 AndAlso cmd(0) = "9"c : st("ts") = Times(cmd)
                Case cmd = "6" : Return Toggle("a1")
                Case cmd = "7" : Return Toggle("a2")
                Case cmd = "8" : Return Toggle("as")
                Case cmd.Length = 2 AndAlso cmd(0) = "m"c : st("m") = cmd.Substring(1)
                Case cmd.Length = 3 AndAlso (cmd.StartsWith("h0") Or cmd.StartsWith("h1")) : st("h" & cmd(1)) = cmd.Substring(2)
                Case cmd.Length = 3 AndAlso cmd(0) = "a"c : st("pos") = Hex2(cmd, 1)
                Case cmd = "u" : st("pos") = "100"
                Case cmd = "n" : st("pos") = "0"
                Case cmd = "x"
                Case cmd.Length = 3 AndAlso cmd(0) = "r"c : st("rt") = Hex2(cmd, 1)
                Case cmd = "j"
                    Dim keep = st
                    st = Defaults()
                    For Each k In {"name", "version", "ssid", "box"}
                        st(k) = keep(k)
                    Next
                Case cmd.StartsWith("M") : st("name") = cmd.Substring(1)
                Case cmd.StartsWith("&") AndAlso cmd.Contains("~")
                    Dim n = CInt(cmd.Substring(1, 1))
                    st("ssid") = cmd.Substring(2 + n).Split("~"c)(0)
                Case cmd = "z" : Return "HouseBasic." & st("version")
                Case cmd = "s" : Return String.Join(";", st.Where(Function(kv) kv.Key <> "version").Select(Function(kv) kv.Key & "=" & kv.Value))
                Case cmd = "Y" : Return "#PING{" & address & "|1|" & st("name") & "}"
            End Select
            Return Nothing
        End SyncLock
    End Function
End Module
