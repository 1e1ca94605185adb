' Holds eight fixed namespace names as Friend constants, so only code in this assembly can refer
' to them.
Namespace Schema
    Class SchemaNamespace
        Friend Const mc_NamespaceFramework = "Framework"
        Friend Const mc_NamespaceDynamicBilling = "DynamicBilling"
        Friend Const mc_NamespaceFacilities = "Facilities"
        Friend Const mc_NamespaceCustomize = "Customize"
        Friend Const mc_NamespaceImport = "Import"
        Friend Const mc_NamespaceSearch = "Search"
        Friend Const mc_NamespaceTollTicket = "TollTicket"
        Friend Const mc_NamespaceUCE = "UCE"
    End Class
End Namespace
