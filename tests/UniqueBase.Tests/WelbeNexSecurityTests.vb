' Tests the permission checks and DTO loading of BusinessObjectCustomData through Order. LogIn
' puts a fresh DesktopCoreManager in CoreManager.Value and stores a ListedPermissionsSession under
' the CoreUserSession key, which UserSession.LoadOrFetchFromCache returns. Order's ActionClassName
' then decides which permission keys the session is asked about. Order.ActionClass is shared, so
' tests that set it clear it again in Finally.
Imports System.Security
Imports Unique.Base
Imports Unique.CoreBase.Root
Imports Unique.CoreBase.Root.Interfaces
Imports Unique.Utilities.BaseClass
Imports Unique.Utilities.Search
Imports WelbeNex
Imports WelbeNex.Security

''' <summary>
''' Serializable DTO whose Name is the source that Order.Load copies into Order.Name.
''' </summary>
<Serializable()>
Public Class OrderDto
    Implements Unique.CoreBase.DTO.IDTOBase
    Public Property Name As String
End Class

''' <summary>
''' A DTO-backed business object secured under the action class the tests choose.
''' </summary>
<Serializable()>
Public Class Order
    Inherits BusinessObjectCustomData(Of Order, OrderDto)

    ''' <summary>
    ''' Returned as ActionClassName; while it is empty, the tests show that reading, updating and
    ''' deleting are all allowed.
    ''' </summary>
    Public Shared ActionClass As String = String.Empty

    ''' <summary>
    ''' The first lambda names the Order property and the second the DTO property that Load reads it
    ''' from.
    ''' </summary>
    Private ReadOnly _name As PropertyDetail(Of String) = RegisterProperty(Function(b) b.Name, Function(d) d.Name)

    Public Property Name As String
        Get
            Return GetProperty(_name)
        End Get
        Set(value As String)
            SetProperty(_name, value)
        End Set
    End Property

    Public Overrides ReadOnly Property ActionClassName As String
        Get
            Return ActionClass
        End Get
    End Property
End Class

