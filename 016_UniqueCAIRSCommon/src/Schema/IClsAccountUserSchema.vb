' Table name plus billing account, organization, site and subscriber field names.
Namespace Schema
Public Interface IClsAccountUserSchema

    ReadOnly Property TableName() As String
    ReadOnly Property FnBillingAccountGUID() As String
    ReadOnly Property FnOrganizationGUID() As String
    ReadOnly Property FnSiteGUID() As String
    ReadOnly Property FnSubscriberGUID() As String

End Interface
End Namespace
