' Decides at start-up whether the application can reach its data, either a local SQL Server
' database or a web service, chosen by Gateway.Settings.UseWebService. Check builds the matching
' Login subclass and hands it to _CanConnect. _CanConnect calls CanConnect and turns each failure
' into a retry, a credential or certificate prompt, or a trip through ChangeConnection.
' ChangeConnection opens the connection form and, if the user confirms, calls Check again with
' Never, so a second failure ends the loop instead of prompting again. The sign-in attempt counter
' lives on the ConnectionCheck instance and carries over across these nested calls, while the web
' service proxy is shared by every LoginWeb instance.
Imports Unique.CUtil
Imports Unique.CoreBase
Imports Unique.Base
Public Class ConnectionCheck

    ''' <summary>
    ''' Passed to each Login so it can push progress text to the splash screen; it stays Nothing
    ''' when the parameterless constructor is used, and SetMessageText then does nothing.
    ''' </summary>
    Private m_statusDelegate As FrmSplash.SetStatusMessageDelegate
    ''' <summary>
    ''' Counts failed web sign-in rounds (401 or trust/protocol failures) across recursive retries:
    ''' 2 triggers the last-chance prompt and 3 ends sign-in. It is reset only when the user picks
    ''' No at that prompt.
    ''' </summary>
    Private m_loginAttemptsTrys As Integer = 0

    Public Sub New()

    End Sub

    Public Sub New(ByVal statusDelegate As FrmSplash.SetStatusMessageDelegate)
        m_statusDelegate = statusDelegate
    End Sub

    ''' <summary>
    ''' Returns True only when a connection test finally succeeds; False means the user cancelled,
    ''' gave up, or the attempt limit was reached.
    ''' </summary>
    Public Function Check(ByVal changeOption As ConnectionCheck.ChangeConnectionOption) As Boolean
        ' A new Login is created on every call, so after ChangeConnection updates the settings,
        ' the next Check picks up the new mode and URL.
        Dim login As Login
        If Gateway.Settings.UseWebService = True Then
            login = New LoginWeb(m_statusDelegate)
        Else
            login = New LoginLocal(m_statusDelegate)
        End If
        Return _CanConnect(login, changeOption)
    End Function

    ''' <summary>
    ''' Recursive: credential and certificate fixes call back into this method with the same login
    ''' and option, while a connection change goes through Check and gets a fresh login.
    ''' </summary>
    Private Function _CanConnect(ByVal login As Login, ByVal changeOption As ConnectionCheck.ChangeConnectionOption) As Boolean
        ' Always skips the test entirely; the empty message makes ChangeConnection open the
        ' connection form without asking first.
        If changeOption = ConnectionCheck.ChangeConnectionOption.Always Then
            Return ChangeConnection(login, String.Empty)
        End If

        Try
            Return login.CanConnect()

            'Users PC not trusted by the server. Keeps triggering pop up for new client certificate.
        Catch wex As Net.WebException
            ' Details appear only from the second failure on, because the counter is still 0 on
            ' the first.
            If Main.DebugMode AndAlso m_loginAttemptsTrys > 0 Then DisplayMessage.Show("Connection to cairs server failed: " & wex.Message)
            ' Trace: the counter starts at 0 and each 401 or certificate retry adds 1, so this
            ' prompt appears on the third failure. Yes falls through to the checks below and one
            ' more retry, which pushes the counter to 3.
            If m_loginAttemptsTrys = 2 Then
                Dim result As DialogResult = Nothing

                result = DisplayMessage.Show("You have one more attempt to sign in. Click Yes to try again, No to change the connection or Cancel to shutdown cairs.net right now.",
                                             "One More Sign In Attempt", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)
                If result = Windows.Forms.DialogResult.No Then
                    ' Resetting here gives the new connection a full set of attempts, because the
                    ' nested Check reuses this same instance and counter.
                    m_loginAttemptsTrys = 0
                    Return ChangeConnection(login, String.Empty)
                ElseIf result = Windows.Forms.DialogResult.Cancel Then
                    Return False
                End If
            End If

            ' Checked before the 401 and certificate branches so that no further dialog or retry
            ' happens once three rounds have been used.
            If m_loginAttemptsTrys = 3 Then
                DisplayMessage.Show("You have exceeded your attempts to sign in, cairs.net will now close.",
                                    "Exceeded Sign In Attempts", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If

            ' The 401 test comes before the status test, so an unauthorised response that also
            ' reports ProtocolError is handled as a credential problem, not a certificate one.
            If InStr(wex.Message, "401") > 0 Then
                m_loginAttemptsTrys += 1
                'The login and password, used to connect with the web server, may have changed. 
                'Prompt the user for a new one and try again.
                Dim fl As New FrmLogin
                If fl.ShowDialog = DialogResult.OK Then
                    ' The credentials go onto the shared web service proxy, so the recursive retry
                    ' below and later LoginWeb instances use them.
                    Dim lweb As LoginWeb = login
                    lweb.LoadCredentials(fl.Credentials)
                    Return _CanConnect(login, changeOption)
                Else
                    Return False
                End If
            End If

            ' Unlike the 401 branch, the retry happens even if the user picks no certificate in
            ' the selection dialog; the counter still rises, so the limit above ends the loop.
            If wex.Status = Net.WebExceptionStatus.TrustFailure Or wex.Status = Net.WebExceptionStatus.ProtocolError Then
                'Add certificate here
                Dim lWeb As LoginWeb = login
                lWeb.LoadCertificate()
                m_loginAttemptsTrys += 1


                Return _CanConnect(login, changeOption)
            End If

            ' Never is what ChangeConnection passes back into Check, so a failure after a
            ' connection change returns False here instead of reopening the form.
            If changeOption = ConnectionCheck.ChangeConnectionOption.Never Then
                Return False
            End If

            Return ChangeConnection(login, wex.ToString())
        Catch ex As DirectConnectException
            If changeOption = ConnectionCheck.ChangeConnectionOption.Never Then
                Return False
            End If

            Return ChangeConnection(login, ex.ToString())
        Catch ex As Exception
            If changeOption = ConnectionCheck.ChangeConnectionOption.Never Then
                Return False
            End If

            Return ChangeConnection(login, ex.ToString())
        End Try
    End Function

    ''' <summary>
    ''' An empty exceptionMessage means the caller asked for a change outright, so the Yes/No
    ''' question is skipped; otherwise the user must agree before the connection form opens.
    ''' </summary>
    Private Function ChangeConnection(ByVal login As Login, ByVal exceptionMessage As String) As Boolean
        Dim ok As Boolean = False
        Dim msg As String = "Unable to connect, would you like to try a different connection ?"
        If Main.DebugMode Then
            ' The full exception text from ToString, including the stack trace, is appended only
            ' in debug mode.
            msg &= vbNewLine & vbNewLine & exceptionMessage & vbNewLine & "(The error details are shown only in the debug mode)"
        End If

        If exceptionMessage = String.Empty Then
            ok = True
        Else
            If DisplayMessage.Show(msg, "Cairs.net connection error", MessageBoxButtons.YesNo, MessageBoxIcon.Error) = Windows.Forms.DialogResult.Yes Then
                ok = True
            End If
        End If

        If ok = True Then
            If login.ShowConnectionForm = Windows.Forms.DialogResult.OK Then
                ' Re-checks with Never so this path opens the connection form at most once per
                ' change; cancelling the form returns False.
                Return Me.Check(ConnectionCheck.ChangeConnectionOption.Never)
            Else
                Return False
            End If
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Never reports failure only, Always goes straight to the connection form, and any other value
    ''' offers a connection change after a failure.
    ''' </summary>
    Public Enum ChangeConnectionOption
        Never = 0
        IfNeeded = 1
        Always = 2
    End Enum
End Class

''' <summary>
''' Base for the two connection tests: subclasses implement CanConnect and report progress through
''' SetMessageText, and a failure may come back as False or as a thrown exception.
''' </summary>
Public MustInherit Class Login
    Private m_statusDelegate As FrmSplash.SetStatusMessageDelegate
    Public Sub New(ByVal statusDelegate As FrmSplash.SetStatusMessageDelegate)
        m_statusDelegate = statusDelegate
    End Sub

    Public MustOverride Function CanConnect() As Boolean

    Friend Sub SetMessageText(ByVal message As String)
        If m_statusDelegate IsNot Nothing Then
            m_statusDelegate.Invoke(message)
        End If
    End Sub

    ''' <summary>
    ''' Both subclasses use the same connection form; its result decides whether ChangeConnection
    ''' retries.
    ''' </summary>
    Friend Function ShowConnectionForm() As DialogResult
        Dim newConn As New FrmConnection
        Return newConn.ShowDialog
    End Function

End Class

Public Class DirectConnectException
    Inherits Exception

    Public Sub New(ByVal message As String)
        MyBase.New(message)

    End Sub
End Class

Public Class LoginLocal
    Inherits Login

    Public Sub New(ByVal statusDelegate As FrmSplash.SetStatusMessageDelegate)
        MyBase.New(statusDelegate)
    End Sub

    Public Overrides Function CanConnect() As Boolean
        Return Me.CheckLocalDBCon()
    End Function

    Private Function CheckLocalDBCon() As Boolean
        ' Success means the connection opens and a query against the version table runs; the
        ' scalar value itself is not examined.
        Dim connectionString As String = Unique.CoreBase.Root.DAOCore.DAOSettings.GetDefaultConnectionString
        SetMessageText("Testing Local Database Connection...")
        Dim selectCommand As SqlClient.SqlCommand
        Dim sqlConnection As SqlClient.SqlConnection = Nothing
        Try
            sqlConnection = New SqlClient.SqlConnection(connectionString)
            selectCommand = New SqlClient.SqlCommand("Select " & Unique.CAIRS.Common.Schema.Version.Fields.Version_Number.ToString & " From " & Unique.CAIRS.Common.Schema.Version.TblName, sqlConnection)

            sqlConnection.Open()

            Dim dataObj As Object = selectCommand.ExecuteScalar

            Return True
        Catch ex As Exception
            ' Wrapping every failure lets _CanConnect handle local errors in its
            ' DirectConnectException branch.
            Throw New DirectConnectException("Failed to connect to cairs.net local connection. " & ex.Message)
        Finally
            ' Closing in Finally covers both the successful return and the thrown exception.
            If sqlConnection IsNot Nothing Then sqlConnection.Close()
        End Try
    End Function


End Class

Public Class LoginWeb
    Inherits Login

    ''' <summary>
    ''' Shared, so a proxy built on one check, with any credentials or certificates added to it, is
    ''' reused by later LoginWeb instances until the URL changes.
    ''' </summary>
    Private Shared _webService As Unique.CAIRS.ClientFacade.ClientFacadeController.CAIRSWebService

    Public Sub New(ByVal statusDelegate As FrmSplash.SetStatusMessageDelegate)
        MyBase.New(statusDelegate)
    End Sub

    Public Overrides Function CanConnect() As Boolean
        Dim success As Boolean = False
        SetMessageText("Testing Web Service Connection at: " & Gateway.Settings.WebServiceURL)
        ' Rebuilt only when it is missing or the configured URL no longer matches, e.g. after the
        ' user changes the URL in the connection form.
        If _webService Is Nothing OrElse _webService.Url <> Gateway.Settings.WebServiceURL Then
            _webService = Unique.CAIRS.ClientFacade.ClientFacadeController.GetWebService(Gateway.Settings.WebServiceURL, Gateway.Settings.BypassSystemProxySettings)
        End If

        ' Two stages: the service must answer first, then the service's database test must pass. A
        ' False from either stage returns False, and any exception these calls raise reaches the
        ' handlers in _CanConnect.
        If Unique.CAIRS.ClientFacade.ClientFacadeController.TestServiceConnection(_webService) = True Then
            SetMessageText("Testing database connection...")
            If Unique.CAIRS.ClientFacade.ClientFacadeController.TestDataBaseConnection() Then
                SetMessageText("Database connection success")
                Return True
            Else
                SetMessageText("Database connection failed. Please check the LORVEBEX database connection string.")
                Return False
            End If
        Else
            DisplayMessage.Show("Connection to the cairs.net server failed.", "Database connection failed.", MessageBoxButtons.OK, MessageBoxIcon.Error)
            SetMessageText("Failed to connect to the cairs.net server.")
            Return False
        End If
    End Function

    ''' <summary>
    ''' Nothing until the first CanConnect has created the shared proxy.
    ''' </summary>
    Friend Shared ReadOnly Property WebServiceCredentials() As Net.ICredentials
        Get
            If Not _webService Is Nothing Then
                Return _webService.Credentials
            Else
                Return Nothing
            End If
        End Get
    End Property

    Friend Sub LoadCredentials(ByVal cred As Net.ICredentials)
        _webService.Credentials = cred
    End Sub

    Friend Sub LoadCertificate()
        Dim saveForm As New FrmSaveCertificate(_webService)
        Dim selectedCert As System.Security.Cryptography.X509Certificates.X509Certificate2 = GetSelectedCert()

        If selectedCert IsNot Nothing Then
            _webService.ClientCertificates.Add(selectedCert)
        End If

    End Sub

    ''' <summary>
    ''' Returns Nothing when the user closes the selection dialog without choosing, which leaves the
    ''' proxy's certificates unchanged.
    ''' </summary>
    Private Function GetSelectedCert() As System.Security.Cryptography.X509Certificates.X509Certificate2
        Dim cert As System.Security.Cryptography.X509Certificates.X509Certificate2
        Dim certCol As System.Security.Cryptography.X509Certificates.X509Certificate2Collection = GetCertCollection()
        ' The store list is filtered first so that the dialog offers only certificates marked for
        ' client authentication.
        RemoveCertificatesNotForClientAuthentication(certCol)
        Dim selCert As System.Security.Cryptography.X509Certificates.X509Certificate2Collection = System.Security.Cryptography.X509Certificates.X509Certificate2UI.SelectFromCollection(certCol, "Certificates", "Please select a certificate..", System.Security.Cryptography.X509Certificates.X509SelectionFlag.SingleSelection)
        If selCert.Count = 0 Then Return Nothing

        cert = selCert.Item(0)

        Dim isValid As Boolean = cert.Verify()
        Return cert
    End Function


    Private Function GetCertCollection() As System.Security.Cryptography.X509Certificates.X509Certificate2Collection
        Dim store As New System.Security.Cryptography.X509Certificates.X509Store("my", System.Security.Cryptography.X509Certificates.StoreLocation.CurrentUser)
        Try
            store.Open(System.Security.Cryptography.X509Certificates.OpenFlags.ReadWrite Or System.Security.Cryptography.X509Certificates.OpenFlags.OpenExistingOnly)
            Return store.Certificates
        Finally
            store.Close()
        End Try
    End Function

    Private Sub RemoveCertificatesNotForClientAuthentication(ByVal certCollection As System.Security.Cryptography.X509Certificates.X509Certificate2Collection)

        ' Removals are collected and applied after the loop, because changing the collection while
        ' For Each enumerates it would fail.
        Dim certListToRemove As New List(Of System.Security.Cryptography.X509Certificates.X509Certificate2)

        Dim Cert As System.Security.Cryptography.X509Certificates.X509Certificate2
        For Each Cert In certCollection
            ' A certificate with no enhanced key usage extension never sets this flag and so is
            ' removed.
            Dim ClientAuthFound As Boolean = False
            Dim extension As System.Security.Cryptography.X509Certificates.X509Extension
            For Each extension In Cert.Extensions
                Dim ekuExt = TryCast(extension, System.Security.Cryptography.X509Certificates.X509EnhancedKeyUsageExtension)
                If ekuExt IsNot Nothing Then
                    Dim oid As System.Security.Cryptography.Oid
                    For Each oid In ekuExt.EnhancedKeyUsages
                        If oid.Value = "1.3.6.1.5.5.7.3.2" Then  'This is the Value of the object identifier for Client Authentication
                            ClientAuthFound = True
                            Exit For
                        End If
                    Next
                End If

                ' The inner Exit For only leaves the usage loop; this one stops scanning further
                ' extensions once a match is found.
                If ClientAuthFound = True Then Exit For
            Next
            If ClientAuthFound = False Then certListToRemove.Add(Cert)
        Next

        Dim removeCert As System.Security.Cryptography.X509Certificates.X509Certificate2
        For Each removeCert In certListToRemove
            certCollection.Remove(removeCert)
        Next

    End Sub

End Class
