' Declares the fields of the program's main Windows Forms window. Menu items, combo boxes, a text
' box, a label, a link label and several timers are declared WithEvents so that handlers can bind
' to them with Handles clauses. The form also imports a Windows video-capture driver query and
' keeps a network stream with a reader and writer. Flags, integer settings and constants held at
' form level keep their values between event handler calls.
Imports System.IO
Imports System.Net.Sockets
Imports Microsoft.Win32

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MDHouseBasic
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents here is what lets a method declare Handles, for example on Timer2.Tick; without
    ''' WithEvents, such a Handles clause would not compile.
    ''' </summary>
    Friend WithEvents GerätenamenKonfigurierenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GerätelisteFürHandyübertragungAnzeigenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GerätelisteVomHandyÜbertragenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Timer2 As Timer
    Friend WithEvents TouchSensorComboBox As ToolStripComboBox
    Friend WithEvents ZeitenÄndernToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TimeCntrl1Act As ToolStripMenuItem
    Friend WithEvents ZeitenÄndernToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents TimeCntrl2Act As ToolStripMenuItem
    Friend WithEvents ZeitenÄndernToolStripMenuItem2 As ToolStripMenuItem
    Friend WithEvents TimeCntrl_SENS_Act As ToolStripMenuItem
    Friend WithEvents LabelFeuchtTrocken As Label
    Friend WithEvents TimerGetIntern As Timer
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents LichtsensorKonfigurierenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents HelligkeitsschwelleSetzenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents HelligkeitsComboBox As ToolStripComboBox
    Friend WithEvents LichtsensorAktivierenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BewegungsmelderKonfigurierenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BewegungsmelderzeitEinstellenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SchaltzeitInSekToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PIR_TIME As ToolStripTextBox
    Friend WithEvents ZeitEinstellenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BewegungsComboBox As ToolStripComboBox
    Friend WithEvents BewegungsmelderAktivierenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents UDP_RECEIVE_HANDLER As Timer
    Friend WithEvents TimerGetIP As Timer
    Friend WithEvents SearchDevices As LinkLabel
    Friend WithEvents TimerSearchOver As Timer
    Friend WithEvents ReloadDevices As Timer

    ''' <summary>
    ''' The ANSI entry point copies a driver's description and version into the two strings passed
    ''' in, up to cbName and cbVer characters. The caller must pass strings already padded to at
    ''' least those lengths. It returns False when there is no driver at index wDriver, so counting
    ''' up from 0 until False lists the installed drivers.
    ''' </summary>
    Declare Function capGetDriverDescriptionA Lib "avicap32.dll" (ByVal wDriver As Short, ByVal lpszName As String, ByVal cbName As Integer, ByVal lpszVer As String, ByVal cbVer As Integer) As Boolean

    ''' <summary>
    ''' SystemEvents raises only shared, system-wide events, and this WithEvents variable lets the
    ''' form handle them through Handles clauses.
    ''' </summary>
    Private WithEvents RunningMode As SystemEvents




    Private BOXED_VERSION As Boolean
    Private DC_VERSION As Boolean
    Private ROLLI_VERSION As Boolean
    Private PLUG_VERSION As Boolean


    Private RollerActive As Boolean

    Private WEBCAM_AVAILABLE As Boolean

    Public QR_HANDLER_BIT As Boolean


    Public Const NameLenghtMax As Integer = 50 'Länge Textfelder im Programm, hier aber auch im Gerät zum abändern, aufpassen
    Public Const NameLenghtMaxWithSpecLetters = 65
    Private Const ReceiveWaitDelay As Integer = 15
    Private Const SendWaitDelay As Integer = 150
    Private Const SendWaitDelaySHORT As Integer = 12
    ''' <summary>
    ''' Named Boolean values that make call sites read as yes or no instead of a bare True or False.
    ''' </summary>
    Private Const YESReceiveData As Boolean = True
    Private Const NOReceiveData As Boolean = False

    Public isForRolloTimes As Boolean

    Public isValidData As Boolean

    Public isForLDR As Boolean

    Public time_hon As Integer
    Public time_hoff As Integer
    Public time_mon As Integer
    Public time_moff As Integer

    Public sun_time_hon As Integer
    Public sun_time_hoff As Integer
    Public sun_time_mon As Integer
    Public sun_time_moff As Integer

    Public adc_on As Integer
    Public adc_off As Integer

    Private ReceiveSwitch As Integer

    Private GetIPNowOver As Boolean
    Private NewDeviceSelected As Boolean
    Private IPisWrong As Boolean


    Private times As myTimes
    ''' <summary>
    ''' Held as fields, so the stream and its text reader and writer outlive any single method call.
    ''' </summary>
    Dim wifi As NetworkStream
    Dim wifi_read As StreamReader
    Dim wifi_write As StreamWriter
    ''' <summary>
    ''' TCP_USE is True and UDP_USE is False, so they name the two possible values of the Boolean
    ''' method field.
    ''' </summary>
    Private Const TCP_USE As Boolean = True
    Private Const UDP_USE As Boolean = False
    Private method As Boolean
    Private GotIpCorrect As Boolean
    Private SearchDevicesNow As Boolean
    Private WrongIP As Boolean
End Class
