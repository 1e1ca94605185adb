' Lets the user change the address of a web service object passed in by the caller, and keeps a
' history of addresses in isolated storage that fills the combo box. The constructor captures the
' service's current URL, and Load then adds it to the history, binds the combo and selects it.
' Toggling the secure-connection box rebuilds the combo text through ValidateURL and its helpers.
' OK saves the combo text to the history, assigns it to the service's Url and closes the form.
Option Explicit On
Option Strict On

Imports Unique.CAIRS.ClientFacade
Imports System.Text.RegularExpressions
Imports Microsoft.SqlServer.MessageBox

Public Class Frm_SetWebServiceUrl

    Private Const m_DefaultWebServicePath As String = "/LORVEBEX/Service.asmx"
    ''' <summary>
    ''' Holds the working address. It starts as the service's URL and is rewritten when the secure
    ''' box is toggled, but the service itself is only updated from the combo text in btnOK_Click.
    ''' </summary>
    Private m_realURL As String

    Private m_WebService As ClientFacadeController.CAIRSWebService

    Private URLStorage As IsolatedStorageURLHistory

    Private Sub Frm_SetWebServiceUrl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        InitStorage()

        If DebugMode = True Then btnAdvanced.Visible = True
    End Sub

    Private Sub InitStorage()

        URLStorage = New IsolatedStorageURLHistory

        ' Adds the current address to the history before binding, so the SelectedValue set below
        ' can find a matching row.
        URLStorage.Append(m_realURL, True)

        With cmbWebServiceURL
            .DataSource = URLStorage.StoredData.Tables(URLStorage.TableName)
            .DisplayMember = IsolatedStorageURLHistory.StorageField.URL.ToString
            .ValueMember = IsolatedStorageURLHistory.StorageField.URL.ToString
            .SelectedValue = m_realURL
        End With

    End Sub

    ''' <summary>
    ''' The URL must be read here because InitStorage, run on Load, reads m_realURL.
    ''' </summary>
    Public Sub New(ByRef webService As ClientFacadeController.CAIRSWebService)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_realURL = webService.Url
        m_WebService = webService
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnViewURL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdvanced.Click
        Dim MyForm As New FrmConnection
        MyForm.ShowDialog(Me)
    End Sub

    Private Function ValidateURL(ByVal domain As String) As String


        Dim retValue As String = ""

        If cboxUseDefaultPaths.Checked = True Then
            domain = StripUnNecessaryCharacters(domain)
            domain += m_DefaultWebServicePath

            If cboxUseSecureConnection.Checked = True Then
                retValue = "https://" + domain
            Else
                retValue = "http://" + domain
            End If
        Else
            retValue = domain
        End If

        Return retValue

    End Function

    Private Function StripUnNecessaryCharacters(ByVal domain As String) As String

        Dim str As String = domain

        If str.Contains("http://") Then str = Regex.Replace(str, "http://", "")
        If str.Contains("https://") Then str = Regex.Replace(str, "https://", "")

        RemoveDirectories(str)

        If str.Contains("/") Then str = Regex.Replace(str, "/", "")
        'Replace the spaces
        If str.Contains(" ") Then str = Regex.Replace(str, " ", "")

        Return str

    End Function

    ''' <summary>
    ''' Recursively cuts the text from the last slash onward until no slash is left, so only the
    ''' text before the first slash remains; "a/b/c" gives "a/b" and then "a".
    ''' </summary>
    Private Sub RemoveDirectories(ByRef domain As String)

        If domain.Contains("/") Then
            domain = Strings.Left(domain, InStrRev(domain, "/") - 1)
            RemoveDirectories(domain)
        End If

    End Sub

    Private Sub cboxUseSecureConnection_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboxUseSecureConnection.CheckedChanged
        ' Rebuilds the address from the combo text on every toggle, so the scheme follows the
        ' checkbox.
        m_realURL = ValidateURL(cmbWebServiceURL.Text)
        cmbWebServiceURL.Text = m_realURL
    End Sub

    Private Sub txtWebServiceURL_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)
        m_realURL = ValidateURL(cmbWebServiceURL.Text)
        cmbWebServiceURL.Text = m_realURL
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Try
            ' If saving the history fails, the error is shown but the address is still applied in
            ' the next block.
            URLStorage.Append(cmbWebServiceURL.Text, True)

        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, CType(4, ExceptionMessageBoxSymbol), "")
        End Try

        Try
            Me.btnOK.Focus()
            m_WebService.Url = cmbWebServiceURL.Text
            Me.Close()
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, CType(4, ExceptionMessageBoxSymbol), "")
        End Try

    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        Dim ret As DialogResult = DisplayMessage.Show("Are you sure you want to delete the entire history", "Clear History", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning)
        ' The history is cleared only when the user confirms with OK.
        If ret = DialogResult.OK Then URLStorage.ClearHistory(True)
    End Sub
End Class
