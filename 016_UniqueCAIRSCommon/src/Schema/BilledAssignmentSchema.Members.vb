' Members that the classes of BilledAssignmentSchema.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class BilledAssignmentSetMainAssoc
        Public Const TblName As String = "BilledAssignmentSetMainAssoc"
    End Class
End Namespace

Namespace Schema
    Partial Class BilledAssignmentSetButtonAssoc
        Public Const TblName As String = "BilledAssignmentSetButtonAssoc"
    End Class
End Namespace

Namespace Schema
    Partial Class BilledAssignmentCircuitAssoc
        Public Const TblName As String = "BilledAssignmentCircuitAssoc"
    End Class
End Namespace

Namespace Schema
    Partial Class BilledAssignmentSegmentAssoc
        Public Const TblName As String = "BilledAssignmentSegmentAssoc"
    End Class
End Namespace

Namespace Schema
    Partial Class BilledAssignmentOrgAssoc
        Public Const TblName As String = "BilledAssignmentOrgAssoc"
    End Class
End Namespace
