' Declares the state and lifecycle of a Windows Forms updater window. The constructor builds the
' controls and Dispose releases them. The fields cover several areas: a TCP client and UDP client
' for network links, and two large line buffers with page and line counters for flash and EEPROM
' transfers. Others hold progress, error and handshake flags, device identification values, and
' constants for protocol characters, error codes and record-field selectors. The timers are
' declared WithEvents so that Handles clauses can bind to their Tick events.
Imports System.Threading
Imports System.IO
Imports System.IO.File
Imports System.IO.Ports
Imports Microsoft.Win32
Imports System.ComponentModel
Imports System.Net
Imports System.Net.Sockets
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MDUpdater
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure MyBase.Dispose still runs if disposing the component container
        ' throws.
        Try
            ' Components are released only on an explicit Dispose (disposing True), not from a
            ' finalizer. The Nothing check covers a form that never created a container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers bind to these controls and timers with Handles clauses; the field
    ''' name is part of each such clause.
    ''' </summary>
    Friend WithEvents NoEEProm As System.Windows.Forms.CheckBox
    Friend WithEvents TimerDataReceived As System.Windows.Forms.Timer
    Friend WithEvents TimerSendData As System.Windows.Forms.Timer
    Friend WithEvents TimerErrorOccoured As System.Windows.Forms.Timer
    Friend WithEvents LabelIP As System.Windows.Forms.Label
    Friend WithEvents IP_TEXTBOX As System.Windows.Forms.TextBox
    Friend WithEvents Timer7 As System.Windows.Forms.Timer
    Friend WithEvents TimerUDPTimeOut As System.Windows.Forms.Timer


    Public GetComs As Thread

#Region "ATArt"  '---------------------------------------------------------------

    'Bit Colums Commands
    Const NORMAL_FORMAT As Boolean = True
    ''' <summary>
    ''' NORMAL_FORMAT and ROW_FORMAT are both True, so they cannot be told apart by value; only
    ''' CSV_FORMAT differs.
    ''' </summary>
    Const ROW_FORMAT As Boolean = True
    Const CSV_FORMAT As Boolean = False

#End Region

#Region "TMPROutine"  '----------------------------------------------------------

