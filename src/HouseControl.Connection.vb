' Checks whether the house unit answers a ping, opens one TCP connection to it on port 2020 with
' text reader and writer over the shared stream, and rewrites a space-separated PIR settings
' string.
Imports System.Net.Sockets
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
Imports System.Threading
Imports System.Data.Common
Imports Microsoft.Win32

Partial Public Class HouseControl
    Inherits System.Windows.Forms.Form

    Private WithEvents RunningMode As SystemEvents

    Public Function isDevicealive()
        ' AndAlso skips the ping when no network is available; the ping waits at most 50 ms.
        If My.Computer.Network.IsAvailable AndAlso My.Computer.Network.Ping(Form1.IP_HouseControl, 50) = True Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Sub ConnectToIP(IP As String)
        Try

            ' Closes any earlier client first, so only one connection is held at a time.
            If Client IsNot Nothing Then Client.Close()
            Client = New TcpClient
            Client.Connect(IP, 2020)
            Client.ReceiveTimeout = 250
            Client.SendTimeout = 350
            Client.ReceiveBufferSize = 1500
            If (Client.Connected) Then

                wifi = Client.GetStream

                ' Reader and writer both use Windows-1252, so the unit's text must
                ' match it.
                wifi_write = New StreamWriter(wifi, System.Text.Encoding.GetEncoding(1252))
                wifi_read = New StreamReader(wifi, System.Text.Encoding.GetEncoding(1252))


            End If
        Catch ex As Exception

        End Try


    End Sub

    Public Function Add5Sek_toPIR_TIME(pir_str As String) As String
        Dim setings_array() As String = pir_str.Split(" "c)
        ' Field 3 becomes field 1 plus five, e.g. "a 10 b 0 c" gives "a 10 b 15 c"; a non-numeric
        ' field 1 throws.
        setings_array(3) = CInt(setings_array(1)) + 5

        ' Needs at least five fields, and any fields after the fifth are dropped.
        pir_str = setings_array(0) + " " + setings_array(1) + " " + setings_array(2) + " " + setings_array(3) + " " + setings_array(4)
        Return pir_str
    End Function

End Class
