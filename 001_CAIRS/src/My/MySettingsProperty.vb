' Exposes the project's settings as My.Settings; the HideModuleName attribute lets callers leave
' out the module's name.
Namespace My

    ''' <summary>
    ''' My.Settings: the project's settings (MySettings.Designer.vb).
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleName()> _
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.CAIRS.My.MySettings
            Get
                ' Every read returns the same shared Default instance, so a change made through it
                ' is seen by every later reader.
                Return Global.CAIRS.My.MySettings.Default
            End Get
        End Property

    End Module

End Namespace
