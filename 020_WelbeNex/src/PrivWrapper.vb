' Adapts the current portal Privileges object to IUserSession. The constructor captures
' Privileges.CurrentPortalPriv once, and almost every member reads or writes through that
' instance, mostly through its CoreUser, so setters write into it. HasPermission turns a key and a
' Permission into one or two action names and asks CoreUser whether they are allowed. The three
' GetLimitBy methods each build an OR group of equality items, one per GUID the user is associated
' with. UserSession creates this wrapper and caches it as the session's IUserSession.
Imports Unique.Utilities.Search
Imports Unique.CAIRS.Common
Imports WelbeNex.Security

Friend Class PrivWrapper
    Implements IUserSession

    ''' <summary>
    ''' This is set only in the constructor, so if CurrentPortalPriv later returns a different
    ''' object, this instance does not see it.
    ''' </summary>
    Dim UserPrivs As Privileges

    Public Sub New()
        UserPrivs = Privileges.CurrentPortalPriv

    End Sub

    Public Property EmailAddress As String Implements IUserSession.EmailAddress
        Get
            Return UserPrivs.EmailAddress
        End Get
        Set(ByVal value As String)
            UserPrivs.EmailAddress = value
        End Set
    End Property

    ''' <summary>
    ''' The key is given a suffix for the operation. For example, key "Employee" with Read passes if
    ''' "Employee.SELECT" or "Employee.LIST" is allowed, and Create accepts "INSERT" or
    ''' "INSERT.BEGIN". The four enum members are all handled, so the bare key is checked only for
    ''' integer values outside 0 to 3.
    ''' </summary>
    Public Overloads Function HasPermission(key As String, perm As Permission) As Boolean Implements IUserSession.HasPermission
        Select Case perm
            Case Permission.Create
                Return UserPrivs.CoreUser.IsActionAllowed($"{key}.INSERT") _
                    OrElse UserPrivs.CoreUser.IsActionAllowed($"{key}.INSERT.BEGIN")
            Case Permission.Delete
                Return UserPrivs.CoreUser.IsActionAllowed($"{key}.DELETE")
            Case Permission.Read
                Return UserPrivs.CoreUser.IsActionAllowed($"{key}.SELECT") _
                    OrElse UserPrivs.CoreUser.IsActionAllowed($"{key}.LIST")
            Case Permission.Update
                Return UserPrivs.CoreUser.IsActionAllowed($"{key}.UPDATE")
            Case Else
                Return UserPrivs.CoreUser.IsActionAllowed(key)
        End Select
    End Function

    Public ReadOnly Property IsLimitByAccount As Boolean Implements IUserSession.IsLimitByAccount
        Get
            Return UserPrivs.CoreUser.IsLimitedByAccount
        End Get
    End Property

    Public ReadOnly Property IsLimitByOrg As Boolean Implements IUserSession.IsLimitByOrg
        Get
            Return UserPrivs.CoreUser.IsLimitedByOrg
        End Get
    End Property

    Public ReadOnly Property IsLimitBySite As Boolean Implements IUserSession.IsLimitBySite
        Get
            Return UserPrivs.CoreUser.IsLimitBySite
        End Get
    End Property

    Public ReadOnly Property IsSystemAdministrator As Boolean Implements IUserSession.IsSystemAdministrator
        Get
            Return UserPrivs.CoreUser.IsSystemAdministrator
        End Get
    End Property

    Public Property OperatorNumber As String Implements IUserSession.OperatorNumber
        Get
            Return UserPrivs.CoreUser.OperatorNumber
        End Get
        Set(ByVal value As String)
            UserPrivs.CoreUser.OperatorNumber = value
        End Set
    End Property

    Public Property ResourceManagerGUID As Nullable(Of Guid) Implements IUserSession.ResourceManagerGUID
        Get
            Return UserPrivs.CoreUser.ResourceManagerGUID
        End Get
        Set(ByVal value As Nullable(Of Guid))
            UserPrivs.CoreUser.ResourceManagerGUID = value
        End Set
    End Property

    ''' <summary>
    ''' This property is auto-implemented, so unlike its neighbours its value is held in this
    ''' wrapper and is not passed to CoreUser.
    ''' </summary>
    Public Property SupervisingManagerGUID As Nullable(Of Guid) Implements IUserSession.SupervisingManagerGUID
    Public Property TCOGuid As Nullable(Of Guid) Implements IUserSession.TCOGuid
        Get
            Return UserPrivs.CoreUser.TCOGUID
        End Get
        Set(ByVal value As Nullable(Of Guid))
            UserPrivs.CoreUser.TCOGUID = value
        End Set
    End Property

    Public Property UserGUID As System.Guid Implements IUserSession.UserGUID
        Get
            Return UserPrivs.CoreUser.UserGUID
        End Get
        Set(ByVal value As Guid)
            UserPrivs.CoreUser.UserGUID = value
        End Set
    End Property

    Public Property UserName As String Implements IUserSession.UserName
        Get
            Return UserPrivs.CoreUser.UserName
        End Get
        Set(ByVal value As String)
            UserPrivs.CoreUser.UserName = value
        End Set
    End Property

    Public ReadOnly Property WindowsServiceAccount As Boolean Implements IUserSession.WindowsServiceAccount
        Get
            Return UserPrivs.CoreUser.WindowsServiceAccount
        End Get
    End Property

    Public ReadOnly Property SiteAssoc As IEnumerable(Of Guid) Implements IUserSession.SiteAssoc
        Get
            Return UserPrivs.CoreUser.SiteAssoc
        End Get
    End Property

    Public ReadOnly Property OrgAssoc As IEnumerable(Of Guid) Implements IUserSession.OrgAssoc
        Get
            Return UserPrivs.CoreUser.OrgAssoc
        End Get
    End Property

    Public ReadOnly Property ProfileAssoc As List(Of Framework.Security.Model.ProfilePrivileges) Implements IUserSession.ProfileAssoc
        Get
            Return UserPrivs.CoreUser.ProfileAssoc
        End Get
    End Property

    ''' <summary>
    ''' Adds one "acctFld = guid" item, typed DbType.Guid, per associated account, joined by OR.
    ''' With accounts g1 and g2 the result is acctFld = g1 OR acctFld = g2. With no accounts the
    ''' group is empty, and what that matches depends on how SearchGroup is rendered.
    ''' </summary>
    Public Function GetLimitByAccountSearchCriteria(acctFld As String) As ISearchCriteria Implements IUserSession.GetLimitByAccountSearchCriteria
        Dim mySearchGroup As New SearchGroup(SearchOperator.[OR])

        For Each MyGuid In UserPrivs.CoreUser.AccountAssoc
            Dim mySearchItem As New Item(acctFld, "=", MyGuid, System.Data.DbType.Guid)
            mySearchGroup.Items.Add(mySearchItem)
        Next


        Return mySearchGroup
    End Function

    ''' <summary>
    ''' This has the same shape as the account version but iterates OrgAssoc, giving one OR'd
    ''' equality item per organization GUID.
    ''' </summary>
    Public Function GetLimitByOrgSearchCriteria(orgFld As String) As ISearchCriteria Implements IUserSession.GetLimitByOrgSearchCriteria
        Dim mySearchGroup As New SearchGroup(SearchOperator.[OR])
        For Each MyGuid In UserPrivs.CoreUser.OrgAssoc
            Dim mySearchItem As New Item(orgFld, "=", MyGuid, System.Data.DbType.Guid)
            mySearchGroup.Items.Add(mySearchItem)
        Next

        Return mySearchGroup
    End Function

    ''' <summary>
    ''' This has the same shape again over SiteAssoc. The site GUIDs used here are the ones the
    ''' SiteAssoc property also exposes.
    ''' </summary>
    Public Function GetLimitBySiteSearchCriteria(siteFld As String) As ISearchCriteria Implements IUserSession.GetLimitBySiteSearchCriteria

        Dim mySearchGroup As New SearchGroup(SearchOperator.[OR])

        For Each MyGuid In UserPrivs.CoreUser.SiteAssoc
            Dim mySearchItem As New Item(siteFld, "=", MyGuid, System.Data.DbType.Guid)
            mySearchGroup.Items.Add(mySearchItem)
        Next

        Return mySearchGroup
    End Function

    ''' <summary>
    ''' This is read from Privileges itself rather than CoreUser. UserSession passes it when it
    ''' stores the session in the cache.
    ''' </summary>
    Public ReadOnly Property UseClientCertificate As Boolean Implements IUserSession.UseClientCertificate
        Get
            Return UserPrivs.UseClientCertificate
        End Get
    End Property

End Class
