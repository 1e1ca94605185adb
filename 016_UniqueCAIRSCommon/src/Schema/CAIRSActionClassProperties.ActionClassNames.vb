' CAIRSActionClassProperties, the action classes whose names the global search views
' (GlobalSearchBuilding, GlobalSearchOrganization, GlobalSearchSite), LandRadioSimpleList and
' CiscoGatewayEndpointAndDomain add to their metadata's ActionClass list.
Namespace Schema
    Public Enum CAIRSActionClassProperties
        CiscoPhone
        GlobalSearch
        LandRadio
        ConfigurationPackage
        Subscribers
        BillingAccount
        Organization
    End Enum
End Namespace
