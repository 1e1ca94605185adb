' Members that the classes of UserLookup.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class UserLookup
        Public Const TblName As String = "UserLookup"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

Namespace Schema
    Partial Class UserSiteAssociation
        Public Const TblName As String = "UserSiteAssociation"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

Namespace Schema
    Partial Class UserOrgAssociation
        Public Const TblName As String = "UserOrgAssociation"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

Namespace Schema
    Partial Class UserProfileAssociation
        Public Const TblName As String = "UserProfileAssoc"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace
