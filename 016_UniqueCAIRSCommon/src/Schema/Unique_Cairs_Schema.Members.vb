' Members that the classes of Unique_Cairs_Schema.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class TCODirectAccountAssoc
        Public Const TblName As String = "TCODirectAccountAssoc"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

Namespace Schema
    Partial Class TCOCustomerCodeAssoc
        Public Const TblName As String = "TCOCustomerCodeAssoc"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

Namespace Schema
    Partial Class TCOGroupUserAssoc
        Public Const TblName As String = "TCOGroupUserAssoc"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

Namespace Schema
    Partial Class ResourceManagerMain
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

Namespace Schema
    Partial Class RMSubscribers
        Public Const TblName As String = "RMSubscribers"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace
