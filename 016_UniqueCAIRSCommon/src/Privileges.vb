' Holds one user's loaded security privileges and the limits derived from them, and builds login
' results and query filters from them. A login path picks certificate, Windows or forms
' credentials from server settings. It loads a CoreUser privileges object and stores the new
' instance in session memory through CachePrivileges. CurrentPortalPriv and CurrentCAIRSPrivileges
' return that cached instance, or log in when none is found. Most properties and the action and
' menu checks forward to CoreUser, so it must be loaded before they are read. The limit-by members
' combine nullable Force flags with CoreUser settings and build OR search groups that restrict
' queries to the user's sites, organizations, accounts or ownership.
Imports Unique.Utilities


''' <summary>
''' Instances are written whole into session memory by CachePrivileges, so the forced flags, the
''' cached limit lists and the CoreUser reference all live as long as the session entry does.
''' </summary>
<Serializable()> Public Class Privileges 
    Implements CommonBase.Interfaces.IPrivileges
    ' #Region "Properties"
    Private Shared _portalSecurityType As SysSettings.ValueHelper.PortalSecurityType
    Private _subscriberMenuPrivlegesModel As SP.Security.Model.SubscriberMenuPrivilegesModel
    Dim m_coreUser As Framework.Security.Model.UserPrivileges
    Dim m_UserFullName As String
    Dim m_OrganizationGUID As Guid
    Dim m_SecurityMonitorGUID As Guid
    ''' <summary>
    ''' For each nullable Force flag, Nothing means no override, while True or False replaces the
    ''' computed answer of the matching IsLimitedBy property.
    ''' </summary>
    Dim m_forceLimitBySite As Boolean?
    Dim m_forceLimitByOrganization As Boolean?
    Dim m_limitBillingDetailByOrganization As Boolean
    Dim m_forceLimitByAccount As Boolean?
    Dim m_forceLimitByOwnership As Boolean?
    ''' <summary>
    ''' Filled on the first read of SiteIDList from CoreUser.SiteAssoc, with each site GUID stored
    ''' as both key and value.
    ''' </summary>
    Dim m_dictLimitSites As Dictionary(Of Guid, Guid)
    'SiteID List For  'SubscriberProfile Asssociations
    Dim m_dictLimitOrgs As Dictionary(Of Guid, Guid)
    Dim m_dictLimitAccounts As Dictionary(Of Guid, Guid)


    ' #End Region

    Private Shared Function LoginPortalCertificate(ByVal userCertificate() As Byte) As Privileges
        ' The steps run in this order because each needs the one before: the certificate bytes
        ' feed the privilege load, and the loaded CoreUser supplies the administrator flag and the
        ' UserGUID for the menu load.
        Dim tempPriv As New Privileges
        tempPriv.CertificateBytes = userCertificate
        tempPriv.CoreUser = Framework.Security.Data.StandardActions.LoadPortalPrivileges(tempPriv.CertificateBytes, String.Empty)
        tempPriv.UseClientCertificate = True
        tempPriv.IsSubscriberPortalAdministrator = tempPriv.CoreUser.IsSystemAdministrator
        ' The menu privileges are keyed by the loaded user's GUID, so this load has to follow the
        ' CoreUser assignment.
        tempPriv.SubscriberMenuPrivlegesModel = SP.Security.MenuPrivilegesLoader.LoadNow(tempPriv.CoreUser.UserGUID)
        '
        ' Cache
        '
        CachePrivileges(tempPriv, True)
        '
        Return tempPriv
    End Function
    
    ''' <summary>
    ''' Public, unlike the other portal logins, because LoginPortal returns Nothing for forms
    ''' security; a forms user is only cached after a caller passes credentials here.
    ''' </summary>
    Public Shared Function LoginPortalForms(userName As String, password As String) As Privileges
        Dim tempPriv As New Privileges
        ' Same sequence as the certificate path but with credentials, and cached with the
        ' certificate flag False.
        tempPriv.CoreUser = Framework.Security.Data.StandardActions.LoadPortalPrivileges(userName, password)
        tempPriv.UseClientCertificate = False
        tempPriv.IsSubscriberPortalAdministrator = tempPriv.CoreUser.IsSystemAdministrator
        tempPriv.SubscriberMenuPrivlegesModel = SP.Security.MenuPrivilegesLoader.LoadNow(tempPriv.CoreUser.UserGUID)
        '
        ' Cache
        '
        CachePrivileges(tempPriv, False)

        Return tempPriv
    End Function

    ''' <summary>
    ''' The resolved Windows user name is the only credential passed to LoadPortalPrivileges; no
    ''' certificate bytes are stored on this instance.
    ''' </summary>
    Private Shared Function LoginPortalWindows() As Privileges
        Dim tempPriv As New Privileges
        '
        ' LoadUserPrivileges
        '
        Dim userNm As String = Utilities.Security.UserResolutionActions.ResolveWindowsUserName
        tempPriv.CoreUser = Framework.Security.Data.StandardActions.LoadPortalPrivileges(userNm)
        tempPriv.UseClientCertificate = False
        tempPriv.IsSubscriberPortalAdministrator = tempPriv.CoreUser.IsSystemAdministrator
        '
        tempPriv.SubscriberMenuPrivlegesModel = SP.Security.MenuPrivilegesLoader.LoadNow(tempPriv.CoreUser.UserGUID)
        '
        ' Cache
        '
        CachePrivileges(tempPriv, False)
        '
        Return tempPriv
    End Function

    ''' <summary>
    ''' Checks session memory first and logs in only when nothing is cached under the privilege key.
    ''' </summary>
    Public Shared Function CurrentPortalPriv() As Privileges
        Dim tempPriv As Privileges = Nothing
        '
        tempPriv = CoreBase.Root.CoreManager.Value.Memory.Session("PrivilegeSessionKey")
        If tempPriv Is Nothing Then
            ' LoginPortal can return Nothing under forms security, so callers of CurrentPortalPriv
            ' must handle a Nothing result until LoginPortalForms has cached a user.
            Return LoginPortal()
        End If
        '
        Return tempPriv
    End Function
    ''' <summary>
    ''' Settings are checked in a fixed order, so when more than one is set the certificate wins
    ''' over Windows and Windows wins over forms.
    ''' </summary>
    Private Shared Function LoginPortal() As Privileges
        ' A fresh settings object is built here instead of reading the shared PortalSecurityType
        ' property.
        Dim SecurityType As New SysSettings.ValueHelper.PortalSecurityType
        If SecurityType.ServerUseCertificate Then
            '
            ' Get the bytes for the certificate
            '
            Dim certData() As Byte = Utilities.Security.UserResolutionActions.GetCertificateBytes()
            '
            ' configure based on certData
            '
            Return LoginPortalCertificate(certData)
        ElseIf SecurityType.ServerUseWindows Then
            Return LoginPortalWindows()
        ElseIf SecurityType.ServerUseForms Then
            ' Forms login needs a user name and password that this method does not have, so
            ' nothing is cached and Nothing is returned.
            Return Nothing
        End If

        '
        Return Nothing
    End Function


    ''' <summary>
    ''' Without a loaded user the three subscriber checks give the most restrictive answer: not
    ''' authorized, disabled and not allowed.
    ''' </summary>
    Public Function SubscriberIsAuthorized() As Boolean
        If Not HaveCoreUser Then
            Return False
        End If
        Return [Lib].Model.Display.SubscriberMain.IsAuthorized(Me.CoreUser.UserGUID)
    End Function
    Public Function SubscriberIsDisabled() As Boolean
        If Not HaveCoreUser Then
            Return True
        End If
        Return [Lib].Model.Display.SubscriberMain.IsDisabled(Me.CoreUser.UserGUID)
    End Function
    Public Function SubscriberIsAllowed() As Boolean
        If Not HaveCoreUser Then
            Return False
        End If
        Return [Lib].Model.Display.SubscriberMain.IsAllowed(Me.CoreUser.UserGUID)
    End Function

    Public ReadOnly Property HaveCoreUser As Boolean
        Get
            ' A CoreUser whose GUID is Guid.Empty counts as no user, so an empty load does not
            ' pass the subscriber checks.
            Return (Me.CoreUser IsNot Nothing AndAlso Me.CoreUser.UserGUID <> Guid.Empty)
        End Get
    End Property
    Public Shared ReadOnly Property PortalSecurityType() As SysSettings.ValueHelper.PortalSecurityType
        Get
            ' Created on first access and then reused for the life of the process.
            If _portalSecurityType Is Nothing Then
                _portalSecurityType = New SysSettings.ValueHelper.PortalSecurityType
            End If
            Return _portalSecurityType
        End Get
    End Property


    Public Property SubscriberMenuPrivlegesModel() As SP.Security.Model.SubscriberMenuPrivilegesModel
        Get
            Return _subscriberMenuPrivlegesModel
        End Get
        Set(ByVal value As SP.Security.Model.SubscriberMenuPrivilegesModel)
            _subscriberMenuPrivlegesModel = value
        End Set
    End Property

    ' #Region "Public Members"
    Public Property CoreUser() As Framework.Security.Model.UserPrivileges Implements CommonBase.Interfaces.IPrivileges.CoreUser
        Get
            Return m_coreUser
        End Get
        Set(ByVal value As Framework.Security.Model.UserPrivileges)
            m_coreUser = value
        End Set
    End Property

    ''' <summary>
    ''' The getter tolerates a missing CoreUser and returns Guid.Empty; the setter writes through
    ''' and requires CoreUser to be set.
    ''' </summary>
    Public Property UserGUID() As Guid Implements CommonBase.Interfaces.IPrivileges.UserGUID
        Get
            If CoreUser Is Nothing Then Return Guid.Empty
            Return CoreUser.UserGUID
        End Get
        Set(ByVal value As Guid)
            CoreUser.UserGUID = value
        End Set
    End Property

    ''' <summary>
    ''' Unlike UserGUID, this property and HasWindowServiceAccount read CoreUser with no Nothing
    ''' check.
    ''' </summary>
    Public ReadOnly Property IsSystemAdministrator() As Boolean Implements CommonBase.Interfaces.IPrivileges.IsSystemAdministrator
        Get
            Return CoreUser.IsSystemAdministrator
        End Get
    End Property

    Public ReadOnly Property HasWindowServiceAccount() As Boolean Implements CommonBase.Interfaces.IPrivileges.HasWindowServiceAccount
        Get
            Return CoreUser.WindowsServiceAccount
        End Get
    End Property

    Public ReadOnly Property IsLimitedBySite() As Boolean Implements CommonBase.Interfaces.IPrivileges.IsLimitedBySite
        Get
            ' A forced value wins, then administrators are never limited, then the user's own flag
            ' decides. For example, ForceLimitBySite = False gives False even for a site-limited
            ' user, while with no override a non-admin with IsLimitBySite True gives True.
            If Me.ForceLimitBySite IsNot Nothing Then Return CBool(Me.ForceLimitBySite)
            '
            If CoreUser.IsSystemAdministrator Then Return False
            '
            Return CoreUser.IsLimitBySite
        End Get
    End Property

    Public ReadOnly Property ProfileList() As List(Of Framework.Security.Model.ProfilePrivileges)
        Get
            Return CoreUser.ProfileAssoc
        End Get
    End Property

    ''' <summary>
    ''' The first entry of CoreUser.ProfileAssoc is treated as the primary profile; an empty list
    ''' gives Nothing.
    ''' </summary>
    Public ReadOnly Property PrimaryProfileAssc() As Framework.Security.Model.ProfilePrivileges
        Get
            If System.Linq.Enumerable.Any(Me.CoreUser.ProfileAssoc) = True Then
                Return CoreUser.ProfileAssoc(0)
            Else
                Return Nothing
            End If
        End Get
    End Property

    Public ReadOnly Property DefaultProfileGuid() As Guid Implements CommonBase.Interfaces.IPrivileges.DefaultProfileGuid
        Get
            If IsNothing(PrimaryProfileAssc) = True Then
                ' Returning Nothing from a Guid property yields Guid.Empty, so no profile reads as
                ' the empty GUID.
                Return Nothing
            End If
            Return PrimaryProfileAssc.ProfileGUID
        End Get
    End Property


    ''' <summary>
    ''' Both notification members read straight from CoreUser.
    ''' </summary>
    Public Function GetUCEMinimumNotificationLevel() As Integer Implements CommonBase.Interfaces.IPrivileges.GetUCEMinimumNotificationLevel
        Return CoreUser.GetUCEMinimumNotificationLevel()
    End Function

    Public ReadOnly Property UCENotificationLevel() As Integer Implements CommonBase.Interfaces.IPrivileges.UCENotificationLevel
        Get
            Return CoreUser.UCENotificationLevel()
        End Get
    End Property


    ''' <summary>
    ''' This property and the ones down to DateLastChanged read and write straight through CoreUser,
    ''' so each requires CoreUser to be loaded.
    ''' </summary>
    Public Property ResourceManagerGUID() As Guid? Implements CommonBase.Interfaces.IPrivileges.ResourceManagerGUID
        Get
            Return CoreUser.ResourceManagerGUID
        End Get
        Set(ByVal value As Guid?)
            CoreUser.ResourceManagerGUID = value
        End Set
    End Property

    Public Property TCOGUID() As Guid? Implements CommonBase.Interfaces.IPrivileges.TCOGUID
        Get
            Return CoreUser.TCOGUID
        End Get
        Set(value As Guid?)
            CoreUser.TCOGUID = value
        End Set
    End Property


    Public Property SupervisingManagerGUID() As Guid? Implements CommonBase.Interfaces.IPrivileges.SupervisingManagerGUID
        Get
            Return CoreUser.SupervisingManagerGUID
        End Get
        Set(ByVal value As Guid?)
            CoreUser.SupervisingManagerGUID = value
        End Set
    End Property

    Public Property EmailAddress() As String Implements CommonBase.Interfaces.IPrivileges.EmailAddress
        Get
            Return CoreUser.EmailAddress
        End Get
        Set(ByVal value As String)
            CoreUser.EmailAddress = value
        End Set
    End Property

    Public Property UserName() As String Implements CommonBase.Interfaces.IPrivileges.UserName
        Get
            Return CoreUser.UserName
        End Get
        Set(ByVal value As String)
            CoreUser.UserName = value
        End Set
    End Property

    Public Property Source() As String
        Get
            Return CoreUser.Source
        End Get
        Set(ByVal value As String)
            CoreUser.Source = value
        End Set
    End Property

    Public Property DateTimeLoaded() As Date
        Get
            Return CoreUser.DateTimeLoaded
        End Get
        Set(ByVal value As Date)
            CoreUser.DateTimeLoaded = value
        End Set
    End Property

    Public Property DateLastChanged() As ByRefObject
        Get
            Return CoreUser.DateLastChanged
        End Get
        Set(ByVal value As ByRefObject)
            CoreUser.DateLastChanged = value
        End Set
    End Property

    ' #End Region

    ' #Region "Access Functions"
    ' #Region "Action Access Methods"

    Public Function ActionEnabled(ByVal actionKey As String) As Boolean Implements CommonBase.Interfaces.IPrivileges.ActionEnabled
        ' The three action checks are separate CoreUser queries; one returning True says nothing
        ' about the other two.
        Return CoreUser.IsActionEnabled(actionKey)
    End Function

    Public Function ActionVisible(ByVal actionKey As String) As Boolean Implements CommonBase.Interfaces.IPrivileges.ActionVisible
        Return CoreUser.IsActionVisible(actionKey)
    End Function

    Public Function ActionAllowed(ByVal actionKey As String) As Boolean Implements CommonBase.Interfaces.IPrivileges.ActionAllowed
        Return CoreUser.IsActionAllowed(actionKey)
    End Function

    ' #End Region
    ' #Region "MenuItem Access Methods"

    Public Function MenuItemAvailable(ByVal menuKey As String) As Boolean Implements CommonBase.Interfaces.IPrivileges.MenuItemAvailable
        ' The menu checks forward the key unchanged to CoreUser in the same way as the action
        ' checks.
        Return CoreUser.IsMenuAvailable(menuKey)
    End Function

    Public Function MenuItemEnabled(ByVal menuKey As String) As Boolean Implements CommonBase.Interfaces.IPrivileges.MenuItemEnabled
        Return CoreUser.IsMenuEnabled(menuKey)
    End Function

    Public Function MenuItemVisible(ByVal menuKey As String) As Boolean Implements CommonBase.Interfaces.IPrivileges.MenuItemVisible
        Return CoreUser.IsMenuVisible(menuKey)
    End Function

    ' #End Region
    ' #End Region

    'Workcenter Related
    Public ReadOnly Property WorkCenterGuids As HashSet(Of Guid) Implements CommonBase.Interfaces.IPrivileges.WorkCenterGuids
        Get
            ' The set comes from CoreUser, so its contents depend on what was loaded at login.
            Return CoreUser.WorkCenters
        End Get
    End Property

    ''' <summary>
    ''' Builds one OR group with an equality item per work center. For example, two work centers
    ''' give "field = A OR field = B" on the field named by fnWorkCenterGuid.
    ''' </summary>
    Public Function BuildWorkCenterSearch(fnWorkCenterGuid As String) As Utilities.Search.Group
        Dim searchGroup As Utilities.Search.Group
        searchGroup = New Utilities.Search.Group(Utilities.Search.SearchOperator.[OR])
        For Each WorkCenterGuid As Guid In Me.WorkCenterGuids
            searchGroup.AddItemToSearch(New Utilities.Search.Item(fnWorkCenterGuid, "=", WorkCenterGuid, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None))
        Next
        If searchGroup.HasItems = False Then
            ' With no work centers a single Guid.Empty item is added, so the group is never empty
            ' and the filter still has a condition.
            searchGroup.AddItemToSearch(New Utilities.Search.Item(fnWorkCenterGuid, "=", Guid.Empty, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None))
        End If
        '
        Return searchGroup
    End Function


    ''' <summary>
    ''' FullName, OrganizationGUID and SecurityMonitorGUID are kept on this instance rather than on
    ''' CoreUser, and none of the login methods here set them.
    ''' </summary>
    Public Property FullName() As String Implements CommonBase.Interfaces.IPrivileges.FullName
        Get
            Return m_UserFullName
        End Get
        Set(ByVal value As String)
            m_UserFullName = value
        End Set
    End Property

    Public Property OrganizationGUID() As Guid Implements CommonBase.Interfaces.IPrivileges.OrganizationGUID
        Get
            Return m_OrganizationGUID
        End Get
        Set(ByVal value As Guid)
            m_OrganizationGUID = value
        End Set
    End Property

    Public Property ForceLimitBySite() As Boolean?
        Get
            Return m_forceLimitBySite
        End Get
        Set(ByVal value As Boolean?)
            m_forceLimitBySite = value
        End Set
    End Property

    Public ReadOnly Property LimitDropdownsBySite() As Boolean
        Get
            ' The forced site flag also overrides dropdown limiting. Without it, dropdowns are
            ' limited when the user is limited by site or is a subscriber, so a subscriber with no
            ' site limit still gets limited dropdowns.
            If ForceLimitBySite IsNot Nothing Then Return CBool(ForceLimitBySite)
            Return (IsLimitedBySite OrElse IsSubscriber)
        End Get
    End Property

    Public Property ForceLimitByOrganization() As Boolean? Implements CommonBase.Interfaces.IPrivileges.ForceLimitByOrganization
        Get
            Return m_forceLimitByOrganization
        End Get
        Set(ByVal value As Boolean?)
            m_forceLimitByOrganization = value
        End Set
    End Property

    Public Property LimitBillingDetailByOrganization() As Boolean Implements CommonBase.Interfaces.IPrivileges.LimitBillingDetailByOrganization
        Get
            Return m_limitBillingDetailByOrganization
        End Get
        Set(ByVal value As Boolean)
            m_limitBillingDetailByOrganization = value
        End Set
    End Property

    Public ReadOnly Property IsLimitedByOrg() As Boolean Implements CommonBase.Interfaces.IPrivileges.IsLimitedByOrg
        Get
            ' Only a forced True makes this property True; both remaining branches return False
            ' for every user.
            If ForceLimitByOrganization IsNot Nothing Then Return CBool(ForceLimitByOrganization)
            If IsSystemAdministrator Then Return False
            Return False
        End Get
    End Property

    Public Property ForceLimitByAccount() As Boolean? Implements CommonBase.Interfaces.IPrivileges.ForceLimitByAccount
        Get
            Return m_forceLimitByAccount
        End Get
        Set(ByVal value As Boolean?)
            m_forceLimitByAccount = value
        End Set
    End Property

    Public ReadOnly Property IsLimitedByAccount() As Boolean Implements CommonBase.Interfaces.IPrivileges.IsLimitedByAccount
        Get
            ' As with organizations, only a forced True limits by account.
            If ForceLimitByAccount IsNot Nothing Then Return CBool(ForceLimitByAccount)
            If IsSystemAdministrator Then Return False
            Return False
        End Get
    End Property

    Public Property ForceLimitByOwnership() As Boolean? Implements CommonBase.Interfaces.IPrivileges.ForceLimitByOwnership
        Get
            Return m_forceLimitByOwnership
        End Get
        Set(ByVal value As Boolean?)
            m_forceLimitByOwnership = value
        End Set
    End Property

    Public ReadOnly Property IsLimitedByOwnership() As Boolean Implements CommonBase.Interfaces.IPrivileges.IsLimitedByOwnership
        Get
            ' With no override, ownership limiting follows the subscriber flag.
            If ForceLimitByOwnership IsNot Nothing Then Return CBool(ForceLimitByOwnership)
            Return IsSubscriber
        End Get
    End Property

    '
    ' Generic LimitBy
    '
    Private Function GenericLimitByAddSearch(ByVal p_limitByList As Dictionary(Of Guid, Guid), ByVal tableName As String, ByVal fieldName As String, ByVal includeNullInSearch As Boolean) As Utilities.Search.Group
        ' Shared builder for the site, organization and account filters, which differ only in the
        ' list and field passed.
        Dim fnLimitBy As String = Utilities.ADOMod.SQLCombineTableAndFieldName(tableName, fieldName)
        Dim grpLimitBy As New Search.Group(Search.SearchOperator.[OR])
        ' Every item in the group shares a parameter name formed from the field name plus
        ' "Profile"; for example, "SiteGUID" gives "SiteGUIDProfile".
        Dim limitByParamName As String = fieldName & "Profile"
        ' A Nothing or empty list adds no equality items.
        If p_limitByList IsNot Nothing AndAlso p_limitByList.Count > 0 Then
            For Each kvp As KeyValuePair(Of Guid, Guid) In p_limitByList
                grpLimitBy.AddItemToSearch(New Search.Item(fnLimitBy, "=", limitByParamName, kvp.Key, DbType.Guid, "", Search.SimpleSqlFunctionType.None))
            Next
        End If
        ' The group always ends with at least one item. For example, two sites with
        ' includeNullInSearch True give two equality items plus an IS NULL item, while an empty
        ' list with it False gives a single Guid.Empty item.
        If includeNullInSearch Then
            grpLimitBy.AddItemToSearch(Utilities.Search.Item.NewIsNullSearch(fnLimitBy, True))
        ElseIf Not grpLimitBy.HasItems Then
            grpLimitBy.AddItemToSearch(New Search.Item(fnLimitBy, "=", limitByParamName, Guid.Empty, DbType.Guid, "", Search.SimpleSqlFunctionType.None))
        End If
        Return grpLimitBy
    End Function

    ''' <summary>
    ''' Always matches rows whose subscriber field equals this user's GUID, and can OR in a match on
    ''' the TCO field.
    ''' </summary>
    Public Function LimitByOwnershipAddSearch(ByVal tableName As String, ByVal fnSubscriberGUID As String, ByVal fldTCOGUID As Utilities.DBField) As Utilities.Search.Group
        Dim searchGroup As New Search.Group(Search.SearchOperator.[OR])
        searchGroup.AddItemToSearch(New Search.Item(fnSubscriberGUID, "=", UserGUID, DbType.Guid, "", Search.SimpleSqlFunctionType.None))
        ' TCOGUID is nullable, so when it is Nothing the comparison is Nothing, the If treats that
        ' as False, and no TCO item is added.
        If IsLimitedByOwnership AndAlso TCOGUID <> Guid.Empty Then
            If fldTCOGUID IsNot Nothing AndAlso IsLimitedByOwnership Then
                searchGroup.AddItemToSearch(New Search.Item(fldTCOGUID.NameInView, "=", Me.TCOGUID, DbType.Guid, "", Search.SimpleSqlFunctionType.None))
            End If
        End If
        '
        Return searchGroup
    End Function

    '
    ' LimitBySite
    '
    Public Property SiteIDList() As Dictionary(Of Guid, Guid) Implements CommonBase.Interfaces.IPrivileges.SiteIDList
        '
        ' This is the site ID list for the profile ProfileSiteAssociations
        '
        Get
            ' Built once from CoreUser.SiteAssoc; Dictionary.Add throws ArgumentException if
            ' SiteAssoc holds the same GUID twice.
            If m_dictLimitSites Is Nothing Then
                m_dictLimitSites = New Dictionary(Of Guid, Guid)()
                For Each guidSiteID As Guid In CoreUser.SiteAssoc
                    m_dictLimitSites.Add(guidSiteID, guidSiteID)
                Next
            End If

            Return m_dictLimitSites
        End Get
        Set(ByVal value As Dictionary(Of Guid, Guid))
            ' Assigning replaces the cached list, and assigning Nothing makes the next read
            ' rebuild it from CoreUser.
            m_dictLimitSites = value
        End Set
    End Property

    Public Property SiteGUIDForSubscriber() As Guid
        '
        ' This is the single siteid for the subscriber table
        '
        Get
            ' GetValueOrDefault turns a missing site into Guid.Empty rather than throwing.
            Return CoreUser.UserSiteGUID.GetValueOrDefault
        End Get
        Set(ByVal value As Guid)
            CoreUser.UserSiteGUID = value
        End Set
    End Property

    ''' <summary>
    ''' Produces the quoted, comma-separated values for an SQL IN list from SiteIDList. For example,
    ''' sites A and B give 'A','B'.
    ''' </summary>
    Public Function SiteIDListForInSqlClause() As String
        '
        ' Create a string like --> '72cc01eb-1aaf-11e8-ae44-4f495c66ffaf', '4a0b3b02-089b-11e8-a5aa-a6a0b5cfc102'
        '
        Dim objBuilder As New System.Text.StringBuilder
        ' The count is taken first so a comma is written only between values, never after the last
        ' one.
        Dim iNumberToProcess As Integer = SiteIDList.Count
        Dim iNumberProcessed As Integer = 0

        For Each kvp As KeyValuePair(Of Guid, Guid) In SiteIDList
            objBuilder.Append("'")
            objBuilder.Append(kvp.Value.ToString)
            objBuilder.Append("'")
            '
            iNumberProcessed += 1
            If iNumberProcessed < iNumberToProcess Then
                objBuilder.Append(",")
            End If
        Next
        '
        Dim str As String = objBuilder.ToString
        ' With no sites the empty GUID is quoted instead, so the IN list used by SiteIDSearchText
        ' is never empty.
        If str = String.Empty Then
            str = "'" & Guid.Empty.ToString & "'"
        End If

        Return str
    End Function

    ''' <summary>
    ''' Builds a raw SQL condition that matches rows whose site field is one of the user's sites or
    ''' is NULL, with table and field names inserted as given.
    ''' </summary>
    Public Function SiteIDSearchText(ByVal tableName As String, ByVal fieldName As String, ByVal includeWhereClause As Boolean) As String
        Dim objBuilder As New System.Text.StringBuilder
        If includeWhereClause Then
            objBuilder.Append(" WHERE ")
        Else
            ' Without WHERE a single leading space is written, so the text can be appended
            ' directly after earlier SQL.
            objBuilder.Append(Space(1))
        End If
        '
        objBuilder.Append("(")
        objBuilder.Append(tableName)
        objBuilder.Append(".")
        objBuilder.Append(fieldName)
        objBuilder.Append(" IN (")
        objBuilder.Append(SiteIDListForInSqlClause)
        objBuilder.Append(")")
        objBuilder.Append(" OR ")
        objBuilder.Append(tableName)
        objBuilder.Append(".")
        objBuilder.Append(fieldName)
        objBuilder.Append(" IS NULL ")
        objBuilder.Append(")")
        '
        Return objBuilder.ToString
        '
        ' Example = WHERE (CASEOwner.SiteGUID IN ('c0fae820-e9df-11e1-abc3-0050568b414d') OR CASEOwner.SiteGUID IS NULL)
    End Function

    ''' <summary>
    ''' Matches through a related table. For example, field X.Ref with table Sites and field
    ''' OwnerSite gives (X.Ref IN (SELECT GUID FROM Sites WHERE OwnerSite IN ('A')) OR X.Ref IS NULL
    ''' ).
    ''' </summary>
    Public Function SiteIDSearchText(ByVal fieldName As String, ByVal relatedSiteTableName As String, ByVal relatedSiteFieldName As String, ByVal includeWhereClause As Boolean) As String
        Dim objBuilder As New System.Text.StringBuilder
        If includeWhereClause Then
            objBuilder.Append(" WHERE ")
        Else
            objBuilder.Append(Space(1))
        End If
        '
        objBuilder.Append("(")
        objBuilder.Append(fieldName)
        objBuilder.Append(" IN (SELECT GUID FROM " & relatedSiteTableName & " WHERE " & relatedSiteFieldName & " IN (")
        objBuilder.Append(SiteIDListForInSqlClause)
        objBuilder.Append("))")
        objBuilder.Append(" OR ")
        objBuilder.Append(fieldName)
        objBuilder.Append(" IS NULL ")
        objBuilder.Append(")")
        '
        Return objBuilder.ToString
        '
    End Function


    ''' <summary>
    ''' By default rows with a NULL site are excluded; pass True to include them.
    ''' </summary>
    Public Function LimitBySiteAddSearch(ByVal tableName As String, ByVal fnSiteGUID As String, Optional ByVal includeNullInSearch As Boolean = False) As Utilities.Search.Group
        Return GenericLimitByAddSearch(SiteIDList, tableName, fnSiteGUID, includeNullInSearch)
    End Function

    Public Sub AddLimitBySiteIfApplicable(ByVal masterSearch As Utilities.Search.Group, ByVal tableName As String, ByVal fnSiteGUID As String) Implements CommonBase.Interfaces.IPrivileges.AddLimitBySiteIfApplicable
        ' Nothing is added unless the user is limited by site, and NULL sites are always excluded
        ' here. The built group is nested into masterSearch as one condition.
        If Not IsLimitedBySite Then Exit Sub
        Dim grpLimitBy As Utilities.Search.Group = LimitBySiteAddSearch(tableName, fnSiteGUID, False)
        If grpLimitBy.HasItems Then
            masterSearch.AddGroupToSearch(grpLimitBy)
        End If
    End Sub

    '
    ' Org
    '
    Public Property OrgIDList() As Dictionary(Of Guid, Guid) Implements CommonBase.Interfaces.IPrivileges.OrgIDList
        '
        Get
            ' No lazy build here; this returns Nothing until a list is assigned.
            Return m_dictLimitOrgs
        End Get
        Set(ByVal value As Dictionary(Of Guid, Guid))
            m_dictLimitOrgs = value
        End Set
    End Property


    Public Function LimitByOrgAddSearch(ByVal tableName As String, ByVal fnOrgGUID As String) As Utilities.Search.Group
        Return GenericLimitByAddSearch(OrgIDList, tableName, fnOrgGUID, False)
    End Function

    Public Sub AddLimitByOrgIfApplicable(ByVal masterSearch As Utilities.Search.Group, ByVal tableName As String, ByVal fnOrgGUID As String) Implements CommonBase.Interfaces.IPrivileges.AddLimitByOrgIfApplicable
        ' Because IsLimitedByOrg is True only when forced, the organization filter is added only
        ' after ForceLimitByOrganization is set to True.
        If Not IsLimitedByOrg Then Exit Sub
        Dim grpLimitBy As Utilities.Search.Group = LimitByOrgAddSearch(tableName, fnOrgGUID)
        If grpLimitBy.HasItems Then
            masterSearch.AddGroupToSearch(grpLimitBy)
        End If
    End Sub
    '
    ' Account
    '
    Public Property AccountIDList() As Dictionary(Of Guid, Guid) Implements CommonBase.Interfaces.IPrivileges.AccountIDList
        '
        Get
            Return m_dictLimitAccounts
        End Get
        Set(ByVal value As Dictionary(Of Guid, Guid))
            m_dictLimitAccounts = value
        End Set
    End Property

    ''' <summary>
    ''' Only builds the group; deciding whether to apply it, for example from IsLimitedByAccount, is
    ''' left to the caller.
    ''' </summary>
    Public Function LimitByAccountAddSearch(ByVal tableName As String, ByVal fnAccountGUID As String) As Utilities.Search.Group
        Return GenericLimitByAddSearch(AccountIDList, tableName, fnAccountGUID, False)
    End Function

    '
    ' "System" Information
    '
    Public Property SecurityMonitorGUID() As Guid
        Get
            Return m_SecurityMonitorGUID
        End Get
        Set(ByVal value As Guid)
            m_SecurityMonitorGUID = value
        End Set
    End Property

    ''' <summary>
    ''' ProfileList order decides which profile wins when several match. With no match the loop ends
    ''' without a Return, so the default Guid.Empty is returned.
    ''' </summary>
    Public Function GetMatchingProfileGuid(lstProfileGuid As List(Of Guid)) As Guid Implements CommonBase.Interfaces.IPrivileges.GetMatchingProfileGuid
        For Each privProfile As Framework.Security.Model.ProfilePrivileges In ProfileList
            If lstProfileGuid.Contains(privProfile.ProfileGUID) Then
                Return privProfile.ProfileGUID
            End If
        Next
    End Function

    ''' <summary>
    ''' Uses LoadUserPrivileges rather than the portal load, and sets neither the menu model nor the
    ''' portal administrator flag.
    ''' </summary>
    Private Shared Function LoginCAIRS(ByVal certBytes() As Byte) As Privileges
        Dim cp As New Privileges
        '
        ' LoadUserPrivileges
        '
        cp.CoreUser = Framework.Security.Data.StandardActions.LoadUserPrivileges(certBytes, String.Empty)
        cp.UseClientCertificate = True
        '
        CachePrivileges(cp, True)
        '
        Return cp
    End Function
    ''' <summary>
    ''' The certificate is tried first. The Windows branch runs only when the certificate path did
    ''' not set UseClientCertificate, which defaults to False on a new instance.
    ''' </summary>
    Private Shared Function LoginCAIRS() As Privileges
        Dim cp As New Privileges
        Dim security As New SysSettings.ValueHelper.SecurityType
        '
        If LoginShouldUseClientCertificate(security) Then
            '
            ' Get the bytes for the certificate
            '
            Dim certData() As Byte = Utilities.Security.UserResolutionActions.GetCertificateBytes()
            ' Under mixed authentication the Windows user name is passed along with the
            ' certificate bytes; otherwise an empty string is passed.
            Dim mixedUser As String = ReturnWindowsUserIfMixedAuthentication(security)

            '
            ' LoadUserPrivileges
            '
            cp.CoreUser = Framework.Security.Data.StandardActions.LoadUserPrivileges(certData, mixedUser)
            cp.UseClientCertificate = True
            If cp.UseClientCertificate Then
                CachePrivileges(cp, True)
            End If
        End If

        ' When neither branch runs, the returned instance has no CoreUser and nothing is cached,
        ' so HaveCoreUser is False and UserGUID is Guid.Empty.
        If security.ServerUseWindows Then
            If cp Is Nothing OrElse Not cp.UseClientCertificate Then
                Dim userNm As String = Utilities.Security.UserResolutionActions.ResolveWindowsUserName()
                cp.CoreUser = Framework.Security.Data.StandardActions.LoadUserPrivileges(userNm, True)
                cp.UseClientCertificate = False
                '
                CachePrivileges(cp, False)
            End If
        End If

        Return cp
    End Function
    ''' <summary>
    ''' Returns the resolved Windows user name only when the server uses mixed authentication.
    ''' </summary>
    Private Shared Function ReturnWindowsUserIfMixedAuthentication(ByVal securityType As SysSettings.ValueHelper.SecurityType) As String
        If securityType.ServerUseMixed Then
            Return Utilities.Security.UserResolutionActions.ResolveWindowsUserName()
        End If

        Return String.Empty
    End Function
    Private Shared Function LoginShouldUseClientCertificate(ByVal securityType As SysSettings.ValueHelper.SecurityType) As Boolean
        'If we already logged in, return the "UseClientCertificate" value
        If IsLoggedIn() Then
            Dim Privileges As Privileges = CurrentCAIRSPrivileges()
            Return Privileges.UseClientCertificate
        End If

        'If we need to check login, only check certificate if server setting is mixed or certificate only
        If securityType.ServerUseCertificate = False Then Return False

        'Otherwise, return the results of searching for the client certificate
        Return Utilities.Security.UserResolutionActions.IsCertificatePresent
    End Function

    ''' <summary>
    ''' Starts False and is not set by any login path here, so ownership and dropdown limiting by
    ''' subscriber depend on a caller setting IsSubscriber.
    ''' </summary>
    Private _isSubscriber As Boolean = False
    Private _isSubscriberPortalAdministrator As Boolean

    Public Property IsSubscriber As Boolean Implements CommonBase.Interfaces.IPrivileges.IsSubscriber
        Get
            Return _isSubscriber
        End Get
        Set(ByVal value As Boolean)
            _isSubscriber = value
        End Set
    End Property

    Public Property IsSubscriberPortalAdministrator As Boolean Implements CommonBase.Interfaces.IPrivileges.IsSubscriberPortalAdministrator
        Get
            Return _isSubscriberPortalAdministrator
        End Get
        Set(ByVal value As Boolean)
            _isSubscriberPortalAdministrator = value
        End Set
    End Property

    Public Property CertificateBytes As Byte()
    Public Property UseClientCertificate() As Boolean Implements CommonBase.Interfaces.IPrivileges.UseClientCertificate

    Private Shared Sub CachePrivileges(ByVal privs As Privileges, ByVal isCertificateUser As Boolean)
        ' The wrapper and its CoreUser are stored under separate keys, each given the certificate
        ' flag; LogOut removes both keys.
        CoreBase.Root.CoreManager.Value.Memory.Session("PrivilegeSessionKey", isCertificateUser) = privs
        CoreBase.Root.CoreManager.Value.Memory.Session("CUtilSession", isCertificateUser) = privs.CoreUser
    End Sub

    Public ReadOnly Property ServerUseCertificate As Boolean Implements CommonBase.Interfaces.IPrivileges.ServerUseCertificate
        Get
            ' A new settings object is created on each read, so the property reflects the setting
            ' at the time of the call.
            Dim securityType As New SysSettings.ValueHelper.SecurityType
            Return securityType.ServerUseCertificate
        End Get
    End Property
    Public ReadOnly Property ServerCertificateOnly As Boolean
        Get
            Dim securityType As New SysSettings.ValueHelper.SecurityType
            Return securityType.ServerCertificateOnly
        End Get
    End Property
    '

    Public Shared Function IsLoggedIn() As Boolean
        ' TryCast makes a missing entry or a value of another type count as logged out, as does a
        ' cached user with an empty GUID.
        Dim privs As Privileges = TryCast(CoreBase.Root.CoreManager.Value.Memory.Session("PrivilegeSessionKey"), Privileges)
        If privs IsNot Nothing Then
            Return (privs.UserGUID <> Guid.Empty)
        End If
        Return False
    End Function

    Public Shared Function CurrentCAIRSPrivileges(certData() As Byte) As Privileges
        ' Always performs a fresh certificate login and caches it, without checking the session
        ' first.
        Return LoginCAIRS(certData)
    End Function

    Public Shared Function CurrentCAIRSPrivileges() As Privileges
        ' A fresh login happens only when IsLoggedIn fails; otherwise the cached instance is
        ' reused.
        If IsLoggedIn() = False Then
            Return LoginCAIRS()
        End If

        Dim cp As Privileges = CoreBase.Root.CoreManager.Value.Memory.Session("PrivilegeSessionKey")

        ' Update revoked status (if needed)
        cp.UpdateRevokedStatus()

        ' Return cached Privileges
        Return cp
    End Function


    Public Property OperatorNumber() As String Implements CommonBase.Interfaces.IPrivileges.OperatorNumber
        Get
            Return CoreUser.OperatorNumber
        End Get
        Set(ByVal value As String)
            CoreUser.OperatorNumber = value
        End Set
    End Property

    ''' <summary>
    ''' Clears both keys written by CachePrivileges plus CoreUserSession, so the next
    ''' CurrentCAIRSPrivileges or CurrentPortalPriv call logs in again.
    ''' </summary>
    Public Shared Sub LogOut()
        CoreBase.Root.CoreManager.Value.Memory.Session.RemoveFromCache("PrivilegeSessionKey")
        CoreBase.Root.CoreManager.Value.Memory.Session.RemoveFromCache("CoreUserSession")
        CoreBase.Root.CoreManager.Value.Memory.Session.RemoveFromCache("CUtilSession")
    End Sub

    ' #End Region

    ' #Region "Private Methods"
    Private Sub UpdateRevokedStatus()
        ' Passes the cached CoreUser so its revoked status is updated on the instance already
        ' stored in session memory.
        Framework.Security.Data.StandardActions.UpdateRevokedStatus(Me.CoreUser)
    End Sub

End Class
