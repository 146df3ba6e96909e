' Declares the fields of a designer-generated form: its input controls, wait, break and retry
' constants, an array of port objects, a web client and a system-events reference.
Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class SmartController
    Inherits System.Windows.Forms.Form

    Private components As IContainer
    ''' <summary>
    ''' WithEvents lets methods elsewhere in the class bind to these controls' events through
    ''' Handles clauses.
    ''' </summary>
    Friend WithEvents ResetPakets As TextBox
    Friend WithEvents Label29 As Label
    Friend WithEvents DatenPakets As TextBox
    Friend WithEvents Button9 As Button
    Friend WithEvents Button8 As Button
    Friend WithEvents CheckBox9 As CheckBox
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents MSTtoggleToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ProtokollTrack As ComboBox
    Friend WithEvents Label31 As Label
    Friend WithEvents CurentMaxLabel As Label
    Friend WithEvents CurrentTrackbar As TrackBar

    Private Const WaitTime As Integer = 200
    Private Const WaitTimeRead As Integer = 300
    Private Const WaitReadOutTime As Integer = 2000

    Private Const BREAK As Integer = 10

    Private Const TRY_AGAIN_CNT As Integer = 2
    ''' <summary>
    ''' The untyped Array type means each element is read back as Object.
    ''' </summary>
    Private myPort As Array 'COM Objects array

    ''' <summary>
    ''' WithEvents lets this WebClient's events be handled through Handles clauses.
    ''' </summary>
    Friend WithEvents Client As Net.WebClient
    Friend WithEvents RunningMode As Microsoft.Win32.SystemEvents
End Class
