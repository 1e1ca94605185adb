''' <summary>
''' An error of the program's own rules, whose message is meant for the user.
''' </summary>
<Serializable()>
Public Class UniqueException
    Inherits ApplicationException

    Public Sub New()
    End Sub

    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub

    Public Sub New(ByVal message As String, ByVal innerException As Exception)
        MyBase.New(message, innerException)
    End Sub

    Protected Sub New(ByVal info As Runtime.Serialization.SerializationInfo, ByVal context As Runtime.Serialization.StreamingContext)
        MyBase.New(info, context)
    End Sub

    ''' <summary>
    ''' The message shown to the user: the exception's own message, which is written for the user.
    ''' </summary>
    Public ReadOnly Property FriendlyMessage As String
        Get
            Return Message
        End Get
    End Property
End Class
