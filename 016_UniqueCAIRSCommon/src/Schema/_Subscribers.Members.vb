' Members that the classes of _Subscribers.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class CommandingOfficer
        Public Const TblName As String = "CommandingOfficer"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

Namespace Schema
    Partial Class SupervisingManager
        Public Const TblName As String = "SupervisingManager"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

Namespace Schema
    Partial Class SupervisingManagerOrgAssoc
        Public Const TblName As String = "SupervisingManagerOrgAssoc"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

Namespace Schema
    Partial Class SupervisingManagerSiteAssoc
        Public Const TblName As String = "SupervisingManagerSiteAssoc"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace
