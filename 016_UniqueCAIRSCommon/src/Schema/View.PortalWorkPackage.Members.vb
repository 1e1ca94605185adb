' Members that the classes of View.PortalWorkPackage.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class View
        Partial Class PortalWorkPackage
            Public Const ViewNameShared As String = "PortalWorkPackage"
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class WorkPackageSelectionList
            Public Const ViewNameShared As String = "WorkPackageSelectionList"
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class WorkProjectApprovalList
            Public Const ViewNameShared As String = "WorkProjectApprovalList"
        End Class
    End Class
End Namespace
