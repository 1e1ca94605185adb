' Members that the classes of View.ConfigurationPackages.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class View
        Partial Class ConfigurationPackageList
            Public Const ViewNameShared As String = "ConfigurationPackageList"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class ConfigurationPackageWoSiteOrgList
            Public Const ViewNameShared As String = "ConfigurationPackageWoSiteOrgList"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class ConfigurationPackageItemList
            Public Const ViewNameShared As String = "ConfigurationPackageItemList"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class PackageBillableCostDropdown
            Public Const ViewNameShared As String = "PackageBillableCostDropdown"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class PackageBillableItemDropdown
            Public Const ViewNameShared As String = "PackageBillableItemDropdown"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class PackageOrderSelectionList
            Public Const ViewNameShared As String = "PackageOrderSelectionList"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace
