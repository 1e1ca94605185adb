' Resolves the user's name either from an identity or from a client certificate. The certificate
' paths share GetCertificateBytes, which reads the current HTTP request and turns to the current
' user's personal store only when there is no HTTP context, so ResolveCertificateUserName and
' IsCertificatePresent always judge the same bytes.
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Principal
Imports System.Web

Namespace Security
    ''' <summary>
    ''' Finds who the user is: by the Windows (or web) identity, or by a client certificate, taken
    ''' from the web request on a server and from the user's certificate store on a client.
    ''' </summary>
    Public NotInheritable Class UserResolutionActions
        Private Sub New()
        End Sub

        Public Shared Function ResolveWindowsUserName() As String
            Dim ctx As HttpContext = HttpContext.Current
            If ctx IsNot Nothing AndAlso ctx.User IsNot Nothing AndAlso ctx.User.Identity.IsAuthenticated Then
                Return ctx.User.Identity.Name
            End If
            ' Reached when there is no HTTP context or the request user is not authenticated, so a
            ' server request without a login yields the account the process runs under.
            Return WindowsIdentity.GetCurrent().Name
        End Function

        Public Shared Function ResolveCertificateUserName() As String
            Dim certData As Byte() = GetCertificateBytes()
            If certData Is Nothing OrElse certData.Length = 0 Then Return String.Empty
            Return New X509Certificate2(certData).Subject
        End Function

        Public Shared Function GetCertificateBytes() As Byte()
            Dim ctx As HttpContext = HttpContext.Current
            If ctx IsNot Nothing Then
                Dim clientCert As HttpClientCertificate = ctx.Request.ClientCertificate
                If clientCert IsNot Nothing AndAlso clientCert.IsPresent Then Return clientCert.Certificate
                ' Inside a web request the certificate store is never read; a request without a
                ' client certificate gives Nothing.
                Return Nothing
            End If
            Dim store As New X509Store(StoreName.My, StoreLocation.CurrentUser)
            Try
                store.Open(OpenFlags.ReadOnly)
                For Each cert As X509Certificate2 In store.Certificates
                    ' The first certificate with a private key, in the store's enumeration order,
                    ' wins; the Finally still closes the store on this early return.
                    If cert.HasPrivateKey Then Return cert.RawData
                Next
            Finally
                store.Close()
            End Try
            Return Nothing
        End Function

        Public Shared Function IsCertificatePresent() As Boolean
            Dim certData As Byte() = GetCertificateBytes()
            Return certData IsNot Nothing AndAlso certData.Length > 0
        End Function
    End Class
End Namespace
