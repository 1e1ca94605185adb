''' <summary>
''' Static helpers for disposal and database nulls. The Object overload uses TryCast, so a value
''' that is not IDisposable becomes Nothing and is skipped; DestroyObject disposes through it, then
''' clears the caller's variable by reference. NothingToDbNull maps Nothing to DBNull.
''' </summary>
Public Class ObjectHelper

    Public Shared Sub DisposeExistingObject(ByVal obj As IDisposable)

        If obj Is Nothing Then
            Exit Sub
        End If

        obj.Dispose()
    End Sub
    
    Public Shared Sub DisposeExistingObject(ByVal obj As Object)

        Dim asIDisposable As IDisposable = _
             TryCast(obj, IDisposable)
        DisposeExistingObject(asIDisposable)
    End Sub
    
    Public Shared Sub DestroyObject(Of O)(ByRef obj As O)
        DisposeExistingObject(CObj(obj))
        obj = Nothing
    End Sub

    Public Shared Function IsNullOrNothing(ByVal obj As Object) As Boolean
        Return obj Is Nothing OrElse obj Is DBNull.Value
    End Function

    Public Shared Function NothingToDbNull(ByVal obj As Object) As Object
        If obj Is Nothing Then
            Return DBNull.Value
        Else
            Return obj
        End If
    End Function
    

End Class
