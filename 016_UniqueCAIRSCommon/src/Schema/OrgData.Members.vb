' Members that the classes of OrgData.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class OrgData
        Public Const TblName As String = "OrgData"
        Private m_DbFields As DBFieldCollection
        ' The organization's own TCO column, named as the constant's name gives it; GetChanges
        ' lists it as deleted since the TCO groups moved to OrgTCOAssoc.
        Private Const TCOGuidDelField As String = "TCOGuid"
    End Class
End Namespace
