' Members that the classes of SwitchSchema.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class SwitchSiteAssociation
        Public Const TblName As String = "SwitchSiteAssociation"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

Namespace Schema
    Partial Class SwitchGlobalSetting
        Public Const TblName As String = "SwitchGlobalSetting"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

Namespace Schema
    Partial Class SwitchCommonSetting
        Public Const TblName As String = "SwitchCommonSetting"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

Namespace Schema
    Partial Class PortGroup
        Public Const TblName As String = "PortGroup"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace
