' Members that the classes of View.WorkPackages.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class View
        Partial Class WorkPackageList
            Public Const ViewNameShared As String = "WorkPackageList"
            Private m_DbFields As DBFieldCollection
            ' The package's Resource_Approval_Status as the approval totals count it: the CASE of
            ' CreateViewSelectQueryText_CreateApprovalStatusField gives Preapproved when no
            ' approval is needed, and the RM approval row's own Approved or Rejected otherwise.
            Public Enum RMApprovalStatus As Byte
                NotNeeded = WorkProjectRMApproval.ApprovalStatus.Preapproved
                Sent = WorkProjectRMApproval.ApprovalStatus.Approved
                Declined = WorkProjectRMApproval.ApprovalStatus.Rejected
            End Enum
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class WorkPackageDescriptionField
            Public Const ViewNameShared As String = "WorkPackageDescriptionField"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class PackageItemDetailList
            Public Const ViewNameShared As String = "PackageItemDetailList"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace
