Option Strict On
Option Explicit On


Namespace My
    
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "16.4.0.0"),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase
        
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()),MySettings)
        
#Region "My.Settings Auto-Save Functionality"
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
         Global.System.Configuration.DefaultSettingValueAttribute("Request to switch cancelled")>  _
        Public Property SwitchRequestCancelled() As String
            Get
                Return CType(Me("SwitchRequestCancelled"),String)
            End Get
            Set
                Me("SwitchRequestCancelled") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Request to switch successfully completed")>  _
        Public Property SwitchRequestCompleted() As String
            Get
                Return CType(Me("SwitchRequestCompleted"),String)
            End Get
            Set
                Me("SwitchRequestCompleted") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Request to switch completed with warnings")>  _
        Public Property SwitchRequestCompletedWithWarnings() As String
            Get
                Return CType(Me("SwitchRequestCompletedWithWarnings"),String)
            End Get
            Set
                Me("SwitchRequestCompletedWithWarnings") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Request to switch failed")>  _
        Public Property SwitchRequestFailed() As String
            Get
                Return CType(Me("SwitchRequestFailed"),String)
            End Get
            Set
                Me("SwitchRequestFailed") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Switch is currently processing the request")>  _
        Public Property SwitchRequestInProcess() As String
            Get
                Return CType(Me("SwitchRequestInProcess"),String)
            End Get
            Set
                Me("SwitchRequestInProcess") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Request to switch not yet executed")>  _
        Public Property SwitchRequestNotExecuted() As String
            Get
                Return CType(Me("SwitchRequestNotExecuted"),String)
            End Get
            Set
                Me("SwitchRequestNotExecuted") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Requested process not found")>  _
        Public Property SwitchRequestNotFound() As String
            Get
                Return CType(Me("SwitchRequestNotFound"),String)
            End Get
            Set
                Me("SwitchRequestNotFound") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Request to switch is unattended")>  _
        Public Property SwitchRequestUnattended() As String
            Get
                Return CType(Me("SwitchRequestUnattended"),String)
            End Get
            Set
                Me("SwitchRequestUnattended") = value
            End Set
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost:1492/LORVEBEX/Service.asmx")>  _
        Public ReadOnly Property Unique_CAIRS_ClientFacade_WS_Service() As String
            Get
                Return CType(Me("Unique_CAIRS_ClientFacade_WS_Service"),String)
            End Get
        End Property
    End Class
End Namespace

Namespace My
    
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Module MySettingsProperty
        
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
        Friend ReadOnly Property Settings() As Global.Unique.CAIRS.ClientFacade.My.MySettings
            Get
                Return Global.Unique.CAIRS.ClientFacade.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
