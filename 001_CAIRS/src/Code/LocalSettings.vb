Imports System.Security.Cryptography
Namespace Code
Public Class LocalSettings

    Private Shared Property Manager As CommandLineManager

#Region "Command Line Manager Controlled Property"
    Private Shared m_LORVEBEXPath As String

    Shared Sub New()
        Initialize()
    End Sub

    Private Shared Sub Initialize()

        LocalSettings.Manager = CommandLineManager.ProcessCommandLine()

        InitLORVEBEXPath()  ' call first

    End Sub

    Shared Function ExecuteCommandLine() As Boolean
        Return LocalSettings.Manager.ExecuteCommandLine()
    End Function

#Region " LORVEBEX Path"

    ''' <summary>
    ''' Gets the LORVEBEX Path.
    ''' </summary>
    ''' <value>The LORVEBEX Path.</value>
    Public Shared Property LORVEBEXPath() As String
        Get
            Return m_LORVEBEXPath
        End Get
        Private Set(ByVal value As String)
            m_LORVEBEXPath = value
        End Set
    End Property

    Private Shared Sub InitLORVEBEXPath()

        If String.IsNullOrEmpty(LocalSettings.Manager.LORVEBEXPath) Then
            LORVEBEXPath = My.Settings.Unique_CAIRS_WS_Service
        Else
            LORVEBEXPath = LocalSettings.Manager.LORVEBEXPath
        End If

    End Sub

#End Region

#End Region

#Region "User Needs Help Property"
    Public Shared ReadOnly Property UserNeedsHelp() As Boolean
        Get
            Return LocalSettings.Manager.UserNeedsHelp
        End Get
    End Property
#End Region

#Region "Turn On Diagnostic Information"

    ''' <summary>
    ''' Turn On/off Diagnostic information
    ''' </summary>
    ''' <value>True to turn on diagnostic; otherwise false.</value>
    Public Shared Readonly Property Diagnostic() As Boolean
        Get
            Return LocalSettings.Manager.Diagnostic
        End Get
    End Property

#End Region

#Region " DEBUG app "

    ''' <summary>
    ''' if set the app will activate debug code and messages
    ''' </summary>
    ''' <value>True to turn on debugging; otherwise false.</value>
    Public Shared Readonly Property Debug() As Boolean
        Get
            Return LocalSettings.Manager.Debug
        End Get
    End Property

#End Region

#Region " Line Class Code "

    ''' <summary>
    ''' if set the app will use LineClass - Aligned Forms Version of LORVEBEX
    ''' </summary>
    ''' <value>True to turn on line class mode; otherwise false.</value>
    Public Shared Readonly Property LineClassCode() As Boolean
        Get
            Return LocalSettings.Manager.LineClassCode
        End Get
    End Property

#End Region

#Region "System Notifications"
    ''' <summary>
    ''' if set the app will turn off "System Notifications"
    ''' </summary>
    ''' <value>True to turn off System Notifications; otherwise false.</value>
    Public Shared ReadOnly Property TurnOffSystemNotifications() As Boolean
        Get
            Return LocalSettings.Manager.NoNotify
        End Get
    End Property
#End Region

#Region "Show Mass Set Delete Screen in Administration"
    ''' <summary>
    ''' If set the app will show "Mass Set Delete" Screen
    ''' </summary>
    ''' <value>True to show MassSetDelete; otherwise false.</value>
    Public Shared ReadOnly Property ShowMassSetDelete() As Boolean
        Get
            Return LocalSettings.Manager.ShowMassSetDelete
        End Get
    End Property
#End Region

#Region "Work Offline"
    Public Shared ReadOnly Property WorkOffline() As Boolean
        Get
            Return LocalSettings.Manager.WorkOffline
        End Get
    End Property
#End Region

#Region "SafeMode"
    Public Shared ReadOnly Property SafeMode() As Boolean
        Get
            Return LocalSettings.Manager.SafeMode
        End Get
    End Property
#End Region

End Class
End Namespace
