' Members that the classes of AccountByTCOAndSubscriber.vb use and that none of their parts declares:
' the name of their view (their field collection is BaseAccountConsolidation's).

Namespace Schema
    Partial Class View
        Partial Class AccountByTCOAndSubscriber
            Public Const ViewNameShared As String = "AccountByTCOAndSubscriber"
        End Class
    End Class
End Namespace
