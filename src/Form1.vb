Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

''' <summary>
''' Startformular: öffnet die Geräteformulare und hält die Werte, die sie untereinander teilen.
''' </summary>
Public Class Form1

    'Von den Geräteformularen gesetzt (Update-Übergabe an den MD-Updater)
    Public UpdateDevice As String = ""
    Public EXT_UPDATE_START As Integer = 0
    Public COM_PORT_UPDATE As String = ""
    Public HEX_PATH As String = ""
    Public HouseControlTyp As Integer = 0
    Public HouseBasicDevice As String = ""
    Public IP_TO_CONNECT As String = "-"
    Public MyUsedIPUpdate As String = ""
    Public MsgBoxResponse As MsgBoxResult
    Public MsgBoxYesReturn As MsgBoxResult = MsgBoxResult.Yes

    'Netzwerkregistration (NetworkRegistration)
    Public NetWorkRegistartation As Boolean = False
    Public NetWorkSSID As String = ""
    Public NetWorkPasswort As String = ""
    Public IP_RouterLevel As String = ""

    'Adressen der Geräte, wenn die Gerätedatei keine nennt
    Public IP_HouseControl As String = My.Settings.IP_HouseControl
    Public IP_smartlight As String = My.Settings.IP_smartlight
    Public IP_aerolightPro As String = My.Settings.IP_aerolightPro
    Public IP_aerolight As String = My.Settings.IP_aerolight
    Public IP_LaserLight As String = My.Settings.IP_LaserLight

    'Neueste Firmwareversion je Gerät (Ziffern der Version, z.B. 1.0.4 = 104)
    Public Version_DMSA As Integer = 104
    Public Version_Programmer As Integer = 129
    Public Version_aerolightPro As Integer = 100
    Public Version_smartlight As Integer = 100
    Public Version_aerolightComp As Integer = 100
    Public Version_aerolight As Integer = 100
    Public Version_LaserLight As Integer = 100
    Public Version_HouseControl As Integer = 100
    Public Version_HouseBasic As Integer = 100

    'Desktop (wird angelegt, wenn er fehlt), endet mit dem Trennzeichen
    Public Speicherort_Desktop As String = Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)).FullName & Path.DirectorySeparatorChar

    Public udpClient As New UdpClient()

    Private Sub Form1_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Das zuletzt benutzte Geräteformular öffnet sich beim Start sofort.
        If My.Settings.FORM_START_DEF <> "FORM1" Then OpenDeviceForm(My.Settings.FORM_START_DEF)
    End Sub

    Private Sub DeviceButton_Click(sender As Object, e As EventArgs) Handles ButtonDMSA.Click, ButtonHouseControl.Click, ButtonMDHouseBasic.Click, ButtonMDLightPilot.Click, ButtonMDUpdater.Click, ButtonSmartController.Click, ButtonSMART_S.Click
        OpenDeviceForm(CType(sender, Button).Tag.ToString)
    End Sub

    ''' <summary>
    ''' Öffnet das Formular mit diesem Namen und merkt es als Startformular für das nächste Mal.
    ''' </summary>
    Public Sub OpenDeviceForm(ByVal FormKey As String)
        Dim DeviceForm As Form
        Try
            DeviceForm = CallByName(My.Forms, FormKey, CallType.Get)
        Catch ex As Exception
            My.Settings.FORM_START_DEF = "FORM1"
            MsgBox("Das Formular " & FormKey & " ist nicht verfügbar.", MsgBoxStyle.Exclamation)
            Return
        End Try
        My.Settings.FORM_START_DEF = FormKey
        My.Settings.Save()
        Me.Hide()
        DeviceForm.Show()
    End Sub

    ''' <summary>
    ''' Angeschlossene USB-Geräte als "Name (Port)", erkannt wie in GetPortAndIDNamesLP.
    ''' </summary>
    Public Function GetPortAndIDNames() As String()
        Dim b As New List(Of String)
        Try
            For Each COMID As Object In GetObject("winmgmts:\\.\root\cimv2").ExecQuery("Select * From Win32_PnPEntity")
                Dim nextItem As String = COMID.Caption & "{" & COMID.DeviceID
                If (InStr(1, nextItem, "Seriell") > 0 Or InStr(1, nextItem, "Serial") > 0) And InStr(1, nextItem, "FTDIBUS") > 0 Then
                    Dim PortName As String = nextItem.Split("{")(0).Split(" ")(3)
                    If InStr(1, nextItem, "SA") > 0 Then b.Add("DMSA " & PortName)
                    If InStr(1, nextItem, "MX") > 0 Then b.Add("E²PromMatix " & PortName)
                    If InStr(1, nextItem, "V2") > 0 Then b.Add("aerolightPro " & PortName)
                    If InStr(1, nextItem, "PR") > 0 Or InStr(1, nextItem, "A5") > 0 Then b.Add("MD Programmer " & PortName)
                    If InStr(1, nextItem, "30") > 0 Or InStr(1, nextItem, "A5") > 0 Then b.Add("garleVex 30Z USB " & PortName)
                End If
            Next
        Catch
        End Try
        Return b.ToArray()
    End Function

    ''' <summary>
    ''' Der Port in den Klammern, "DMSA (COM5)" gibt "COM5"; ohne Klammern der Text selbst.
    ''' </summary>
    Public Function GetCOM_ID_PORTonly(ByVal DeviceString As String) As String
        If InStr(1, DeviceString, "(") = 0 Then Return If(DeviceString, "")
        Return DeviceString.Split("(")(1).Split(")")(0)
    End Function

    ''' <summary>
    ''' Ein empfangenes Datagramm, "" wenn keines da ist; wartet nie.
    ''' </summary>
    Public Function UDP_Receive(ByVal a As Boolean, ByVal b As Boolean) As String
        Try
            If udpClient.Available > 0 Then
                Return Encoding.GetEncoding(1252).GetString(udpClient.Receive(New IPEndPoint(IPAddress.Any, 0)))
            End If
        Catch
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Verwirft alle wartenden Datagramme.
    ''' </summary>
    Public Sub FlushUDPBuffer()
        Do While UDP_Receive(False, False) <> ""
        Loop
    End Sub

    ''' <summary>
    ''' Downloadadresse der aktuellen Firmware eines Geräts.
    ''' </summary>
    Public Function WhichDeviceMustUse(ByVal Device As String) As String
        Return My.Settings.FirmwareDownload & Device & "_firmware.md"
    End Function

    ''' <summary>
    ''' Hands a form's PowerChanged the system's suspend and resume for as long as the form lives:
    ''' attached once, however often the form loads, and detached when it is disposed.
    ''' </summary>
    Public Shared Sub FollowPowerModes(form As Form, handler As Microsoft.Win32.PowerModeChangedEventHandler)
        RemoveHandler Microsoft.Win32.SystemEvents.PowerModeChanged, handler
        AddHandler Microsoft.Win32.SystemEvents.PowerModeChanged, handler
        AddHandler form.Disposed, Sub() RemoveHandler Microsoft.Win32.SystemEvents.PowerModeChanged, handler
    End Sub
End Class
