' Members that the classes of View.AccountBalances.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class View
        Partial Class AccountBalanceWithStanding
            Public Const ViewNameShared As String = "AccountBalanceWithStanding"
            Private m_DbFields As DBFieldCollection
            ' The standing that Account_Standing holds and its drop-down lists; the stored values are
            ' the DTO's (Unique.DTO.Table.AccountBalanceWithStanding.Standing).
            Public Enum Standing As Byte
                Current = Global.Unique.DTO.Table.AccountBalanceWithStanding.Standing.Current
                Overdue = Global.Unique.DTO.Table.AccountBalanceWithStanding.Standing.Overdue
                In_Paycheckage = Global.Unique.DTO.Table.AccountBalanceWithStanding.Standing.In_Paycheckage
                No_Subscriber = Global.Unique.DTO.Table.AccountBalanceWithStanding.Standing.No_Subscriber
            End Enum
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class AccountBalanceOfficialComplete
            Public Const ViewNameShared As String = "AccountBalanceOfficialComplete"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class AccountBalanceUnofficialComplete
            Public Const ViewNameShared As String = "AccountBalanceUnofficialComplete"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class AccountLastStatus
            Public Const ViewNameShared As String = "AccountLastStatus"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace
