Namespace Search

    ' Groups made without an operator join their items with AND, the operator's default.

    Partial Public Class Group
        Public Sub New()
            Me.New(Global.Unique.Utilities.Search.SearchOperator.AND)
        End Sub
    End Class

    Partial Public Class NotSearchGroup
        Public Sub New()
            MyBase.New(Global.Unique.Utilities.Search.SearchOperator.AND)
        End Sub
    End Class

    Partial Public Class SearchGroup
        Public Sub New()
            MyBase.New(Global.Unique.Utilities.Search.SearchOperator.AND)
        End Sub
    End Class

End Namespace
