' A serializable exception type whose only constructor passes a message to System.Exception.
Imports System

Namespace Exceptions
<Serializable()>
Public Class DatabaseUpdateException
    Inherits System.Exception

    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub

End Class
End Namespace
