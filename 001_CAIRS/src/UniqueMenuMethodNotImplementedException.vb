''' <summary>
''' Represents an exception that occurs as a result of the UniqueMenu not implementing a method.
''' </summary>
Public Class UniqueMenuMethodNotImplementedException : Inherits System.Exception

    Public Sub New()
    End Sub

    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub

    Public Sub New(ByVal message As String, ByVal innerException As System.Exception)
        MyBase.New(message, innerException)
    End Sub

    ''' <summary>
    ''' Rebuilds the exception from serialized data.
    ''' </summary>
    Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context)
    End Sub

    ''' <summary>
    ''' Always throws; for methodName "Save" the message reads "The Save() method is not implemented
    ''' in the derived class." Callable only within this assembly.
    ''' </summary>
    Friend Overloads Shared Sub ThrowException(ByVal methodName As String)
        Throw New UniqueMenuMethodNotImplementedException("The " & methodName & "() method is not implemented in the derived class.")
    End Sub

End Class
