' Holds the parameters of a built search together with its SQL text. Merge joins two such results
' under an operator: it wraps each side's text in parentheses and appends the other side's
' parameters after this one's.
Namespace Search
<Serializable()> Public Class GroupParameterSearch
    Inherits List(Of ParameterSearch)

    Public Sub New()
    End Sub

    Public Function GetParameterRange() As ParameterSearch()
        Return ToArray()
    End Function

    Private _searchText As String
    Public Property SearchText() As String
        Get
            Return _searchText
        End Get
        Friend Set(value As String)
            _searchText = value
        End Set
    End Property

    Friend Sub Merge(ByVal cond As SearchOperator, ByVal grpParamSearch As GroupParameterSearch)
        SearchText = String.Format("({0}) {1} ({2})", SearchText, cond, grpParamSearch.SearchText)
        AddRange(grpParamSearch.GetParameterRange())
    End Sub

End Class

Public Class ParameterSearch
  Public Property Name As String
  Public Property SearchText As String
  Public Property ParameterIndex As Integer
  Public Property Value As Object
  Public Sub New(ByVal name As String, ByVal searchText As String, ByVal parameterIndex As Integer, ByVal value As Object)
    Me.Name = name
    Me.SearchText = searchText
    Me.ParameterIndex = parameterIndex
    Me.Value = value
  End Sub
End Class
End Namespace
