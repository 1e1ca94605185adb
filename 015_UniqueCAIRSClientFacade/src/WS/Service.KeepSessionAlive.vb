' Sends a keep-alive SOAP request that carries a session hash and returns the server's Boolean
' reply. The shared KeepSessionAlive creates a Service instance for the one call. That instance's
' KeepSessionAliveRequest sends the request through Invoke.
Imports System.Web.Services.Protocols

Namespace WS

    Partial Public Class Service

        ''' <summary>
        ''' Tells the server the session is still in use; False when the server no longer knows it.
        ''' </summary>
        Public Shared Function KeepSessionAlive(ByVal p_SessionHash As String) As Boolean
            ' Using disposes the proxy even when the request throws.
            Using service As New Service()
                Return service.KeepSessionAliveRequest(p_SessionHash)
            End Using
        End Function

        <SoapDocumentMethod("http://service.example/LORVEBEX/KeepSessionAlive", RequestElementName:="KeepSessionAlive", RequestNamespace:="http://service.example/LORVEBEX", ResponseElementName:="KeepSessionAliveResponse", ResponseNamespace:="http://service.example/LORVEBEX", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function KeepSessionAliveRequest(ByVal p_SessionHash As String) As <System.Xml.Serialization.XmlElement("KeepSessionAliveResult")> Boolean
            ' The request carries only the session hash.
            Dim results() As Object = Me.Invoke("KeepSessionAliveRequest", New Object() {p_SessionHash})
            ' Element 0 of the reply holds the KeepSessionAliveResult element, converted here to
            ' Boolean.
            Return CType(results(0), Boolean)
        End Function

    End Class

End Namespace
