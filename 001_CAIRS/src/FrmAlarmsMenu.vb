' Shows the alarm and traffic system page in an embedded browser. It takes the page URL from the
' standard system setting "Alarm_And_Traffic_System_Url", reading it at load and again before each
' Home button press. The base menu-form hooks for actions, views, grid and image list are
' overridden to do nothing.
Imports System.Text.RegularExpressions

Public Class FrmAlarmsMenu
    Inherits CAIRSMenuForm


    Private m_currentUrl As String


    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(e)
        Me.InitializeComponent()
    End Sub


    Private Sub FrmAlarmsMenu_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim homeUrl As String = GetHomeUrl()
        BasicBrowserControl1.ShowWebPage(homeUrl)
        Return
    End Sub



    Private Function GetHomeUrl() As String
        Dim homeUrl As String
        homeUrl = Unique.Framework.SystemSetting.LoadStandard.GetString("Alarm_And_Traffic_System_Url")
        Return homeUrl
    End Function

    ''' <summary>
    ''' Replaces each backslash and dot with an underscore, so "DOMAIN\john.smith" becomes
    ''' "DOMAIN_john_smith". A name with neither character is returned unchanged.
    ''' </summary>
    Private Function FormatUserName(ByVal user As String) As String
        If user.Contains("\") Then user = Regex.Replace(user, "\\", "_")
        If user.Contains(".") Then user = Regex.Replace(user, "\.", "_")
        Return user

    End Function

    Private Sub BasicBrowserControl1_BeforeHomeButtonPress() Handles BasicBrowserControl1.BeforeHomeButtonPress
        ' Reloading the setting here, instead of keeping the value read at load, lets Home follow
        ' a changed setting while the form stays open.
        BasicBrowserControl1.HomeUrl = GetHomeUrl()
    End Sub


    Public Sub InitForm()
        Me.SetDefaultActions()
    End Sub

    Public Overrides Sub SetDefaultActions()
        'do nothing
    End Sub


    Public Overrides Function SetViews(Optional ByVal testOnly As Boolean = False) As Boolean
        'do nothing
    End Function


    Public Overrides Sub DoAction(ByVal actionKey As String)
        'do nothing
    End Sub

    Public Overrides Function GetUltraGrid() As Infragistics.Win.UltraWinGrid.UltraGrid
        Return Nothing
    End Function

    Public Overrides Function GetImageListForActionItems() As System.Windows.Forms.ImageList
        'we use the application's default imagelist for action items
        Return Nothing
    End Function

End Class
