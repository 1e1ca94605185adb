' Members that the classes of View.CustomerCodeExpectedChargeDetail.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class View
        Partial Class BillingPeriodCustomerCodeEmailStatus
            Public Const ViewNameShared As String = "BillingPeriodCustomerCodeEmailStatus"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class BillingRunInsufficientFundsDetails
            Public Const ViewNameShared As String = "BillingRunInsufficientFundsDetails"
            Private m_DbFields As DBFieldCollection
            ' Aliases of the two copies of BillingPeriodRun that the query text joins: Run1 is the run
            ' whose rows are listed, Run2 a later committed run of the same period.
            Private Const Run1 As String = "Run1"
            Private Const Run2 As String = "Run2"
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class BillingRunCustomerCodeEmailStatus
            Public Const ViewNameShared As String = "BillingRunCustomerCodeEmailStatus"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class CustomerCodeExpectedChargeDetail
            Public Const ViewNameShared As String = "CustomerCodeExpectedChargeDetail"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace
