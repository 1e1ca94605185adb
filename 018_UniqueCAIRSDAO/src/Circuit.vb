' Data access for circuit records, built on DAOBase with a settings object that names the schema,
' sort field, billed-assignment association and display keys. Insert first tries to link the
' circuit to a work package, and falls back to the base insert. Listing filters by ownership keys
' found in the model state. Delete removes the billed-assignment associations before the base
' delete. Custom action keys are routed either to display-key lists or to hand-built queries over
' the circuit list view, and each query leaves its result in the model state under "DataSet".
Imports System.Data.Common
Imports System.Text.RegularExpressions
Imports Unique.CAIRS.Common.Schema.Circuit.Fields


Public Class Circuit : Inherits DAOBase

#Region " Constructors "

    Public Sub New()
        ' Settings is Shared because no instance members can be used before the base constructor
        ' has run.
        MyBase.New(Settings)
    End Sub

#End Region

#Region " Settings "

    ''' <summary>
    ''' Circuit_Name does three jobs here: it is the primary sort field, the billed-assignment name
    ''' field and the component name.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper
        Dim daoSettings As New DAOBaseHelper(New Common.Actions.Circuit, "Circuit")
        daoSettings.PrimarySortField = Circuit_Name.ToString

        daoSettings.SourceSchema = New Common.Schema.Circuit
        daoSettings.BilledAssignmentAssocSchema = New Common.Schema.BilledAssignmentCircuitAssoc
        daoSettings.BilledAssignmentPrimaryNameField = Circuit_Name.ToString

        daoSettings.Displays.InsertUpdate = "Circuit.InsertUpdate"
        daoSettings.Displays.ListClass = New Common.Display.Keys.Circuit.DisplayListCircuitOnly
        daoSettings.Displays.List = "Circuit.List"

        daoSettings.ComponentName = Circuit_Name.ToString

        Return daoSettings
    End Function

#End Region

    Public Function GetCircuitAssignmentName(ByVal circuitGuid As System.Guid, ByVal daoHelper As DAOHelper) As String
        ' Reads Circuit_Name from the row whose GUID column equals circuitGuid, using the caller's
        ' daoHelper.
        Return ExecuteScalarByRecord(daoHelper, m_settings.SourceSchema.TableOrViewName, Common.Schema.Circuit.Fields.Circuit_Name.ToString(), circuitGuid, "GUID")
    End Function

    Protected Overrides Sub DoInsert(ByVal p_modelState As Unique.Utilities.ModelState)
        ' The base insert runs only when the work-package helper returns False, so a record the
        ' helper inserts itself is not inserted a second time.
        If Not DoInsert_ManageOrderPackageComponentAssoc(p_modelState, Common.Schema.Circuit.Fields.WorkPackage_GUID.ToString, Common.Schema.WorkPackage.Fields.Name) Then
            MyBase.DoInsert(p_modelState)
        End If
    End Sub

    Protected Overrides Sub DoList(ByVal p_modelState As Utilities.ModelState)
        DoListByOwnership_Execute(p_modelState)
    End Sub

    Protected Overrides Sub DoDelete(ByVal p_ModelState As Unique.Utilities.ModelState)
        ' The component list starts empty and the association schema is new; DeleteGenericTypeItem
        ' works from the model state, and it runs before the base delete removes the circuit row.
        Dim componentDTOList As New List(Of DTO.Table.Circuit.DTOBasic)
        Dim assoc As New DTO.Table.BilledAssignmentCircuitAssoc.SchemaCustom
        Framework.BilledAssignment.Data.BillingEndDateManager.DeleteGenericTypeItem(Of DTO.Table.Circuit.DTOBasic, DTO.Table.BilledAssignmentCircuitAssoc.SchemaCustom)(p_ModelState, componentDTOList, assoc)

        MyBase.DoDelete(p_ModelState)
    End Sub

#Region " Ownership "

    ''' <summary>
    ''' Builds one search group from up to five ownership columns taken from the model state. With
    ''' no matching keys it uses the plain base list; otherwise it runs a filtered list ordered by
    ''' Circuit_Name.
    ''' </summary>
    Private Sub DoListByOwnership_Execute(ByVal p_modelState As Utilities.ModelState)

        Dim search As New Unique.Utilities.Search.Group

        Dim Field_LocationBuildingGUID As String = Common.Schema.Circuit.Fields.Location_Building_MISC_Key.ToString
        Dim field_AssignmentSiteOrgGUID As String = Common.Schema.Circuit.Fields.Site_Organization_MISC_Key.ToString

        ' The site GUID column of the circuit list view (the circuit's SiteGUID).
        Dim field_SiteGuid As String = Common.Schema.Circuit.Fields.SiteGUID.ToString

        Dim circuitGuid As String = Common.Schema.Circuit.Fields.GUID.ToString
        Dim field_CreatedByGuid As String = Common.Schema.Circuit.Fields.CreatedBy.ToString


        'Add search items to the "search" group 

        DoListByOwnership_AddSearchCriteria(p_modelState, search, Field_LocationBuildingGUID)

        DoListByOwnership_AddSearchCriteria(p_modelState, search, field_AssignmentSiteOrgGUID)

        DoListByOwnership_AddSearchCriteria(p_modelState, search, field_SiteGuid)

        DoListByOwnership_AddSearchCriteria(p_modelState, search, circuitGuid)

        DoListByOwnership_AddSearchCriteria(p_modelState, search, field_CreatedByGuid)

        ' An empty group means the model state held none of the five keys.
        If search.Items.Count = 0 Then
            MyBase.DoList(p_modelState)
        Else
            DoList(p_modelState, _
            search, _
            m_settings.Displays.List, _
            " ORDER BY " + Common.Schema.Circuit.Fields.Circuit_Name.ToString)
        End If
    End Sub

    ''' <summary>
    ''' A criterion is added only when the field name is a key in the model state. An empty GUID
    ''' value becomes a null test. For example, HashTable("CreatedBy") = Guid.Empty gives "CreatedBy
    ''' IS NULL", while any other value gives an equality test typed as Guid.
    ''' </summary>
    Private Sub DoListByOwnership_AddSearchCriteria(ByVal p_modelState As Utilities.ModelState, _
    ByVal group As Utilities.Search.Group, ByVal fieldName As String)

        If p_modelState.HashTable.Contains(fieldName) Then

            Dim element As Object = p_modelState.HashTable(fieldName)

            If Unique.Utilities.GuidHelper.IsGuidValueEmpty(element) Then
                group.AddItemToSearch(New Unique.Utilities.Search.Item(fieldName, " IS ", DBNull.Value, DbType.Guid))
            Else
                group.AddItemToSearch(New Unique.Utilities.Search.Item(fieldName, "=", element, DbType.Guid))
            End If
        End If

    End Sub

#End Region

#Region " Action Methods "
    ''' <summary>
    ''' The privileges are stored in m_UserPrivs before the select, so any code that runs during
    ''' DoSelect sees the caller's privileges.
    ''' </summary>
    Public Sub DoSelectForWebTicket(ByVal p_modelState As Unique.Utilities.ModelState, ByVal userPrivs As Common.Privileges)
        m_UserPrivs = userPrivs
        DoSelect(p_modelState)
    End Sub

    ''' <summary>
    ''' Same as the select entry point: the privileges are set first, then the update runs.
    ''' </summary>
    Public Sub DoUpdateForWebTicket(ByVal p_modelState As Unique.Utilities.ModelState, ByVal userPrivs As Common.Privileges)
        m_UserPrivs = userPrivs
        DoUpdate(p_modelState)
    End Sub

    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Unique.Utilities.ModelState)

        ' Any unknown action key goes to the base class.
        Select Case p_modelState.ActionKey
            Case "Circuit.LIST.GetCircuitListSP"
                Do_GetCircuitListSP(p_modelState)

            Case "Circuit.SELECT.ByName"
                Do_SelectByName(p_modelState)
            Case "Circuit.LIST.Detail"
                DoDetailList(p_modelState)
            Case "Circuit.LIST.ByActiveAccount"
                DoListByActiveAccount(p_modelState)
            Case "Circuit.LIST.ByLocation"
                DoListByLocation(p_modelState)
            Case "Circuit.LIST.Connectivity"
                DoListConnectivity(p_modelState)
            Case "Circuit.LIST.ListDetailForWorkOrder"
                ListDetailForWorkOrder(p_modelState)
            Case "Circuit.LIST.GetConnectivityBySegmentGUID"
                Do_GetConnectivityBySegmentGUID(p_modelState)
            Case "Circuit.LIST.SelectForWorkOrder"
                DoSelectForWorkOrder(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    ''' <summary>
    ''' This method and the other display-key list actions below differ only in the display class
    ''' they hand to DoList.
    ''' </summary>
    Private Sub DoSelectForWorkOrder(ByVal p_modelState As Utilities.ModelState)
        Dim displayWorkOrderSelect As New Common.Display.Keys.Circuit.DisplayWorkOrderSelect
        DoList(p_modelState, displayWorkOrderSelect, True)
    End Sub

    Private Sub DoListByLocation(ByVal p_modelState As Utilities.ModelState)
        Dim displayListByLocation As New Common.Display.Keys.Circuit.DisplayListCircuitByLocation
        DoList(p_modelState, displayListByLocation, True)
    End Sub

    Private Sub DoListConnectivity(ByVal p_modelState As Utilities.ModelState)
        Dim displayListConnectivity As New Common.Display.Keys.Circuit.DisplayListCircuitConnectivity
        DoList(p_modelState, displayListConnectivity, True)
    End Sub


    ''' <summary>
    ''' Selects every view column plus a computed TCOGuid column for the single circuit whose GUID
    ''' comes from the model state.
    ''' </summary>
    Private Sub ListDetailForWorkOrder(ByVal p_modelState As Utilities.ModelState)
        Dim daoHelper As New DAOHelper
        Dim daoCB As New DAOHelper.DAOCommandBuilder(daoHelper)

        Dim v As New Common.Schema.View.CircuitList

        Dim sql As String = String.Format("SELECT *, {0} as TCOGuid ", v.FnAdditional(Common.Schema.View.CircuitList.AdditionalFields.TCOGuidResolved)) + _
              String.Format("from {0} WHERE ", v.ViewName)
        daoCB.AddRawSQLText(sql)
        daoCB.AddSQLExpression(v.Fn(Common.Schema.Circuit.Fields.GUID), "=", p_modelState.HashTable(Common.Schema.Circuit.Fields.GUID.ToString), DbType.Guid)

        Dim cmd As DbCommand = daoCB.BuildDbCommand()
        ' Uses the shared display timeout, not the provider default.
        cmd.CommandTimeout = DisplayBuilder.CommandTimeout
        Dim ds As DataSet = daoHelper.DB.ExecuteDataSet(cmd)
        ' The table is renamed to the view name so callers can find it by that name in the
        ' DataSet.
        ds.Tables(0).TableName = v.ViewName
        p_modelState.HashTable("DataSet") = ds

    End Sub

    Private Sub Do_GetConnectivityBySegmentGUID(ByVal p_modelState As Utilities.ModelState)
        ' Connectivity is resolved through the assignment's SegmentGUID field, using this DAO's
        ' privileges.
        Connectivity.GetConnectivityByRecordInModel(p_modelState, m_UserPrivs, Common.Schema.Assignment.Fields.SegmentGUID)
    End Sub

    Private Sub DoListByActiveAccount(ByVal p_modelState As Utilities.ModelState)
        Dim displayListByOwnership As New Common.Display.Keys.Circuit.DisplayListCircuitByActiveAccount
        DoList(p_modelState, displayListByOwnership, True)
    End Sub


    ''' <summary>
    ''' Exact match on Circuit_Name against HashTable("Name"); it passes Nothing where the ownership
    ''' list passes an ORDER BY clause.
    ''' </summary>
    Private Sub Do_SelectByName(ByVal p_modelState As Utilities.ModelState)
        Dim circuitSchema As New Common.Schema.Circuit
        Dim group As New Unique.Utilities.Search.Group
        Dim nameToSearch As String = p_modelState.HashTable("Name")
        Dim fieldNameToSearch As String = Common.Schema.Circuit.Fields.Circuit_Name.ToString

        Dim item As New Unique.Utilities.Search.Item(fieldNameToSearch, " = ", nameToSearch, DbType.String)
        group.AddItemToSearch(item)

        DoList(p_modelState, group, "Circuit.List", Nothing)
    End Sub

    ''' <summary>
    ''' Builds a query over the circuit list view. The first part is a parenthesised ownership
    ''' clause chosen by privileges. After it come optional AND filters for a search text, site,
    ''' organisation and building. Columns whose names look like keys are then hidden from the user.
    ''' </summary>
    Private Sub Do_GetCircuitListSP(ByVal modState As Utilities.ModelState)
        Dim vW_CircuitList As New Common.Schema.View.CircuitList
        Dim daoH As New DAOHelper
        Dim daoCB As New DAOHelper.DAOCommandBuilder(daoH)
        Dim userGuid As Guid = System.Guid.Empty
        Dim tcoGuid As Guid = System.Guid.Empty
        Dim supervisingManagerGuid As Guid = System.Guid.Empty
        Dim siteGuid As Guid = System.Guid.Empty
        Dim orgGuid As Guid = System.Guid.Empty
        Dim buildingGuid As Guid = System.Guid.Empty
        ' Left False unless the supervising-manager branch runs; it decides which ownership clause
        ' is written.
        Dim bySpecialManagerGuid As Boolean
        Dim searchText As String = String.Empty
        Dim searchField As String = String.Empty
        Dim searchString As String = String.Empty
        Dim isLimitedByOwnership As Boolean = False

        ' This group is filled only in the supervising-manager branch, with one subgroup per site,
        ' account or organisation limit.
        Dim group As New Unique.Utilities.Search.Group
        If UserPrivileges.SupervisingManagerGUID.HasValue AndAlso _
        UserPrivileges.SupervisingManagerGUID.Value <> System.Guid.Empty Then
            supervisingManagerGuid = UserPrivileges.SupervisingManagerGUID.Value
            bySpecialManagerGuid = True

            If UserPrivileges.IsLimitedBySite Then
                group.AddGroupToSearch(UserPrivileges.LimitBySiteAddSearch(vW_CircuitList.ViewName, vW_CircuitList.Fn(Common.Schema.Circuit.Fields.SiteGUID)))

            End If

            If UserPrivileges.IsLimitedByAccount Then
                group.AddGroupToSearch(UserPrivileges.LimitByAccountAddSearch(vW_CircuitList.ViewName, vW_CircuitList.FnAdditional(Common.Schema.View.CircuitList.AdditionalFields.BillingAccountGUID)))

            End If

            If UserPrivileges.IsLimitedByOrg Then
                group.AddGroupToSearch(UserPrivileges.LimitByOrgAddSearch(vW_CircuitList.ViewName, vW_CircuitList.Fn(Common.Schema.Circuit.Fields.OrganizationGUID)))

            End If
        Else

            ' query is based on Created_By_User_GUID, Service_Location_Organization_Mgr_GUID (TCO MANAGER), Service_Location_Resource_Mgr_GUID
            If UserPrivileges.UserGUID <> Nothing Then
                ' Guid values left unset stay Guid.Empty and are still compared in the OR clause
                ' below.
                userGuid = UserPrivileges.UserGUID

            End If

            If UserPrivileges.TCOGUID.HasValue AndAlso UserPrivileges.TCOGUID <> System.Guid.Empty Then
                tcoGuid = UserPrivileges.TCOGUID

            End If

            If UserPrivileges.ResourceManagerGUID.HasValue AndAlso UserPrivileges.ResourceManagerGUID <> System.Guid.Empty Then
                ' orgGuid holds the resource-manager GUID here. That value is used in the
                ' ownership clause before the OrgGUID filter below reuses the variable, so the
                ' order of these steps matters.
                orgGuid = UserPrivileges.ResourceManagerGUID
            End If
        End If


        daoCB.AddRawSQLText("Select * FROM " + vW_CircuitList.ViewName)


        ' The ownership terms are wrapped in parentheses because SQL binds AND tighter than OR.
        ' Without them, "A Or B Or C And Site = x" would apply the site filter only to C.
        daoCB.AddRawSQLText(" WHERE ")
        daoCB.AddRawSQLText("(")
        If bySpecialManagerGuid = True Then
            If group.Items.Count <= 0 AndAlso group.Groups.Count <= 0 Then
                ' With no limits, "GUID Is Not NULL" keeps the parentheses from being empty and
                ' lets every row pass the ownership part.
                daoCB.AddSQLExpression(vW_CircuitList.Fn(Common.Schema.Circuit.Fields.GUID), " Is Not ", DBNull.Value, DbType.Guid)

            Else
                daoCB.AddWhereClauseFromSearchGroup(group)
            End If
        Else

            ' A row passes if the user created it, or its resolved TCO equals the user's TCO, or
            ' its resource manager equals the user's resource manager.
            daoCB.AddSQLExpression(vW_CircuitList.Fn(Common.Schema.Circuit.Fields.CreatedBy), "=", userGuid, DbType.Guid)

            daoCB.AddRawSQLText(" Or ")

            daoCB.AddSQLExpression(vW_CircuitList.FnAdditional(Common.Schema.View.CircuitList.AdditionalFields.TCOGuidResolved), "=", tcoGuid, DbType.Guid)
            daoCB.AddRawSQLText(" Or ")
            daoCB.AddSQLExpression(vW_CircuitList.FnAdditional(Common.Schema.View.CircuitList.AdditionalFields.ResourceManagerGUID), "=", orgGuid, DbType.Guid)

        End If
        daoCB.AddRawSQLText(")")


        ' SearchText has the form "column;text", for example "Circuit_Name;ABC", which gives
        ' Circuit_Name Like '%ABC%'. A value with zero or several ';' is ignored, and so is a
        ' column part with characters other than word characters, dots or square brackets.
        If modState.HashTable.Contains("SearchText") Then
            searchText = DirectCast(modState.HashTable("SearchText"), String)
            Dim sa() As String
            sa = Split(searchText, ";")
            If sa.Length = 2 AndAlso Regex.IsMatch(sa(0), "^[\w\.\[\]]+$") Then
                searchField = sa(0)
                searchString = sa(1)
                daoCB.AddRawSQLText(" And ")
                daoCB.AddSQLExpression(searchField.ToString, " Like ", "%" + searchString.ToString + "%", DbType.String)
            End If
        End If
        If modState.HashTable.Contains("Site_GUID") Then
            ' DirectCast needs a boxed Guid here; a string value in the model state would throw
            ' InvalidCastException.
            siteGuid = DirectCast(modState.HashTable("Site_GUID"), Guid)
            daoCB.AddRawSQLText(" And ")
            daoCB.AddSQLExpression(vW_CircuitList.Fn(Common.Schema.Circuit.Fields.SiteGUID), "= ", siteGuid, DbType.Guid)
        End If

        If modState.HashTable.Contains("OrgGUID") Then
            orgGuid = DirectCast(modState.HashTable("OrgGUID"), Guid)
            daoCB.AddRawSQLText(" And ")
            daoCB.AddSQLExpression(vW_CircuitList.Fn(Common.Schema.Circuit.Fields.OrganizationGUID), " = ", orgGuid, DbType.Guid)
        End If

        If modState.HashTable.Contains("Building_GUID") Then
            buildingGuid = DirectCast(modState.HashTable("Building_GUID"), Guid)
            daoCB.AddRawSQLText(" And ")
            daoCB.AddSQLExpression(vW_CircuitList.FnAdditional(Common.Schema.View.CircuitList.AdditionalFields.BuildingGUID), " = ", buildingGuid, DbType.Guid)
        End If

        Dim cmd As DbCommand = daoCB.BuildDbCommand(True)
        cmd.CommandTimeout = DisplayBuilder.CommandTimeout
        Dim ds As DataSet = daoH.DB.ExecuteDataSet(cmd)
        ds.Tables(0).TableName = vW_CircuitList.ViewName



        ' A column is hidden when its upper-cased name contains GUID or _MISC_. For example,
        ' SiteGUID and Location_Building_MISC_Key are hidden, while Circuit_Name stays visible.
        For Each dc As DataColumn In ds.Tables(0).Columns
            If dc.ColumnName.ToUpper.Contains("GUID") OrElse dc.ColumnName.ToUpper.Contains("_MISC_") Then
                Common.Display.Properties.VisibleToUser(dc) = False
            Else
                Common.Display.Properties.VisibleToUser(dc) = True
            End If
        Next


        modState.HashTable("DataSet") = ds

    End Sub

    Private Sub DoDetailList(ByVal p_modelState As Utilities.ModelState)
        DoList(p_modelState, New Common.Display.Keys.Circuit.DisplayList, True)
    End Sub

#End Region


End Class
