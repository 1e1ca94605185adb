' Members that the classes of View.BilledAssnDrops.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class View
        Partial Class BilledAssnBillingAccountDrop
            Public Const ViewNameShared As String = "BilledAssnBillingAccountDrop"
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class BilledAssnOrganizationDrop
            Public Const ViewNameShared As String = "BilledAssnOrganizationDrop"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class BilledAssnSubscriberDrop
            Public Const ViewNameShared As String = "BilledAssnSubscriberDrop"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class BilledAssnGeneralDropOfficial
            Public Const ViewNameShared As String = "BilledAssnGeneralDropOfficial"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class BilledAssnGeneralDropUnofficial
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace
