' Members that the classes of View.BilledHistoryByExtension.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class View
        Partial Class AssignedInvReportEquipmentServiceBilled
            Public Const ViewNameShared As String = "AssignedInvReportEquipmentServiceBilled"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class AssignedInvReportWorkOrders
            Public Const ViewNameShared As String = "AssignedInvReportWorkOrders"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class BilledHistoryOneTimeByExtension
            Public Const ViewNameShared As String = "BilledHistoryOneTimeByExtension"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class BilledHistoryRecurringByExtension
            Public Const ViewNameShared As String = "BilledHistoryRecurringByExtension"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class BilledHistoryRecurEquipmentByExtDate
            Public Const ViewNameShared As String = "BilledHistoryRecurEquipmentByExtDate"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace
