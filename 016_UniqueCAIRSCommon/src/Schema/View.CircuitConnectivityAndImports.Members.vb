' Members that the classes of View.CircuitConnectivityAndImports.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class View
        Partial Class CircuitConnectivity
            Public Const ViewNameShared As String = "CircuitConnectivity"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class ConnectivityImportDetail
            Public Const ViewNameShared As String = "ConnectivityImportDetail"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class ConnectivityImportRawDetail
            Public Const ViewNameShared As String = "ConnectivityImportRawDetail"
            ' Alias of the second copy of Site that the query joins for the assigned site; the
            ' Assigned_Site field is read from it.
            Private Const AltSiteTable As String = "AltSiteTable"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace
