' Stand-in for the DMSA measuring display box (a host, not part of the program) on its USB serial
' wire: four scales whose positions move, the box's settings and the commands DMSA.vb sends.
' Commands end with LF; replies and stream lines end with CR LF.
'   mono Devices.exe Dmsa [version] [state file]
'     version     firmware it reports, default 1.0.4
'     state file  the box's settings and stream state (key=value lines): read at start, written after
'                 each command that changes them
' Commands:
'   z               -> "DMSA.<version>"
'   G1 / G0         start / stop the live stream: every 50 ms "DMSAn:<value>,<sign>,<unit>" for n = 1..4,
'                   value in hundredths of a mm (unit 1) or thousandths of an inch (unit 0), sign 1 = negative
'   R1 .. R4        zero that axis
'   K<axis><mode>   math mode of axis 0-3: 0 normal, 1 half, 2 quarter, 3 double, 4-7 the next axis
'                   added, subtracted, multiplied, divided;  L -> "Math-Mode:,m0,m1,m2,m3"
'   U<axis><n>      protocol of the scale on that axis;      S -> "Protocoll:,p0,p1,p2,p3"
'   X<axis><n>      unit: 0 auto (the scales' own mm), 1 mm, 2 inch;  Y -> "Protocoll:,u0,u1,u2,u3"
'                   (the box answers the unit query under the protocol prefix, as DMSA.vb reads it)
'   J<n>            font;                                    H -> "Font:<n>"
'   P<pin>          Bluetooth PIN;  N<char> Bluetooth name
Module DmsaMode
    ' Positions in micrometres and how far each scale moves per 50 ms.
    Private ReadOnly Position As Double() = {12345, 67890, 2500, 0}
    Private ReadOnly Speed As Double() = {20, 50, -10, 5}
    Private ReadOnly Setting As New Dictionary(Of String, String) From {
        {"Math", "0,0,0,0"}, {"Protocoll", "0,0,0,0"}, {"Unit", "0,0,0,0"}, {"Font", "0"}, {"Pin", "1234"}, {"Name", "A"}, {"Stream", "0"}}
    Private Version As String = "1.0.4"
    Private StateFile As String = Nothing
    Private ReadOnly Gate As New Object()

    Sub Run(args As String())
        If args.Length > 1 Then Version = args(1)
        If args.Length > 2 Then StateFile = args(2)
        If StateFile IsNot Nothing AndAlso File.Exists(StateFile) Then
            For Each stored In File.ReadAllLines(StateFile)
                Dim kv = stored.Split(New Char() {"="c}, 2)
                If kv.Length = 2 Then Setting(kv(0)) = kv(1)
            Next
        End If
        Dim scaleThread As New Thread(AddressOf Scales) With {.IsBackground = True}
        scaleThread.Start()
        Dim input = SerialIn()
        Dim line As New StringBuilder()
        Do
            Dim b = input.ReadByte()
            If b < 0 Then Exit Do
            If b = 10 Then
                SyncLock Gate
                    Command(line.ToString().Replace(vbCr, ""))
                End SyncLock
                line.Clear()
            Else
                line.Append(Wire.GetString(New Byte() {CByte(b)}))
            End If
        Loop
    End Sub

    Private Sub Command(c As String)
        If c = "" Then Return
        Dim arg = c.Substring(1)
        Select Case c(0)
            Case "z"c : SerialWrite("DMSA." & Version & vbCrLf)
            Case "G"c : Store("Stream", arg)
            Case "R"c : Position(CInt(arg) - 1) = 0
            Case "K"c : SetAxis("Math", arg)
            Case "U"c : SetAxis("Protocoll", arg)
            Case "X"c : SetAxis("Unit", arg)
            Case "J"c : Store("Font", arg)
            Case "P"c : Store("Pin", arg)
            Case "N"c : Store("Name", arg)
            Case "L"c : SerialWrite("Math-Mode:," & Setting("Math") & vbCrLf)
            Case "S"c : SerialWrite("Protocoll:," & Setting("Protocoll") & vbCrLf)
            Case "Y"c : SerialWrite("Protocoll:," & Setting("Unit") & vbCrLf)
            Case "H"c : SerialWrite("Font:" & Setting("Font") & vbCrLf)
        End Select
    End Sub

    ''' <summary>"<axis><value>" sets that axis' entry of a four-value setting.</summary>
    Private Sub SetAxis(key As String, arg As String)
        Dim values = Setting(key).Split(","c)
        values(CInt(arg.Substring(0, 1))) = arg.Substring(1)
        Store(key, String.Join(",", values))
    End Sub

    Private Sub Store(key As String, value As String)
        Setting(key) = value
        If StateFile IsNot Nothing Then File.WriteAllLines(StateFile, Setting.Select(Function(kv) kv.Key & "=" & kv.Value))
    End Sub

    ''' <summary>Moves the scales and, while streaming, sends what the box shows for each axis.</summary>
    Private Sub Scales()
        Do
            Thread.Sleep(50)
            SyncLock Gate
                Dim frame As New StringBuilder()
                For n = 0 To 3
                    Position(n) += Speed(n)
                Next
                Dim modes = Setting("Math").Split(","c), units = Setting("Unit").Split(","c)
                For n = 0 To 3
                    Dim mm = Shown(CInt(modes(n)), Position(n) / 1000, Position((n + 1) Mod 4) / 1000)
                    Dim inch = units(n) = "2"
                    Dim value = If(inch, mm / 25.4 * 1000, mm * 100)
                    frame.Append("DMSA" & (n + 1) & ":" & CLng(Math.Abs(value)) & "," & If(value < 0, "1", "0") & "," & If(inch, "0", "1") & vbCrLf)
                Next
                If Setting("Stream") = "1" Then SerialWrite(frame.ToString())
            End SyncLock
        Loop
    End Sub

    ''' <summary>An axis' value in mm after its math mode; other is the next axis in mm.</summary>
    Private Function Shown(mode As Integer, own As Double, other As Double) As Double
        Select Case mode
            Case 1 : Return own / 2
            Case 2 : Return own / 4
            Case 3 : Return own * 2
            Case 4 : Return own + other
            Case 5 : Return own - other
            Case 6 : Return own * other
            Case 7 : Return If(other = 0, own, own / other)
        End Select
        Return own
    End Function
End Module
