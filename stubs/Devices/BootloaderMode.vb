' Stand-in for the bootloaders the MD-Updater talks to (a host, not part of the program): a device
' with application and bootloader, a garleVex decoder behind the programmer, the garleVex Z21 WLAN
' and the smartlight sound chip. It keeps the flashed image and answers from its state; after each
' change it writes that state to <state file> (lines "flash=", "eeprom=" (hex bytes from address 0),
' "running=", "card=", "sound=" (pages received), "version=", "pages=" (the sound pages' bytes in hex)).
'
' Start:
'   Bootloader serial <name> <state file>            device on stdin/stdout (behind socat)
'   Bootloader tcp <address> <name> <state file>     device on TCP 2020 (application) and 2010 (bootloader)
'   Bootloader udp <address> <name> <state file>     device on UDP 4040 / 3030 (application, answers while it
'                                                    runs) and 4030 / 3020 (bootloader, answers while it is active)
'   Bootloader garleVex <type> <mcu> <state file>    programmer (stdin/stdout) with a DCC decoder of this type id
'   Bootloader z21 <address> <state file>            garleVex Z21 WLAN on UDP 21105
'   Bootloader sound <address> <state file>          smartlight sound chip on TCP 2020
' <name> is what the device answers to identify, e.g. "DMSA.1.0.4". An aerolightPro on USB ("serial" with a name
' starting "aerolightPro") takes each line as its WLAN module's frame +IPD,<user>,<length>:<line> (a frame whose
' length does not match is dropped) and answers with AT+CIPSEND=0,<length> CR LF, the answer, LF.
'
' Lines are read as raw Windows-1252 bytes (no byte-order mark is skipped).
' Commands (one line each, LF; TCP: one line per connection is enough; Chr(3) before a line is a break):
'   device:   E -> G (bootloader); B / C -> B+G / C+G (card); pf -> pf+G (flash erased);
'             :LLAAAATT..CC -> H.G, H.*G when a 128-byte page is full, - on a wrong checksum or record;
'             :00000001FF -> H.+>G, or H.->G after an error; pe -> pe+G (EEPROM lines follow, same acks);
'             g -> g+ (application runs); zzz... / name+NULs+zzzzzzzz / ?5z -> <name> while the application runs
'   garleVex: FF FF 00 AB -> MDTERM; e\x01h / e\x01i -> type / subtype; F<E|X><mcu> -> G or ERROR_DEVICE;
'             HEX lines -> G or ERROR_CHECKSUM; end record -> G, FINISHED_FLASH; E -> G (EEPROM lines);
'             EEPROM end record -> G, FINISHED_EEPROM; e\0\x06<v> stores the version; l\0, /, -, M0 no answer
'   z21:      E -> G; pf -> pf+G; ::<record> -> as device; :XXXXX repeats the last answer; pe -> pe+G; g -> g+
'   sound:    $<header> -> G or FILE_TO_BIG (more than 4096 pages); DATA;<528 bytes> -> G, PRG_FNSHD after the
'             last page the header announces; a page of another length is refused (no answer)
Module BootloaderMode
    Private StateFile As String
    Private Name As String = ""
    Private ReadOnly Flash As New SortedDictionary(Of Integer, Byte)
    Private ReadOnly Eeprom As New SortedDictionary(Of Integer, Byte)
    Private InBootloader As Boolean = False
    Private IntoEeprom As Boolean = False
    Private LineError As Boolean = False
    Private Segment As Integer = 0
    Private Card As String = ""
    Private Version As Integer = 0
    Private SoundPages As Integer = 0
    Private SoundPagesExpected As Integer = 0
    Private ReadOnly SoundData As New List(Of Byte)
    Private garleVexType As String = "1"
    Private garleVexMcu As String = ""
    Private garleVexEeprom As Boolean = False
    Private LastAnswer As String = ""
    Private ReadOnly Gate As New Object

    Sub Run(args As String())
        Select Case args(1).ToLower()
            Case "serial"
                Name = args(2) : StateFile = args(3)
                Serial(AddressOf Device)
            Case "garlevex"
                garleVexType = args(2) : garleVexMcu = args(3) : StateFile = args(4)
                Serial(AddressOf GarleVex)
            Case "tcp"
                Name = args(3) : StateFile = args(4)
                Dim app As New Thread(Sub() Tcp(args(2), 2020, AddressOf Device)) With {.IsBackground = True}
                app.Start()
                Tcp(args(2), 2010, AddressOf Device)
            Case "udp"
                Name = args(3) : StateFile = args(4)
                For Each port In {4040, 3030, 4030, 3020}
                    Dim boot = port = 4030 OrElse port = 3020
                    Dim p = port
                    Dim t As New Thread(Sub() Udp(args(2), p, boot)) With {.IsBackground = True}
                    t.Start()
                Next
                Thread.Sleep(Timeout.Infinite)
            Case "sound"
                StateFile = args(3)
                Tcp(args(2), 2020, AddressOf Sound)
            Case "z21"
                StateFile = args(3)
                Z21(args(2))
        End Select
    End Sub

    ' ---- transports ----

    Private Sub Serial(handler As Func(Of String, String))
        Dim input = SerialIn()
        Dim line As New List(Of Byte)
        Do
            Dim b = input.ReadByte()
            If b < 0 Then Exit Do
            If b = 10 Then
                Dim text = Wire.GetString(line.ToArray()).TrimEnd(ChrW(13)).TrimStart(ChrW(3))
                line.Clear()
                Dim framed = Name.StartsWith("aerolightPro")
                If framed Then
                    Dim frame = System.Text.RegularExpressions.Regex.Match(text, "^\+IPD,\d+,(\d+):(.*)$")
                    text = If(frame.Success AndAlso CInt(frame.Groups(1).Value) = frame.Groups(2).Length, frame.Groups(2).Value, "")
                End If
                Dim answer As String
                SyncLock Gate
                    answer = handler(text)
                End SyncLock
                If answer IsNot Nothing AndAlso framed Then answer = "AT+CIPSEND=0," & answer.Length & vbCrLf & answer & vbLf
                If answer IsNot Nothing Then SerialWrite(answer)
            Else
                line.Add(CByte(b))
            End If
        Loop
    End Sub

    Private Sub Tcp(address As String, port As Integer, handler As Func(Of String, String))
        Dim listener As New TcpListener(IPAddress.Parse(address), port)
        listener.Start()
        Do
            Dim client = listener.AcceptTcpClient()
            Dim t As New Thread(Sub()
                                    Using client
                                        Dim stream = client.GetStream()
                                        Dim reader As New StreamReader(stream, Wire, False)
                                        Dim writer As New StreamWriter(stream, Wire) With {.AutoFlush = True, .NewLine = vbLf}
                                        Try
                                            Do
                                                Dim text = reader.ReadLine()
                                                If text Is Nothing Then Exit Do
                                                Dim answer As String
                                                SyncLock Gate
                                                    answer = handler(text.TrimEnd(ChrW(13)))
                                                End SyncLock
                                                If answer IsNot Nothing Then writer.Write(answer)
                                            Loop
                                        Catch
                                        End Try
                                    End Using
                                End Sub) With {.IsBackground = True}
            t.Start()
        Loop
    End Sub

    Private Sub Udp(address As String, port As Integer, boot As Boolean)
        Dim udp As New UdpClient(New IPEndPoint(IPAddress.Parse(address), port))
        Do
            Dim sender As New IPEndPoint(IPAddress.Any, 0)
            Dim text = Wire.GetString(udp.Receive(sender)).TrimEnd(ChrW(13), ChrW(10))
            Dim answer As String = Nothing
            SyncLock Gate
                If InBootloader = boot Then answer = Device(text)
            End SyncLock
            If answer Is Nothing Then Continue Do
            Dim reply = Encoding.ASCII.GetBytes(answer)
            udp.Send(reply, reply.Length, sender)
        Loop
    End Sub

    Private Sub Z21(address As String)
        Dim udp As New UdpClient(New IPEndPoint(IPAddress.Parse(address), 21105))
        Do
            Dim sender As New IPEndPoint(IPAddress.Any, 0)
            Dim data = udp.Receive(sender)
            Dim text = Wire.GetString(data).TrimEnd(ChrW(13), ChrW(10))
            Dim answer As String
            If text = ":XXXXX" Then
                answer = LastAnswer
            ElseIf text.StartsWith("::") Then
                answer = Device(text.Substring(1))
            Else
                answer = Device(text)
            End If
            If answer Is Nothing OrElse answer = "" Then Continue Do
            LastAnswer = answer
            Dim reply = Encoding.ASCII.GetBytes(answer)
            udp.Send(reply, reply.Length, sender)
        Loop
    End Sub

    ' ---- device with application and bootloader ----

    Private Function Device(text As String) As String
        If text = "" Then Return Nothing
        If Not InBootloader Then
            If text = "E" Then
                InBootloader = True
                Save()
                Return "G" & vbLf
            End If
            If text.EndsWith("zzz") OrElse text = "?5z" Then Return Name & vbLf
            Return Nothing
        End If
        Select Case text
            Case "E" : Return "G" & vbLf
            Case "B", "C"
                Card = text : Save()
                Return text & "+G" & vbLf
            Case "pf"
                Flash.Clear() : IntoEeprom = False : LineError = False : Segment = 0
                Save()
                Return "pf+G" & vbLf
            Case "pe"
                Eeprom.Clear() : IntoEeprom = True : LineError = False : Segment = 0
                Return "pe+G" & vbLf
            Case "g"
                InBootloader = False
                Save()
                Return "g+" & vbLf
        End Select
        If text.StartsWith(":") Then
            Select Case Record(text, If(IntoEeprom, Eeprom, Flash))
                Case "end" : Return If(LineError, "H.->G", "H.+>G") & vbLf
                Case "page" : Return "H.*G" & vbLf
                Case "ok" : Return "H.G" & vbLf
                Case Else
                    LineError = True
                    Return "-" & vbLf
            End Select
        End If
        Return Nothing
    End Function

    ''' <summary>Checks an Intel HEX record and stores its data: "ok", "page", "end" or "error".</summary>
    Private Function Record(text As String, memory As SortedDictionary(Of Integer, Byte)) As String
        Dim bytes As Byte()
        Try
            If (text.Length - 1) Mod 2 <> 0 OrElse text.Length < 11 Then Return "error"
            bytes = Enumerable.Range(0, (text.Length - 1) \ 2).Select(Function(i) Convert.ToByte(text.Substring(1 + 2 * i, 2), 16)).ToArray()
        Catch
            Return "error"
        End Try
        If bytes.Length <> bytes(0) + 5 Then Return "error"
        If bytes.Sum(Function(b) CInt(b)) Mod 256 <> 0 Then Return "error"
        Dim address = bytes(1) * 256 + bytes(2)
        Select Case bytes(3)
            Case 1
                Save()
                Return "end"
            Case 2
                Segment = (bytes(4) * 256 + bytes(5)) * 16
                Return "ok"
            Case 0
                For i = 0 To bytes(0) - 1
                    memory(Segment + address + i) = bytes(4 + i)
                Next
                Save()
                Return If((address + bytes(0)) Mod 128 = 0, "page", "ok")
        End Select
        Return "error"
    End Function

    ' ---- garleVex decoder behind the programmer ----

    Private Function GarleVex(text As String) As String
        If text = ChrW(255) & ChrW(255) & ChrW(0) & ChrW(171) Then Return "MDTERM" & vbLf
        If text = "e" & ChrW(1) & "h" Then Return garleVexType & vbLf
        If text = "e" & ChrW(1) & "i" Then Return "0" & vbLf
        If text.StartsWith("e" & ChrW(0) & ChrW(6)) AndAlso text.Length > 3 Then
            Version = AscW(text(3)) : Save()
            Return Nothing
        End If
        If text.StartsWith("F") AndAlso text.Length > 2 Then
            If text.Substring(2) <> garleVexMcu Then Return "ERROR_DEVICE" & vbLf
            garleVexEeprom = text(1) = "E"c
            Flash.Clear() : IntoEeprom = False : LineError = False : Segment = 0
            Save()
            Return "G" & vbLf
        End If
        If text = "E" Then
            Eeprom.Clear() : IntoEeprom = True : Segment = 0
            Return "G" & vbLf
        End If
        If text.StartsWith(":") Then
            Select Case Record(text, If(IntoEeprom, Eeprom, Flash))
                Case "end" : Return "G" & vbLf & If(IntoEeprom, "FINISHED_EEPROM", "FINISHED_FLASH") & vbLf
                Case "ok", "page" : Return "G" & vbLf
                Case Else : Return "ERROR_CHECKSUM" & vbLf
            End Select
        End If
        Return Nothing
    End Function

    ' ---- smartlight sound chip ----

    Private Function Sound(text As String) As String
        If text.StartsWith("$") Then
            ' header: per file packet count (4 hex) and length (8 hex)
            SoundPages = 0 : SoundPagesExpected = 0 : SoundData.Clear()
            For i = 0 To 2
                SoundPagesExpected += Convert.ToInt32(text.Substring(1 + 12 * i, 4), 16)
            Next
            Save()
            If SoundPagesExpected > 4096 Then Return "FILE_TO_BIG" & vbLf
            Return "G" & vbLf
        End If
        If text.StartsWith("DATA;") Then
            If text.Length <> 5 + 528 Then Return Nothing
            SoundData.AddRange(Wire.GetBytes(text.Substring(5)))
            SoundPages += 1 : Save()
            If SoundPages >= SoundPagesExpected Then Return "PRG_FNSHD" & vbLf
            Return "G" & vbLf
        End If
        Return Nothing
    End Function

    Private Sub Save()
        Dim hex = Function(m As SortedDictionary(Of Integer, Byte)) String.Concat(m.Values.Select(Function(b) b.ToString("X2")))
        File.WriteAllLines(StateFile, {"flash=" & hex(Flash), "eeprom=" & hex(Eeprom), "running=" & (Not InBootloader).ToString(),
                                       "card=" & Card, "sound=" & SoundPages & "/" & SoundPagesExpected, "version=" & Version,
                                       "pages=" & String.Concat(SoundData.Select(Function(b) b.ToString("X2")))})
    End Sub
End Module
