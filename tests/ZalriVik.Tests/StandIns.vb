Imports System.Diagnostics
Imports System.Threading

''' <summary>
''' Starts the device stand-in (stubs/Devices) for a test: behind a pty whose link the program's port
''' listing finds (socat), or on 127.0.0.1. Dispose ends it.
''' </summary>
Public NotInheritable Class StandIn
    Implements IDisposable

    ''' <summary>Folder of the pty links, one per test run; the program's port listing reads it (ZALRIVIK_SERIAL_BY_ID).</summary>
    Public Shared ReadOnly SerialFolder As String = "/tmp/zalrivik-by-id-" & Process.GetCurrentProcess().Id

    Public Shared ReadOnly DevicesExe As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "..", "stubs", "Devices", "bin", "Debug", "net48", "Devices.exe"))

    Private ReadOnly proc As Process
    Public ReadOnly Link As String

    Private Sub New(proc As Process, link As String)
        Me.proc = proc
        Me.Link = link
    End Sub

    ''' <summary>The stand-in in this mode on the wire of a pty linked as SerialFolder/linkName.</summary>
    Public Shared Function Serial(mode As String, linkName As String, ParamArray args As String()) As StandIn
        Directory.CreateDirectory(SerialFolder)
        Environment.SetEnvironmentVariable("ZALRIVIK_SERIAL_BY_ID", SerialFolder)
        Dim link = Path.Combine(SerialFolder, linkName)
        File.Delete(link)
        Dim cmd = "mono " & DevicesExe & " " & mode & " " & String.Join(" ", args)
        Dim p = Process.Start(New ProcessStartInfo("socat", "pty,raw,echo=0,link=" & link & " EXEC:""" & cmd & """") With {.UseShellExecute = False})
        Dim until = DateTime.Now.AddSeconds(10)
        Do Until File.Exists(link) OrElse DateTime.Now > until
            Thread.Sleep(50)
        Loop
        Thread.Sleep(300)
        Return New StandIn(p, link)
    End Function

    ''' <summary>The stand-in in this mode on 127.0.0.1 (its ports as the mode uses them).</summary>
    Public Shared Function Network(mode As String, ParamArray args As String()) As StandIn
        Dim p = Process.Start(New ProcessStartInfo("mono", DevicesExe & " " & mode & " " & String.Join(" ", args)) With {.UseShellExecute = False})
        Thread.Sleep(1500)
        Return New StandIn(p, Nothing)
    End Function

    ''' <summary>The Windows port name the program lists for the link: COM and the number its pty ends in, plus one.</summary>
    Public Function Port() As String
        Dim p = Process.Start(New ProcessStartInfo("readlink", Link) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Return "COM" & (CInt(p.StandardOutput.ReadToEnd().Trim().Split("/"c).Last()) + 1)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            Process.Start("pkill", "-P " & proc.Id).WaitForExit()
            If Not proc.HasExited Then proc.Kill()
            proc.WaitForExit(3000)
        Catch
        End Try
        If Link IsNot Nothing Then File.Delete(Link)
    End Sub
End Class
