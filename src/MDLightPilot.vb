' Declares the fields of a Windows Forms window. These are designer-made controls, menu items, a
' serial port and timers, plus working state for a thread, a byte-sized slider value, a color, and
' a network stream with its reader and writer. Constants fix a delay, two single-letter strings, a
' name length and two flags that choose TCP over UDP.
Imports System.IO
Imports System.Threading
Imports Microsoft.Win32
Imports System.Net.Sockets
Imports System.Drawing.Imaging

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MDLightPilot
    Inherits System.Windows.Forms.Form

    'Erforderlich für den Windows-Formularkatalog
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers elsewhere in this partial class attach to these objects' events
    ''' through Handles clauses; assigning a new object to a field moves those handlers to it.
    ''' </summary>
    Friend WithEvents NumericUpDown12 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents ZeitphasenmodusKonfigurierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox5 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox6 As System.Windows.Forms.ComboBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents SendTimePhases As System.Windows.Forms.Button
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    ''' <summary>
    ''' Windows Forms timers raise Tick on the UI thread, so their handlers may update controls
    ''' directly, but the window stays blocked while a handler runs.
    ''' </summary>
    Friend WithEvents SendTrackBarValue As System.Windows.Forms.Timer
    Friend WithEvents GetStates As System.Windows.Forms.Timer
    Friend WithEvents CheckConnection As System.Windows.Forms.Timer
    Friend WithEvents ZeitsteuerungTimerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TimerControlActive As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnschaltenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' ToolStripTextBox items allow free-text entry inside the menu, so their Text arrives as an
    ''' unvalidated string.
    ''' </summary>
    Friend WithEvents TimerON As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents AusschaltenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TimerOFF As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents TimerColor As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents SleepTimerCombo As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents CheckDeviceVersion_NOW As System.Windows.Forms.Timer
    Friend WithEvents DebugModeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RGB_LABEL As System.Windows.Forms.Label
    Friend WithEvents SearchDevices As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GerätLöschenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteDevice As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RenameDevice As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UDP_RECEIVE_HANDLER As System.Windows.Forms.Timer
    Friend WithEvents TimerSearchOver As System.Windows.Forms.Timer
    Friend WithEvents ReloadDevices As System.Windows.Forms.Timer

    Dim GetComs As Thread                                                                           'Serial Thread
    Dim myport As Array                                                                             'Ports aktive
    ''' <summary>
    ''' Byte holds 0 to 255; with VB's default overflow checks, converting 300 into it throws
    ''' OverflowException instead of wrapping.
    ''' </summary>
    Dim TrackBarValue As Byte                                                                       'Current Trackbar Value
    Dim PixelColorSending As Color                                                                  'PixelColor Sending
    'Responds
    Const ReceiveWaitDelay As Integer = 65                                                          'Responds Delay
    Const NormalUserID As Integer = 250                                                             'Normaler User
    'Slider
    Const CharacterVolume As String = "T"
    Const CharacterBrightness As String = "E"
    'Search Devices
    'TCP send Activate and use
    Dim wifi As NetworkStream
    Dim wifi_read As StreamReader
    ''' <summary>
    ''' StreamWriter buffers text, so written data reaches the stream only on Flush, on Close, or at
    ''' once when AutoFlush is True.
    ''' </summary>
    Dim wifi_write As StreamWriter
    ''' <summary>
    ''' As constants, tests on these flags are settled at compile time: TCP_USE is always True and
    ''' UDP_USE is always False.
    ''' </summary>
    Const TCP_USE As Boolean = True
    Const UDP_USE As Boolean = False
    Const NameLenghtMax As Integer = 65
End Class
