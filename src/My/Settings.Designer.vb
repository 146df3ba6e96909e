Option Strict On
Option Explicit On


Namespace My
    
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "14.0.0.0"),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase
        
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()),MySettings)
        
#Region "Funktion zum automatischen Speichern von My.Settings"
#If _MyType = "WindowsForms" Then
    Private Shared addedHandler As Boolean

    Private Shared addedHandlerLockObject As New Object

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Private Shared Sub AutoSaveSettings(ByVal sender As Global.System.Object, ByVal e As Global.System.EventArgs)
        If My.Application.SaveMySettingsOnExit Then
            My.Settings.Save()
        End If
    End Sub
#End If
#End Region
        
        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                
#If _MyType = "WindowsForms" Then
               If Not addedHandler Then
                    SyncLock addedHandlerLockObject
                        If Not addedHandler Then
                            AddHandler My.Application.Shutdown, AddressOf AutoSaveSettings
                            addedHandler = True
                        End If
                    End SyncLock
                End If
#End If
                Return defaultInstance
            End Get
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("einschalten")>  _
        Public Property HC_ButtonSwitch_Text() As String
            Get
                Return CType(Me("HC_ButtonSwitch_Text"),String)
            End Get
            Set
                Me("HC_ButtonSwitch_Text") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Bitte wählen")>  _
        Public Property UpdaterCOM() As String
            Get
                Return CType(Me("UpdaterCOM"),String)
            End Get
            Set
                Me("UpdaterCOM") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("admin")>  _
        Public Property IPKamera_PW() As String
            Get
                Return CType(Me("IPKamera_PW"),String)
            End Get
            Set
                Me("IPKamera_PW") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("admin")>  _
        Public Property IPKamera_NAME() As String
            Get
                Return CType(Me("IPKamera_NAME"),String)
            End Get
            Set
                Me("IPKamera_NAME") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property IPKamera_activ() As Boolean
            Get
                Return CType(Me("IPKamera_activ"),Boolean)
            End Get
            Set
                Me("IPKamera_activ") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property IPKamera_IP() As String
            Get
                Return CType(Me("IPKamera_IP"),String)
            End Get
            Set
                Me("IPKamera_IP") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Bitte wählen")>  _
        Public Property EEPromMatixCOM() As String
            Get
                Return CType(Me("EEPromMatixCOM"),String)
            End Get
            Set
                Me("EEPromMatixCOM") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Bitte wählen")>  _
        Public Property LightPilotCOM() As String
            Get
                Return CType(Me("LightPilotCOM"),String)
            End Get
            Set
                Me("LightPilotCOM") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("255")>  _
        Public Property ChannelsLightPilot() As Byte
            Get
                Return CType(Me("ChannelsLightPilot"),Byte)
            End Get
            Set
                Me("ChannelsLightPilot") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("aerolightPro (unbenannt)")>  _
        Public Property DeviceLightPilot() As String
            Get
                Return CType(Me("DeviceLightPilot"),String)
            End Get
            Set
                Me("DeviceLightPilot") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Bitte wählen")>  _
        Public Property ProgrammerCOM() As String
            Get
                Return CType(Me("ProgrammerCOM"),String)
            End Get
            Set
                Me("ProgrammerCOM") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("HouseBasic (unbenannt)")>  _
        Public Property HouseBasicUsed() As String
            Get
                Return CType(Me("HouseBasicUsed"),String)
            End Get
            Set
                Me("HouseBasicUsed") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("FORM1")>  _
        Public Property FORM_START_DEF() As String
            Get
                Return CType(Me("FORM_START_DEF"),String)
            End Get
            Set
                Me("FORM_START_DEF") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property HouseBasicTransferDevice() As String
            Get
                Return CType(Me("HouseBasicTransferDevice"),String)
            End Get
            Set
                Me("HouseBasicTransferDevice") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Bitte wählen")>  _
        Public Property DMSA_COM() As String
            Get
                Return CType(Me("DMSA_COM"),String)
            End Get
            Set
                Me("DMSA_COM") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("192.168.0.111")>  _
        Public Property IP_30Z() As String
            Get
                Return CType(Me("IP_30Z"),String)
            End Get
            Set
                Me("IP_30Z") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("3")>  _
        Public Property LOK1_30Z() As String
            Get
                Return CType(Me("LOK1_30Z"),String)
            End Get
            Set
                Me("LOK1_30Z") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("4")>  _
        Public Property LOK2_30Z() As String
            Get
                Return CType(Me("LOK2_30Z"),String)
            End Get
            Set
                Me("LOK2_30Z") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("5")>  _
        Public Property LOK3_30Z() As String
            Get
                Return CType(Me("LOK3_30Z"),String)
            End Get
            Set
                Me("LOK3_30Z") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property ClearTextFile() As Boolean
            Get
                Return CType(Me("ClearTextFile"),Boolean)
            End Get
            Set
                Me("ClearTextFile") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Bitte wählen")>  _
        Public Property ScaffBox_COM() As String
            Get
                Return CType(Me("ScaffBox_COM"),String)
            End Get
            Set
                Me("ScaffBox_COM") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property NoNotifySC() As Boolean
            Get
                Return CType(Me("NoNotifySC"),Boolean)
            End Get
            Set
                Me("NoNotifySC") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("500")>  _
        Public Property CurrentLimit() As Integer
            Get
                Return CType(Me("CurrentLimit"),Integer)
            End Get
            Set
                Me("CurrentLimit") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("3")>  _
        Public Property LokAddr() As String
            Get
                Return CType(Me("LokAddr"),String)
            End Get
            Set
                Me("LokAddr") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property SwitchAddr() As String
            Get
                Return CType(Me("SwitchAddr"),String)
            End Get
            Set
                Me("SwitchAddr") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property RocoMode() As Boolean
            Get
                Return CType(Me("RocoMode"),Boolean)
            End Get
            Set
                Me("RocoMode") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property ProtoColl() As Byte
            Get
                Return CType(Me("ProtoColl"),Byte)
            End Get
            Set
                Me("ProtoColl") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("2")>  _
        Public Property SpeedSteps() As Byte
            Get
                Return CType(Me("SpeedSteps"),Byte)
            End Get
            Set
                Me("SpeedSteps") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("192.168.4.232")>  _
        Public Property IP_HouseControl() As String
            Get
                Return CType(Me("IP_HouseControl"),String)
            End Get
            Set
                Me("IP_HouseControl") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("192.168.4.1")>  _
        Public Property IP_smartlight() As String
            Get
                Return CType(Me("IP_smartlight"),String)
            End Get
            Set
                Me("IP_smartlight") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("192.168.4.1")>  _
        Public Property IP_aerolightPro() As String
            Get
                Return CType(Me("IP_aerolightPro"),String)
            End Get
            Set
                Me("IP_aerolightPro") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("192.168.4.1")>  _
        Public Property IP_aerolight() As String
            Get
                Return CType(Me("IP_aerolight"),String)
            End Get
            Set
                Me("IP_aerolight") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("192.168.4.1")>  _
        Public Property IP_LaserLight() As String
            Get
                Return CType(Me("IP_LaserLight"),String)
            End Get
            Set
                Me("IP_LaserLight") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("224.0.0.1")>  _
        Public Property IP_Multicast() As String
            Get
                Return CType(Me("IP_Multicast"),String)
            End Get
            Set
                Me("IP_Multicast") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("www.google.de")>  _
        Public Property IP_PingCheck() As String
            Get
                Return CType(Me("IP_PingCheck"),String)
            End Get
            Set
                Me("IP_PingCheck") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://vendor.example/firmware/")>  _
        Public Property FirmwareDownload() As String
            Get
                Return CType(Me("FirmwareDownload"),String)
            End Get
            Set
                Me("FirmwareDownload") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My
    
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Module MySettingsProperty
        
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
        Friend ReadOnly Property Settings() As Global.ZalriVik.My.MySettings
            Get
                Return Global.ZalriVik.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
