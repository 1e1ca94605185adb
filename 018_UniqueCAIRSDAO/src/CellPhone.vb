' Data access for cell phone records, built on DAOBase. The shared Settings function gives the
' base class the cell phone schema, its displays and the billed-assignment association.
' ManageCustomActionKey sends six custom action keys to list and select routines. These read their
' inputs from the model state's hash table and store the results back in it under "DataSet" or
' "DTOSingle". Deletion gathers the affected phones before the base delete runs, then sets a
' billing end date for each number and site.
Imports System.Text.RegularExpressions
Imports Unique.CAIRS.Common.Display.Keys.CellPhone
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.CoreBase.DTO
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.Utilities.Search
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.Framework.BilledAssignment.Data
Public Class CellPhone : Inherits DAOBase
    ''' <summary>
    ''' Shared, so it is replaced each time an instance is built; every instance sees the action
    ''' object from the most recent construction.
    ''' </summary>
    Private Shared m_actionClass As Common.Actions.CellPhone

    Public Sub New()
        MyBase.New(Settings())
    End Sub
    ''' <summary>
    ''' Must be Shared because it runs as the argument to MyBase.New, before the instance exists, so
    ''' it can only set shared state and return the helper.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Common.Actions.CellPhone
        Dim rVal As New DAOBaseHelper(m_actionClass, "Cell Phone")
        Dim cellPhoneSchema As New CellPhoneMain
        rVal.SourceSchema = cellPhoneSchema
        rVal.ComponentName = CellPhoneMain.Fields.TelephoneNumber.ToString
        rVal.Displays.InsertUpdate = "CellPhone.InsertUpdate"
        rVal.Displays.ListClass = New Common.Display.Keys.CellPhone.DisplayList

        'If billedAssignmentAssocSchema has values or primary and site name field are added a billed assignment is created.
        Dim bilAsscSch As New BilledAssignmentCellPhoneAssoc
        rVal.BilledAssignmentAssocSchema = bilAsscSch
        ' The telephone number column serves as the billed assignment's primary name and the site
        ' GUID column as its site name.
        rVal.BilledAssignmentPrimaryNameField = cellPhoneSchema.Fn(CellPhoneMain.Fields.Telephone_Number, False)
        rVal.BilledAssignmentSiteNameField = cellPhoneSchema.Fn(CellPhoneMain.Fields.SiteGUID, False)
        rVal.UseBilledAssignmentSchemaForDeleteOnly = True

        Return rVal
    End Function

    ''' <summary>
    ''' Action keys are matched as exact strings; any key not listed here goes to the base class
    ''' unchanged.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(p_modelState As ModelState)
        Dim actionKey As String = p_modelState.ActionKey
        Select Case actionKey
            Case "CellPhone.LIST.GetCellPhoneListSP"
                Do_GetCellPhoneListSP(p_modelState) 'CAIRS-163 CellphoneList on Offroad based on permissions at account level
            Case "CellPhone.LIST.DisplayForWorkOrder"
                Do_WorkOrderSelect(p_modelState)
            Case "CellPhone.LIST.CELLPHONEDETAILS"
                Do_ListCellPhoneDetails(p_modelState)
            Case "CellPhone.LIST.CellPhoneCustomerCodes"
                Do_ListCellPhoneCustomerCodes(p_modelState)
            Case "CellPhone.SELECT.ByNumber"
                SelectByNumber(p_modelState)
            Case "CellPhone.LIST.ListCellPhoneForWorkOrder"
                SelectCellPhoneForWorkOrder(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub
    ''' <summary>
    ''' Needs a TelephoneNumber entry in the hash table and always leaves a DTO under "DTOSingle".
    ''' For example, "12345" with no stored match yields a new DTO with GUID Guid.Empty and
    ''' TelephoneNumber "12345".
    ''' </summary>
    Private Sub SelectByNumber(p_modelState As ModelState)

        Dim cellphoneFilter As String = CellPhoneMain.Fields.TelephoneNumber.ToString
        Dim hashKey As String = StringManip.ObjectToString(p_modelState.HashTable(cellphoneFilter))
        ' A missing or empty value stops here with an ApplicationException that names the field.
        If String.IsNullOrEmpty(hashKey) Then Throw New ApplicationException(CellPhoneMain.Fields.TelephoneNumber.ToString & " is a required parameter.")

        'Load object from Db (can be deleted object)
        Using cellPhoneLoadFromDB As New StandardLoadByRelatedString(Of DTO.Table.CellPhoneMain.DTOBasic)
            cellPhoneLoadFromDB.SearchStringFieldName = CellPhoneMain.Fields.Telephone_Number.ToString
            ' The lookup searches by the Telephone_Number column, while the requested value comes
            ' in under the TelephoneNumber key.
            Dim cellphoneDTO As DTO.Table.CellPhoneMain.DTOBasic = cellPhoneLoadFromDB.TryLoadFirst(hashKey)

            'if cell phone doest not exist in configCentral DB create it
            If cellphoneDTO Is Nothing Then
                cellphoneDTO = cellPhoneLoadFromDB.NewDTO
                cellphoneDTO.GUID = Guid.Empty
                cellphoneDTO.TelephoneNumber = hashKey
            End If
            p_modelState.HashTable("DTOSingle") = cellphoneDTO
        End Using

    End Sub

    ''' <summary>
    ''' Builds a SELECT on the CellPhoneList view by hand, limited by the caller's privileges and
    ''' optional search, site and organisation filters, and stores the result as "DataSet" with
    ''' GUID-like columns hidden.
    ''' </summary>
    Private Sub Do_GetCellPhoneListSP(modState As ModelState)
        'GetCellPhoneListSP
        Dim viewSchema As New CellPhoneList
        'SortField
        Dim sortField As String = " ORDER BY " & viewSchema.Fn(CellPhoneList.Fields.Telephone_Number, False)

        Dim accessDao As New DAOHelper(Nothing, Nothing, Nothing)

        Dim sqlCmd As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(accessDao)
        'userGuid limitation
        Dim userGUID As Guid = Guid.Empty
        Dim userManagerGUID As Guid = Guid.Empty
        Dim userResourceGUID As Guid = Guid.Empty
        Dim userSupervisorGUID As Guid = Guid.Empty
        Dim siteGUID As Guid = Guid.Empty
        Dim orgGUID As Guid = Guid.Empty
        Dim accountGUID As Guid = Guid.Empty
        Dim searchText As String = String.Empty
        Dim searchTextTmp As String = String.Empty
        Dim searchTextValue As String = String.Empty
        Dim hasSearchText As Boolean = False
        Dim numberResults As Integer = 0
        Dim skipResults As Integer = 0
        Dim totalResults As Integer = 0
        Dim onLastPage As Integer = 0
        Dim sqlLimiter As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(accessDao)
        Dim noRowsPermission As Boolean = False
        Dim noUserPermission As Boolean = False
        Dim limits As Unique.Utilities.Search.Group = New Unique.Utilities.Search.Group(SearchOperator.[AND])


        ' A supervising manager skips the per-user match. Instead, any site, account and
        ' organisation limits that apply are joined with AND in one search group.
        If UserPrivileges.SupervisingManagerGUID.HasValue AndAlso UserPrivileges.SupervisingManagerGUID.Value <> Guid.Empty Then
            'No need to set user level limiter
            userSupervisorGUID = UserPrivileges.SupervisingManagerGUID.Value
            noUserPermission = True 'set to TRUE will prevent myGUID in the in the search

            'Still need to check that the site limiter is empty in this case
            If UserPrivileges.IsLimitedBySite Then
                limits.AddGroupToSearch(UserPrivileges.LimitBySiteAddSearch(viewSchema.ViewName, viewSchema.Fn(CellPhoneList.Fields.SiteGUID, False), False))
            End If

            If UserPrivileges.IsLimitedByAccount Then
                limits.AddGroupToSearch(UserPrivileges.LimitByAccountAddSearch(viewSchema.ViewName, viewSchema.Fn(CellPhoneList.Fields.BillingAccountGUID, False)))
            End If

            If UserPrivileges.IsLimitedByOrg Then
                limits.AddGroupToSearch(UserPrivileges.LimitByOrgAddSearch(viewSchema.ViewName, viewSchema.Fn(CellPhoneList.Fields.OrganizationGUID, False)))
            End If

        Else
            ' Without a supervising manager, the user GUID and the resource manager GUID become
            ' the row match. Each one stays Guid.Empty when the privilege is not set.
            If UserPrivileges.UserGUID <> Guid.Empty Then
                userGUID = UserPrivileges.UserGUID
            End If

            If UserPrivileges.TCOGUID.HasValue AndAlso UserPrivileges.TCOGUID <> Guid.Empty Then
                userManagerGUID = UserPrivileges.TCOGUID.Value
            End If

            If UserPrivileges.ResourceManagerGUID.HasValue AndAlso UserPrivileges.ResourceManagerGUID <> Guid.Empty Then
                userResourceGUID = UserPrivileges.ResourceManagerGUID.Value
            End If
        End If

        'check for page
        If modState.HashTable.Contains("LoadOnDemand_Request") Then
            hasSearchText = CBool(modState.HashTable("LoadOnDemand_Request"))
        End If

        sqlCmd.AddRawSQLText("SELECT * FROM " & viewSchema.ViewName)

        sqlCmd.AddRawSQLText(" WHERE ")

        ' The parentheses keep the permission OR inside one group, so each later AND filter
        ' applies to the whole permitted set.
        sqlCmd.AddRawSQLText("(")
        If (noUserPermission) Then
            If (limits.Items.Count > 0 OrElse limits.Groups.Count > 0) Then
                sqlCmd.AddWhereClauseFromSearchGroup(limits, False)
            Else
                'no permission applied so all site are part of the result
                sqlCmd.AddSQLExpression(viewSchema.Fn(CellPhoneList.Fields.GUID, False), " IS NOT ", DBNull.Value, DbType.Guid)
            End If
        Else
            sqlCmd.AddSQLExpression(viewSchema.Fn(CellPhoneList.Fields.UserGUID, False), "=", userGUID, DbType.Guid)
            sqlCmd.AddRawSQLText(" or ")
            sqlCmd.AddSQLExpression(viewSchema.Fn(CellPhoneList.Fields.ResourceManagerGUID, False), "=", userResourceGUID, DbType.Guid)
        End If
        sqlCmd.AddRawSQLText(")")

        'verify if the request need search (with search by contact first name) containning have column name in the pattern 'Firstname;xx*' where xx is the string to search
        If modState.HashTable.Contains("SearchText") Then

            searchText = CStr(modState.HashTable("SearchText"))
            Dim searchSplit As String() = Split(searchText, ";")
            ' SearchText has the form "Column;value". It needs exactly two parts, and the column
            ' name goes into the SQL as is, so the regex allows only identifier characters. For
            ' example, "Telephone_Number;12" matches Telephone_Number LIKE %12%. Any other shape
            ' adds no search filter.
            If searchSplit.Length = 2 AndAlso Regex.IsMatch(searchSplit(0), "^[A-Za-z_][A-Za-z0-9_]*$") Then
                searchTextTmp = searchSplit(0)
                searchTextValue = searchSplit(1)

                sqlCmd.AddRawSQLText(" AND ")

                sqlCmd.AddSQLExpression(searchTextTmp.ToString(), " LIKE ", "%" & searchTextValue.ToString() & "%", DbType.String)

            End If
        End If


        'site_GUID
        If modState.HashTable.Contains("Site_GUID") Then
            ' CType throws if the stored value is not a Guid.
            siteGUID = CType(modState.HashTable("Site_GUID"), Guid)
            sqlCmd.AddRawSQLText(" AND ")
            sqlCmd.AddSQLExpression(viewSchema.Fn(CellPhoneList.Fields.SiteGUID, False), "=", siteGUID, DbType.Guid)
        End If

        If modState.HashTable.Contains("OrgGUID") Then
            orgGUID = CType(modState.HashTable("OrgGUID"), Guid)
            sqlCmd.AddRawSQLText(" AND ")
            sqlCmd.AddSQLExpression(viewSchema.Fn(CellPhoneList.Fields.OrganizationGUID, False), "=", orgGUID, DbType.Guid)
        End If

        Dim sqlDB = sqlCmd.BuildDbCommand(True)
        sqlDB.CommandTimeout = DisplayBuilder.CommandTimeout
        Dim sqlDS As DataSet = accessDao.DB.ExecuteDataSet(sqlDB)

        ' The table is renamed to the view name, and visibility is set per column. For example,
        ' "SiteGUID" and any "_MISC_" column are hidden, while "Telephone_Number" is shown.
        sqlDS.Tables(0).TableName = viewSchema.ViewName
        For Each col As DataColumn In sqlDS.Tables(0).Columns
            If col.ColumnName.ToUpper.Contains("GUID") OrElse col.ColumnName.ToUpper.Contains("_MISC_") Then
                Common.Display.Properties.VisibleToUser(col) = False
            Else
                Common.Display.Properties.VisibleToUser(col) = True
            End If
        Next

        modState.HashTable("DataSet") = sqlDS
    End Sub
    'DisplayForWorkOrder
    Private Sub Do_WorkOrderSelect(p_modelState As ModelState)
        ' These three wrappers differ only in the display key class they pass to DoList.
        Dim cat As New Common.Display.Keys.CellPhone.DisplayWorkOrderSelect
        DoList(p_modelState, cat, True)
    End Sub

    Private Sub Do_ListCellPhoneDetails(p_modelState As ModelState)
        Dim cat As New Common.Display.Keys.CellPhoneMenuDetailedView.DisplayList
        DoList(p_modelState, cat, True)
    End Sub

    Private Sub Do_ListCellPhoneCustomerCodes(p_modelState As ModelState)
        Dim cat As New Common.Display.Keys.CellPhone.DisplayListCellPhoneCustomerCodes
        DoList(p_modelState, cat, True)
    End Sub

    ''' <summary>
    ''' Returns one cell phone by the GUID in the hash table, LEFT JOINed to its customer codes and
    ''' their billing customer names. A phone with no codes still returns one row, and a phone with
    ''' several codes returns one row per code. The customer name is returned under the
    ''' WorkOrderAdjustable FK_Hidden1 field name.
    ''' </summary>
    Private Sub SelectCellPhoneForWorkOrder(p_modelState As ModelState)

        Dim accessDao As New DAOHelper(Nothing, Nothing, Nothing)

        Dim sqlCmd As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(accessDao)
        Dim schemaCellPhoneMain As New CellPhoneMain()
        Dim schemaCellPhoneCustomerCode = New CellPhoneCustomerCode()
        Dim schemaBillingCustomerCode As New Common.Schema.BillingCustomerCode()
        'Load all codes for category
        sqlCmd.AddRawSQLText(String.Format("SELECT {0}, {1}, {2}," & vbCrLf &
                                           "        {3},{4}, {5}, " & vbCrLf &
                                           "        {6} as {7}" & vbCrLf &
                                           "        from {8} " & vbCrLf &
                                           "        LEFT JOIN {9} on {10} = {11}" & vbCrLf &
                                           "        LEFT JOIN {12} on {13} = {14}" & vbCrLf &
                                           "        WHERE {15} = '{16}'",
                                           schemaCellPhoneMain.Fn(CellPhoneMain.Fields.GUID, True),
                                           schemaCellPhoneMain.Fn(CellPhoneMain.Fields.SiteGUID, True),
                                           schemaCellPhoneMain.Fn(CellPhoneMain.Fields.CommitmentStartDate, True),
                                           schemaCellPhoneMain.Fn(CellPhoneMain.Fields.BillingAccount, True),
                                           schemaCellPhoneMain.Fn(CellPhoneMain.Fields.Telephone_Number, True),
                                           schemaCellPhoneCustomerCode.Fn(CellPhoneCustomerCode.Fields.Fn_CustomerCodes_GUID, True),
                                           schemaBillingCustomerCode.Fn(Common.Schema.BillingCustomerCode.Fields.Customer_Name, True),
                                           WorkOrderAdjustable.Fields.FK_Hidden1.ToString,
                                           schemaCellPhoneMain.TableName,
                                           schemaCellPhoneCustomerCode.ViewName,
                                           schemaCellPhoneMain.Fn(CellPhoneMain.Fields.GUID, True),
                                           schemaCellPhoneCustomerCode.Fn(CellPhoneCustomerCode.Fields.GUID, True),
                                           schemaBillingCustomerCode.TableName,
                                           schemaCellPhoneCustomerCode.Fn(CellPhoneCustomerCode.Fields.Fn_CustomerCodes_GUID, True),
                                           schemaBillingCustomerCode.Fn(Common.Schema.BillingCustomerCode.Fields.GUID, True),
                                           schemaCellPhoneMain.Fn(CellPhoneMain.Fields.GUID, True),
                                           GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))))
        Dim sqlDB = sqlCmd.BuildDbCommand(True)
        sqlDB.CommandTimeout = DisplayBuilder.CommandTimeout
        Dim sqlDS As DataSet = accessDao.DB.ExecuteDataSet(sqlDB)
        ' The result table is named after the CellPhoneMain table rather than the view used in the
        ' join.
        sqlDS.Tables(0).TableName = schemaCellPhoneMain.TableName
        p_modelState.HashTable("DataSet") = sqlDS

    End Sub

    'this table is supposed ot have the ability to save lots things so to speak (e.g. work packages, work order, detail etc)
    Protected Overrides Sub DoInsert(p_modelState As ModelState)
        ' A True result from the order/package association handler skips the base insert; only
        ' False falls through to MyBase.DoInsert.
        If (DoInsert_ManageOrderPackageComponentAssoc(p_modelState, CellPhoneMain.Fields.SiteGUID.ToString, WorkPackage.Fields.OrderNumber, True) = False) Then
            MyBase.DoInsert(p_modelState)
        End If
    End Sub

    Protected Overrides Sub DoDelete(p_ModelState As ModelState)
        ' The list is built before the base delete so that each removed phone's number and site
        ' are still at hand afterwards.
        Dim dtos = GetDeleteDTOList(p_ModelState)
        MyBase.DoDelete(p_ModelState)
        For Each deletedCellPhone In dtos
            ' Runs once per deleted phone, using its telephone number and site GUID.
            BillingEndDateManager.SetBillingEndDateForBilling(deletedCellPhone.TelephoneNumber, deletedCellPhone.SiteGUID)
        Next
    End Sub


    ''' <summary>
    ''' Uses one of two sources. Without a DataSet, it loads the single record named by "GUID" and
    ''' returns a one-item list. With a DataSet, it takes the rows marked Deleted.
    ''' </summary>
    Private Function GetDeleteDTOList(p_modelState As ModelState) As List(Of DTO.Table.CellPhoneMain.DTOBasic)
        Dim ds As DataSet = CType(p_modelState.HashTable("DataSet"), DataSet)
        If (ds Is Nothing) Then 'try loading (right now this will only work when deleting individual records)
            Dim recordGUID As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))
            Using l As New StandardLoadSingle(Of DTO.Table.CellPhoneMain.DTOBasic)
                Dim deletedDTO As DTO.Table.CellPhoneMain.DTOBasic = l.ForceLoadDataByGuid(recordGUID) 'need to forceload for deleted items
                Dim deletedDTOList = New List(Of DTO.Table.CellPhoneMain.DTOBasic)
                deletedDTOList.Add(deletedDTO)
                Return deletedDTOList
            End Using
        Else
            Dim t As New Transfer.TransferFromDataSet(Of DTO.Table.CellPhoneMain.DTOBasic)
            ' Deleted DataRows expose only their Original version, so the values are read from
            ' that version.
            Dim deletedDTOList = t.TransferFromDataSet(ds, DataRowState.Deleted, DataRowVersion.Original)
            Return deletedDTOList
        End If
    End Function


End Class
