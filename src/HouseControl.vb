Imports System
Imports System.Net.Sockets
Imports System.IO.Ports
Imports System.ComponentModel
Imports System.IO
Imports System.Threading
Imports System.Runtime.InteropServices
Imports System.Security.Permissions
Imports Microsoft.Win32

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class HouseControl
    Inherits System.Windows.Forms.Form

    'Komponenten-Designer benötigt
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each Friend WithEvents field lets handlers declared with a Handles clause attach to whatever
    ''' control the field holds, so assigning a new control to the field moves those handlers to it.
    ''' </summary>
    Friend WithEvents PIR3aktivieren As ToolStripMenuItem
    Friend WithEvents PIR4aktivieren As ToolStripMenuItem
    ''' <summary>
    ''' These four Deaktivieren items carry only a trailing counter and no sensor number, so nothing
    ''' in their names says which PIR group each belongs to.
    ''' </summary>
    Friend WithEvents DeaktivierenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DeaktivierenToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents DeaktivierenToolStripMenuItem2 As ToolStripMenuItem
    Friend WithEvents DeaktivierenToolStripMenuItem3 As ToolStripMenuItem
    ''' <summary>
    ''' Each HelligkeitPIRn item is paired with a BrightnessLevelBoxPIRn text box for sensors 1 to
    ''' 4; a box returns its Text as a String, so any number typed there has to be parsed before it
    ''' can be used.
    ''' </summary>
    Friend WithEvents HelligkeitPIR1 As ToolStripMenuItem
    Friend WithEvents BrightnessLevelBoxPIR1 As ToolStripTextBox
    Friend WithEvents HelligkeitPIR2 As ToolStripMenuItem
    Friend WithEvents BrightnessLevelBoxPIR2 As ToolStripTextBox
    Friend WithEvents HelligkeitPIR3 As ToolStripMenuItem
    Friend WithEvents BrightnessLevelBoxPIR3 As ToolStripTextBox
    Friend WithEvents HelligkeitPIR4 As ToolStripMenuItem
    Friend WithEvents BrightnessLevelBoxPIR4 As ToolStripTextBox
    ''' <summary>
    ''' The LDR controls form one group: two combo boxes for an upper and a lower value, their two
    ''' labels, and btnLDRSet as the button beside them.
    ''' </summary>
    Friend WithEvents btnLDRSet As Button
    Friend WithEvents LabelLDRDOWN As Label
    Friend WithEvents LabelLDRUP As Label
    Friend WithEvents BoxLDRUP As ComboBox
    Friend WithEvents BoxLDRDown As ComboBox
    ''' <summary>
    ''' The four SchwelleSetzen items count as no suffix, then 1, 2 and 3, so the fourth one ends in
    ''' 3 and not 4.
    ''' </summary>
    Friend WithEvents SchwelleSetzenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SchwelleSetzenToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents SchwelleSetzenToolStripMenuItem2 As ToolStripMenuItem
    Friend WithEvents SchwelleSetzenToolStripMenuItem3 As ToolStripMenuItem
    ''' <summary>
    ''' This second run of Deaktivieren items continues the counter at 4 through 7 rather than
    ''' starting again at 1.
    ''' </summary>
    Friend WithEvents DeaktivierenToolStripMenuItem4 As ToolStripMenuItem
    Friend WithEvents DeaktivierenToolStripMenuItem5 As ToolStripMenuItem
    Friend WithEvents DeaktivierenToolStripMenuItem6 As ToolStripMenuItem
    Friend WithEvents DeaktivierenToolStripMenuItem7 As ToolStripMenuItem
    ''' <summary>
    ''' TastbetriebSingle and TastbetriebALL are two separate check boxes, so nothing in these
    ''' declarations prevents both from being checked at once.
    ''' </summary>
    Friend WithEvents TastbetriebSingle As CheckBox
    Friend WithEvents TastbetriebALL As CheckBox
    ''' <summary>
    ''' Rolladen in these item names has two l, while the SwitchType1 and SwitchType2 text below
    ''' spells Rolllade with three, so a text search for one spelling will not find the other.
    ''' </summary>
    Friend WithEvents AlleRolladenHochfahrenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents UrlaubsmodusAktivierenToolStripMenuItem As ToolStripMenuItem
    ''' <summary>
    ''' PIR groups 5 to 8 follow one layout: a StripMenue parent, a generically numbered item, a
    ''' Helligkeit item with its text box, a Schwelle item, a second generically numbered item, then
    ''' aktivieren and deaktivieren.
    ''' </summary>
    Friend WithEvents PIR8StripMenue As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem37 As ToolStripMenuItem
    Friend WithEvents HelligkeitPIR8 As ToolStripMenuItem
    Friend WithEvents BrightnessLevelBox8 As ToolStripTextBox
    Friend WithEvents SchwellePIR8 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem40 As ToolStripMenuItem
    Friend WithEvents PIR8aktivieren As ToolStripMenuItem
    Friend WithEvents PIR8deaktivieren As ToolStripMenuItem
    ''' <summary>
    ''' The PIR5 group is declared after PIR8 and before PIR6, so the declaration order does not
    ''' follow the sensor number.
    ''' </summary>
    Friend WithEvents PIR5StripMenue As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem28 As ToolStripMenuItem
    Friend WithEvents HelligkeitPIR5 As ToolStripMenuItem
    ''' <summary>
    ''' The text box declared in this group is named ToolStripTextBox4. The boxes in the PIR6 to
    ''' PIR8 groups are BrightnessLevelBox6 to BrightnessLevelBox8, without PIR in the name, while
    ''' PIR1 to PIR4 use BrightnessLevelBoxPIRn. Search by these exact names.
    ''' </summary>
    Friend WithEvents ToolStripTextBox4 As ToolStripTextBox
    Friend WithEvents SchwellePIR5 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem31 As ToolStripMenuItem
    Friend WithEvents PIR5aktivieren As ToolStripMenuItem
    Friend WithEvents PIR5deaktivieren As ToolStripMenuItem
    Friend WithEvents PIR6StripMenue As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem19 As ToolStripMenuItem
    Friend WithEvents HelligkeitPIR6 As ToolStripMenuItem
    Friend WithEvents BrightnessLevelBox6 As ToolStripTextBox
    Friend WithEvents SchwellePIR6 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem22 As ToolStripMenuItem
    Friend WithEvents PIR6aktivieren As ToolStripMenuItem
    Friend WithEvents PIR6deaktivieren As ToolStripMenuItem
    Friend WithEvents PIR7StripMenue As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem46 As ToolStripMenuItem
    Friend WithEvents HelligkeitPIR7 As ToolStripMenuItem
    Friend WithEvents BrightnessLevelBox7 As ToolStripTextBox
    Friend WithEvents SchwellePIR7 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem49 As ToolStripMenuItem
    Friend WithEvents PIR7aktivieren As ToolStripMenuItem
    Friend WithEvents PIR7deaktivieren As ToolStripMenuItem
    Friend WithEvents ÖffnungsmelderAktivierenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RolladenStoppenToolStripMenuItem As ToolStripMenuItem
    ''' <summary>
    ''' IPKamera is a check box and not a menu item, unlike most of the settings around it.
    ''' </summary>
    Friend WithEvents IPKamera As CheckBox
    Friend WithEvents RegensensorMenu As ToolStripMenuItem
    Friend WithEvents KontrastZurücksetzenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents LeuchtmittelKonfigurierenDimmerToolStripMenuItem As ToolStripMenuItem
    ''' <summary>
    ''' The four LampType combo boxes carry the same names as the SwitchType3 to SwitchType6 labels
    ''' below: Decke 1, Decke 2, Wand and Verbraucher.
    ''' </summary>
    Friend WithEvents LampTypeDecke1 As ToolStripComboBox
    Friend WithEvents LampTypeDecke2 As ToolStripComboBox
    Friend WithEvents LampTypeWand As ToolStripComboBox
    Friend WithEvents LampTypeVerbraucher As ToolStripComboBox
    Friend WithEvents LeuchtmittelEinstellenToolStripMenuItem As ToolStripMenuItem
    ''' <summary>
    ''' There are eight TimeBox text boxes, numbered 1 to 8; like every ToolStripTextBox, each one
    ''' holds its value as a String.
    ''' </summary>
    Friend WithEvents TimeBox1 As ToolStripTextBox
    Friend WithEvents TimeBox2 As ToolStripTextBox
    Friend WithEvents TimeBox3 As ToolStripTextBox
    Friend WithEvents TimeBox4 As ToolStripTextBox
    Friend WithEvents TimeBox5 As ToolStripTextBox
    Friend WithEvents TimeBox6 As ToolStripTextBox
    Friend WithEvents TimeBox7 As ToolStripTextBox
    Friend WithEvents TimeBox8 As ToolStripTextBox
    ''' <summary>
    ''' NotifyIcon1 puts an icon in the notification area, and ContextMenuStrip1 is a menu that can
    ''' be attached to it or to any other control.
    ''' </summary>
    Friend WithEvents NotifyIcon1 As NotifyIcon
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    ''' <summary>
    ''' These timers use the full System.Windows.Forms.Timer name because Imports System.Threading
    ''' also brings a Timer into scope; a Forms timer raises Tick on the UI thread, so a slow
    ''' handler freezes the window while it runs.
    ''' </summary>
    Friend WithEvents TimerGetVersion As System.Windows.Forms.Timer
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents ImNetzwerkAnmeldenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PIR_STATE_READ As System.Windows.Forms.Timer
    Friend WithEvents CheckVersionNowForUpdate As System.Windows.Forms.Timer

    ''' <summary>
    ''' Only ReceiveWaitDelay is marked as milliseconds; SendWaitDelay is 12.5 times
    ''' SendWaitDelaySHORT (150 / 12), so choosing one over the other changes each wait by that
    ''' factor.
    ''' </summary>
    Private Const ReceiveWaitDelay As Integer = 15  'ms
    Private Const SendWaitDelay As Integer = 150
    Private Const SendWaitDelaySHORT As Integer = 12

    ''' <summary>
    ''' These are display strings, including spaces and German spelling; editing the text changes
    ''' anything that matches or shows them, while the constant names stay the same.
    ''' </summary>
    Private Const SwitchType1 As String = "Rolllade 1"
    Private Const SwitchType2 As String = "Rolllade 2"
    Private Const SwitchType3 As String = "Licht Decke 1"
    Private Const SwitchType4 As String = "Licht Decke 2"
    Private Const SwitchType5 As String = "Licht Wand"
    Private Const SwitchType6 As String = "Verbraucher"
    Private Const SwitchTypeFlur As String = "Licht Treppe"

    ''' <summary>
    ''' The field is typed as the base Array class, so its elements come back as Object and must be
    ''' cast before use; a class-level Dim like this one is Private.
    ''' </summary>
    Dim myPort As Array  'COM Port 
    ''' <summary>
    ''' These String fields start as Nothing, not as an empty string. The &amp; operator treats
    ''' Nothing as empty, but calling a member such as Length on one before it is assigned throws a
    ''' NullReferenceException. The same holds for time_anzahl.
    ''' </summary>
    Dim pin_nummer As String
    Dim pin_zahl As String
    Dim time_anzahl As String

    ''' <summary>
    ''' There is one SystemProgramming field per room, fifteen in all, plus Aussenlicht, Tore and
    ''' Zusatz below.
    ''' </summary>
    Dim Esszimmer As SystemProgramming
    Dim Wohnzimmer1 As SystemProgramming
    Dim Wohnzimmer2 As SystemProgramming
    Dim Schlafzimmer1 As SystemProgramming
    Dim Schlafzimmer2 As SystemProgramming
    Dim Kinderzimmer1 As SystemProgramming
    Dim Kinderzimmer2 As SystemProgramming
    Dim Bad1 As SystemProgramming
    Dim Bad2 As SystemProgramming
    Dim Flur1 As SystemProgramming
    Dim Flur2 As SystemProgramming
    Dim Kueche As SystemProgramming
    Dim Arbeitszimmer As SystemProgramming
    Dim Zimmer1 As SystemProgramming
    Dim Zimmer2 As SystemProgramming

    Dim Aussenlicht As SystemProgramming
    Dim Tore As SystemProgramming
    Dim Zusatz As SystemProgramming

    ''' <summary>
    ''' These let a call pass YESReceiveData or NOReceiveData instead of a bare True or False. The
    ''' values themselves are plain Booleans.
    ''' </summary>
    Private Const YESReceiveData As Boolean = True
    Private Const NOReceiveData As Boolean = False

    ''' <summary>
    ''' Network link to the house controller, the alternative to the serial port. All three start as
    ''' Nothing until assigned.
    ''' </summary>
    Private wifi As Net.Sockets.NetworkStream
    ''' <summary>
    ''' A StreamWriter buffers what is written to it, so text reaches the NetworkStream only after
    ''' Flush, or when AutoFlush is set.
    ''' </summary>
    Private wifi_read As System.IO.StreamReader
    Private wifi_write As System.IO.StreamWriter

End Class
