' Members that the classes of METASchema.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class WorkProjectRMApproval
        Public Const TblName As String = "WorkProjectRMApproval"
        Private m_DbFields As DBFieldCollection
        ' The Resource Manager's answer stored in Approval_Status; the stored values are the DTO's
        ' (Unique.DTO.Table.WorkProjectApproval.ApprovalStatus), the type its drop-down lists.
        Public Enum ApprovalStatus As Byte
            Pending = Global.Unique.DTO.Table.WorkProjectApproval.ApprovalStatus.Pending
            Approved = Global.Unique.DTO.Table.WorkProjectApproval.ApprovalStatus.Approved
            Rejected = Global.Unique.DTO.Table.WorkProjectApproval.ApprovalStatus.Rejected
            Preapproved = Global.Unique.DTO.Table.WorkProjectApproval.ApprovalStatus.Preapproved
            Cancelled = Global.Unique.DTO.Table.WorkProjectApproval.ApprovalStatus.Cancelled
            Waiting_For_TCO_Approval = Global.Unique.DTO.Table.WorkProjectApproval.ApprovalStatus.Waiting_For_TCO_Approval
            Undefined = 6
        End Enum
    End Class
End Namespace

Namespace Schema
    Partial Class WorkProjectRMApprovalAssoc
        Public Const TblName As String = "WorkProjectRMApprovalAssoc"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace
