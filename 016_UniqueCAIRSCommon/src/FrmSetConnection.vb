' Turns the web service address the user types into a full service URL. When the address box loses
' focus, or the secure option is toggled, the text goes through ValidateURL and is written back to
' the box, and the result is also kept in m_realURL. With default paths on, only the host is kept,
' the fixed service path is added, and the scheme comes from the secure checkbox.
Imports System.Text.RegularExpressions

Public Class FrmSetConnection

    Private Const m_DefaultWebServicePath As String = "/LORVEBEX/Service.asmx"
    Private m_realURL As String

    Public Sub New(ByVal webServiceUrlSettingName As String, ByVal sqlConStringName As String, ByVal webSerUrlListSettingName As String)
        MyBase.new()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub


    Public Sub New()
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Function ValidateURL(ByVal domain As String) As String
        Dim retString As String = ""

        If cboxUseDefaultPaths.Checked Then
            'Web Service Path
            domain = StripUnNecessaryCharacters(domain)
            domain = domain + m_DefaultWebServicePath

            If cboxUseSecureConnection.Checked Then
                retString = "https://" + domain
            Else
                retString = "http://" + domain
            End If

        Else
            ' With default paths off, the text is returned as typed, so the secure checkbox has no
            ' effect on it.
            retString = domain
        End If

        Return retString
    End Function

    Private Function StripUnNecessaryCharacters(ByVal domain As String) As String
        Dim retString As String = domain

        If retString.Contains("http://") Then
            retString = Regex.Replace(retString, "http://", "")
        End If
        If retString.Contains("https://") Then
            retString = Regex.Replace(retString, "https://", "")
        End If

        ' This runs after the scheme is removed; otherwise the "//" of the scheme would be cut as
        ' a path and "http:" would remain. "server01/app/page.aspx" is cut to "server01".
        RemoveDirectories(retString)

        If retString.Contains("/") Then
            retString = Regex.Replace(retString, "/", "")
        End If
        If retString.Contains(" ") Then
            retString = Regex.Replace(retString, " ", "")
        End If

        Return retString
    End Function

    'will remove all the paths so the user can put any page name in the URL text box
    Private Sub RemoveDirectories(ByRef domain As String)
        ' Each call drops the last "/" and everything after it, then recurses until no "/" is
        ' left, so the result ends before the first "/": "a/b/c" gives "a/b" and then "a".
        If domain.Contains("/") Then
            domain = Microsoft.VisualBasic.Left(domain, InStrRev(domain, "/") - 1)
            RemoveDirectories(domain)
        End If
    End Sub

    Private Sub cboxUseSecureConnection_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboxUseSecureConnection.CheckedChanged
        m_realURL = ValidateURL(txtWebServiceURL.Text)
        txtWebServiceURL.Text = m_realURL
    End Sub

    Private Sub txtWebServiceURL_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWebServiceURL.LostFocus
        m_realURL = ValidateURL(txtWebServiceURL.Text)
        txtWebServiceURL.Text = m_realURL
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

    End Sub
End Class
