' Turns the outcome of a web-service test into a WSResponseCodeEnum value. The value either comes
' from a code given directly or is derived from a stored WebException. Once an exception is
' present, it takes precedence over any code given, even if it was added later through
' WSException.
Imports System.Net

Public Class WSTestResult
    Public Enum WSResponseCodeEnum
        ServerError
        NotAuthorized
        NeedCertificate
        WebServiceNotFound
        CannotConnectToWebService
        UnknownError
        SSLRequired
        Success
        None
    End Enum

    ''' <summary>
    ''' None means no outcome has been recorded yet.
    ''' </summary>
    Private m_responseCode As WSResponseCodeEnum = WSResponseCodeEnum.None
    Private m_exception As WebException

    Public Sub New()

    End Sub

    Public Sub New(ByVal ex As WebException)
        Me.m_exception = ex
    End Sub

    Public Sub New(ByVal responseCode As WSResponseCodeEnum)
        Me.m_responseCode = responseCode
    End Sub

    Public ReadOnly Property WSResponseCode As WSResponseCodeEnum
        Get
            ' For example, New(Success) reports Success, and New() reports None.
            If m_exception Is Nothing And Not m_responseCode = WSResponseCodeEnum.None Then
                Return m_responseCode
            ElseIf m_exception Is Nothing Then
                Return WSResponseCodeEnum.None
            Else
                Return GetResponseCode()
            End If
        End Get
    End Property

    Public Property WSException As WebException
        Get
            Return m_exception
        End Get
        Set(ByVal value As WebException)
            m_exception = value
        End Set
    End Property

    Private Function GetResponseCode() As WSResponseCodeEnum
        Dim rc As New WSResponseCodeEnum
        ' Message text is checked before Status, so a ProtocolError whose message contains 401
        ' reports NotAuthorized, not SSLRequired.
        If InStr(WSException.Message, "401") > 0 Then
            rc = WSResponseCodeEnum.NotAuthorized
        ElseIf InStr(WSException.Message, "404") > 0 Then
            rc = WSResponseCodeEnum.WebServiceNotFound
        ElseIf InStr(WSException.Message, "500") > 0 Then
            rc = WSResponseCodeEnum.ServerError
        ElseIf WSException.Status = WebExceptionStatus.ConnectFailure Then
            rc = WSResponseCodeEnum.CannotConnectToWebService
        ElseIf WSException.Status = WebExceptionStatus.ProtocolError Then
            rc = WSResponseCodeEnum.SSLRequired
        ElseIf WSException.Status = WebExceptionStatus.TrustFailure Then
            rc = WSResponseCodeEnum.NeedCertificate
        Else
            ' Any status not listed above, such as a timeout, falls through to UnknownError.
            rc = WSResponseCodeEnum.UnknownError
        End If
        Return rc
    End Function

End Class
