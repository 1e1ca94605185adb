' Holds one test outcome as plain string properties, with a factory that builds a failed outcome
' from a test item, a sub-test name and a caught exception.
Namespace Testing

    Public Class Result

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Category and Group stay unset here; Details gets the exception's full ToString text,
        ''' which includes its stack trace.
        ''' </summary>
        Public Shared Function NewFailedResult(ByVal p_test As Item, ByVal p_subTestName As String, ByVal ex As Exception) As Result
            Dim newResult As New Result
            newResult.Result = Failed
            newResult.Test = p_test.Test_Name
            newResult.Sub_Test = p_subTestName
            newResult.Details = ex.ToString
            Return newResult
        End Function

        Public Const Passed As String = "Passed"
        Public Const Failed As String = "Failed"

        Public Property Category As String
        Public Property Group As String
        Public Property Test As String
        Public Property Sub_Test As String
        Public Property Result As String
        Public Property Details As String

    End Class
End Namespace
