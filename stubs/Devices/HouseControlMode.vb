' Stand-in for the HouseControl house controller on WLAN (a host, not part of the program):
' "mono Devices.exe HouseControl [address] [version] [ring[=s]] [error]" listens on TCP <address>:2020
' (default 127.0.0.5), one line per connection, and answers from the state it keeps. "version" is
' the firmware it reports (a.b.c, default 1.0.0). "ring" means the doorbell was pressed before the
' start, "ring=s" s seconds after it; "error" that the device has an error to report.
' Lines are read and written as raw Windows-1252 bytes (no byte-order mark is skipped).
'
' Commands (room = the program's GiveChambreValue, 0 Esszimmer .. 15 Aussenbeleuchtung,
' 16 Zusatz, 17 Torsysteme; o = object index, one digit; s = state 1 on/up/open, 0 off/down/close):
'   ?5p            status: 34 flags '0'/'1': 1 outdoor unit on, 3 error, 8 doorbell (reported once),
'                  10-13 PIR 1-4 active, 14 holiday, 15 alarm, 20-23 brightness PIR 1-4,
'                  24-27 PIR 5-8 active, 28-31 brightness PIR 5-8, 32 rain sensor, 33 melodic gong
'   ?5e            error text, acknowledges the error     ?5v  version "HouseControl.<version>"
'   ?5r            restart (clears error and doorbell)    ?5w  factory reset (all state back)
'   ?5n            the network it was told to join (its display shows it; the program never asks)
'   ?1s o s room   switch; lights and Zusatz answer <prefix><n>ON|OFF as the program's
'                  WichReceiveText (ER1ON, WR12OFF, AL1ON, BalkonOFF, ONAussen, OKKlingel, ...),
'                  blinds (o 0, 1, 7) and gates answer nothing
'   ?1d ll o room  dim level ll (00-15)                   ?1t hhmmss d  set the clock (d = summer time)
'   ?2k s room     dimmer card                            ?2t/?2l/?2m s o room  time/brightness/push-button mode
'   ?2T s, ?2L s, ?2M s  time/brightness/push-button mode for all
'   ?2z hhmmhhmm o room  up and down times               ?2h uudd o room  brightness thresholds
'   ?3o door open  ?3a all lights off  ?3u all blinds up  ?3d all blinds down  ~ blinds stop
'   ?9c/?9a/?9u/?9m  toggle rain sensor/alarm/holiday mode/melodic gong: akt|deakt + RG|AL|UM|MG
'   ?9g            contrast reset, answers Y-KON
'   ?9h room abcd  lamp types (chars 0-2) of the room's four lights, answers Y-LMP, else N-LMP
'   ?4r n          PIR n on-time in seconds    ?4s n sec  set it    ?4h n level  brightness on
'   ?4b n brightness off    ?4e n enable    ?4d n disable
'   &<len><ip><ssid>~<password>  join this network
Module HouseControlMode
    Private ReadOnly Prefixe() As String = {"ER", "WR1", "WR2", "SR1", "SR2", "KR1", "KR2", "BD1", "BD2", "FR1", "FR2", "KE", "AR", "Z1", "Z2"}

    ' Per room (0-17) and object (0-7): switch state, dim level, mode flags, times, thresholds.
    Private Schalter(17, 7), Dimmwert(17, 7), Zeitmodus(17, 7), Helligkeitsmodus(17, 7), Tastmodus(17, 7) As Integer
    Private Zeiten(17, 7), Schwellen(17, 7) As String
    Private Dimmkarte(17) As Integer
    Private Lampentypen(17) As String
    Private PIRZeit(8), PIRAktiv(8), PIRHelligkeit(8), PIRSchwelle(8) As Integer
    Private AlleZeit, AlleHelligkeit, AlleTast, Regen, Alarm, Urlaub, Melodisch As Integer
    Private Fehler, Klingel As Boolean
    Private KlingelAb As Date = Date.MaxValue
    Private Version As String = "1.0.0"
    Private Uhrzeit, Netzwerk As String

    Private Sub Zuruecksetzen()
        Array.Clear(Schalter, 0, Schalter.Length) : Array.Clear(Dimmwert, 0, Dimmwert.Length)
        Array.Clear(Zeitmodus, 0, Zeitmodus.Length) : Array.Clear(Helligkeitsmodus, 0, Helligkeitsmodus.Length)
        Array.Clear(Tastmodus, 0, Tastmodus.Length) : Array.Clear(Dimmkarte, 0, Dimmkarte.Length)
        For r = 0 To 17
            Lampentypen(r) = New String(Chr(0), 4)
            For o = 0 To 7
                Zeiten(r, o) = "09001900" : Schwellen(r, o) = "0602"
            Next
        Next
        For n = 1 To 8
            PIRZeit(n) = 30 : PIRAktiv(n) = 0 : PIRHelligkeit(n) = 0 : PIRSchwelle(n) = 1
        Next
        AlleZeit = 0 : AlleHelligkeit = 0 : AlleTast = 0 : Regen = 0 : Alarm = 0 : Urlaub = 0 : Melodisch = 1
        Uhrzeit = "" : Netzwerk = ""
    End Sub

    Sub Run(args As String())
        Zuruecksetzen()
        Dim Klingeln = args.FirstOrDefault(Function(a) a = "ring" OrElse a.StartsWith("ring="))
        If Klingeln IsNot Nothing Then KlingelAb = Date.Now.AddSeconds(Val(Klingeln.Substring(4).TrimStart("="c)))
        Version = If(args.Skip(1).FirstOrDefault(Function(a) a.Split("."c).Length = 3), Version)
        Fehler = args.Contains("error")
        Dim Adresse = If(args.Length > 1 AndAlso args(1).Split("."c).Length = 4 AndAlso IPAddress.TryParse(args(1), Nothing), args(1), "127.0.0.5")
        Dim Listener As New TcpListener(IPAddress.Parse(Adresse), 2020)
        Listener.Start()
        Do
            Using Verbindung = Listener.AcceptTcpClient()
                Try
                    Verbindung.ReceiveTimeout = 2000
                    Dim Strom = Verbindung.GetStream()
                    Dim Zeile = New StreamReader(Strom, Wire, False).ReadLine()
                    If Zeile IsNot Nothing Then
                        Dim Antwort = Befehl(Zeile)
                        Console.Error.WriteLine("HouseControl: " & Zeile & " -> " & Antwort)
                        If Antwort IsNot Nothing Then
                            Dim Bytes = Wire.GetBytes(Antwort & vbLf)
                            Strom.Write(Bytes, 0, Bytes.Length)
                        End If
                    End If
                Catch ex As Exception
                    Console.Error.WriteLine("HouseControl: " & ex.Message)
                End Try
            End Using
        Loop
    End Sub

    ''' <summary>Carries out one command; the reply line, or Nothing when the device answers nothing.</summary>
    Function Befehl(z As String) As String
        If z.StartsWith("&") Then
            Netzwerk = z.Substring(1)
            Return Nothing
        End If
        If z = "~" Then Return Nothing
        If z.Length < 3 Then Return Nothing
        Dim a = z.Substring(3)
        Select Case z.Substring(0, 3)
            Case "?5p"
                Dim f(33) As Char
                For i = 0 To 33 : f(i) = "0"c : Next
                Dim B = Function(v As Integer) If(v <> 0, "1"c, "0"c)
                If Date.Now >= KlingelAb Then Klingel = True : KlingelAb = Date.MaxValue
                f(1) = B(Schalter(16, 0)) : f(3) = B(If(Fehler, 1, 0)) : f(8) = B(If(Klingel, 1, 0))
                For n = 1 To 4
                    f(9 + n) = B(PIRAktiv(n)) : f(19 + n) = B(PIRHelligkeit(n))
                    f(23 + n) = B(PIRAktiv(n + 4)) : f(27 + n) = B(PIRHelligkeit(n + 4))
                Next
                f(14) = B(Urlaub) : f(15) = B(Alarm) : f(32) = B(Regen) : f(33) = B(Melodisch)
                Klingel = False
                Return New String(f)
            Case "?5e"
                Dim t = If(Fehler, "Fehler: Außeneinheit antwortet nicht", "Kein Fehler")
                Fehler = False
                Return t
            Case "?5v" : Return "HouseControl." & Version
            Case "?5n" : Return Netzwerk
            Case "?5r" : Fehler = False : Klingel = False
            Case "?5w" : Zuruecksetzen()
            Case "?1s" : Return Schalten(Val(a.Substring(2)), Val(a(0)), Val(a(1)))
            Case "?1d" : Dimmwert(Val(a.Substring(3)), Val(a(2))) = Val(a.Substring(0, 2))
            Case "?1t" : Uhrzeit = a
            Case "?2k" : Dimmkarte(Val(a.Substring(1))) = Val(a(0))
            Case "?2t" : Zeitmodus(Val(a.Substring(2)), Val(a(1))) = Val(a(0))
            Case "?2l" : Helligkeitsmodus(Val(a.Substring(2)), Val(a(1))) = Val(a(0))
            Case "?2m" : Tastmodus(Val(a.Substring(2)), Val(a(1))) = Val(a(0))
            Case "?2T" : AlleZeit = Val(a) : If AlleZeit = 1 Then AlleHelligkeit = 0
            Case "?2L" : AlleHelligkeit = Val(a) : If AlleHelligkeit = 1 Then AlleZeit = 0
            Case "?2M" : AlleTast = Val(a)
            Case "?2z" : Zeiten(Val(a.Substring(9)), Val(a(8))) = a.Substring(0, 8)
            Case "?2h" : Schwellen(Val(a.Substring(5)), Val(a(4))) = a.Substring(0, 4)
            Case "?3o" ' the door opener pulls; nothing to keep
            Case "?3a"
                For r = 0 To 16
                    For o = If(r >= 15, 0, 2) To If(r >= 15, 4, 6) : Schalter(r, o) = 0 : Next
                Next
            Case "?3u", "?3d"
                For r = 0 To 14
                    Schalter(r, 0) = If(z = "?3u", 1, 0) : Schalter(r, 1) = Schalter(r, 0)
                Next
            Case "?9c" : Regen = 1 - Regen : Return If(Regen = 1, "akt", "deakt") & "RG"
            Case "?9a" : Alarm = 1 - Alarm : Return If(Alarm = 1, "akt", "deakt") & "AL"
            Case "?9u" : Urlaub = 1 - Urlaub : Return If(Urlaub = 1, "akt", "deakt") & "UM"
            Case "?9m" : Melodisch = 1 - Melodisch : Return If(Melodisch = 1, "akt", "deakt") & "MG"
            Case "?9g" : Return "Y-KON"
            Case "?9h"
                Dim Ziffern = New String(a.TakeWhile(AddressOf Char.IsDigit).ToArray())
                Dim Typen = a.Substring(Ziffern.Length)
                If Ziffern = "" OrElse Val(Ziffern) > 14 OrElse Typen.Length <> 4 OrElse Typen.Any(Function(c) AscW(c) > 2) Then Return "N-LMP"
                Lampentypen(Val(Ziffern)) = Typen
                Return "Y-LMP"
            Case "?4r" : Return PIRZeit(Val(a)).ToString()
            Case "?4s" : PIRZeit(Val(a(0))) = Val(a.Substring(1))
            Case "?4h" : PIRSchwelle(Val(a(0))) = Val(a.Substring(1)) : PIRHelligkeit(Val(a(0))) = 1
            Case "?4b" : PIRHelligkeit(Val(a)) = 0
            Case "?4e" : PIRAktiv(Val(a)) = 1
            Case "?4d" : PIRAktiv(Val(a)) = 0
        End Select
        Return Nothing
    End Function

    ''' <summary>Sets object o of room r to state s (all lights/blinds for the group objects); the reply.</summary>
    Function Schalten(r As Integer, o As Integer, s As Integer) As String
        Dim Zustand = If(s = 1, "ON", "OFF")
        If r <= 14 Then
            If o = 6 Then
                For i = 2 To 5 : Schalter(r, i) = s : Next
                Return If(r = 0, "EZ", Prefixe(r)) & "AL" & Zustand
            End If
            If o = 7 Then Schalter(r, 0) = s : Schalter(r, 1) = s : Return Nothing
            Schalter(r, o) = s
            If o <= 1 Then Return Nothing
            Return Prefixe(r) & (o - 1) & Zustand
        ElseIf r = 15 Then
            If o = 4 Then
                For i = 0 To 3 : Schalter(r, i) = s : Next
                Return "ALAL" & Zustand
            End If
            Schalter(r, o) = s
            Return {"AL1", "AL2", "Balkon", "Terasse"}(o) & Zustand
        ElseIf r = 16 Then
            Schalter(r, o) = s
            If o = 1 Then Return "OKKlingel"
            Return Zustand & {"Aussen", "", "Kabuff"}(o)
        End If
        Schalter(17, o) = s
        Return Nothing
    End Function
End Module
