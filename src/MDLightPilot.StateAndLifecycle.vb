' Form state for a light-device connection: a tray icon, a file path, flags for receiving data,
' device search and IP lookup, and one TCP client, all created with the form; the constructor then
' builds the controls.
Partial Public Class MDLightPilot
    Inherits System.Windows.Forms.Form

    Friend WithEvents notifyIcon1 As New System.Windows.Forms.NotifyIcon()

    ''' <summary>
    ''' The path is built by plain string concatenation onto the user's Documents folder when the
    ''' form is constructed.
    ''' </summary>
    Public pathLP_DEVICES As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments + "\MD_LP_Devices_NICHTAENDERN.md"

    Private DEBUG As Boolean = False

    Private YESReceiveData As Boolean = True
    Private NOReceiveData As Boolean = False

    Private ChangeTimeModeValues As Boolean = True

    Private SliderCharacter As String = "E"

    Private ConnectedDevice As String = "aerolightPro"
    Private SearchDevicesNow As Boolean = False
    Private NewDeviceSelected As Boolean = False

    Private IPisWrong As Boolean = False

    ''' <summary>
    ''' The client exists before any address is known.
    ''' </summary>
    Private tcpClient As New System.Net.Sockets.TcpClient()
    Private method As Boolean = True
    Private control_bool As Boolean = True
    Private GotIpCorrect As Boolean = False
    Private SearchNewIp As Boolean = False
    Private getIPcnt As Integer = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit Dispose, not during finalization.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Inside Finally, so the base form is disposed even if releasing components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
