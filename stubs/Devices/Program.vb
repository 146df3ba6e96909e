' Stand-in for the devices this program talks to (a host, not part of the program): one program,
' one mode per device kind. "mono Devices.exe <mode> [args]" runs the module <mode>Mode of this
' folder (e.g. Dmsa -> DmsaMode.Run(args)). Serial modes talk on standard input and output, which
' socat joins to a pty; network modes listen on 127.0.0.1.
Module Program
    ' Windows-1252 keeps bytes 0-255 as one char each, as the program reads them.
    Public ReadOnly Wire As Encoding = Encoding.GetEncoding(1252)

    Function Main(args As String()) As Integer
        Dim mode As Type = GetType(Program).Assembly.GetType("Devices." & args(0) & "Mode", False, True)
        If mode Is Nothing Then
            Console.Error.WriteLine("unknown mode: " & args(0))
            Return 2
        End If
        mode.GetMethod("Run").Invoke(Nothing, New Object() {args})
        Return 0
    End Function

    ''' <summary>Standard input as the serial wire, read as bytes.</summary>
    Public Function SerialIn() As Stream
        Return Console.OpenStandardInput()
    End Function

    ''' <summary>Writes text to standard output (the serial wire) at once.</summary>
    Public Sub SerialWrite(ByVal text As String)
        Static out As Stream = Console.OpenStandardOutput()
        Dim b = Wire.GetBytes(text)
        SyncLock out
            out.Write(b, 0, b.Length)
            out.Flush()
        End SyncLock
    End Sub
End Module
