' Members that the classes of View.VendorInvoiceCallChargeDetail.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class View
        Partial Class VendorInvoiceImportedChargeDetailAll
            Public Const ViewNameShared As String = "VendorInvoiceImportedChargeDetailAll"
            ' The action classes of the view, which its GetMetaProperties and that of its outer
            ' apply subquery list.
            Friend Const Action_Vendor As String = "Vendor"
            Friend Const Action_VendorInvoice As String = "VendorInvoice"
            Friend Const Action_Account As String = "BillingAccount"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class VendorInvoiceCallChargeDetailBilled
            Public Const ViewNameShared As String = "VendorInvoiceCallChargeDetailBilled"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class VendorInvoiceCallChargeDetailUnbilled
            Public Const ViewNameShared As String = "VendorInvoiceCallChargeDetailUnbilled"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace
