' A contract for the current user's identity and access. It covers user and manager GUIDs, site,
' organization and profile associations, and a CRUD permission check per key. For each of site,
' account and organization it pairs a flag saying whether data is limited with a builder of search
' criteria for a given field name. PrivWrapper implements it over portal privileges.
Imports Unique.Utilities.Search

Namespace Security
Public Interface IUserSession
    Property UserGUID As Guid
    Property UserName As String
    Property EmailAddress As String
    Property OperatorNumber As String
    ReadOnly Property IsSystemAdministrator As Boolean
    ReadOnly Property WindowsServiceAccount As Boolean
    Property SupervisingManagerGUID As Nullable(Of Guid)
    Property ResourceManagerGUID As Nullable(Of Guid)
    Property TCOGuid As Nullable(Of Guid)

    ReadOnly Property ProfileAssoc As List(Of Framework.Security.Model.ProfilePrivileges)
    ReadOnly Property SiteAssoc As IEnumerable(Of Guid)
    ReadOnly Property OrgAssoc As IEnumerable(Of Guid)

    Overloads Function HasPermission(key As String, perm As Permission) As Boolean

    ReadOnly Property IsLimitBySite As Boolean

    Function GetLimitBySiteSearchCriteria(siteFld As String) As ISearchCriteria

    ReadOnly Property IsLimitByAccount As Boolean
    Function GetLimitByAccountSearchCriteria(acctFld As String) As ISearchCriteria

    ReadOnly Property IsLimitByOrg As Boolean
    Function GetLimitByOrgSearchCriteria(orgFld As String) As ISearchCriteria

    ReadOnly Property UseClientCertificate As Boolean
End Interface
End Namespace
