' Defines a serializable exception for validation failures, with the standard Exception
' constructors, including the serialization constructor needed to rebuild it from stored data.
Imports System.Runtime.Serialization


<Serializable()> _
Public Class ValidationException
    Inherits Exception


    Public Sub New()
        MyBase.New
    End Sub

    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub

    Public Sub New(ByVal message As String, ByVal innerException As Exception)
        MyBase.New(message, innerException)
    End Sub

    Public Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
        MyBase.New(info, context)
    End Sub
End Class
