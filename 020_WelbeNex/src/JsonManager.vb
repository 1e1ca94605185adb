' GetGridType maps types to grid type names, while FetchListResults always throws
' BrokenMethodException.
Imports Unique.CoreBase.Exceptions
Imports System.ComponentModel

Public NotInheritable Class JsonManager

    ''' <summary>
    ''' Only exact type matches count: Nullable(Of Date) is not GetType(Date), so it maps to
    ''' "string".
    ''' </summary>
    Private Shared Function GetGridType(ByVal t As Type) As String
        If t Is GetType(Date) Then
            Return "date"
        ElseIf t Is GetType(Boolean) Then
            Return "bool"
        Else
            Return "string"
        End If
    End Function

    Public Shared Function FetchListResults(Of T)(ByVal bl As BindingList(Of T)) As Object
        Throw New BrokenMethodException("FetchListResults method is no longer valid.")
	End Function
End Class
