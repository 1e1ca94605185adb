Namespace Exceptions

    ''' <summary>
    ''' Carries a message for the user that is no error, such as "Loading ..." or "Please select a
    ''' switch."; screens show it in place of their data.
    ''' </summary>
    <Serializable()>
    Public Class InformationMessageException
        Inherits WelbeNexException

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub

        Public Sub New(ByVal message As String, ByVal innerException As Exception)
            MyBase.New(message, innerException)
        End Sub

        Protected Sub New(ByVal info As Runtime.Serialization.SerializationInfo, ByVal context As Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub
    End Class

    ''' <summary>
    ''' Raised when the user may not do what was asked; the message names the action or says why.
    ''' </summary>
    <Serializable()>
    Public Class PermissionException
        Inherits WelbeNexException

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub

        Protected Sub New(ByVal info As Runtime.Serialization.SerializationInfo, ByVal context As Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub
    End Class
End Namespace
