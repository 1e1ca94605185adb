' Members that the classes of View.BillReportsByAssignmentAndOrganization.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class View
        Partial Class BillReportOneTimeByAssignment
            Public Const ViewNameShared As String = "BillReportOneTimeByAssignment"
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class BillReportOneTimeByOrganization
            Public Const ViewNameShared As String = "BillReportOneTimeByOrganization"
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class BillReportOneTimeByOrgAndAssignment
            Public Const ViewNameShared As String = "BillReportOneTimeByOrgAndAssignment"
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class BillReportRecurringByAssignment
            Public Const ViewNameShared As String = "BillReportRecurringByAssignment"
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class BillReportRecurringByOrganization
            Public Const ViewNameShared As String = "BillReportRecurringByOrganization"
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class BillReportRecurringByOrgAndAssignment
            Public Const ViewNameShared As String = "BillReportRecurringByOrgAndAssignment"
        End Class
    End Class
End Namespace
