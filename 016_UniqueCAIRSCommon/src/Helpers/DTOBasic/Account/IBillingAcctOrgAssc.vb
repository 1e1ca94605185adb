' Pairs a billing account GUID with an organization GUID.
Namespace Helpers.DTOBasic.Account
Public Interface IBillingAcctOrgAssc
    Property BillingAccount() As Guid
    Property OrgGuid As Guid
End Interface
End Namespace
