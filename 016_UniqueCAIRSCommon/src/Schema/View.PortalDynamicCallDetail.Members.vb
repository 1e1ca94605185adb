' Members that the classes of View.PortalDynamicCallDetail.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class View
        Partial Class OrderEquipmentServiceView
            Public Const ViewNameShared As String = "OrderEquipmentServiceView"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class SchemaPortalConfigurationPackageRelatedServices
            Public Const ViewNameShared As String = "SchemaPortalConfigurationPackageRelatedServices"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class PortalDynamicCallDetail
            Public Const ViewNameShared As String = "PortalDynamicCallDetail"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace
