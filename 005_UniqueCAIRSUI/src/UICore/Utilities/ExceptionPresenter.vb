' Shows an exception as HTML in a WebBrowser docked over the owner control passed to the
' constructor. Setting ViewException to an exception creates the browser on first use and renders
' the exception into it, and setting it to Nothing removes and disposes the browser. Exceptions of
' the two information-only types show just their encoded message, while other exceptions get a
' heading, the bold message and, depending on a system setting, the full ToString text.
Imports System.Text
Imports System.Windows.Forms

Namespace UICore.Utilities
    Public Class ExceptionPresenter

        Sub New(ByVal p_ownerControl As Control)
            OwnerControl = p_ownerControl
        End Sub

#Region "Properties"
        Private Property OwnerControl As Control

        Dim m_viewException As Exception
        Public Property ViewException As Exception
            Get
                Return m_viewException
            End Get
            Set(ByVal value As Exception)
                ' Routing through SetViewException keeps the stored exception and the browser's
                ' existence in step.
                SetViewException(value)
            End Set
        End Property

        Private Sub SetViewException(ByVal ex As Exception)

            m_viewException = ex

            If ex Is Nothing Then
                DestroyBrowser()
            Else
                CreateBrowserControl()
                ' The browser is reused across assignments, so a second exception replaces the
                ' first page instead of adding another control.
                LoadExceptionIntoBrowser(ex)
            End If
        End Sub

        Private Property BrowserControl As WebBrowser

        Private Sub DestroyBrowser()
            If BrowserControl Is Nothing Then Return
            Try
                BrowserControl.Parent.Controls.Remove(BrowserControl)
                BrowserControl.Dispose()
            Finally
                ' Clearing the property in Finally means a failed Remove or Dispose still lets the
                ' next assignment create a fresh browser.
                BrowserControl = Nothing
            End Try
        End Sub

        Private Sub CreateBrowserControl()
            If BrowserControl IsNot Nothing Then Return
            Dim l_browser As New WebBrowser
            l_browser.Dock = System.Windows.Forms.DockStyle.Fill
            l_browser.AllowWebBrowserDrop = False
            l_browser.IsWebBrowserContextMenuEnabled = False
            l_browser.Location = New System.Drawing.Point(0, 0)
            l_browser.MinimumSize = New System.Drawing.Size(20, 20)
            l_browser.Name = "browser"
            l_browser.Size = New System.Drawing.Size(OwnerControl.Width, OwnerControl.Height)

            OwnerControl.Controls.Add(l_browser)
            BrowserControl = l_browser
            ' Bringing the browser to the front makes it cover the owner's other children.
            l_browser.BringToFront()
        End Sub

#End Region

        Public Sub LoadExceptionIntoBrowser(ex As Exception, webBrowserControl As WebBrowser)
            ' Make the error message a bit more informative for end users.
            Dim sb As New StringBuilder()

            Dim infoException As Boolean = ExceptionTypeIsForInformationOnly(ex)
            If Not infoException Then
                sb.Append("The following error occurred while attempting to load this data:")
                sb.Append("<br />")
                sb.Append("<b>")
            End If

            ' The message and the ToString text are HTML-encoded, so characters such as < appear
            ' as text instead of being read as markup.
            sb.Append(System.Net.WebUtility.HtmlEncode(ex.Message))

            Dim doNotHideDetailsInError =
                Unique.Framework.SystemSetting.LoadStandard.GetBoolean("Hide Technical Details In Errors", False)

            ' Technical details are added only when the setting reads False, which is also the
            ' default passed to GetBoolean.
            If Not doNotHideDetailsInError Then
                If Not infoException Then
                    sb.Append("</b>")
                    sb.Append("<br />")
                    sb.Append("<hr />")
                    sb.Append("Details:")
                    sb.Append("<br />")
                    sb.Append(System.Net.WebUtility.HtmlEncode(ex.ToString))
                End If
            End If

            ' If the browser is missing or disposed, it is skipped without error, so the HTML is
            ' built but never shown.
            If webBrowserControl IsNot Nothing AndAlso Not webBrowserControl.IsDisposed Then
                webBrowserControl.DocumentText = sb.ToString()
                webBrowserControl.BringToFront()
                webBrowserControl.Visible = True
            End If
        End Sub

        Private Sub LoadExceptionIntoBrowser(ByVal ex As Exception)
            LoadExceptionIntoBrowser(ex, BrowserControl)
        End Sub

        Private Function ExceptionTypeIsForInformationOnly(ex As Exception) As Boolean
            Return TypeOf ex Is CoreBase.Exceptions.InformationMessageException OrElse
                   TypeOf ex Is CoreBase.Exceptions.PermissionException
        End Function
    End Class
End Namespace
