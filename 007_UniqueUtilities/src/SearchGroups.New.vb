Namespace Search

    ' Groups made without an operator join their items with AND, the operator's default.

    Partial Public Class Group
        Public Sub New()
            Me.New(Global.Unique.Utilities.Search.SearchOperator.AND)
        End Sub

        ''' <summary>
        ''' Sets the operator that joins the group's items (018 AutomaticCallDistributionMember makes an OR group this way).
        ''' </summary>
        Public Sub AddOperator(ByVal searchOperator As Global.Unique.Utilities.Search.SearchOperator)
            m_Operator = searchOperator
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
