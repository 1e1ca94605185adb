' Members that the classes of AccountConsolidatedList.vb use and that none of their parts declares:
' the name of their view (their field collection is BaseAccountConsolidation's).

Namespace Schema
    Partial Class View
        Partial Class AccountConsolidatedList
            Public Const ViewNameShared As String = "AccountConsolidatedList"
        End Class
    End Class
End Namespace
