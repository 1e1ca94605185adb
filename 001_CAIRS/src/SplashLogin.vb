''' <summary>
''' Declares startup-completed and abort-application events and an activation flag.
''' </summary>
Public NotInheritable Class SplashLogin

    Private m_formHasBeenActivated As Boolean = False

    Public Event StartupDone()
    Public Event AbortApp()

End Class
