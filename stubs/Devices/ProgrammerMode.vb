' Stand-in for the USB DCC programmer (a host, not part of the program) that the CV-Programmer form
' (SmartController) drives, with one locomotive decoder on its track. Frames are bytes (Windows-1252
' on both sides), CV and register numbers zero-based, each frame ends with LF; the stand-in reads each
' frame by its known length, so value bytes 10 and 44 pass.
'   mono Devices.exe Programmer [version] [short] [misses=N] [nodecoder]
'     version    firmware it reports, default 1.2.9 ("GALRARIX Programmer V.1.2.9")
'     short      the decoder shorts the track: programming answers CURRENT / status 2, the current jumps to the limit
'     misses=N   the decoder fails to acknowledge the next N programming commands
'     nodecoder  nothing on the track acknowledges
' Frames and replies:
'   FF FF 00 AB          wake-up                      -> "MDTERM"
'   z                    version                      -> "GALRARIX Programmer V.<version>"
'   U                    packet counts                -> "Paket:" data "," reset
'   Y data reset         set the packet counts
'   CR hi lo proto       read CV                      -> "Read-Value:" status value (0 ok, 1 no acknowledge, 2 short)
'   C0 hi lo val proto   write CV                     -> "DCC_WRITE:OK" / "DCC_WRITE:TIMEOUT" / "DCC_WRITE:CURRENT"
'   RR reg proto         read register 1-8 (CV1-4, CV29, page, CV7, CV8), replies as CR
'   R0 reg val proto     write register, replies as C0
'   O1 roco hi lo dir toggle proto   turnout;  PS roco swHi swLo cvHi cvLo val   accessory POM
'   PL adrHi adrLo cvHi cvLo val     locomotive POM (writes the decoder's CV when the address is its own)
'   D adrHi adrLo speed dir stepIndex f0-7 f8-15 f16-23 f24-28   drive (the decoder runs when the address is its own)
'   V                    status -> "STATUS:" overload "," current hi "," lo "," hw "," op-voltage "," test-max hi "," lo
'                        "," prog-max hi "," lo (from version 1.2.7 the current, from 1.2.9 the rest)
'   S                    stop: track off, speed 0;  "-", M0   leaving: track off
' The track current is 20 mA for a powered track plus the motor: 480 mA at full speed.
Module ProgrammerMode
    Private Version As String = "1.2.9"
    Private Shorted As Boolean = False
    Private Misses As Integer = 0
    Private NoDecoder As Boolean = False
    ' The decoder's CVs (zero-based) and page register.
    Private ReadOnly CV(1023) As Byte
    Private PageRegister As Byte = 1
    Private DataPackets As Byte = 15
    Private ResetPackets As Byte = 12
    Private TrackOn As Boolean = False
    Private Speed As Integer = 0
    Private MaxStep As Integer = 128
    Private Forward As Boolean = True
    Private Functions(3) As Byte
    Private ReadOnly Turnouts As New Dictionary(Of Integer, Integer)
    Private ReadOnly AccessoryCVs As New Dictionary(Of String, Integer)
    Private Const TestMax As Integer = 1000
    Private Const ProgMax As Integer = 250
    Private input As Stream

    Sub Run(args As String())
        For Each a In args.Skip(1)
            If a = "short" Then
                Shorted = True
            ElseIf a = "nodecoder" Then
                NoDecoder = True
            ElseIf a.StartsWith("misses=") Then
                Misses = CInt(a.Substring(7))
            ElseIf a <> "" Then
                Version = a
            End If
        Next
        CV(0) = 3 : CV(6) = 23 : CV(7) = 13 : CV(16) = 192 : CV(17) = 100 : CV(28) = 6 : CV(104) = 5 : CV(105) = 1
        input = SerialIn()
        Do
            Dim b = input.ReadByte()
            If b < 0 Then Exit Do
            Frame(b)
        Loop
    End Sub

    ''' <summary>Reads the n bytes of a frame and its LF; Nothing if the LF is not where it belongs.</summary>
    Private Function Take(n As Integer) As Integer()
        Dim r(n - 1) As Integer
        For i = 0 To n - 1
            r(i) = input.ReadByte()
        Next
        If input.ReadByte() = 10 Then Return r
        SkipLine()
        Return Nothing
    End Function

    Private Sub SkipLine()
        Dim b As Integer
        Do
            b = input.ReadByte()
        Loop Until b = 10 Or b < 0
    End Sub

    Private Function Version3() As Integer
        Return CInt(Version.Replace(".", ""))
    End Function

    Private Sub Frame(first As Integer)
        Dim f As Integer()
        Select Case first
            Case 10
            Case 255 : SkipLine() : SerialWrite("MDTERM" & vbLf)
            Case AscW("z"c) : SkipLine() : SerialWrite("GALRARIX Programmer V." & Version & vbLf)
            Case AscW("U"c) : SkipLine() : SerialWrite("Paket:" & Chr(DataPackets) & "," & Chr(ResetPackets) & vbLf)
            Case AscW("V"c) : SkipLine() : SerialWrite(Status() & vbLf)
            Case AscW("S"c), AscW("-"c) : SkipLine() : TrackOn = False : Speed = 0
            Case AscW("M"c) : SkipLine() : TrackOn = False
            Case AscW("Y"c)
                f = Take(2)
                If f IsNot Nothing Then DataPackets = f(0) : ResetPackets = f(1)
            Case AscW("C"c)
                Dim kind = input.ReadByte()
                If kind = AscW("R"c) Then
                    f = Take(3)
                    If f IsNot Nothing Then ReadReply(f(0) * 256 + f(1), f(2))
                ElseIf kind = AscW("0"c) Then
                    f = Take(4)
                    If f IsNot Nothing Then WriteReply(f(0) * 256 + f(1), f(2), f(3))
                Else
                    SkipLine()
                End If
            Case AscW("R"c)
                Dim kind = input.ReadByte()
                If kind = AscW("R"c) Then
                    f = Take(2)
                    If f IsNot Nothing Then ReadReply(RegisterCV(f(0)), f(1))
                ElseIf kind = AscW("0"c) Then
                    f = Take(3)
                    If f IsNot Nothing Then WriteReply(RegisterCV(f(0)), f(1), f(2))
                Else
                    SkipLine()
                End If
            Case AscW("O"c)
                If input.ReadByte() = AscW("1"c) Then
                    f = Take(6)
                    If f IsNot Nothing Then TrackOn = True : Turnouts(f(1) * 256 + f(2)) = f(3)
                Else
                    SkipLine()
                End If
            Case AscW("P"c)
                Dim kind = input.ReadByte()
                If kind = AscW("S"c) Then
                    f = Take(6)
                    If f IsNot Nothing Then TrackOn = True : AccessoryCVs((f(1) * 256 + f(2)) & "/" & (f(3) * 256 + f(4))) = f(5)
                ElseIf kind = AscW("L"c) Then
                    f = Take(5)
                    If f IsNot Nothing Then
                        TrackOn = True
                        If f(0) * 256 + f(1) = Address() Then CV(f(2) * 256 + f(3)) = CByte(f(4))
                    End If
                Else
                    SkipLine()
                End If
            Case AscW("D"c)
                f = Take(9)
                If f IsNot Nothing Then
                    TrackOn = True
                    If f(0) * 256 + f(1) = Address() Then
                        Speed = f(2) : Forward = (f(3) = 1) : MaxStep = {14, 28, 128}(Math.Min(f(4), 2))
                        For i = 0 To 3 : Functions(i) = CByte(f(5 + i)) : Next
                    End If
                End If
            Case Else
                SkipLine()
        End Select
    End Sub

    ''' <summary>The decoder's address: long (CV17/CV18) when CV29 bit 5 is set, else CV1.</summary>
    Private Function Address() As Integer
        If (CV(28) And 32) <> 0 Then Return (CV(16) - 192) * 256 + CV(17)
        Return CV(0)
    End Function

    ''' <summary>Registers 1-8 (zero-based): CV1-CV4, CV29, the page register (-1), CV7, CV8.</summary>
    Private Function RegisterCV(reg As Integer) As Integer
        Return {0, 1, 2, 3, 28, -1, 6, 7}(reg And 7)
    End Function

    ''' <summary>0 the decoder acknowledges, 1 it does not, 2 short circuit.</summary>
    Private Function Acknowledge(proto As Integer) As Integer
        If Shorted Then Return 2
        If NoDecoder Or proto <> 0 Then Return 1
        If Misses > 0 Then
            Misses -= 1
            Return 1
        End If
        Return 0
    End Function

    Private Sub ReadReply(index As Integer, proto As Integer)
        Dim ack = Acknowledge(proto)
        Dim value = If(ack <> 0, 0, If(index < 0, PageRegister, CV(index Mod 1024)))
        SerialWrite("Read-Value:" & Chr(ack) & Chr(value) & vbLf)
    End Sub

    Private Sub WriteReply(index As Integer, value As Integer, proto As Integer)
        Dim ack = Acknowledge(proto)
        If ack = 0 Then
            If index < 0 Then PageRegister = CByte(value) Else CV(index Mod 1024) = CByte(value)
        End If
        SerialWrite("DCC_WRITE:" & {"OK", "TIMEOUT", "CURRENT"}(ack) & vbLf)
    End Sub

    Private Function Status() As String
        Dim current = 0
        If TrackOn Then current = If(Shorted, TestMax, 20 + Speed * 480 \ MaxStep)
        Dim s = "STATUS:" & If(current >= TestMax, "1", "0")
        If Version3() >= 127 Then s &= "," & Chr(current \ 256) & "," & Chr(current Mod 256)
        If Version3() >= 129 Then s &= "," & Chr(1) & "," & Chr(18) & "," & Chr(TestMax \ 256) & "," & Chr(TestMax Mod 256) & "," & Chr(ProgMax \ 256) & "," & Chr(ProgMax Mod 256)
        Return s
    End Function
End Module
