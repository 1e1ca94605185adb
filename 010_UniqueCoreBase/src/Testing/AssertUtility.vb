' Provides shared assertion checks that return when the condition holds and otherwise throw
' TestFailedException, with an optional message.
Namespace Testing

    Public Class AssertUtility

        Public Shared Sub Assert(ByVal condition As Boolean)
            If condition Then Exit Sub
            Throw New TestFailedException()
        End Sub
        Public Shared Sub Assert(ByVal condition As Boolean, ByVal message As String)
            If condition Then Exit Sub
            Throw New TestFailedException(message)
        End Sub

    End Class
End Namespace
