' Members that the classes of TableSchema.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class SwitchSyncHistory
        Public Const TblName As String = "SwitchSyncHistory"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

Namespace Schema
    Partial Class SwitchSyncHistoryChangeAssoc
        Public Const TblName As String = "SwitchSyncHistoryChangeAssoc"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

Namespace Schema
    Partial Class TDMToVoipAssociationMain
        Public Const TblName As String = "TDMToVoipAssociationMain"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

Namespace Schema
    Partial Class TDMToVoipAssociationItems
        Public Const TblName As String = "TDMToVoipAssociationItems"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace
