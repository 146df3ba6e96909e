' Holds the form's connection, progress and drive-direction flags plus speed, current and voltage
' values, creates a web client before building the controls, and on teardown disposes the designer
' components before the base form.
Partial Public Class SmartController
    Inherits System.Windows.Forms.Form

    Private mySpeedStep As Byte = 0
    Private meDeviceVersionIs As Integer = 100      ' default :Speed updown 0....100 smar.Term ab V4.0.2 gibt den richtigen Wert per RS aus 
    Private StageCurrent As Integer = 0
    Private OP_Voltage As Integer = 0
    ''' <summary>
    ''' Both maxima start at WaitReadOutTime (2000, declared in SmartController.vb).
    ''' </summary>
    Private Current_Test_max As Integer = WaitReadOutTime
    Private Current_Prog_max As Integer = WaitReadOutTime
    Private hw_version As Integer = 0
    Private CurrentLimitSetter As Integer = 500
    Private Sys_Connected As Boolean = False
    Private DriveDirForward As Boolean = True
    Private UpdateIsInProgress As Boolean = False
    Private ListeSchreibenLesenInProgress As Boolean = False
    Private LinkToManuel As String = ""
    Private LinkToTemplate As String = ""

    Public Sub New()
        ' Client is assigned before InitializeComponent, so it already exists while component
        ' setup runs.
        Client = New System.Net.WebClient
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' When disposing is False, the managed designer components are left alone.
            If disposing AndAlso components IsNot Nothing Then components.Dispose()
        Finally
            ' Sitting in Finally, the base Dispose still runs if disposing the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
