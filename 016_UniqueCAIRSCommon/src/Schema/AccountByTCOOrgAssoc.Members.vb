' Members that the classes of AccountByTCOOrgAssoc.vb use and that none of their parts declares:
' the name of their view (their field collection is BaseAccountConsolidation's).

Namespace Schema
    Partial Class View
        Partial Class AccountByTCOOrgAssoc
            Public Const ViewNameShared As String = "AccountByTCOOrgAssoc"
        End Class
    End Class
End Namespace