''' <summary>
''' The session the tests put in the cache: it allows only the permissions it lists.
''' </summary>
Public Class ListedPermissionsSession
    Implements IUserSession

    Public Allowed As New List(Of String)

    ''' <summary>
    ''' Builds the key from the action class, a dot and the permission name, so "Order" with Read
    ''' asks for "Order.Read"; Contains needs an exact, case-sensitive match in Allowed.
    ''' </summary>
    Public Function HasPermission(key As String, perm As Permission) As Boolean Implements IUserSession.HasPermission
        Return Allowed.Contains(key & "." & perm.ToString())
    End Function

    Public Property UserGUID As Guid Implements IUserSession.UserGUID
    Public Property UserName As String Implements IUserSession.UserName
    Public Property EmailAddress As String Implements IUserSession.EmailAddress
    Public Property OperatorNumber As String Implements IUserSession.OperatorNumber
    ''' <summary>
    ''' Read-only auto-properties are never set, so they keep their defaults: False for the flags
    ''' and Nothing for the lists.
    ''' </summary>
    Public ReadOnly Property IsSystemAdministrator As Boolean Implements IUserSession.IsSystemAdministrator
    Public ReadOnly Property WindowsServiceAccount As Boolean Implements IUserSession.WindowsServiceAccount
    Public Property SupervisingManagerGUID As Guid? Implements IUserSession.SupervisingManagerGUID
    Public Property ResourceManagerGUID As Guid? Implements IUserSession.ResourceManagerGUID
    Public Property TCOGuid As Guid? Implements IUserSession.TCOGuid
    Public ReadOnly Property ProfileAssoc As List(Of Unique.Framework.Security.Model.ProfilePrivileges) Implements IUserSession.ProfileAssoc
    Public ReadOnly Property SiteAssoc As IEnumerable(Of Guid) Implements IUserSession.SiteAssoc
    Public ReadOnly Property OrgAssoc As IEnumerable(Of Guid) Implements IUserSession.OrgAssoc
    Public ReadOnly Property IsLimitBySite As Boolean Implements IUserSession.IsLimitBySite
    Public ReadOnly Property IsLimitByAccount As Boolean Implements IUserSession.IsLimitByAccount
    Public ReadOnly Property IsLimitByOrg As Boolean Implements IUserSession.IsLimitByOrg
    Public ReadOnly Property UseClientCertificate As Boolean Implements IUserSession.UseClientCertificate

    ''' <summary>
    ''' Each limit method returns an empty search group, so no site, account or organisation limit
    ''' is added.
    ''' </summary>
    Public Function GetLimitBySiteSearchCriteria(siteFld As String) As ISearchCriteria Implements IUserSession.GetLimitBySiteSearchCriteria
        Return New SearchGroup()
    End Function
    Public Function GetLimitByAccountSearchCriteria(acctFld As String) As ISearchCriteria Implements IUserSession.GetLimitByAccountSearchCriteria
        Return New SearchGroup()
    End Function
    Public Function GetLimitByOrgSearchCriteria(orgFld As String) As ISearchCriteria Implements IUserSession.GetLimitByOrgSearchCriteria
        Return New SearchGroup()
    End Function
End Class

''' <summary>
''' Core manager of the tests: the process-wide desktop memory.
''' </summary>
Public Class DesktopCoreManager
    Implements ICoreManager
    ''' <summary>
    ''' Transfer and Cache stay Nothing; these tests use only Memory.
    ''' </summary>
    Public Property Transfer As ICoreTransfer Implements ICoreManager.Transfer
    Public Property Cache As ICoreCache Implements ICoreManager.Cache
    Public Property Memory As IMemoryGroup = WinMemoryGroup.Instance() Implements ICoreManager.Memory
End Class

Public Class UserSessionTests

    Private Shared Function LogIn(ParamArray allowed As String()) As ListedPermissionsSession
        CoreManager.Value = New DesktopCoreManager()
        Dim session As New ListedPermissionsSession()
        session.Allowed.AddRange(allowed)
        ' Stored under the CoreUserSession key, where the session lookup in
        ' CachedSessionIsTheCurrentOne finds it.
        CoreManager.Value.Memory.Session("CoreUserSession") = session
        Return session
    End Function

    <Fact>
    Public Sub CachedSessionIsTheCurrentOne()
        Dim session = LogIn()
        Assert.Same(session, UserSession.LoadOrFetchFromCache())
    End Sub

    <Fact>
    Public Sub ActionClassPermissionsDecideEachOperation()
        ' Only Create and Read are listed, so Update and Delete must be denied.
        LogIn("Order.Create", "Order.Read")
        Order.ActionClass = "Order"
        Try
            Dim o As New Order()
            Assert.True(o.CanRead())
            Assert.False(o.CanUpdate())
            Assert.False(o.CanDelete())
        Finally
            Order.ActionClass = String.Empty
        End Try
    End Sub

    <Fact>
    Public Sub MissingCreatePermissionStopsCreate()
        LogIn("Order.Read")
        Order.ActionClass = "Order"
        Try
            ' Read is granted but "Order.Create" is not listed, so Create throws
            ' SecurityException.
            Assert.Throws(Of SecurityException)(Function() Order.Create())
        Finally
            Order.ActionClass = String.Empty
        End Try
    End Sub

    <Fact>
    Public Sub WithoutActionClassEverythingIsAllowed()
        LogIn()
        Dim o As New Order()
        ' The session lists no permissions, yet all three checks pass because ActionClass is
        ' empty.
        Assert.True(o.CanRead() AndAlso o.CanUpdate() AndAlso o.CanDelete())
    End Sub

    <Fact>
    Public Sub LoadFillsPropertiesFromTheDto()
        LogIn()
        Dim o As New Order()
        o.Load(New OrderDto With {.Name = "Ten phones"})
        Assert.Equal("Ten phones", o.Name)
        ' A Load from a DTO does not mark the object as edited.
        Assert.False(o.IsEdited)
    End Sub

End Class
