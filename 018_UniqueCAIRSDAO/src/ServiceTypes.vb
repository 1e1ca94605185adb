' Data-access classes for service providers and feature key maps, each built on DAOBase from
' settings that a shared factory hands to the base constructor. FeatureKeyMap sends one custom
' action to a list of all keys, filters its normal list by parent switch GUID or by switch type,
' and builds set-button feature rows from a key map's detailed features. While building those rows
' it reuses or adds set-button rows in the caller's table and deletes a reused button's stored
' features first. The remaining helpers run SQL through a DAOCommandBuilder and either fill a
' DataTable or map two reader columns into a Hashtable.
Option Strict On
Option Explicit On

#Region " Imports "

Imports Unique.Utilities

Imports System.Data
Imports System.Data.Common

Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Actions
Imports Unique.CoreBase.ActionBase

#End Region

Public Class SchemaTableList
    Private tableName As String
End Class

Public Class ServiceProvider
    Inherits DAOBase

    Public Sub New()
        ' GetSettings is Shared because no instance member can be used before MyBase.New has run.
        MyBase.New(GetSettings)
    End Sub

    Private Shared Function GetSettings() As DAOBaseHelper
        ' The display keys set below name the displays used for editing and listing service
        ' providers.
        Dim settings As New DAOBaseHelper(New Actions.ServiceProvider, "ServiceProvider")
        settings.SourceSchema = New Schema.ServiceProvider
        settings.Displays.InsertUpdate = "ServiceProvider.InsertUpdate"
        settings.Displays.List = "ServiceProvider.List"
        Return settings
    End Function

End Class


Public Class FeatureKeyMap
    Inherits DAOBase

    Public Sub New()
        MyBase.New(Settings())
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        Dim helper As New DAOBaseHelper(New Actions.FeatureKeyMap, "Feature Key Map")
        ' Lists sort by key map name, and rows belong to a parent through RelatedSwitchGUID.
        helper.PrimarySortField = Schema.FeatureKeyMap.Fields.Feature_Key_Map.ToString()
        helper.ParentGuidFieldName = Schema.FeatureKeyMap.Fields.RelatedSwitchGUID.ToString()
        helper.SourceSchema = New Schema.FeatureKeyMap
        helper.Displays.InsertUpdate = "FeatureKeyMap.InsertUpdate"
        helper.Displays.List = "FeatureKeyMap.List"
        Return helper
    End Function

    ''' <summary>
    ''' Only the LISTALLKEYS key is handled here, by exact case-sensitive match; every other key
    ''' goes to the base class.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)
        Select Case p_modelState.ActionKey
            Case "FeatureKeyMap.LIST.LISTALLKEYS"
                Do_ListAllKeys(p_modelState, m_UserPrivs)

            Case Else
                MyBase.ManageCustomActionKey(p_modelState)

        End Select
    End Sub


    ''' <summary>
    ''' Picks one of three queries: a GUID in the model state wins, otherwise a SwitchType,
    ''' otherwise an unfiltered list.
    ''' </summary>
    Protected Overrides Sub DoList(ByVal modState As Utilities.ModelState)
        Dim dbHelper As New DisplayBuilderHelper
        Dim fkm As New Schema.FeatureKeyMap

        Try
            Dim retDs As DataSet
            ' Assigning Nothing gives Guid.Empty, so a GUID entry holding Guid.Empty also ends in
            ' the unfiltered list, because the ElseIf leaves SwitchType at -1.
            Dim guidParent As Guid = Nothing
            Dim SwitchType As Integer = -1

            If modState.HashTable.Contains("GUID") Then
                ' DirectCast needs a boxed Guid here; any other type throws, and the Catch below
                ' stores that exception.
                guidParent = DirectCast(modState.HashTable("GUID"), Guid)
            ElseIf modState.HashTable.Contains("SwitchType") Then
                SwitchType = CInt(modState.HashTable("SwitchType"))
            End If


            If guidParent <> Guid.Empty Then
                retDs = dbHelper.BuildDisplayDataByUserPrivileges("FeatureKeyMap.List", m_UserPrivs, guidParent, fkm.Fn(Schema.FeatureKeyMap.Fields.RelatedSwitchGUID), Nothing, modState, Nothing)
            ElseIf SwitchType <> -1 Then
                Dim search As New Search.Group(Unique.Utilities.Search.SearchOperator.[AND])
                search.AddItemToSearch(New Search.Item(fkm.Fn(Schema.FeatureKeyMap.Fields.switch_Type), "=", SwitchType, DbType.Int32, "", Unique.Utilities.Search.SimpleSqlFunctionType.None))
                retDs = MyBase.DoList_WithSearch(modState, search)

            Else
                retDs = dbHelper.BuildDisplayDataByUserPrivileges("FeatureKeyMap.List", m_UserPrivs, CType(Nothing, String), Nothing, modState)
            End If

            ' Add throws if a "DataSet" entry already exists, unlike the indexer assignment on the
            ' next line, which overwrites.
            modState.HashTable.Add("DataSet", retDs)

            modState.HashTable("UseWopr") = SystemSettings.Use_Wopr
            ManageSavedSearches(modState)
        Catch ex As Exception
            ' Errors are not rethrown; callers must check modState.Exception.
            modState.Exception = ex
        End Try
    End Sub

    Private Sub Do_ListAllKeys(ByVal modelState As Utilities.ModelState, ByVal privs As Privileges)
        Dim dbHelper As New DisplayBuilderHelper

        Try
            Dim retDs As DataSet
            ' Uses the separate FeatureKeyMapFeatureIndex.List display and passes no model state
            ' to the builder.
            retDs = dbHelper.BuildDisplayDataByUserPrivileges("FeatureKeyMapFeatureIndex.List", privs, CType(Nothing, String), Nothing, Nothing)

            modelState.HashTable.Add("DataSet", retDs)
        Catch ex As Exception
            modelState.Exception = ex
        End Try
    End Sub


    ''' <summary>
    ''' For each feature of the key map, finds or adds a matching row in setButtonTable, then adds
    ''' one SetButtonFeatures row pointing at that button to the returned table. setButtonTable is
    ''' changed in place, and nothing in the returned table is saved here.
    ''' </summary>
    Public Function DoFeatureKeyMapSetButtonFeatures(ByVal setGuid As Guid, _
            ByVal fkmGuid As Guid, ByRef setButtonTable As DataTable, _
            ByVal userPrivs As Privileges) As DataTable

        ' Stored first so that GetCurrentFkmFeatures runs its query with these privileges.
        m_UserPrivs = userPrivs
        'Create empty table with real schema as the initial return value
        Dim sbfTable As DataTable = GetSetButtonFeaturesTable()

        'Query string in btn table and lookup feature key data to make new feature assignment stream per button
        Dim btnTableSearchString As String = Schema.SetButton.Fields.feature_guid.ToString() & "={0} AND " & Schema.SetButton.Fields.keymap_guid.ToString() & "={1}"

        'Get all FKMDetail features
        Dim features As DataTable = GetCurrentFkmFeatures(fkmGuid)
        For Each feature As DataRow In features.Rows
            Dim currentId As Guid
            Dim feature_guid As Integer
            Dim keymap_guid As Integer

            ' Both values are converted to Integer, so the filter below compares numbers; for
            ' example, 12 and 3 give "feature_guid=12 AND keymap_guid=3".
            feature_guid = CInt(feature(Schema.View.FeatureKeyMapFeaturesDetailed.Fields.FeatureGUID.ToString()))
            keymap_guid = CInt(feature(Schema.View.FeatureKeyMapFeaturesDetailed.Fields.FkmGUID.ToString()))

            If setButtonTable.Select(String.Format(btnTableSearchString, feature_guid, keymap_guid)).Length > 0 Then
                ' If several rows match, the first one's GUID is used.
                currentId = CType(setButtonTable.Select(String.Format(btnTableSearchString, feature_guid, keymap_guid))(0)("GUID"), Guid)
                ' The old feature rows of a reused button are deleted in the database at once,
                ' before the caller saves the rows returned here.
                DeleteExistingButtonFeatures(currentId)
            Else
                ' A new button gets a fresh GUID and is tied to setGuid and to this feature and
                ' key map.
                currentId = Guid.NewGuid
                Dim setBtnRow As DataRow = setButtonTable.NewRow
                setBtnRow(Schema.SetButton.Fields.guid.ToString()) = currentId
                setBtnRow(Schema.SetButton.Fields.SetGUID.ToString()) = setGuid
                setBtnRow(Schema.SetButton.Fields.feature_guid.ToString()) = feature_guid
                setBtnRow(Schema.SetButton.Fields.keymap_guid.ToString()) = keymap_guid
                setButtonTable.Rows.Add(setBtnRow)
            End If


            'Create a SetButtonFeature record to add to the return table
            Dim dr As DataRow = sbfTable.NewRow
            dr(Schema.SetButtonFeatures.Fields.SetButtonGUID.ToString()) = currentId
            dr(Schema.SetButtonFeatures.Fields.feature_status.ToString()) = feature(Schema.View.FeatureKeyMapFeaturesDetailed.Fields.feature_status.ToString())
            ' The feature text starts empty; only the button link and the feature status are
            ' copied from the key map feature.
            dr(Schema.SetButtonFeatures.Fields.Switch_Feature_Text.ToString()) = String.Empty
            sbfTable.Rows.Add(dr)
        Next

        Return sbfTable
    End Function

    Private Function GetSetButtonFeaturesTable() As DataTable
        'Returns a DataTable that contains the schema/no records of 
        '    the SetButtonFeatures table

        'Create a Dao object to use.  No super Id or guid is used, as this is a table built on the fly
        Dim dao As DAOHelper = New DAOHelper(Nothing, Nothing, Nothing)
        'Create a DaoCommandBuilder to actually build the select statement
        Dim cmdBuilder As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(dao)
        ' Only the column layout of this query is used, because FillSchema below reads no rows.
        cmdBuilder.AddRawSQLText("SELECT * FROM SetButtonFeatures")  'might as well get all the columns

        Dim table As DataTable = New DataTable("SetButtonFeatures")
        Using cmd As DbCommand = cmdBuilder.BuildDbCommand(True)
            ' Loads the SetButtonFeatures column definitions into an empty table, so new rows
            ' match the database schema.
            dao.FillSchema(table, cmd)
        End Using
        Return table
    End Function

    Private Function GetCurrentFkmFeatures(ByVal fkmGuid As Guid) As DataTable
        ' Runs the FeatureKeyMapFeaturesDetailed list action for this key map and reads its result
        ' back from the "DataSet" entry that the action fills.
        Dim fkmdState As New ModelState("FeatureKeyMapFeaturesDetailed.LIST")
        fkmdState.HashTable.Add("GUID", fkmGuid)
        Dim fkmd As New FeatureKeyMapFeaturesDetailed
        fkmd.ProcessRequest(fkmdState, m_UserPrivs)
        Dim ds As DataSet = DirectCast(fkmdState.HashTable("DataSet"), DataSet)
        Return ds.Tables("FeatureKeyMapFeaturesDetailed")
    End Function


    ''' <summary>
    ''' Removes every SetButtonFeatures row of one set button, using a typed Guid expression rather
    ''' than text built from the value.
    ''' </summary>
    Public Sub DeleteExistingButtonFeatures(ByVal setButtonGuid As Guid)

        'Create a Dao object to use.  No super Id or guid is used
        Dim dao As DAOHelper = New DAOHelper(Nothing, Nothing, Nothing)
        'Create a DaoCommandBuilder to actually build the delete statement
        Dim cmdBuilder As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(dao)

        'Add the delete statement and where clause
        cmdBuilder.AddRawSQLText("DELETE FROM SetButtonFeatures WHERE ")
        'Add the setButtonGuid to the where clause
        cmdBuilder.AddSQLExpression(Schema.SetButtonFeatures.Fields.SetButtonGUID.ToString(), "=", setButtonGuid, DbType.Guid)

        Using cmd As DbCommand = cmdBuilder.BuildDbCommand(True)
            dao.DB.ExecuteNonQuery(cmd)
        End Using

    End Sub

    ''' <summary>
    ''' Maps each key map name under the switch to its GUID: column 1 becomes the key and column 0
    ''' the value. Hashtable.Add throws if two key maps under one switch share a name.
    ''' </summary>
    Friend Shared Function ListFKMBySwitch(ByVal switchGuid As Guid, ByVal daoHelper As DAOHelper) As Hashtable
        Dim cmdBuilder As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(daoHelper)

        cmdBuilder.AddRawSQLText("SELECT " & Schema.FeatureKeyMap.Fields.guid.ToString() & "," & Schema.FeatureKeyMap.Fields.Feature_Key_Map.ToString() & " FROM ")
        cmdBuilder.AddRawSQLText("FeatureKeyMap WHERE ")
        cmdBuilder.AddSQLExpression(Schema.FeatureKeyMap.Fields.RelatedSwitchGUID.ToString(), "=", switchGuid, DbType.Guid)

        ' The Using disposes the reader even though Return runs inside the block.
        Using rdr As IDataReader = daoHelper.DB.ExecuteReader(cmdBuilder.BuildDbCommand(True))
            Dim tbl As Hashtable = New Hashtable
            While rdr.Read
                tbl.Add(rdr(1), rdr(0))
            End While

            Return tbl
        End Using

    End Function

    ''' <summary>
    ''' Convenience overload that creates its own DAOHelper with no identifiers.
    ''' </summary>
    Friend Function DoRealListByGroup(ByVal fkmGuid As Guid) As DataTable
        Dim dao As DAOHelper = New DAOHelper(Nothing, Nothing, Nothing)

        Return DoRealListByGroup(fkmGuid, dao)
    End Function

    ''' <summary>
    ''' Loads every FeatureKeyMapFeatIndex row for the key map.
    ''' </summary>
    Friend Function DoRealListByGroup(ByVal fkmGuid As Guid, ByVal daoHelper As DAOHelper) As DataTable
        Dim cmdBuilder As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(daoHelper)

        cmdBuilder.AddRawSQLText("SELECT * FROM FeatureKeyMapFeatIndex WHERE ")
        cmdBuilder.AddSQLExpression(Schema.FeatureKeyMapFeatIndex.Fields.FkmGUID.ToString(), "=", fkmGuid, DbType.Guid)

        Dim tbl As DataTable = Nothing
        DataTableLoader.FillTable(tbl, daoHelper, cmdBuilder.BuildDbCommand(True))
        ' tbl goes in as Nothing, so it is named only after FillTable has supplied it.
        tbl.TableName = "FeatureKeyMapFeatIndex"

        Return tbl
    End Function

    ''' <summary>
    ''' Maps feature name to feature_guid for one switch type, limited to rows whose feature_status
    ''' is 4. Duplicate names within that set make Add throw.
    ''' </summary>
    Friend Shared Function ListManufactuer_Feature_Name(ByVal switch_Type As Byte, ByVal daoHelper As DAOHelper) As Hashtable
        Dim cmdBuilder As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(daoHelper)

        cmdBuilder.AddRawSQLText("SELECT " & Schema.SwitchFeatureCode.Fields.feature_guid.ToString() & "," & Schema.SwitchFeatureCode.Fields.feature_name.ToString() & " FROM ")
        cmdBuilder.AddRawSQLText("SwitchFeatureCode WHERE ")
        ' The Byte switch type is sent as DbType.Int16.
        cmdBuilder.AddSQLExpression(Schema.SwitchFeatureCode.Fields.switch_type.ToString(), "=", switch_Type, DbType.Int16)

        cmdBuilder.AddRawSQLText(" AND ")
        cmdBuilder.AddSQLExpression(Schema.SwitchFeatureCode.Fields.feature_status.ToString(), "=", CByte(4), DbType.Byte)


        Using rdr As IDataReader = daoHelper.DB.ExecuteReader(cmdBuilder.BuildDbCommand(True))
            Dim tbl As Hashtable = New Hashtable
            While rdr.Read
                tbl.Add(rdr(1), rdr(0))
            End While

            Return tbl
        End Using
    End Function

    ''' <summary>
    ''' Returns the GUID of the key map with the given name under the given switch, taken from the
    ''' first column of the first row returned.
    ''' </summary>
    Public Shared Function DoGetFKM(ByVal switchGUID As Guid, ByVal fkmName As String) As Guid
        Dim daoHelper As DAOHelper = New DAOHelper(Nothing, Nothing, Nothing)
        Dim cmd As DbCommand = GetFKMCommand(daoHelper, switchGUID, fkmName)
        Return DirectCast(daoHelper.DB.ExecuteScalar(cmd), Guid)
    End Function

    ''' <summary>
    ''' Both compared values go in as typed parameters, while column and table names come from the
    ''' schema object, so only fixed names enter the SQL text.
    ''' </summary>
    Private Shared Function GetFKMCommand(ByVal dao As DAOHelper, ByVal switchGUID As Guid, ByVal fkmName As String) As DbCommand
        Dim fkm As New Schema.FeatureKeyMap
        Dim cmdBuilder As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(dao)
        cmdBuilder.AddRawSQLText("SELECT " & fkm.Fn(Schema.FeatureKeyMap.Fields.guid) & " FROM " & fkm.TableName)
        cmdBuilder.AddRawSQLText(" WHERE " & fkm.Fn(Schema.FeatureKeyMap.Fields.RelatedSwitchGUID) & " = ")
        cmdBuilder.AddSQLParameter(fkm.Fn(Schema.FeatureKeyMap.Fields.RelatedSwitchGUID), switchGUID, DbType.Guid)
        ' The opening parenthesis here is closed at the end, once the name parameter has been
        ' added.
        cmdBuilder.AddRawSQLText(" AND " & "(" & fkm.Fn(Schema.FeatureKeyMap.Fields.Feature_Key_Map) & " = ")
        cmdBuilder.AddSQLParameter(fkm.Fn(Schema.FeatureKeyMap.Fields.Feature_Key_Map), fkmName, DbType.String)
        cmdBuilder.AddRawSQLText(")")
        Return cmdBuilder.BuildDbCommand(True)
    End Function

End Class
