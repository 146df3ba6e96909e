' Stand-in for the WLAN/USB light controller of MDLightPilot (aerolightPro; a host, not part of the
' program). "mono Devices.exe Light net [name]" listens on 127.0.0.3 only: UDP 4040 (search and
' commands while the program has no IP) and TCP 2020 (one connection per command, a reply line
' where the program reads one). "mono Devices.exe Light usb [name]" talks on standard input and
' output (the pty socat makes): it reads "+IPD,<user>,<length>:<command>" and answers a line after
' "AT+CIPSEND=0,<length>". The light keeps its state from what it is sent and answers from it.
' "Light net|usb <name> <version>": the firmware version it reports instead of 1.0.0 (0.9.0 is older).
' Commands as the program's code shows them:
'   Y            search (UDP): #PING{127.0.0.3|<id>|aerolightPro (<name>)}, umlauts as ae/oe/ue
'   Z            status: 7 flags (alarm, strobe, sensors, light on, pattern 0-3, timer, sleep mode),
'                6 hours as Chr(48+h), 6 colour codes, then ",smoothMin,fadeTime,alarmColour(Asc),
'                alarmH,alarmM,timerColour(Asc),onH,onM,offH,offM,colour,mask,brightness,volume,
'                timeMode,sleepMin,bonus1,bonus2,bonus3,smoothStep" (colour "C"+RRGGBB after the picker)
'   z            version: aerolightPro.1.0.0
'   X<name>      rename
'   <code><mask> colour 0-9, a-h, n, o, F/G/H (bonus colours), mask = one byte of channel bits; "0" is off
'   E<n> / T<n>  brightness 1-51 / volume 0-127
' Commands chosen for the menus that had none (not used by the device's other commands):
'   A<6 x Chr(48+h)><6 colour codes>  time phases       B<n><RRGGBB>   save bonus colour n (1-3)
'   C<RRGGBB><mask>  colour from the colour picker      D              factory settings
'   I1 / I0      sensors on/off                         J+ / J-        fade time up/down
'   K            clock mode (time phases) on            L<min>,<mode>  sleep timer (mode 0/1)
'   M1 / M0      strobe / fade                          N              skip to the next smooth colour
'   O<n>         pattern 1-3                            P              light on (last colour)
'   Q1<colour><HHMM><HHMM> / Q0  on/off timer           V<min>         smooth time
'   W1<colour><HHMM> / W0  alarm (HHMM: start of the wake-up light, 30 minutes before the alarm time)
'   &<n><ip><ssid>~<password>  network registration
Module LightMode
    Const Address As String = "127.0.0.3"
    Const TcpPort As Integer = 2020
    Const UdpPort As Integer = 4040
    Const Id As String = "V201"

    Private ReadOnly Gate As New Object
    Private Name As String = "unbenannt"
    Private Version As String = "1.0.0"
    Private Alarm, Strobe, Sensors, TimerOn, SleepMode, Pattern, TimeMode As Integer
    Private LightOn As Integer = 1
    Private Hours() As Integer = {6, 9, 12, 17, 20, 23}
    Private PhaseColours As String = "oe7c86"
    Private SmoothMin As Integer = 5
    Private FadeTime As Integer = 10
    Private AlarmColour As Char = "c"c
    Private AlarmH As Integer = 6, AlarmM As Integer = 0
    Private TimerColour As Char = "d"c
    Private OnH As Integer = 18, OnM As Integer = 0, OffH As Integer = 20, OffM As Integer = 0
    Private Colour As String = "d"
    Private LastColour As String = "d"
    Private Mask As Integer = 255
    Private Brightness As Integer = 51
    Private Volume As Integer = 64
    Private SleepMin As Integer = 0
    Private Bonus() As String = {"FFFFFF", "FFFFFF", "FFFFFF"}
    Private Network As String = ""
    Private SmoothStep As Integer

    Sub Run(args As String())
        If args.Length > 2 Then Name = args(2)
        If args.Length > 3 Then Version = args(3)
        If args.Length > 1 AndAlso args(1) = "usb" Then
            RunSerial()
        Else
            Dim udp As New Thread(AddressOf RunUdp) With {.IsBackground = True}
            udp.Start()
            RunTcp()
        End If
    End Sub

    ''' <summary>One connection at a time, in order, as the program opens one per command.</summary>
    Sub RunTcp()
        Dim listener As New TcpListener(IPAddress.Parse(Address), TcpPort)
        listener.Start()
        Do
            Using client = listener.AcceptTcpClient()
                Try
                    Dim stream = client.GetStream()
                    Dim reader As New StreamReader(stream, Wire, False)
                    Dim line = reader.ReadLine()
                    Do While line IsNot Nothing
                        Dim reply = Handle(line.TrimEnd(ChrW(13)))
                        If reply IsNot Nothing Then
                            Dim b = Wire.GetBytes(reply & vbCrLf)
                            stream.Write(b, 0, b.Length)
                        End If
                        line = reader.ReadLine()
                    Loop
                Catch ex As IOException
                End Try
            End Using
        Loop
    End Sub

    ''' <summary>Search replies and commands sent while the program knows no IP; only "Y" is answered.</summary>
    Sub RunUdp()
        Dim udp As New UdpClient(New IPEndPoint(IPAddress.Parse(Address), UdpPort))
        Do
            Dim from As New IPEndPoint(IPAddress.Any, 0)
            Dim text = Wire.GetString(udp.Receive(from)).TrimEnd(ChrW(13), ChrW(10))
            Dim reply As String
            If text = "Y" Then
                reply = "#PING{" & Address & "|" & Id & "|aerolightPro (" & Ascii(Name) & ")}" & vbCrLf
            Else
                Handle(text)
                Continue Do
            End If
            Dim b = Encoding.ASCII.GetBytes(reply)
            udp.Send(b, b.Length, from)
        Loop
    End Sub

    ''' <summary>The ESP module's frames on the wire: +IPD,user,length:command CR LF.</summary>
    Sub RunSerial()
        Dim reader As New StreamReader(SerialIn(), Wire, False)
        Dim header As New StringBuilder
        Do
            Dim c = reader.Read()
            If c < 0 Then Exit Do
            header.Append(ChrW(c))
            Dim h = header.ToString()
            If h.EndsWith(":") AndAlso h.Contains("+IPD,") Then
                Dim parts = h.Substring(h.IndexOf("+IPD,") + 5).TrimEnd(":"c).Split(","c)
                Dim length As Integer = CInt(parts(parts.Length - 1))
                Dim buf(length - 1) As Char
                Dim got = 0
                Do While got < length
                    Dim n = reader.Read(buf, got, length - got)
                    If n <= 0 Then Exit Do
                    got += n
                Loop
                header.Clear()
                Dim reply = Handle(New String(buf, 0, got))
                If reply IsNot Nothing Then
                    SerialWrite("AT+CIPSEND=0," & reply.Length & vbCrLf & reply & vbLf)
                End If
            ElseIf h.EndsWith(vbLf) Then
                header.Clear()
            End If
        Loop
    End Sub

    Function Ascii(text As String) As String
        Return text.Replace("ä", "ae").Replace("ö", "oe").Replace("ü", "ue")
    End Function

    Function Two(value As String, at As Integer) As Integer
        Return CInt(value.Substring(at, 2))
    End Function

    ''' <summary>Applies one command to the light's state; the reply line, or Nothing. A malformed command is ignored.</summary>
    Function Handle(cmd As String) As String
        Try
            Return Apply(cmd)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Function Apply(cmd As String) As String
        If cmd = "" Then Return Nothing
        SyncLock Gate
            Dim rest = cmd.Substring(1)
            Select Case cmd(0)
                Case "Z"c
                    Return Status()
                Case "z"c
                    Return "aerolightPro." & Version
                Case "X"c
                    Name = rest
                Case "E"c
                    Brightness = CInt(rest)
                Case "T"c
                    Volume = CInt(rest)
                Case "A"c
                    For i = 0 To 5
                        Hours(i) = AscW(rest(i)) - 48
                    Next
                    PhaseColours = rest.Substring(6, 6)
                Case "B"c
                    Bonus(CInt(rest.Substring(0, 1)) - 1) = rest.Substring(1, 6)
                Case "C"c
                    SetColour("C" & rest.Substring(0, 6), rest.Substring(6))
                Case "D"c
                    Reset()
                Case "I"c
                    Sensors = CInt(rest)
                Case "J"c
                    FadeTime = Math.Max(1, FadeTime + If(rest = "+", 1, -1))
                Case "K"c
                    TimeMode = 1
                    Pattern = 0
                Case "L"c
                    Dim p = rest.Split(","c)
                    SleepMin = CInt(p(0))
                    SleepMode = CInt(p(1))
                Case "M"c
                    Strobe = CInt(rest)
                Case "N"c
                    SmoothStep += 1
                Case "O"c
                    Pattern = CInt(rest)
                    TimeMode = 0
                Case "P"c
                    SetColour(LastColour, "")
                Case "Q"c
                    TimerOn = CInt(rest.Substring(0, 1))
                    If TimerOn = 1 Then
                        TimerColour = rest(1)
                        OnH = Two(rest, 2) : OnM = Two(rest, 4) : OffH = Two(rest, 6) : OffM = Two(rest, 8)
                    End If
                Case "V"c
                    SmoothMin = CInt(rest)
                Case "W"c
                    Alarm = CInt(rest.Substring(0, 1))
                    If Alarm = 1 Then
                        AlarmColour = rest(1)
                        AlarmH = Two(rest, 2) : AlarmM = Two(rest, 4)
                    End If
                Case "&"c
                    Network = rest
                Case Else
                    If "0123456789abcdefghnoFGH".Contains(cmd(0)) Then SetColour(cmd(0), rest)
            End Select
        End SyncLock
        Return Nothing
    End Function

    ''' <summary>A colour ends a pattern and the clock mode; "0" switches the light off.</summary>
    Sub SetColour(code As String, maskChar As String)
        Colour = code
        If code <> "0" Then LastColour = code
        LightOn = If(code = "0", 0, 1)
        If maskChar <> "" Then Mask = Wire.GetBytes(maskChar)(0)
        Pattern = 0
        TimeMode = 0
    End Sub

    Sub Reset()
        Alarm = 0 : Strobe = 0 : Sensors = 0 : TimerOn = 0 : SleepMode = 0 : Pattern = 0 : TimeMode = 0
        LightOn = 1 : Hours = {6, 9, 12, 17, 20, 23} : PhaseColours = "oe7c86"
        SmoothMin = 5 : FadeTime = 10 : Colour = "d" : LastColour = "d" : Mask = 255 : Brightness = 51
        SleepMin = 0 : SmoothStep = 0 : Bonus = {"FFFFFF", "FFFFFF", "FFFFFF"} : Name = "unbenannt"
    End Sub

    Function Status() As String
        Dim s As New StringBuilder
        s.Append(Alarm).Append(Strobe).Append(Sensors).Append(LightOn).Append(Pattern).Append(TimerOn).Append(SleepMode)
        For Each h In Hours
            s.Append(ChrW(48 + h))
        Next
        s.Append(PhaseColours)
        s.Append(",").Append(SmoothMin).Append(",").Append(FadeTime)
        s.Append(",").Append(AscW(AlarmColour)).Append(",").Append(AlarmH).Append(",").Append(AlarmM)
        s.Append(",").Append(AscW(TimerColour)).Append(",").Append(OnH).Append(",").Append(OnM).Append(",").Append(OffH).Append(",").Append(OffM)
        s.Append(",").Append(Colour).Append(",").Append(Mask).Append(",").Append(Brightness).Append(",").Append(Volume)
        s.Append(",").Append(TimeMode).Append(",").Append(SleepMin)
        s.Append(",").Append(Bonus(0)).Append(",").Append(Bonus(1)).Append(",").Append(Bonus(2)).Append(",").Append(SmoothStep)
        Return s.ToString()
    End Function
End Module
