Namespace Global.Unique.CoreBase.Exceptions

    ''' <summary>
    ''' Raised by a method that is kept for its callers but no longer does its work.
    ''' </summary>
    <Serializable()>
    Public Class BrokenMethodException
        Inherits WelbeNexException

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub

        Protected Sub New(ByVal info As Runtime.Serialization.SerializationInfo, ByVal context As Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub
    End Class

End Namespace
