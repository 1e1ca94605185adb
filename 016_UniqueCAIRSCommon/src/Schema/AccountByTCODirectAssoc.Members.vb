' Members that the classes of AccountByTCODirectAssoc.vb use and that none of their parts declares:
' the name of their view (their field collection is BaseAccountConsolidation's).

Namespace Schema
    Partial Class View
        Partial Class AccountByTCODirectAssoc
            Public Const ViewNameShared As String = "AccountByTCODirectAssoc"
        End Class
    End Class
End Namespace
