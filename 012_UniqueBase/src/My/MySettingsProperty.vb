' Gives the assembly's code one shared path to its application settings: each My.Settings read
' returns MySettings.Default.
Option Strict On
Option Explicit On

Namespace My

    ''' <summary>
    ''' My.Settings: the project's application settings.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
        Friend ReadOnly Property Settings() As Global.Unique.Base.My.MySettings
            Get
                ' Callers share whatever object Default provides, not a fresh settings instance.
                Return Global.Unique.Base.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
