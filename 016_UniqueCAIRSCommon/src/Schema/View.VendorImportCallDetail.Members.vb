' Members that the classes of View.VendorImportCallDetail.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class View
        Partial Class VendorImportCallDetailAll
            Public Const ViewNameShared As String = "VendorImportCallDetailAll"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class VendorImportCallDetailBilled
            Public Const ViewNameShared As String = "VendorImportCallDetailBilled"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class VendorImportCallDetailUnbilled
            Public Const ViewNameShared As String = "VendorImportCallDetailUnbilled"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class VendorImportedVendorCallTotals
            Public Const ViewNameShared As String = "VendorImportedVendorCallTotals"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class GeneralTaskSimpleList
            Public Const ViewNameShared As String = "GeneralTaskSimpleList"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class HardwareSimpleList
            Public Const ViewNameShared As String = "HardwareSimpleList"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace
