Namespace Global.Unique.CoreBase.Exceptions
    ''' <summary>
    ''' Raised when a type or property lacks the attribute that reflection code asks for. Built in
    ''' Unique.Utilities because the C# AttributeHelper (Unique.Layer1) that throws it sits below
    ''' Unique.CoreBase.
    ''' </summary>
    <Serializable()>
    Public Class AttributeNotFoundException
        Inherits Exception

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class
End Namespace
