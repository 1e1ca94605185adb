''' <summary>
''' The program's entry point and the start-up flags that the command line sets.
''' </summary>
Public Module Main

    Public Property DebugMode As Boolean
    Public Property WorkOffline As Boolean
    Public Property SafeMode As Boolean
    Public Property TurnOffSystemNotifications As Boolean
    Public Property ShowLineClassCodeFixCommand As Boolean
    Public Property ShowSetDestroyerCommand As Boolean
    ''' <summary>True once the main window runs.</summary>
    Public Property IsRunning As Boolean

    Public Sub Main()
        ' HELP is printed for a console as well, since the help box needs a screen to be read.
        If Code.LocalSettings.UserNeedsHelp Then Console.Out.Write(Code.CommandLineManager.CommandArgs.GetHelpText())
        If Code.LocalSettings.ExecuteCommandLine() Then Exit Sub

        DebugMode = Code.LocalSettings.Debug OrElse Code.LocalSettings.Diagnostic
        WorkOffline = Code.LocalSettings.WorkOffline
        SafeMode = Code.LocalSettings.SafeMode
        TurnOffSystemNotifications = Code.LocalSettings.TurnOffSystemNotifications
        ShowLineClassCodeFixCommand = Code.LocalSettings.LineClassCode
        ShowSetDestroyerCommand = Code.LocalSettings.ShowMassSetDelete

        Application.EnableVisualStyles()
        UICore.CoreSettingsManager.Initialize()
        Dim frmMain As FrmMenu = New StartupManager().Launch()
        If frmMain Is Nothing Then Exit Sub
        IsRunning = True
        Application.Run(frmMain)
    End Sub

End Module