#End Region
#Region "TCP Kommunikation"  '---------------------------------------------------
    Dim wifi As NetworkStream
    Dim wifi_read As StreamReader
    Dim wifi_write As StreamWriter

    Dim tcpClient As New Net.Sockets.TcpClient()
    Const TCP_USE As Boolean = True
    Const UDP_USE As Boolean = False
    ''' <summary>
    ''' The transport selector starts as TCP_USE (True); comparing against TCP_USE or UDP_USE picks
    ''' the path.
    ''' </summary>
    Dim method As Boolean = TCP_USE
    Dim control_bool As Boolean = True
    Dim GotIpCorrect As Boolean = False
    Dim MyUsedIP As String = "0.0.0.1"
    Friend WithEvents RunningMode As Microsoft.Win32.SystemEvents

    Dim UDPWaitDone As Boolean = False
    Dim UDPWaitTimedOut As Boolean = False
    Dim rcvString As String = ""
    Dim ServerOpen As Boolean = False
    ''' <summary>
    ''' The endpoint uses IPAddress.Any and port 0, so it accepts any sender; UdpClient.Receive
    ''' takes it ByRef and overwrites it with the actual remote address.
    ''' </summary>
    Dim subscriber As New UdpClient
    Dim ep As New IPEndPoint(IPAddress.Any, 0)

    Dim RefreshCounter As Integer = 0
    Dim CheckConnectionWlanCounter As Byte = 0

    Public Wlan_Devices() As String = {"aerolightPro", "smartlight", "LaserLight", "HouseControl", "aerolight", "aerolightComp", "HouseBasic"}
    ''' <summary>
    ''' The fixed-IP list is a subset of Wlan_Devices; its one entry also appears there.
    ''' </summary>
    Public Wlan_Devices_Fix_IP() As String = {"HouseControl"}

#End Region
    ''' <summary>
    ''' Initialized from the constant BasePRG ("B"). Referencing a Const declared further down is
    ''' allowed in VB.
    ''' </summary>
    Private SetBaseCardorDisplayPRG As String = BasePRG
    Dim GlobalAktivPrg As Integer = 0

#Region "Global Const Values"

    Public Const XON = "G"
    Public Const XOFF = "H"
    Public Const DisplayPRG = "C"
    Public Const BasePRG = "B"

    Private Const NormalUserID As Integer = 9

    ''' <summary>
    ''' Built from Chr of constant arguments, which VB accepts as a constant expression, giving a
    ''' four-character string.
    ''' </summary>
    Private Const z21_startWLANString = Chr(4) + Chr(0) + Chr(94) + Chr(0)

    Private Const RefreshTimerIntervall As Integer = 100

    ''' <summary>
    ''' Untyped constants take the type of their literal, here Integer. LF and LE hold the same
    ''' value 10.
    ''' </summary>
    Public Const BREAK = 3
    Public Const LF = 10
    Public Const LE As Integer = 10
    ''' <summary>
    ''' Error codes 1 to 4 are distinct, so one integer can report which buffer or write step
    ''' failed.
    ''' </summary>
    Public Const HEXLINEERROR As Integer = 1
    Public Const EEPLINEERROR As Integer = 2
    Public Const HEXFILEWRITEERROR = 3
    Public Const EEPFILEWRITEERROR = 4
    ''' <summary>
    ''' 43 characters is one Intel HEX line with 16 data bytes: 1 colon + 2 length + 4 address + 2
    ''' record type + 32 data + 2 checksum = 43.
    ''' </summary>
    Public Const NORMALLINELENGH As Integer = 43

    ''' <summary>
    ''' Selectors 0 to 4 name the field of an Intel HEX record to extract: address, record type,
    ''' data, length, checksum.
    ''' </summary>
    Public Const GetAdress As Byte = 0
    Public Const GetRekord As Byte = 1
    Public Const GetData As Byte = 2
    Public Const GetLenght As Byte = 3
    Public Const GetChecksum As Byte = 4

#End Region

#Region "fields"

    Private ConDevice As String = "unbekannt"
    Private FlashPath As String
    Private myPort As Array
    Private startProgramm As Integer = 0
    Private IntelLineMax As Integer = 0
    ''' <summary>
    ''' An upper bound of 900000 gives 900001 elements per array, allocated when the form is
    ''' created; entries stay Nothing until filled.
    ''' </summary>
    Private IntelLineHEX(900000) As String
    Private IntelLineEEP(900000) As String
    Private HEXProcess As Long = 0
    Private EEPProcess As Long = 0
    Private EEPAktiv As Integer = 0
    Private HEXAktiv As Integer = 0
    Private processbarHEX As Long = 0
    Private IntelJumper As Long = 0
    Private statePrg As Integer = 10
    Private PrgEingeleitet As Integer = 0
    Private ButtonKlickSimulation As Integer = 0
    Private SelfDownLoad As Integer = 0
    Private ConDeviceHalf As String = "unbekannt"

    Private ucHEXLineIndicator As Long = 0
    Private ucHEXPageIndicator As Long = 0
    Private ucEEPLineIndicator As Long = 0
    Private ucEEPPageIndicator As Long = 0
    Private ucHandShake As String
    Private ucHEXError As Integer = 0
    Private ucEEPError As Integer = 0
    Private WriteByte As Integer = 0
    Private ok As Integer = 0
    Private buffer As Integer = 0


    Private WLAN_UPDATE As Boolean = False
    Private RealWLAN_UPDATE As Boolean = False
    Private CounterReadWlan As Byte = 0

    Const YESReceiveData As Boolean = True
    Const NOReceiveData As Boolean = False

    Private Conversion As Boolean = False
    Private SoundConversion As Boolean = False
    Private garleVexZ21WLANUPDATE As Boolean = False
    Private garleVexUpdate As Boolean = False
    Private BootloaderWithOtherPort As Boolean = False
    Private BootPortUsageNow As Boolean = False

    Private ExitTryNow As Boolean = False
    Private Rows As Byte = 2
    Private BytesForPage As String = ""
    Private Row_Run As Byte = 0
    Private start As Boolean = False
    Private Jumper As Integer = 0

    Private ROW_CNT As Integer = 0
    Private EOF_cnt As Byte = 0
    Private ControlByte As Boolean = False
    Private zeile() As String
    Private steadyLine As UInteger = 1
    Private startEEP As Boolean = False

    Private EEP_WRITE_BYTE As String = "X"
    Private ReadedData As String = "" ''data read from serial ports

    Private myLoopError As Boolean = False

    Const SilentError As Byte = 5
    Const NumberOfSounds As Byte = 3
    ''' <summary>
    ''' 528 bytes per page equals Rows (2) times NumberPerRow (264).
    ''' </summary>
    Const BytesPerPage As Short = 528
    Const NumberPerRow As Short = 264

    Const NumberPagesAT45DB161 As Short = 4096
    Const NumberPagesAT45DB321 As Short = 8192

    ''' <summary>
    ''' PagesPerChipOfUse equals NumberPagesAT45DB321 (8192), the larger of the two page counts.
    ''' </summary>
    Const PagesPerChipOfUse As Short = 8192
    Dim UpdateFinished As Boolean = False
    Dim ErrorOcoured As Boolean = False

#End Region

#Region "Properties"

#End Region

    Public garleVexType As String = ""
    Public garleVexFirmwareType As String = ""
    Public garleVexDevice As String = ""
    Public garleVexDeviceTypeIsDCC As Boolean = False
    Public garleVexDCC_Type As Byte = 0
    Public garleVexDCC_SubType As Byte = 0
    Public garleVexDCC_Version As Byte = 10
    ''' <summary>
    ''' Both address constants are Byte, so they stay within 0 to 255.
    ''' </summary>
    Const garleVexDCC_VersionAdress As Byte = 6
    Const garleVexDCC_TypeAdress As Byte = 104

    Dim HouseControlFlag As Boolean = False

    Dim BasicVersion As Integer = 0

    Public FileHeader As Header
    Public FileFormatSubChunk As FormatSubChunk
    Public FileDataSubChunk As DataSubChunk

    ''' <summary>
    ''' Field widths in bytes: 1, 2, 4 and 8.
    ''' </summary>
    Const _Byte As Integer = 1
    Const _word As Integer = 2
    Const _dword As Integer = 4
    Const _qword As Integer = 8

    'Spps
    ' (15625/2^(5-div))

    ' 15625 = 16000000/1024
    'Div = 1-> 481,25 spps f = 23,18 Hz -> T = 43ms / -> 20ms
    'Div = 2-> 977,81 spps F = 49,07 Hz -> T = 20ms / -> 20ms
    'Div = 3-> 1953.5 spps F = 97,6 Hz -> T =10.2ms
    'Div = 4-> 3906 spps F = 195,3 Hz -> t= 5.12ms
    'Div = 5-> 15625 spps F = 781.25 Hz -> T= 1.28ms
    'Div = 6-> 62500 spps F = 3125 Hz -> T= 320us
    'Div = 7-> 250000 spps F = 12.5KHz -> T = 80.64 us

    Dim GlobalReceiveStrUdp As String = ""
    Dim GloabalReceiveCntUdp As Integer = 0
    Dim GlobalGetDataUdp As Boolean = False

    Dim UpdateTCPnoClose As Boolean = False

    ''' <summary>
    ''' These are sequential selector codes matching the Div numbers above, not the divisors
    ''' themselves; TC_DIV64 is 5, not 64.
    ''' </summary>
    Const TC_DIV1 As Integer = 1
    Const TC_DIV2 As Integer = 2
    Const TC_DIV4 As Integer = 3
    Const TC_DIV8 As Integer = 4
    Const TC_DIV64 As Integer = 5
    Const TC_DIV256 As Integer = 6
    Const TC_DIV1024 As Integer = 7

    ''' <summary>
    ''' Field initializers, including the TcpClient, UdpClient and buffers, run before
    ''' InitializeComponent creates the controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class

#Region "Common"

#End Region
