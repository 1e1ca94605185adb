''' <summary>
''' Raised by a bill run that must not go ahead for an account (for example a closed account with
''' no pending payment or adjustment). The message is written for the user, as with UniqueException.
''' </summary>
<Serializable()>
Public Class UniqueBillingCanNotRunException
    Inherits Unique.Utilities.UniqueException

    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub

    Protected Sub New(ByVal info As Runtime.Serialization.SerializationInfo, ByVal context As Runtime.Serialization.StreamingContext)
        MyBase.New(info, context)
    End Sub
End Class
