Option Strict On
Option Explicit On


Namespace My
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "17.0.3.0"),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase
        
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()),MySettings)
        
        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property CertificatePath() As String
            Get
                Return CType(Me("CertificatePath"),String)
            End Get
            Set
                Me("CertificatePath") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property tmpCertificatePath() As String
            Get
                Return CType(Me("tmpCertificatePath"),String)
            End Get
            Set
                Me("tmpCertificatePath") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property StyleTemplateFilePath() As String
            Get
                Return CType(Me("StyleTemplateFilePath"),String)
            End Get
            Set
                Me("StyleTemplateFilePath") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("20")>  _
        Public Property InitialListRecordCount() As Integer
            Get
                Return CType(Me("InitialListRecordCount"),Integer)
            End Get
            Set
                Me("InitialListRecordCount") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("./Resources/ActionTextCustomization.en.xml")>  _
        Public Property ActionCustomizationXMLPath() As String
            Get
                Return CType(Me("ActionCustomizationXMLPath"),String)
            End Get
            Set
                Me("ActionCustomizationXMLPath") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SiteLimitGuid() As Global.System.Guid
            Get
                Return CType(Me("SiteLimitGuid"),Global.System.Guid)
            End Get
            Set
                Me("SiteLimitGuid") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property SiteLimitName() As String
            Get
                Return CType(Me("SiteLimitName"),String)
            End Get
            Set
                Me("SiteLimitName") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property DebugMode() As Boolean
            Get
                Return CType(Me("DebugMode"),Boolean)
            End Get
            Set
                Me("DebugMode") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Black")>  _
        Public Property SMAFontColorUser() As Global.System.Drawing.Color
            Get
                Return CType(Me("SMAFontColorUser"),Global.System.Drawing.Color)
            End Get
            Set
                Me("SMAFontColorUser") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("White")>  _
        Public Property SMABackgroundColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("SMABackgroundColor"),Global.System.Drawing.Color)
            End Get
            Set
                Me("SMABackgroundColor") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Microsoft Sans Serif, 10.8pt")>  _
        Public Property SMAFont() As Global.System.Drawing.Font
            Get
                Return CType(Me("SMAFont"),Global.System.Drawing.Font)
            End Get
            Set
                Me("SMAFont") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Blue")>  _
        Public Property SMAFontColorSwitch() As Global.System.Drawing.Color
            Get
                Return CType(Me("SMAFontColorSwitch"),Global.System.Drawing.Color)
            End Get
            Set
                Me("SMAFontColorSwitch") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property UseWebService() As Boolean
            Get
                Return CType(Me("UseWebService"),Boolean)
            End Get
            Set
                Me("UseWebService") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("./URLHistory.xml")>  _
        Public Property URLHistoryFilePath() As String
            Get
                Return CType(Me("URLHistoryFilePath"),String)
            End Get
            Set
                Me("URLHistoryFilePath") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("./Resources/TrainingVideos.xml")>  _
        Public Property TrainingVideosXMLFilePath() As String
            Get
                Return CType(Me("TrainingVideosXMLFilePath"),String)
            End Get
            Set
                Me("TrainingVideosXMLFilePath") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property LastVersion() As String
            Get
                Return CType(Me("LastVersion"),String)
            End Get
            Set
                Me("LastVersion") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost:1492/LORVEBEX/Service.asmx")>  _
        Public Property Unique_CAIRS_WS_Service() As String
            Get
                Return CType(Me("Unique_CAIRS_WS_Service"),String)
            End Get
            Set
                Me("Unique_CAIRS_WS_Service") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property ConfSetImgHiddenFstTime() As Boolean
            Get
                Return CType(Me("ConfSetImgHiddenFstTime"),Boolean)
            End Get
            Set
                Me("ConfSetImgHiddenFstTime") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property BypassSystemProxyServer() As Boolean
            Get
                Return CType(Me("BypassSystemProxyServer"),Boolean)
            End Get
            Set
                Me("BypassSystemProxyServer") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property ShowDODWarningMessage() As Boolean
            Get
                Return CType(Me("ShowDODWarningMessage"),Boolean)
            End Get
            Set
                Me("ShowDODWarningMessage") = value
            End Set
        End Property
    End Class
End Namespace
