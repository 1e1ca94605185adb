' Members that the classes of WorkProject.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class WorkProject
        Public Const TblName As String = "WorkProject"
        ' A project's overall approval from its packages' RM approvals; the stored values are the
        ' DTO's (Unique.DTO.Table.WorkProject.ProjectApprovalStatus).
        Public Enum ProjectApprovalStatus As Byte
            Pending = Global.Unique.DTO.Table.WorkProject.ProjectApprovalStatus.Pending_Review
            Approved = Global.Unique.DTO.Table.WorkProject.ProjectApprovalStatus.Approved
            Rejected = Global.Unique.DTO.Table.WorkProject.ProjectApprovalStatus.Rejected
            PartiallyApproved = Global.Unique.DTO.Table.WorkProject.ProjectApprovalStatus.Partially_Approved
        End Enum
    End Class
End Namespace
