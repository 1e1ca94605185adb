' Members that the classes of View.AccountBillSummaries.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class View
        Partial Class ConfiguredItemByAccount
            Public Const ViewNameShared As String = "ConfiguredItemByAccount"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class FiscalYearByAccount
            Public Const ViewNameShared As String = "FiscalYearByAccount"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class BillingPeriodByAccount
            Public Const ViewNameShared As String = "BillingPeriodByAccount"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class BillSummaryOfOneTimeCharges
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class BillSummaryOfRecurringCharges
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace
