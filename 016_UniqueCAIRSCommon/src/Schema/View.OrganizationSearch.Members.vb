' Members that the classes of View.OrganizationSearch.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class View
        Partial Class OrganizationSearch
            ' Alias of the OrgData self-join that reads the parent organisation.
            Private Const mc_tnOrgRenamed As String = "ParentOrgData"
            Public Const ViewNameShared As String = "OrganizationSearch"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace
