' Holds the form's shared state: public Klingel settings, private counters and time fields, fixed
' name arrays for rooms and object categories, and one TcpClient. The constructor only builds the
' designer controls, and Dispose frees the designer's component container before the base form
' cleans up.
Imports System.IO.Ports


Partial Public Class HouseControl
    Inherits System.Windows.Forms.Form

    Public KlingelAction As Integer = 0
    Public KlingelBrowser As Boolean = False
    Public KlingelNAME As String = "admin"
    Public KlingelPW As String = "admin"
    Public KlingelIP As String = ""

    Dim pin_lauf As Integer = 0
    Dim ValueChmbr As Integer = 0
    Dim ValueObjkt As Integer = 0
    Dim ValueBarZimmer As Integer = 0
    Dim ValueBarObjekt As Integer = 0
    Dim TrackBarValue As Integer = 0
    Dim jimping As Integer = 0
    Dim stunde As Integer = 0
    Dim minute As Integer = 0
    Dim sekunde As Integer = 0
    Dim mesz As Integer = 0
    Dim switch As Integer = 0
    Dim pctime As New DateTime
    Dim KlingelIvent As Integer = 0

    ''' <summary>
    ''' Sixteen room names in a fixed order, so any lookup by index depends on this order.
    ''' </summary>
    Dim ZimmerNamen As System.Array = New String() {"Wohnzimmer 1", "Wohnzimmer 2", "Esszimmer", "Küche", "Bad 1", "Bad 2", "Kinderzimmer 1", "Kinderzimmer 2", "Arbeitszimmer", "Schlafzimmer 1", "Schlafzimmer 2", "Flur 1", "Flur 2", "Aussenbeleuchtung", "Torsysteme", "Zusatz"}
    ''' <summary>
    ''' Six SwitchType values followed by two group entries, eight names in total.
    ''' </summary>
    Dim ObjektNamen As System.Array = New String() {SwitchType1, SwitchType2, SwitchType3, SwitchType4, SwitchType5, SwitchType6, "Alle Zimmerlichter", "Alle Zimmerrollladen"}
    Dim ObjektAußenlichtNamen As System.Array = New String() {"Licht Weg", "Licht Dach", "Licht Balkon", "Licht Terasse", "Alle Aussenlichter"}
    Dim ObjektToreNamen As System.Array = New String() {"Garage", "Einfahrt"}
    Dim ObjektZusatzNamen As System.Array = New String() {"Aussenanlage", "Gong", "Hauswirtschaftsraum", "Zeit synchronisieren"}

    Dim out As Integer = 0
    Dim WriteAll As Integer = 0
    Dim LDRAllChecked As Integer = 0
    Dim TIMAllChecked As Integer = 0
    Dim TASTALLChecked As Integer = 0
    Dim TASTSingleChecked As Integer = 0
    Dim PIR_RUN As Integer = 1

    ''' <summary>
    ''' Created unconnected along with the form, so a connection must be opened before its stream is
    ''' used.
    ''' </summary>
    Dim Client As New Net.Sockets.TcpClient

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Dispose run even if disposing the components throws.
        Try
            ' When disposing is False (a finalizer call), managed components are left alone, and
            ' components is Nothing if the designer added none.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
