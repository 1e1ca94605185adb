' Members that the classes of View.FundedProgramDynamicBilling.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class View
        Partial Class DynamicBillingInvoiceDiscrepancies
            Public Const ViewNameShared As String = "DynamicBillingInvoiceDiscrepancies"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class FundedProgramDynamicBillingSummaryBase
            Private m_DbFields As DBFieldCollection
            ' Aliases of the two CROSS APPLY subqueries: the account-level one is the literal TOTALS the
            ' grand-total apply filters on; the grand-total one only has to differ from it.
            Private Const mc_CrossTotal As String = "TOTALS"
            Private Const mc_CrossGrandTotal As String = "GRANDTOTALS"
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class FundedProgramDynamicBillingFB60
            Public Const ViewNameShared As String = "FundedProgramDynamicBillingFB60"
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class FundedProgramDynamicBillingFV50
            Public Const ViewNameShared As String = "FundedProgramDynamicBillingFV50"
        End Class
    End Class
End Namespace
