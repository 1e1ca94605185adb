' Members that the classes of View.UFSummaries.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class View
        Partial Class UFOneTimeSummary
            Public Const ViewNameShared As String = "UFOneTimeSummary"
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class UFRecurringSummary
            Public Const ViewNameShared As String = "UFRecurringSummary"
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class UFCallSummary
            Public Const ViewNameShared As String = "UFCallSummary"
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class UFAdjustmentSummary
            Public Const ViewNameShared As String = "UFAdjustmentSummary"
        End Class
    End Class
End Namespace
