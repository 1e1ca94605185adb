' Members that the classes of View.CircuitViews.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class View
        Partial Class CircuitOnlyDetailList
            Public Const ViewNameShared As String = "CircuitOnlyDetailList"
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class CircuitByActiveAccount
            Public Const ViewNameShared As String = "CircuitByActiveAccount"
            ' The action class of the view, which its GetMetaProperties and that of its outer apply
            ' subquery list.
            Friend Const Action_Circuit As String = "Circuit"
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class CircuitByLocation
            Public Const ViewNameShared As String = "CircuitByLocation"
        End Class
    End Class
End Namespace
