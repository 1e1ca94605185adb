Namespace Exceptions

    ''' <summary>
    ''' An error raised by the framework's own rules. The other framework exceptions derive from it.
    ''' </summary>
    <Serializable()>
    Public Class WelbeNexException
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
    End Class

    ''' <summary>
    ''' Raised by a Select Case over an enumeration that has no branch for the value given.
    ''' </summary>
    <Serializable()>
    Public Class EnumNotImplementedException
        Inherits WelbeNexException

        Public Sub New(ByVal enumValue As String)
            MyBase.New("The enumeration value, " & enumValue & ", is not implemented.")
        End Sub

        Protected Sub New(ByVal info As Runtime.Serialization.SerializationInfo, ByVal context As Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub
    End Class

    ''' <summary>
    ''' Raised by a dispatch over action keys (or their special part) that has no branch for the key given.
    ''' </summary>
    <Serializable()>
    Public Class KeyNotImplementedException
        Inherits WelbeNexException

        Public Sub New(ByVal key As String)
            MyBase.New("The key, " & key & ", is not implemented.")
        End Sub

        Protected Sub New(ByVal info As Runtime.Serialization.SerializationInfo, ByVal context As Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub
    End Class

    ''' <summary>
    ''' Raised by a data handler given an action key that it does not handle.
    ''' </summary>
    <Serializable()>
    Public Class InvalidActionKeyException
        Inherits WelbeNexException

        Public Sub New(ByVal actionKey As String)
            MyBase.New("The action " & actionKey & " is not valid for this data object.")
        End Sub

        Protected Sub New(ByVal info As Runtime.Serialization.SerializationInfo, ByVal context As Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub
    End Class

    ''' <summary>
    ''' Raised when the user's profile gives no privilege on a display that is asked for.
    ''' </summary>
    <Serializable()>
    Public Class DisplayPermissionException
        Inherits WelbeNexException

        Public Sub New(ByVal displayKey As String)
            MyBase.New("You do not have permission to view the display " & displayKey & ".")
        End Sub

        Protected Sub New(ByVal info As Runtime.Serialization.SerializationInfo, ByVal context As Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub
    End Class

    ''' <summary>
    ''' Raised when a record that must exist is not found.
    ''' </summary>
    <Serializable()>
    Public Class ExpectedDataNotFoundException
        Inherits WelbeNexException

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub

        ''' <summary>
        ''' The message names the transfer object type whose record was not found.
        ''' </summary>
        Public Sub New(ByVal dtoType As Type)
            MyBase.New("The expected data was not found for " & dtoType.FullName & ".")
        End Sub

        Protected Sub New(ByVal info As Runtime.Serialization.SerializationInfo, ByVal context As Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub
    End Class

    ''' <summary>
    ''' Recorded when the user or the caller cancels an action before it completes.
    ''' </summary>
    <Serializable()>
    Public Class ActionCancelledException
        Inherits WelbeNexException

        Public Sub New()
            MyBase.New("The action was cancelled.")
        End Sub

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub

        Protected Sub New(ByVal info As Runtime.Serialization.SerializationInfo, ByVal context As Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub
    End Class

    ''' <summary>
    ''' Raised when a query meant to return one record returns more.
    ''' </summary>
    <Serializable()>
    Public Class TooMuchDataException
        Inherits WelbeNexException

        Public Sub New(ByVal dtoType As Type)
            MyBase.New("More data was found than expected for " & dtoType.FullName & ".")
        End Sub

        Protected Sub New(ByVal info As Runtime.Serialization.SerializationInfo, ByVal context As Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub
    End Class

    ''' <summary>
    ''' Raised when the user's profiles do not allow an action. The denied key travels with it.
    ''' </summary>
    <Serializable()>
    Public Class ActionPermissionException
        Inherits WelbeNexException

        Public Sub New(ByVal actionKey As String)
            MyBase.New("You do not have permission to perform the action, " & actionKey & ".")
            Me.ActionKey = actionKey
        End Sub

        Protected Sub New(ByVal info As Runtime.Serialization.SerializationInfo, ByVal context As Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub

        Public ReadOnly Property ActionKey As String
    End Class

    ''' <summary>
    ''' Raised when stored data breaks a rule it must keep, e.g. overlapping account management
    ''' periods; the inner exception holds the rule's own error.
    ''' </summary>
    <Serializable()>
    Public Class InvalidDataException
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
    ''' Raised when a setting forbids what was asked, e.g. starting a process set as disabled.
    ''' </summary>
    <Serializable()>
    Public Class ConfigurationException
        Inherits WelbeNexException

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub

        Protected Sub New(ByVal info As Runtime.Serialization.SerializationInfo, ByVal context As Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub
    End Class

    ''' <summary>
    ''' Raised when a switch cannot be reached or refuses the login a request carried. The client
    ''' asks the user for a login and sends the request again when a failed request's exception is
    ''' (or wraps) one of these.
    ''' </summary>
    <Serializable()>
    Public Class SwitchConnectionException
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

        ''' <summary>
        ''' True when the exception or one of its inner exceptions is a SwitchConnectionException.
        ''' </summary>
        Public Shared Function ContainsMatchingType(ByVal ex As Exception) As Boolean
            While ex IsNot Nothing
                If TypeOf ex Is SwitchConnectionException Then Return True
                ex = ex.InnerException
            End While
            Return False
        End Function
    End Class

End Namespace
