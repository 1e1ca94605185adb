' Members that the classes of Schema.CommonViews.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class View
        Partial Class TCOSubMain
            Public Const ViewNameShared As String = "TCOSubMain"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class RMSubMain
            Public Const ViewNameShared As String = "RMSubMain"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class SubscriberManagerAssocList
            Public Const ViewNameShared As String = "SubscriberManagerAssocList"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class SubscribersTCOResolved
            Public Const ViewNameShared As String = "SubscribersTCOResolved"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class TollTicketControlNumbersTCO
            Public Const ViewNameShared As String = "TollTicketControlNumbersTCO"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class SubCommandingOfficerResolved
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace
