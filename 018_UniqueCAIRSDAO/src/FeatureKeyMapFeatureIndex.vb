' A data access object for feature key map feature index records. It routes custom action keys to
' list, dropdown lookup, single-record select and switch-sync handlers, and falls back to the base
' class for everything else. Inputs arrive in the ModelState HashTable. Results go back into that
' same table, mostly under "DataSet". Most handlers catch errors into ModelState.Exception rather
' than rethrowing them. The sync path works by re-entering this DAO through ProcessRequest with
' new INSERT, DELETE, SELECT and UPDATE ModelStates. For that reason it sets the shared
' m_UserPrivs first, because those nested calls read it.
Option Explicit On

Imports Unique.DTO.Table.Switch
Imports u = Unique.Utilities
Imports Unique.CAIRS.Common
Imports Unique.Utilities.Search

Public Class FeatureKeyMapFeatureIndex
    Inherits DAOBase

    Public Sub New()
        ' Settings is Shared because MyBase.New must be the first statement in the constructor,
        ' and instance members cannot be called before it runs.
        MyBase.New(Settings())
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        ' The sort field and the parent link field are both FkmGUID, so child lists are ordered
        ' and tied to their parent by the owning feature key map's GUID. The List display name set
        ' here is the same string later passed to BuildDisplayDataByUserPrivileges.
        Dim retval As New DAOBaseHelper(
            New CAIRS.Common.Actions.FeatureKeyMapFeatureIndex,
            "Feature Key Map Features")
        retval.PrimarySortField = CAIRS.Common.Schema.FeatureKeyMapFeatIndex.Fields.FkmGUID.ToString
        retval.ParentGuidFieldName = CAIRS.Common.Schema.FeatureKeyMapFeatIndex.Fields.FkmGUID.ToString
        retval.SourceSchema = New CAIRS.Common.Schema.FeatureKeyMapFeatIndex
        retval.Displays.InsertUpdate = "FeatureKeyMapFeatureIndex.InsertUpdate"
        retval.Displays.List = "FeatureKeyMapFeatureIndex.List"
        Return retval
    End Function

    ''' <summary>
    ''' Keys are compared as exact strings; any unmatched key falls through to the base class.
    ''' DoOutOfSync depends on the SELECT.FKMFEATUREINDEX key being routed here.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As u.ModelState)
        'A Sample override to add to your actions when you create a DAO from this template
        Select Case p_modelState.ActionKey
            Case "FeatureKeyMapFeatureIndex.LIST.LISTALLFKMFEATS"
                Do_ListAllFkmFeats(p_modelState, m_UserPrivs)
            Case "FeatureKeyMapFeatureIndex.SELECT.POPULATEONDROPDOWN"
                Do_PopulateOnDropDown(p_modelState, m_UserPrivs)
            Case "FeatureKeyMapFeatureIndex.UPDATE.PERFORMSYNC"
                Do_PerformSync(p_modelState, m_UserPrivs)
            Case "FeatureKeyMapFeatureIndex.SELECT.FKMFEATUREINDEX"
                Do_SelectFKMFeatureIndex(p_modelState, m_UserPrivs)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    ''' <summary>
    ''' Both inputs are optional: with no "GUID" the parent stays Guid.Empty, and with no
    ''' "SwitchType" the type stays Unknown. HashTable.Add below throws if "DataSet" is already
    ''' present, and the catch turns that into modState.Exception.
    ''' </summary>
    Protected Overrides Sub DoList(ByVal modState As u.ModelState)
        Dim dbHelper As New DisplayBuilderHelper
        Dim fkmFeatIndex As New CAIRS.Common.Schema.FeatureKeyMapFeatIndex
        Try
            'Figure out who the listing belongs to
            Dim hostGuid As Guid = Guid.Empty
            If modState.HashTable.Contains("GUID") Then
                ' CType from Object to Guid needs a boxed Guid; a string stored under "GUID"
                ' throws InvalidCastException, which the catch below records.
                hostGuid = CType(modState.HashTable("GUID"), System.Guid)
            End If

            'For a list view get the switch type code and category
            Dim swType As Unique.DTO.Table.Switch.SwitchType = SwitchType.Unknown
            If modState.HashTable.Contains("SwitchType") Then
                ' The caller stores the switch type as a Byte, and it is widened back to the
                ' SwitchType enum here.
                swType = CType(modState.HashTable("SwitchType"), Byte)
            End If

            'Mark the search group as AND since we are dealing with complex queries that can be combined
            Dim searchGroup As New u.Search.Group(SearchOperator.[AND])
            'Generate Feature Key Map Features for the appropriate switch type
            searchGroup.AddItemToSearch(New u.Search.Item(CAIRS.Common.Schema.View.FkmFeatureManufacturer.Fields.Switch_Type.ToString, "=", swType, DbType.Int16))
            ' The category filter is fixed to the Key category. Switch_Type is bound as Int16 and
            ' Category as Byte, matching the types used by the DB access commands further down.
            searchGroup.AddItemToSearch(New u.Search.Item(CAIRS.Common.Schema.View.FkmFeatureManufacturer.Fields.Category.ToString, "=", DTO.Table.SwitchFeatureCode.FeatureCategory.Key, DbType.Byte))

            'By default sort our features by Feature code unless we have an override with field defined in the query string
            Dim orderClause As String = DoList_OrderByClause(modState, "ORDER BY " & CAIRS.Common.Schema.View.FkmFeatures.Fields.FeatureCodeFeatureGUID.ToString)
            Dim retDS As DataSet
            ' With a parent GUID, the parent filter is passed as its own search group separate
            ' from the switch-type group. That keeps it applied when a search on the child list
            ' re-issues the query.
            If hostGuid <> Guid.Empty Then
                Dim searchGroup1 As New u.Search.Group
                'In a sub list we need to manage the parent information first off
                searchGroup1.AddItemToSearch(New u.Search.Item(fkmFeatIndex.Fn(CAIRS.Common.Schema.FeatureKeyMapFeatIndex.Fields.FkmGUID), "=", hostGuid, DbType.Guid))
                'This is a specifically to handle the Handle a button action filtering of the child search from its possible to lists
                'On the Sub (Child) list if search is clicked by default the search re-isues the list query
                'because the parent guid get removed from the search
                'to combat this unintended consequence we managed then adding the parent back into the subsequent search
                retDS = dbHelper.BuildDisplayDataByUserPrivileges("FeatureKeyMapFeatureIndex.List", m_UserPrivs, searchGroup1, orderClause, searchGroup, Nothing, modState)

            Else
                retDS = dbHelper.BuildDisplayDataByUserPrivileges("FeatureKeyMapFeatureIndex.List", m_UserPrivs, hostGuid, fkmFeatIndex.Fn(CAIRS.Common.Schema.FeatureKeyMapFeatIndex.Fields.FkmGUID), searchGroup, modState, orderClause)
            End If

            'Strip out Faulty column on all switch types except S/DMS and IPSAX
            If swType <> SwitchType.SDMS_5E_AutoCut_x70 AndAlso swType <> SwitchType.IP_SAX Then
                Dim dt As DataTable = retDS.Tables(0)
                CAIRS.Common.Display.Properties.ColumnVisible(dt.Columns(CAIRS.Common.Schema.View.FkmFeatures.Fields.Faulty.ToString), True) = False
                CAIRS.Common.Display.Properties.ColumnVisible(dt.Columns(CAIRS.Common.Schema.View.FkmFeatures.Fields.FaultDetails.ToString), True) = False
            End If

            modState.HashTable.Add("DataSet", retDS)

            ' The indexer is used here, so this overwrites any existing "UseWopr" value instead of
            ' throwing as Add would.
            modState.HashTable("UseWopr") = SystemSettings.Use_Wopr

            ManageSavedSearches(modState)

        Catch ex As Exception
            modState.Exception = ex
        End Try
    End Sub

    ''' <summary>
    ''' The "GUID" value serves twice: as the key for the FeatureKeyMap.Select display, and as the
    ''' FkmGUID filter passed to FkmKeys. "Parent_GUID" and "GUID" are cast before the Try, so a
    ''' non-Guid value there throws to the caller rather than landing in modState.Exception.
    ''' </summary>
    Protected Overrides Sub DoSelect(ByVal modState As u.ModelState)
        Dim dbHelper As New DisplayBuilderHelper
        Dim fkmSchema As New CAIRS.Common.Schema.FeatureKeyMap
        Dim fkmGuid As Guid = CType(modState.HashTable("Parent_GUID"), System.Guid)
        Dim fkmFeatIndexGuid As Guid = CType(modState.HashTable("GUID"), System.Guid)
        Dim ds As DataSet
        Try
            ds = dbHelper.BuildDisplayDataByUserPrivileges(
                "FeatureKeyMap.Select",
                m_UserPrivs,
                New Guid(modState.HashTable("GUID").ToString),
                "GUID")

            Dim keyTables As DataTableCollection = FkmKeys(fkmFeatIndexGuid)
            Dim tblKey As DataTable
            For Each tblKey In keyTables
                ' Copy is needed because a DataTable can belong to only one DataSet. The originals
                ' are still owned by the DataSet built in FkmKeys, so adding them directly would
                ' throw.
                ds.Tables.Add(tblKey.Copy)
            Next

            modState.HashTable.Add("DataSet", ds)

            ' On the Wopr path the parent GUID is exposed as "SwitchGUID" with an UnChanged row
            ' state. The switch information is then added without treating the switch as modified.
            ' Each of these uses Add, so any key already present throws.
            If SystemSettings.Use_Wopr() = True Then

                modState.HashTable.Add("SwitchGUID", fkmGuid)
                modState.HashTable.Add("SwitchScriptDataRowState", Schema.SwitchScriptTableAssoc.DataRowState.UnChanged)
                'Not changing a Switch record on select only need to assign troublereport
                DoInsertBegin_AddRequiredSwitchInformation(modState)
                modState.HashTable.Add("UseWopr", True)
            End If

        Catch ex As Exception
            modState.Exception = ex
        End Try
    End Sub

    ''' <summary>
    ''' Returns every table of the List display filtered on FkmGUID equal to the argument. The
    ''' tables stay owned by their DataSet, so callers must copy them before adding them elsewhere.
    ''' </summary>
    Private Function FkmKeys(ByVal fkmGuid As System.Guid) As DataTableCollection

        Dim dbHelper As New DisplayBuilderHelper
        Dim fkmFeatIndex As New CAIRS.Common.Schema.FeatureKeyMapFeatIndex
        'Feature Key Map Feature Index records list
        Dim dsFkmFeatIndex As DataSet
        Dim retTables As DataTableCollection

        dsFkmFeatIndex = dbHelper.BuildDisplayDataByUserPrivileges(
            "FeatureKeyMapFeatureIndex.List",
            m_UserPrivs,
            fkmGuid,
            CAIRS.Common.Schema.FeatureKeyMapFeatIndex.Fields.FkmGUID.ToString)

        retTables = dsFkmFeatIndex.Tables

        Return retTables

    End Function

    ''' <summary>
    ''' Unlike DoList, this requires "GUID" and applies no switch-type or category filter, only the
    ''' FkmGUID match. It uses the privs argument rather than m_UserPrivs for the query.
    ''' </summary>
    Private Sub Do_ListAllFkmFeats(ByVal modelState As u.ModelState, ByVal privs As CAIRS.Common.Privileges)
        Dim dbHelper As New DisplayBuilderHelper
        Try
            'Figure out who the listing belongs to
            Dim hostGuid As Guid = New Guid(modelState.HashTable("GUID").ToString)

            Dim item As New u.Search.Item(CAIRS.Common.Schema.View.FkmFeatures.Fields.FkmGUID.ToString,
                "=", hostGuid, DbType.Guid)

            'By default sort our features by Feature code unless we have an override with field defined in the query string
            Dim orderClause As String = DoList_OrderByClause(modelState, "ORDER BY " & CAIRS.Common.Schema.View.FkmFeatures.Fields.FeatureCodeFeatureGUID.ToString)
            Dim retDS As DataSet

            retDS = dbHelper.BuildDisplayDataByUserPrivileges("FeatureKeyMapFeatureIndex.List", privs, item, orderClause, modelState)

            Dim swType As Unique.DTO.Table.Switch.SwitchType = SwitchType.Unknown
            If modelState.HashTable.Contains("SwitchType") Then
                swType = CType(modelState.HashTable("SwitchType"), Byte)
            End If

            'Strip out Faulty column on all switch types except S/DMS 5E Auto Cut and IP SAX
            If swType <> SwitchType.SDMS_5E_AutoCut_x70 AndAlso swType <> SwitchType.IP_SAX Then
                Dim dt As DataTable = retDS.Tables(0)
                CAIRS.Common.Display.Properties.ColumnVisible(dt.Columns(CAIRS.Common.Schema.View.FkmFeatures.Fields.Faulty.ToString), True) = False
                CAIRS.Common.Display.Properties.ColumnVisible(dt.Columns(CAIRS.Common.Schema.View.FkmFeatures.Fields.FaultDetails.ToString), True) = False
            End If

            modelState.HashTable.Add("DataSet", retDS)
            ManageSavedSearches(modelState)

        Catch ex As Exception
            modelState.Exception = ex
        End Try
    End Sub

    ''' <summary>
    ''' Fills in whichever side of the dropdown pair is missing. Given "featureGUID", it looks up
    ''' the name and manufacturer GUID using SwitchType and Category. Otherwise it looks up the
    ''' feature GUID and name from "manufacturerFeatureGUID". If no row matches, Rows(0) throws and
    ''' the error lands in modelState.Exception.
    ''' </summary>
    Private Sub Do_PopulateOnDropDown(ByVal modelState As u.ModelState, ByVal privs As Privileges)
        Dim featureGUID As Guid = Guid.Empty
        Dim featureName As String
        Dim manufacturerFeatureGUID As Guid = Guid.Empty
        Dim fkmFeatMan As New Schema.View.FkmFeatureManufacturer
        Try
            'Lookup FeatureName
            Dim dt As DataTable
            Dim dr As DataRow
            If (modelState.HashTable("featureGUID")) IsNot Nothing Then
                featureGUID = CType(modelState.HashTable("featureGUID"), Guid)
            Else
                manufacturerFeatureGUID = CType(modelState.HashTable("manufacturerFeatureGUID"), Guid)
            End If

            ' This branch is also taken when "featureGUID" is present but holds Guid.Empty.
            ' Example: no featureGUID and manufacturerFeatureGUID = M leads to a query on the view
            ' where Feature_GUID = M. The first row's Feature_GUID and Feature_Name are then
            ' written back under "featureGUID" and "featureName".
            If featureGUID = Guid.Empty Then
                dt = GetSwitchFeatureCode_ManufacturerFeatureGUID(manufacturerFeatureGUID)
                dr = dt.Rows(0)
                featureGUID = CType(dr(fkmFeatMan.Fn(Schema.View.FkmFeatureManufacturer.Fields.Feature_GUID)), Guid)
                featureName = CType(dr(fkmFeatMan.Fn(Schema.View.FkmFeatureManufacturer.Fields.Feature_Name)), String)

                modelState.HashTable("featureGUID") = featureGUID
                modelState.HashTable("featureName") = featureName
            Else
                ' SwitchType is cast straight to the enum, while Category is read as a Byte and
                ' widened, so each key must hold the matching boxed type.
                Dim swType As SwitchType = CType(modelState.HashTable("SwitchType"), SwitchType)
                Dim _Category As DTO.Table.SwitchFeatureCode.FeatureCategory = CType(modelState.HashTable("Category"), Byte)
                'get the record
                dt = GetSwitchFeatureCode_FeatureGUID_SwitchType_Category(featureGUID, swType, _Category)
                dr = dt.Rows(0)
                featureName = CType(dr(fkmFeatMan.Fn(Schema.View.FkmFeatureManufacturer.Fields.Feature_Name)), String)
                ' The query matched this row on Feature_GUID = featureGUID, so the value stored as
                ' manufacturerFeatureGUID comes from that same column.
                manufacturerFeatureGUID = CType(dr(fkmFeatMan.Fn(Schema.View.FkmFeatureManufacturer.Fields.Feature_GUID)), Guid)

                modelState.HashTable("featureName") = featureName
                modelState.HashTable("manufacturerFeatureGUID") = manufacturerFeatureGUID
            End If


        Catch ex As Exception
            modelState.Exception = ex
        End Try
    End Sub

    ''' <summary>
    ''' The two key checks throw straight to the caller instead of recording in ModelState.
    ''' m_UserPrivs is assigned so that the INSERT, DELETE, SELECT and UPDATE requests issued by the
    ''' per-row handlers run with the caller's privileges. When "SwitchDataSync.RecordsToSync" is
    ''' absent, the selector stays 0.
    ''' </summary>
    Public Sub Do_PerformSync(ByVal p_modelState As Unique.Utilities.ModelState, ByVal p_userPrivs As Privileges)
        If Not p_modelState.HashTable.Contains("GUID") Then Throw New ArgumentNullException("GUID" & " is a required field")
        If Not p_modelState.HashTable.Contains("SwitchGUID") Then Throw New NullReferenceException("SwitchGUID is a required field")

        Dim _recordsToSync As DTO.Table.SwitchSyncProject.RecordsToSync = 0
        If p_modelState.HashTable.Contains("SwitchDataSync.RecordsToSync") Then
            _recordsToSync = CInt(p_modelState.HashTable("SwitchDataSync.RecordsToSync"))
        End If

        Dim syncGuid As Guid = CType(p_modelState.HashTable("GUID"), System.Guid)
        m_UserPrivs = p_userPrivs
        ' Reads the rows of the FeatureKeyMapDataSync set identified by syncGuid, narrowed by
        ' _recordsToSync.
        Dim syncRecords As DataTable = SwitchSync.GetRecordsToSync(syncGuid, "FeatureKeyMapDataSync", "GUID", _recordsToSync)
        Dim switchGuid As Guid = CType(p_modelState.HashTable("SwitchGUID"), Guid)

        Dim _AutoUpdate As Boolean
        If Not p_modelState.HashTable.Contains("SwitchDataSync.AutoUpdate") Then
            _AutoUpdate = False
        Else
            _AutoUpdate = CType(p_modelState.HashTable("SwitchDataSync.AutoUpdate"), Boolean)
        End If

        ' Each row is processed independently: a failure marks only that row as an error, and the
        ' loop continues. A Record_State outside the three handled values skips straight to being
        ' marked in sync.
        For n As Integer = 0 To syncRecords.Rows.Count - 1
            Try
                If CInt(syncRecords.Rows(n)("Record_State")) = DTO.Table.SwitchSyncProject.SwitchSyncRecordState.Not_In_CAIRS Then
                    DoNotInCAIRS(syncRecords.Rows(n))
                ElseIf CInt(syncRecords.Rows(n)("Record_State")) = DTO.Table.SwitchSyncProject.SwitchSyncRecordState.Not_In_Switch Then
                    DoNotInSwitch(syncRecords.Rows(n))
                ElseIf CInt(syncRecords.Rows(n)("Record_State")) = DTO.Table.SwitchSyncProject.SwitchSyncRecordState.Out_Of_Sync Then
                    DoOutOfSync(syncRecords.Rows(n))
                End If
                ' This is reached only if the handler returned without throwing; any exception
                ' skips it and goes to the error marking instead.
                SwitchSync.SetRecordToInSync(CType(syncRecords.Rows(n)("GUID"), Guid), "FeatureKeyMapDataSync")

            Catch ex As Exception
                Dim strSyncStatus As String
                ' The existing status is kept and the exception appended. For example, Status
                ' "old" with message "X" gives "old;EXCEPTION: X", while a DBNull status gives
                ' "EXCEPTION: X".
                If syncRecords.Rows(n)("Status") Is DBNull.Value Then
                    strSyncStatus = "EXCEPTION: " & ex.Message
                Else
                    strSyncStatus = syncRecords.Rows(n)("Status").ToString & ";EXCEPTION: " & ex.Message
                End If

                SwitchSync.SetRecordToError(CType(syncRecords.Rows(n)("GUID"), Guid), "FeatureKeyMapDataSync", strSyncStatus)
            End Try
        Next n

    End Sub

    ''' <summary>
    ''' Queries with m_UserPrivs rather than p_userPrivs. It stores the result through the indexer,
    ''' so an existing "DataSet" is replaced; DoOutOfSync relies on this when it reads the result
    ''' back.
    ''' </summary>
    Public Sub Do_SelectFKMFeatureIndex(ByVal p_modelState As u.ModelState, ByVal p_userPrivs As Privileges)
        Dim dbHelper As New DisplayBuilderHelper
        Dim fkmSchema As New CAIRS.Common.Schema.FeatureKeyMapFeatIndex
        Dim fkmGuid As Guid = CType(p_modelState.HashTable("Parent_GUID"), System.Guid)
        Dim fkmFeatIndexGuid As Guid = CType(p_modelState.HashTable("GUID"), System.Guid)
        Dim ds As DataSet
        Try
            ds = dbHelper.BuildDisplayDataByUserPrivileges(
                "FeatureKeyMapFeatureIndex.Select",
                m_UserPrivs,
                New Guid(p_modelState.HashTable("GUID").ToString),
                "GUID"
                )

            p_modelState.HashTable("DataSet") = ds

        Catch ex As Exception
            p_modelState.Exception = ex
        End Try
    End Sub




#Region " Sync Related Code "


    ''' <summary>
    ''' Builds a one-row table shaped by the schema and fills it from the sync record, then submits
    ''' it as an INSERT through ProcessRequest. Every schema column except GUID must exist in the
    ''' record under the same name. Otherwise indexing the record throws, and Do_PerformSync marks
    ''' the row as an error.
    ''' </summary>
    Private Sub DoNotInCAIRS(ByVal record As DataRow)
        Dim fkmFeatIndex As New Unique.CAIRS.Common.Schema.FeatureKeyMapFeatIndex
        Dim dataTable As DataTable = Unique.CAIRS.Common.Schema.Helpers.Utility.GetDataTableFromSchema(fkmFeatIndex)
        Dim dRow As DataRow = dataTable.NewRow
        For n As Integer = 0 To dataTable.Columns.Count - 1
            Dim colName As String = dataTable.Columns(n).ColumnName
            If colName = "GUID" Then
                ' The sync record carries the row identifier as the table name followed by "GUID",
                ' not as plain "GUID".
                colName = fkmFeatIndex.TableName & "GUID"
            End If
            ' Values are assigned by ordinal, so they line up with the schema's column order.
            dRow(n) = record(colName)
        Next
        dataTable.Rows.Add(dRow)
        Dim dsDoc As New DataSet
        dsDoc.Tables.Add(dataTable)

        Dim modelState_Insert As New u.ModelState("FeatureKeyMapFeatureIndex.INSERT")
        modelState_Insert.HashTable.Add("DataSet", dsDoc)

        ProcessRequest(modelState_Insert, m_UserPrivs)

    End Sub

    Private Sub DoNotInSwitch(ByVal record As DataRow)
        ' Deletion uses the "_CAIRS" identifier column, which names the existing CAIRS-side
        ' record.
        Dim fkmFeatIndexGuid As Guid = CType(record("FeatureKeyMapFeatIndexGUID_CAIRS"), Guid)
        Dim modelState_Delete As New u.ModelState("FeatureKeyMapFeatureIndex.DELETE")
        modelState_Delete.HashTable.Add("GUID", fkmFeatIndexGuid)

        ProcessRequest(modelState_Delete, m_UserPrivs)
    End Sub

    ''' <summary>
    ''' Loads the current record through the SELECT.FKMFEATUREINDEX action, overwrites every column
    ''' of its first row with the sync values, then resubmits the same ModelState as an UPDATE. If
    ''' the select recorded an exception instead of a DataSet, the CType below fails. The row is
    ''' then marked as an error.
    ''' </summary>
    Private Sub DoOutOfSync(ByVal record As DataRow)
        Dim fkmFeatIndex As New CAIRS.Common.Schema.FeatureKeyMapFeatIndex
        Dim fkmFeatIndexGuid As Guid = CType(record(fkmFeatIndex.TableName + "GUID"), Guid)
        Dim modelState_SelectCount As New u.ModelState("FeatureKeyMapFeatureIndex.SELECT.FKMFEATUREINDEX")
        modelState_SelectCount.HashTable.Add("GUID", fkmFeatIndexGuid)
        ProcessRequest(modelState_SelectCount, m_UserPrivs)
        ' The returned DataSet must contain a table named "FeatureKeyMapFeatIndex" with at least
        ' one row.
        Dim dtFKMFeatIndex As DataTable = CType(modelState_SelectCount.HashTable("DataSet"), DataSet).Tables("FeatureKeyMapFeatIndex")
        For n As Integer = 0 To dtFKMFeatIndex.Columns.Count - 1
            Dim colName As String = dtFKMFeatIndex.Columns(n).ColumnName
            If colName = "GUID" Then
                colName = fkmFeatIndex.TableName & "GUID"
            End If
            dtFKMFeatIndex.Rows(0)(n) = record(colName)
        Next


        ' Reusing the ModelState carries the "GUID" and the edited "DataSet" into the update
        ' without rebuilding them.
        modelState_SelectCount.ActionKey = "FeatureKeyMapFeatureIndex.UPDATE"
        ProcessRequest(modelState_SelectCount, m_UserPrivs)


    End Sub

#End Region

#Region " DB Access Code "

    ''' <summary>
    ''' Returns the first result table as is. It may hold zero rows, and callers that read Rows(0)
    ''' then throw.
    ''' </summary>
    Private Function GetSwitchFeatureCode_FeatureGUID_SwitchType_Category(ByVal featureGUID As System.Guid, ByVal switchType As DTO.Table.Switch.SwitchType, ByVal category As DTO.Table.SwitchFeatureCode.FeatureCategory) As DataTable
        Dim doHelper As New DAOHelper
        Dim ds As New DataSet
        Dim command As System.Data.Common.DbCommand = GetSwitchFeatureCode_FeatureGUID_SwitchType_CategoryCommand(doHelper, featureGUID, switchType, category)
        ds = doHelper.DB.ExecuteDataSet(command)
        Return ds.Tables(0)
    End Function

    Private Function GetSwitchFeatureCode_ManufacturerFeatureGUID(ByVal manufacturerFeatureGUID As System.Guid) As DataTable
        Dim doHelper As New DAOHelper
        Dim ds As New DataSet
        Dim command As System.Data.Common.DbCommand = GetSwitchFeatureCode_ManufacturerFeatureGUIDCommand(doHelper, manufacturerFeatureGUID)
        ds = doHelper.DB.ExecuteDataSet(command)
        Return ds.Tables(0)
    End Function

    ''' <summary>
    ''' Produces SELECT * FROM the view WHERE Feature_GUID matches AND (Switch_Type matches) AND
    ''' (Category matches). Each value is handed to the builder with its DbType rather than
    ''' concatenated into the text.
    ''' </summary>
    Private Function GetSwitchFeatureCode_FeatureGUID_SwitchType_CategoryCommand(ByVal doHelper As DAOHelper, ByVal featureGUID As System.Guid, ByVal switchType As DTO.Table.Switch.SwitchType, ByVal category As DTO.Table.SwitchFeatureCode.FeatureCategory) As System.Data.Common.DbCommand
        Dim schema As New CAIRS.Common.Schema.View.FkmFeatureManufacturer
        Dim commandBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        commandBuilder.AddRawSQLText("SELECT * From " & schema.ViewName)
        commandBuilder.AddRawSQLText(" WHERE ")
        commandBuilder.AddSQLExpression(schema.Fn(CAIRS.Common.Schema.View.FkmFeatureManufacturer.Fields.Feature_GUID), "=", featureGUID, DbType.Guid)
        commandBuilder.AddRawSQLText(" AND (")
        commandBuilder.AddSQLExpression(schema.Fn(CAIRS.Common.Schema.View.FkmFeatureManufacturer.Fields.Switch_Type), "=", switchType, DbType.Int16)
        commandBuilder.AddRawSQLText(" )")
        commandBuilder.AddRawSQLText(" AND (")
        commandBuilder.AddSQLExpression(schema.Fn(CAIRS.Common.Schema.View.FkmFeatureManufacturer.Fields.Category), "=", category, DbType.Byte)
        commandBuilder.AddRawSQLText(" )")
        Return commandBuilder.BuildDbCommand()
    End Function

    ''' <summary>
    ''' The manufacturer GUID is compared against the view's Feature_GUID column; this is the only
    ''' filter, so the first matching row wins.
    ''' </summary>
    Private Function GetSwitchFeatureCode_ManufacturerFeatureGUIDCommand(ByVal doHelper As DAOHelper, ByVal manufacturerFeatureGUID As System.Guid) As System.Data.Common.DbCommand
        Dim schema As New CAIRS.Common.Schema.View.FkmFeatureManufacturer
        Dim commandBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        commandBuilder.AddRawSQLText("SELECT * From " & schema.ViewName)
        commandBuilder.AddRawSQLText(" WHERE ")
        commandBuilder.AddSQLExpression(schema.Fn(CAIRS.Common.Schema.View.FkmFeatureManufacturer.Fields.Feature_GUID), "=", manufacturerFeatureGUID, DbType.Guid)
        Return commandBuilder.BuildDbCommand()
    End Function

#End Region  'DB Access Code
End Class
