Imports System.ComponentModel
Imports System.Runtime.CompilerServices
Imports AForge.Video
Imports AForge.Video.DirectShow
Imports ZXing
Imports ZXing.Common
Imports ZXing.QrCode
Imports System.Net.Sockets
Imports Microsoft.VisualBasic.Devices

Partial Public Class MDHouseBasic
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Built from the user's Documents folder, so each Windows user gets a separate device file.
    ''' </summary>
    Public pathHC_DEVICES As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments + "\MD_HC_Devices_NICHTAENDERN.md"
    'These variables prevents crash when operating the scrollbars
    Dim TrackBarValue1 As Integer = 0, TrackBarValue2 As Integer = 0
    Dim DriveModeNew As Integer = 0, CalcedDriveTime As Integer = 0
    Dim cnt As Integer = Nothing, getIpCnt As Integer = Nothing
    ''' <summary>
    ''' Starts with a client; every TCP send replaces it.
    ''' </summary>
    Dim tcpClient As New System.Net.Sockets.TcpClient()
    Dim control_bool As Boolean = True
    Dim MyUsedIP As String = "0.0.0.1"

    Public Sub New()
        InitializeComponent()
    End Sub

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit Dispose, not when called from the
            ' finalizer.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs in Finally so the base form is disposed even if disposing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
