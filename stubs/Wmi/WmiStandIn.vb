Imports System.IO

' Stand-in for Windows' WMI service (a host, not part of the program), compiled into the program:
' GetObject("winmgmts:...").ExecQuery("Select * From Win32_PnPEntity") lists this machine's serial
' devices from the links in /dev/serial/by-id (the environment variable ZALRIVIK_SERIAL_BY_ID may
' name another folder), each as Caption "USB Serial Port (COM<n>)" and DeviceID
' "FTDIBUS\<link name>": n is the number the link's target ends in plus one (/dev/pts/2 gives
' COM3), so it stays with the device while it is plugged in; stubs/ptyioctl opens COM<n> as that
' link. Any other GetObject call goes to Visual Basic's own.
Public Module WmiStandIn

    Private Declare Function readlink Lib "libc" (ByVal path As String, ByVal buf As Byte(), ByVal size As IntPtr) As IntPtr

    Public Function GetObject(Optional ByVal PathName As String = Nothing, Optional ByVal [Class] As String = Nothing) As Object
        If PathName IsNot Nothing AndAlso PathName.StartsWith("winmgmts:") Then Return New WmiService()
        Return Interaction.GetObject(PathName, [Class])
    End Function

    Public Class WmiService
        Public Function ExecQuery(ByVal Query As String) As List(Of PnPEntity)
            Dim items As New List(Of PnPEntity)
            Dim folder As String = If(Environment.GetEnvironmentVariable("ZALRIVIK_SERIAL_BY_ID"), "/dev/serial/by-id")
            If InStr(1, Query, "Win32_PnPEntity") > 0 AndAlso Directory.Exists(folder) Then
                For Each link As String In Directory.GetFileSystemEntries(folder)
                    Dim target(255) As Byte
                    Dim n = System.Text.RegularExpressions.Regex.Match(System.Text.Encoding.ASCII.GetString(target, 0, Math.Max(0, CInt(readlink(link, target, New IntPtr(256))))), "\d+$").Value
                    items.Add(New PnPEntity With {.Caption = "USB Serial Port (COM" & (Val(n) + 1) & ")", .DeviceID = "FTDIBUS\" & Path.GetFileName(link)})
                Next
            End If
            Return items
        End Function
    End Class

    Public Class PnPEntity
        Public Property Caption As String
        Public Property DeviceID As String
    End Class
End Module
