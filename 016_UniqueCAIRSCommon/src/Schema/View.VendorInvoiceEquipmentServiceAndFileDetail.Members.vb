' Members that the classes of View.VendorInvoiceEquipmentServiceAndFileDetail.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class View
        Partial Class VendorInvoiceFailedRowImport
            Public Const ViewNameShared As String = "VendorInvoiceFailedRowImport"
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class VendorInvoiceEquipmentServiceDetail
            Public Const ViewNameShared As String = "VendorInvoiceEquipmentServiceDetail"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class VendorInvoiceEquipmentServiceDetailSingle
            Public Const ViewNameShared As String = "VendorInvoiceEquipmentServiceDetailSingle"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace
