''' <summary>
''' The program's entry point, the start-up flags that the command line sets and the placing of
''' windows over the main window.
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
    ''' <summary>True when the program must close without asking the user.</summary>
    Public Property ForceClose As Boolean
    ''' <summary>The text a list's search bar shows while its data is fetched again.</summary>
    Public Const g_sTransferWaitMsg As String = "Retrieving data . . .  Please wait."

    ''' <summary>
    ''' How many copies of this program the user is running, this one included.
    ''' </summary>
    Public ReadOnly Property InstanceNumber As Integer
        Get
            Dim current As Process = Process.GetCurrentProcess()
            Return Process.GetProcessesByName(current.ProcessName).Length
        End Get
    End Property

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
        ' The connection of the user settings; CEDCPATH names another service address.
        Unique.Base.Gateway.Settings.UseWebService = My.Settings.UseWebService
        Unique.Base.Gateway.Settings.WebServiceURL = Code.LocalSettings.LORVEBEXPath
        Unique.Base.Gateway.Settings.BypassSystemProxySettings = My.Settings.BypassSystemProxyServer
        Dim frmMain As FrmMenu = New StartupManager().Launch()
        If frmMain Is Nothing Then Exit Sub
        MenuForm = frmMain
        IsRunning = True
        Application.Run(frmMain)
    End Sub

    ''' <summary>The main window.</summary>
    Public Property MenuForm As FrmMenu

    ''' <summary>The main window as the manager of the menu forms (their MDI parent and action lists).</summary>
    Public ReadOnly Property MenuFormManager As FrmMenu
        Get
            Return MenuForm
        End Get
    End Property

    Public ReadOnly Property MenuFormMonitor As FrmMenu.MenuFormMonitorClass
        Get
            If MenuForm Is Nothing Then Return Nothing
            Return MenuForm.MenuFormMonitor
        End Get
    End Property

    ''' <summary>The program's menu, built by the main window.</summary>
    Public Property Menu As CAIRSMenu

    ''' <summary>
    ''' Help > Update: asks the update manager for a newer version; when one was downloaded and its
    ''' installation started, the program closes without asking. An error is shown as a warning.
    ''' </summary>
    Public Sub DownloadAndUpdateSoftwareIfNeeded()
        Dim updateStarted As Boolean
        Try
            updateStarted = UICore.ClientUpdate.SoftwareUpdateManager.DownloadUpdateIfNeeded(False)
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Nothing, New Unique.Utilities.UniqueException("An error occurred in the software update manager", ex), Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Warning, "")
        End Try
        If updateStarted AndAlso MenuForm IsNot Nothing AndAlso Not MenuForm.IsDisposed Then
            ForceClose = True
            MenuForm.Close()
        End If
    End Sub

    Private Function MainWindowBounds() As Rectangle
        If MenuForm IsNot Nothing AndAlso Not MenuForm.IsDisposed AndAlso MenuForm.WindowState <> FormWindowState.Minimized Then Return MenuForm.Bounds
        Return Screen.PrimaryScreen.WorkingArea
    End Function

    ''' <summary>The left edge that centres a window of this width over the main window.</summary>
    Public Function PositionFormGetLeft(ByVal width As Integer) As Integer
        Dim bounds As Rectangle = MainWindowBounds()
        Return Math.Max(bounds.Left, bounds.Left + (bounds.Width - width) \ 2)
    End Function

    ''' <summary>The top edge that centres a window of this height over the main window.</summary>
    Public Function PositionFormGetTop(ByVal height As Integer) As Integer
        Dim bounds As Rectangle = MainWindowBounds()
        Return Math.Max(bounds.Top, bounds.Top + (bounds.Height - height) \ 2)
    End Function

    ''' <summary>
    ''' Centres a window over the main window; fitToMainWindow also shrinks it to fit inside the
    ''' main window first. A maximized window is left as it is.
    ''' </summary>
    Public Sub PositionToMainForm(ByVal frm As Form, Optional ByVal fitToMainWindow As Boolean = False)
        If frm Is Nothing OrElse frm.WindowState = FormWindowState.Maximized Then Exit Sub
        If fitToMainWindow Then
            Dim bounds As Rectangle = MainWindowBounds()
            frm.Size = New Size(Math.Min(frm.Width, bounds.Width), Math.Min(frm.Height, bounds.Height))
        End If
        frm.StartPosition = FormStartPosition.Manual
        frm.Location = New Point(PositionFormGetLeft(frm.Width), PositionFormGetTop(frm.Height))
    End Sub

    ''' <summary>
    ''' Centres a WPF window (the report designer) over the main window. A maximized window is left
    ''' as it is.
    ''' </summary>
    Public Sub PositionToMainForm(ByVal wnd As System.Windows.Window)
        If wnd Is Nothing OrElse wnd.WindowState = System.Windows.WindowState.Maximized Then Exit Sub
        Dim width As Double = If(Double.IsNaN(wnd.Width), wnd.ActualWidth, wnd.Width)
        Dim height As Double = If(Double.IsNaN(wnd.Height), wnd.ActualHeight, wnd.Height)
        wnd.WindowStartupLocation = System.Windows.WindowStartupLocation.Manual
        wnd.Left = PositionFormGetLeft(CInt(width))
        wnd.Top = PositionFormGetTop(CInt(height))
    End Sub

    ''' <summary>
    ''' The key that recovers a window placed off the screen: Ctrl+F11 moves it to the top left
    ''' corner (the main window has the same key).
    ''' </summary>
    Public Sub PositionToLeftTop(ByVal frm As Form, ByVal sender As Object, ByVal e As KeyEventArgs)
        If e.KeyCode = Keys.F11 AndAlso e.Control Then frm.Location = New Point(0, 0)
    End Sub

End Module
