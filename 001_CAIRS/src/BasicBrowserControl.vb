''' <summary>
''' Hosts an embedded web browser with a toolbar, and keeps its own record of the current address in
''' m_currentUrl alongside a separate home address. ShowWebPage, the CurrentUrl setter and the Home
''' button start navigation, while the toolbar handlers refresh the recorded address from the
''' browser. Back and Forward set a one-shot flag so that the Navigated handler records the address
''' the browser actually lands on. Requests to open a new window are redirected into an
''' FrmAlarmsNewWindow, and the Home button raises BeforeHomeButtonPress before it reads the home
''' address.
''' </summary>
Public Class BasicBrowserControl

    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Both addresses start as homeUrl, but nothing is loaded until ShowWebPage is called or
    ''' CurrentUrl is set.
    ''' </summary>
    Sub New(ByVal homeUrl As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_currentUrl = homeUrl
        m_homeUrl = homeUrl

    End Sub

    Public Sub ShowWebPage(ByVal homeUrl As String)

        ' The home address is replaced even when the URL is empty or navigation throws.
        m_homeUrl = homeUrl

        Try
            ' In VB, a Nothing string compares equal to "", so Nothing is skipped here as well.
            If homeUrl <> "" Then
                WebBrowser1.Navigate(homeUrl)
            End If
        Catch ex As Exception
            Call DisplayMessage.Show("The window could not be loaded.  Here is the error: " & vbNewLine & vbNewLine & ex.ToString, "Window not loaded", MessageBoxButtons.OK)
        End Try

        ' This runs after the Try block, so the requested address is recorded even if Navigate
        ' failed.
        m_currentUrl = homeUrl

    End Sub

    Private Sub WebBrowser1_NewWindow(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles WebBrowser1.NewWindow

        ' The event arguments carry no target address, so the new window opens on the address this
        ' control last recorded.
        Dim news As New FrmAlarmsNewWindow(m_currentUrl)
        news.Show()

        ' Cancelling stops the browser from opening its own separate window.
        e.Cancel = True

    End Sub

    Private Sub ToolBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolBack.Click
        ' GoBack returns False when there is no history, so the flag is set only when a navigation
        ' has started. The Url read below is still the old page until Navigated corrects it.
        m_trackNextNavigation = WebBrowser1.GoBack()
        If WebBrowser1.Url IsNot Nothing Then
            m_currentUrl = WebBrowser1.Url.ToString
        End If
    End Sub

    Private Sub ToolForward_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolForward.Click
        m_trackNextNavigation = WebBrowser1.GoForward()
        If WebBrowser1.Url IsNot Nothing Then
            m_currentUrl = WebBrowser1.Url.ToString
        End If
    End Sub

    ' Back and Forward complete asynchronously, so the tracked URL is taken once the page has navigated.
    Dim m_trackNextNavigation As Boolean

    Private Sub WebBrowser1_Navigated(ByVal sender As Object, ByVal e As WebBrowserNavigatedEventArgs) Handles WebBrowser1.Navigated
        If m_trackNextNavigation AndAlso e.Url IsNot Nothing Then
            ' The flag is cleared after one update, so later navigations from clicked links leave
            ' m_currentUrl unchanged.
            m_trackNextNavigation = False
            m_currentUrl = e.Url.ToString
        End If
    End Sub

    Private Sub ToolRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolRefresh.Click
        WebBrowser1.Refresh()
        If WebBrowser1.Url IsNot Nothing Then
            m_currentUrl = WebBrowser1.Url.ToString
        End If
    End Sub

    Private Sub ToolStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStop.Click
        WebBrowser1.Stop()
        If WebBrowser1.Url IsNot Nothing Then
            m_currentUrl = WebBrowser1.Url.ToString
        End If
    End Sub

    Public Event BeforeHomeButtonPress()

    Private Sub ToolHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolHome.Click

        ' The event is raised before m_homeUrl is read, so a handler can set HomeUrl and change
        ' where Home goes.
        RaiseEvent BeforeHomeButtonPress()

        If Not m_homeUrl = "" Then
            Me.CurrentUrl = m_homeUrl
        End If
    End Sub

    Public Property CurrentUrl() As String
        Get
            Return m_currentUrl
        End Get
        Set(ByVal Value As String)
            m_currentUrl = Value
            ' The setter navigates at once, without the empty check or error handling that
            ' ShowWebPage has.
            WebBrowser1.Navigate(m_currentUrl)
        End Set
    End Property

    Dim m_currentUrl As String


    Private Sub ToolStripLabel1_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripLabel1.MouseHover

        ' The tooltip is refreshed on each hover, so it shows the recorded address rather than the
        ' live one.
        ToolStripLabel1.ToolTipText = m_currentUrl

    End Sub

    Public Property HomeUrl() As String
        Get
            Return m_homeUrl
        End Get
        Set(ByVal Value As String)
            m_homeUrl = Value
        End Set
    End Property
    Dim m_homeUrl As String
End Class
