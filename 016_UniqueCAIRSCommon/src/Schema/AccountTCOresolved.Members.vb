' Members that the classes of AccountTCOresolved.vb use and that none of their parts declares:
' the name of their view (their field collection is BaseAccountConsolidation's).

Namespace Schema
    Partial Class View
        Partial Class AccountTCOResolved
            Public Const ViewNameShared As String = "AccountTCOResolved"
        End Class
    End Class
End Namespace
