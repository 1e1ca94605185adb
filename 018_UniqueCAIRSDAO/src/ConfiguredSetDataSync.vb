' Handles data access for one kind of switch sync record, with every query scoped to a sync
' project GUID. The list action builds a search group from the project GUID, processing state and
' not-in-switch flag. It lets the base class fill a DataSet, then relabels and hides columns. Two
' custom action keys read the project GUID from the model state hashtable. One sums status counts
' in a single SELECT and reports whether any row is still processing; the other runs an UPDATE
' that sets a processing state and returns the row count. Table names and extra search criteria go
' through overridable methods, so subclasses point the same SQL at their own tables.
Imports Unique.CoreBase.ActionBase
Imports Unique.Meta
Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports Unique.CUtil
Imports Unique.CoreBase.Exceptions
Imports Unique.CoreBase
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common

''' <summary>
''' Subclasses pass their own helper through the protected constructor and override GetCounts,
''' IsProcessing, SetRecordsToInProcess and AddAdditionalSearchCriteria. The two custom actions only
''' reach the database through those members, so the SQL they run follows the subclass.
''' </summary>
Public Class ConfiguredSetDataSync
    Inherits DAOBase

    Public Sub New()
        ' The parameterless constructor takes its configuration from the private Shared Settings
        ' defaults for the view.
        MyBase.New(Settings())
    End Sub

    ''' <summary>
    ''' This is the entry point for subclasses, because Settings is private to this class and they
    ''' must build their own helper.
    ''' </summary>
    Protected Sub New(ByVal settings As DAOBaseHelper)
        MyBase.New(settings)
    End Sub

    ''' <summary>
    ''' Both the parent key and the delete key are the sync project GUID column. Rows are read
    ''' through the ConfiguredSetDataSyncView schema, and the list and edit displays are named here.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper
        Dim DAO As New DAOBaseHelper(New Unique.CAIRS.Common.Actions.ConfiguredSetDataSync, "ConfiguredSetDataSync")
        DAO.ParentGuidFieldName = SwitchSyncCommonFields.SyncProjectGUID.ToString
        DAO.DeleteFieldName = SwitchSyncCommonFields.SyncProjectGUID.ToString
        DAO.SourceSchema = New Unique.CAIRS.Common.Schema.View.ConfiguredSetDataSyncView
        DAO.Displays.InsertUpdate = "ConfiguredSetDataSync.InsertUpdate"
        DAO.Displays.List = "ConfiguredSetDataSync.List"
        Return DAO
    End Function

    Protected Overrides Sub DoList(ByVal p_modelState As Unique.Utilities.ModelState)
        p_modelState.HashTable("NoDropDown") = True     'Don't build drop downs.
        ' GUID is required by the search. Processing_State is read as a Byte, so a missing entry
        ' comes back as Nothing and converts to 0. NotInSwitchRecords is optional and defaults to
        ' False.
        Dim guid1 As Guid = p_modelState.HashTable("GUID")
        Dim SyncState As DTO.Table.SwitchSyncProject.SyncRecordProcessingState = CType(p_modelState.HashTable(SwitchSyncCommonFields.Processing_State.ToString), Byte)
        Dim notInSwitchRecords As Boolean = False
        If p_modelState.HashTable.Contains("NotInSwitchRecords") Then notInSwitchRecords = p_modelState.HashTable("NotInSwitchRecords")
        Dim srchGrps As New SyncProjectSearchGroups(guid1, SyncState, notInSwitchRecords)
        Dim grpToSearch As Unique.Utilities.Search.Group = srchGrps.GetSearchGroup
        MyBase.DoList(p_modelState, grpToSearch, Nothing)
        ' Reads back the DataSet that the base listing left in the hashtable; only its first table
        ' is adjusted.
        Dim ds As DataSet = p_modelState.HashTable("DataSet")
        For i As Integer = 0 To ds.Tables(0).Columns.Count - 1
            Dim dc As DataColumn = ds.Tables(0).Columns(i)
            'Puts CAIRS in the field names to denote that it is the CAIRS value
            If dc.ColumnName.Contains("_CAIRS") Then
                ' The Contains check stops the suffix being added twice, which would give " CAIRS
                ' CAIRS".
                If Not dc.Caption.Contains(" CAIRS") Then dc.Caption &= " CAIRS"
            End If
            'Change the visible columns from the default of mostly everything visible
            If notInSwitchRecords AndAlso Not dc.ColumnName.Contains("_CAIRS") AndAlso i > 4 Then
                Unique.CAIRS.Common.Display.Properties.ColumnVisible(dc, True) = False
            ElseIf SyncState = DTO.Table.SwitchSyncProject.SyncRecordProcessingState.Complete AndAlso dc.ColumnName.Contains("_CAIRS") AndAlso Not notInSwitchRecords Then
                Unique.CAIRS.Common.Display.Properties.ColumnVisible(dc, True) = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' Routes the two sync-specific keys and passes every other key to the base handler. Subclasses
    ''' map their own key prefixes onto the same two methods.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Unique.Utilities.ModelState)
        Select Case p_modelState.ActionKey
            Case "ConfiguredSetDataSync.LIST.GetStatusCounts"
                DoGetStatusCounts(p_modelState)
            Case "ConfiguredSetDataSync.UPDATE.SetGoodRecordsToInProcess"
                DoSetGoodRecordsToInProcess(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    ''' <summary>
    ''' Puts a formatted summary in ReturnMessage, and in ReturnValue a Boolean that is True while
    ''' any row of the project is still processing.
    ''' </summary>
    Protected Sub DoGetStatusCounts(ByVal p_modelState As ModelState)
        If p_modelState.HashTable.Contains("GUID") = False Then Throw New ArgumentNullException("GUID is a required field")
        Dim guidToSearch As Guid = CType(p_modelState.HashTable("GUID"), Guid)
        Dim returnMessageFormat As String = "Total: {0}, Out of Sync: {1}, Not in cairs: {2}, Not in Switch: {3} , Unable to Sync: {4}, In Sync: {5}"
        ' An aggregate SELECT with no GROUP BY always returns exactly one row, so Rows(0) exists
        ' even for a project with no records.
        Dim countsRow As DataRow = GetCounts(guidToSearch, "ConfiguredSetDataSyncView").Rows(0)
        ' For a project with no rows, Total is 0 and each SUM is NULL. The NULL values are DBNull
        ' and print as empty text, giving "Total: 0, Out of Sync: , ...".
        Dim message As String = String.Format(returnMessageFormat, countsRow("Total"), countsRow("OutOfSync"), countsRow("NotInCAIRS"), countsRow("NotInSwitch"), countsRow("UnableToSync"), countsRow("InSync"))
        p_modelState.HashTable("ReturnMessage") = message
        p_modelState.HashTable("ReturnValue") = IsProcessing(guidToSearch, "ConfiguredSetDataSyncView")
    End Sub

    ''' <summary>
    ''' Builds one SELECT of conditional sums over tableName and loads it into a DataTable. Enum
    ''' values are inlined as integer text; only the project GUID is added through AddSQLExpression.
    ''' </summary>
    Protected Overridable Function GetCounts(ByVal projectGuid As Guid, ByVal tableName As String) As DataTable
        Dim DAO As New DAOHelper(Nothing, Nothing, Nothing)
        Dim Cmd As New Unique.CAIRS.DAO.DAOHelper.DAOCommandBuilder(DAO)
        Dim inSync As String = GetProcessValueFromEnum(DTO.Table.SwitchSyncProject.SyncRecordProcessingState.Complete)
        Dim inProcess As String = GetProcessValueFromEnum(DTO.Table.SwitchSyncProject.SyncRecordProcessingState.Processing)
        Dim inProgress As String = GetProcessValueFromEnum(DTO.Table.SwitchSyncProject.SyncRecordProcessingState.Processing)
        Dim notInSwitch As String = GetRecordValueFromEnum(DTO.Table.SwitchSyncProject.SwitchSyncRecordState.Not_In_Switch)
        ' Each SUM(CASE ...) counts the rows that match its condition. The aliases are the column
        ' names that DoGetStatusCounts reads.
        Cmd.AddRawSQLText("SELECT COUNT(*) AS [Total], ")
        Cmd.AddRawSQLText("SUM(CASE WHEN Processing_State = " & inSync & " THEN 1 ELSE 0 END) AS InSync, ")
        Cmd.AddRawSQLText("SUM(CASE WHEN Record_State = " & notInSwitch & " THEN 1 ELSE 0 END) AS NotInSwitch, ")
        'This is done in a subcall so that it can be called for both OutOfSync and NotInCairs
        GetOutOfSyncSubCount(Cmd, "OutOfSync", DTO.Table.SwitchSyncProject.SwitchSyncRecordState.Out_Of_Sync)
        GetOutOfSyncSubCount(Cmd, "NotInCAIRS", DTO.Table.SwitchSyncProject.SwitchSyncRecordState.Not_In_CAIRS)
        ' UnableToSync counts rows whose Status contains EXCEPTION, leaving out rows that are
        ' complete, processing or not in switch. A NULL Status never matches LIKE, so such rows
        ' are not counted here.
        Cmd.AddRawSQLText("SUM(CASE WHEN (Status LIKE '%EXCEPTION%' AND Processing_State <> " & inSync)
        Cmd.AddRawSQLText(" AND Processing_State <> " & inProgress)
        Cmd.AddRawSQLText(" AND Record_State <> " & notInSwitch & ") THEN 1 ELSE 0 END) AS" & " UnableToSync ")
        ' tableName goes into the SQL text as-is; the callers and overrides pass fixed names.
        Cmd.AddRawSQLText("FROM " & tableName & " WHERE ")
        Cmd.AddSQLExpression(SwitchSyncCommonFields.SyncProjectGUID.ToString, "=", projectGuid, DbType.Guid)
        Dim dbCmd As System.Data.Common.DbCommand = Cmd.BuildDbCommand(True)
        Dim FoundDataTable As DataTable = Nothing
        DataTableLoader.FillTable(FoundDataTable, DAO, dbCmd)
        Return FoundDataTable
    End Function

    ''' <summary>
    ''' Appends one SUM column that counts rows in recordState which are neither complete nor
    ''' processing and whose Status is NULL or lacks EXCEPTION. Two WHEN branches are needed because
    ''' NOT LIKE on a NULL Status is unknown rather than true. For example, a row with a NULL Status
    ''' in the given state hits the first branch and adds 1. The trailing comma relies on GetCounts
    ''' adding more columns afterwards.
    ''' </summary>
    Private Sub GetOutOfSyncSubCount(ByVal cmdBldr As DAOHelper.DAOCommandBuilder, ByVal fieldName As String, ByVal recordState As DTO.Table.SwitchSyncProject.SwitchSyncRecordState)
        Dim inSync As String = GetProcessValueFromEnum(DTO.Table.SwitchSyncProject.SyncRecordProcessingState.Complete)
        Dim inProcess As String = GetProcessValueFromEnum(DTO.Table.SwitchSyncProject.SyncRecordProcessingState.Processing)
        Dim state As String = GetRecordValueFromEnum(recordState)
        cmdBldr.AddRawSQLText("SUM(CASE WHEN (Status IS NULL AND Processing_State <> " & inSync)
        cmdBldr.AddRawSQLText(" AND Processing_State <> " & inProcess)
        cmdBldr.AddRawSQLText(" AND Record_State = " & state & ")")
        cmdBldr.AddRawSQLText(" THEN 1 WHEN (Status NOT LIKE '%EXCEPTION%' AND Processing_State <> " & inSync)
        cmdBldr.AddRawSQLText(" AND Processing_State <> " & inProcess)
        cmdBldr.AddRawSQLText(" AND Record_State = " & state & ") THEN 1 ELSE 0 END) As " + fieldName + ", ")
    End Sub

    ''' <summary>
    ''' Turns an enum member into its integer as text for inlining into SQL; a member whose value is
    ''' 2 becomes "2".
    ''' </summary>
    Private Function GetProcessValueFromEnum(ByVal processingState As DTO.Table.SwitchSyncProject.SyncRecordProcessingState) As String
        Return CType(processingState, Integer).ToString
    End Function

    Private Function GetRecordValueFromEnum(ByVal processingState As DTO.Table.SwitchSyncProject.SwitchSyncRecordState) As String
        Return CType(processingState, Integer).ToString
    End Function


    ''' <summary>
    ''' Counts the project's rows in tableName whose Processing_State equals Processing, with the
    ''' GUID and the state added as parameters. Returns True when the count is above zero.
    ''' </summary>
    Protected Overridable Function IsProcessing(ByVal projectGuid As Guid, ByVal tableName As String) As Boolean
        Dim DAO As New DAOHelper(Nothing, Nothing, Nothing)
        Dim Cmd As New Unique.CAIRS.DAO.DAOHelper.DAOCommandBuilder(DAO)
        Cmd.AddRawSQLText("SELECT COUNT(*) ")
        Cmd.AddRawSQLText("FROM " & tableName & " WHERE ")
        Cmd.AddSQLExpression(SwitchSyncCommonFields.SyncProjectGUID.ToString, "=", projectGuid, DbType.Guid)
        Cmd.AddRawSQLText(" AND ")
        Cmd.AddSQLExpression(SwitchSyncCommonFields.Processing_State.ToString, "=", DTO.Table.SwitchSyncProject.SyncRecordProcessingState.Processing, DbType.Int32)
        Dim dbCmd As System.Data.Common.DbCommand = Cmd.BuildDbCommand(True)
        Dim ProcessingRowCount As Integer = DAO.DB.ExecuteScalar(dbCmd)
        Return ProcessingRowCount > 0
    End Function

    ''' <summary>
    ''' Requires GUID; NotInSwitchRecords defaults to False. Convert.ToString turns a missing
    ''' SearchText into an empty string, which skips the extra criteria. ReturnValue receives the
    ''' number of rows updated.
    ''' </summary>
    Protected Sub DoSetGoodRecordsToInProcess(ByVal p_modelState As ModelState)
        If p_modelState.HashTable.Contains("GUID") = False Then Throw New ArgumentNullException("GUID is a required field")
        Dim guidToSearch As Guid = CType(p_modelState.HashTable("GUID"), Guid)
        Dim notInSwitchRecords As Boolean = False
        If p_modelState.HashTable.Contains("NotInSwitchRecords") Then notInSwitchRecords = p_modelState.HashTable("NotInSwitchRecords")
        Dim numUpdated As Integer = SetRecordsToInProcess(guidToSearch, "ConfiguredSetDataSync", Convert.ToString(p_modelState.HashTable("SearchText")), notInSwitchRecords)
        p_modelState.HashTable("ReturnValue") = numUpdated
    End Sub

    ''' <summary>
    ''' Builds UPDATE tableName SET Processing_State = InProcess WHERE &lt;state filter&gt; AND
    ''' &lt;project GUID&gt; [AND (&lt;extra criteria&gt;)] and returns the affected row count. If
    ''' search text was given and nothing matched, it throws InformationMessageException, so the
    ''' user sees a message instead of 0.
    ''' </summary>
    Protected Overridable Function SetRecordsToInProcess(ByVal projectGuid As Guid, ByVal tableName As String, ByVal searchCriteriaText As String, ByVal notInSwitch As Boolean) As Integer
        Dim DAO As New DAOHelper(Nothing, Nothing, Nothing)
        Dim Cmd As New Unique.CAIRS.DAO.DAOHelper.DAOCommandBuilder(DAO)
        Dim Status As String = SwitchSyncCommonFields.Status.ToString
        Dim ProcessState As String = SwitchSyncCommonFields.Processing_State.ToString
        Dim RecordState As String = SwitchSyncCommonFields.Record_State.ToString
        Dim InProcess As Byte = 1
        Dim InSync As Byte = 2
        Dim InProgress As Byte = 3
        Dim NotInSwitchState As Byte = 3
        Cmd.AddRawSQLText("UPDATE ")
        Cmd.AddRawSQLText(tableName)
        Cmd.AddRawSQLText(" SET ")
        Cmd.AddSQLExpression(ProcessState, "=", InProcess, DbType.Byte)
        ' Each branch below supplies the first WHERE condition, and AddAndClause then joins the
        ' project filter to it.
        Cmd.AddWhereClause()
        'Handles if searching by not in switch values.
        If notInSwitch Then
            ' In this mode only Record_State selects rows; status and processing state are not
            ' checked.
            Cmd.AddSQLExpression(RecordState, "=", NotInSwitchState, DbType.Byte)
        Else
            ' Two AND groups are joined by OR, matching the two WHEN branches of
            ' GetOutOfSyncSubCount: a NULL Status, or a Status without EXCEPTION. Each group
            ' applies the same state exclusions. The IS NULL group is needed because NOT LIKE
            ' alone never matches a NULL Status.
            Dim searchGroup As New Unique.Utilities.Search.Group(SearchOperator.[OR])
            Dim group1 As New Unique.Utilities.Search.Group(SearchOperator.[AND])
            group1.AddItemToSearch(New Unique.Utilities.Search.Item(Status, " IS ", DBNull.Value, DbType.String, "", SimpleSqlFunctionType.None))
            group1.AddItemToSearch(New Unique.Utilities.Search.Item(ProcessState, "<>", InSync, DbType.Byte, "", SimpleSqlFunctionType.None))
            group1.AddItemToSearch(New Unique.Utilities.Search.Item(ProcessState, "<>", InProgress, DbType.Byte, "", SimpleSqlFunctionType.None))
            group1.AddItemToSearch(New Unique.Utilities.Search.Item(RecordState, "<>", NotInSwitchState, DbType.Byte, "", SimpleSqlFunctionType.None))
            searchGroup.AddGroupToSearch(group1)
            Dim group2 As New Unique.Utilities.Search.Group(SearchOperator.[AND])
            group2.AddItemToSearch(New Unique.Utilities.Search.Item(Status, " NOT LIKE ", "%EXCEPTION%", DbType.String, "", SimpleSqlFunctionType.None))
            group2.AddItemToSearch(New Unique.Utilities.Search.Item(ProcessState, "<>", InSync, DbType.Byte, "", SimpleSqlFunctionType.None))
            group2.AddItemToSearch(New Unique.Utilities.Search.Item(ProcessState, "<>", InProgress, DbType.Byte, "", SimpleSqlFunctionType.None))
            group2.AddItemToSearch(New Unique.Utilities.Search.Item(RecordState, "<>", NotInSwitchState, DbType.Byte, "", SimpleSqlFunctionType.None))
            searchGroup.AddGroupToSearch(group2)
            Cmd.AddWhereClauseFromSearchGroup(searchGroup, False)
        End If
        Cmd.AddAndClause()
        Cmd.AddSQLExpression(SwitchSyncCommonFields.SyncProjectGUID.ToString, "=", projectGuid, DbType.Guid)
        'Handles adding additional search criteria that can be different by schema
        If Not String.IsNullOrEmpty(searchCriteriaText) Then
            ' The parentheses keep the OR-joined criteria inside the project filter. Without them,
            ' "A AND B OR C" would also update rows of other projects that match C.
            Cmd.AddRawSQLText(" AND (")
            AddAdditionalSearchCriteria(projectGuid, Cmd, searchCriteriaText, notInSwitch)
            Cmd.AddRawSQLText(")")
        End If
        Dim dbCmd As System.Data.Common.DbCommand = Cmd.BuildDbCommand(True)
        Dim Counter As Integer = DAO.DB.ExecuteNonQuery(dbCmd)
        If Not String.IsNullOrEmpty(searchCriteriaText) Then
            If Counter = 0 Then Throw New InformationMessageException(String.Format("The search, {0}, did not match any records.", searchCriteriaText))
        End If
        Return Counter
    End Function

    ''' <summary>
    ''' Matches searchText by OR on three things: the functional name; the GUID of the first number
    ''' plan row with that directory number; or the GUID of the first port row with that port
    ''' designation. In not-in-switch mode the compared columns get the _CAIRS suffix, so Fn becomes
    ''' Fn_CAIRS.
    ''' </summary>
    Protected Overridable Sub AddAdditionalSearchCriteria(ByVal projectGuid As Guid, ByVal cmdBldr As DAOHelper.DAOCommandBuilder, ByVal searchText As String, ByVal notInSwitch As Boolean)
        Dim setDetail As New Schema.View.ConfiguredSetButtonDetails.QuerySchema
        Dim number As New Schema.NumberPlanListing
        Dim ports As New Schema.PortDetail
        Dim fieldAppend As String = String.Empty
        If notInSwitch Then fieldAppend = "_CAIRS"
        'Config set functional name section
        cmdBldr.AddSQLExpression(Schema.View.ConfiguredSetButtonDetails.SpecialFields.Fn.ToString & fieldAppend, "=", searchText, DbType.String)
        cmdBldr.AddOrClause()
        'PBX directory number section (DNLYNX)
        cmdBldr.AddRawSQLText(String.Format("{0}{1} {2} ", setDetail.dl.Fn(Schema.DirectoryLine.Fields.GUID, False), fieldAppend, "="))
        ' TOP 1 keeps the subquery scalar when several rows share the number. If none match, the
        ' subquery yields NULL, and this OR branch matches nothing.
        cmdBldr.AddRawSQLText(String.Format("(SELECT TOP 1 {0} FROM {1} WHERE ", "GUID", number.TableName))
        cmdBldr.AddSQLExpression(number.Fn(Schema.NumberPlanListing.Fields.Directory_Number, True), "=", searchText, DbType.String)
        cmdBldr.AddRawSQLText(")")
        cmdBldr.AddOrClause()
        'PBX port section (PORTID)
        cmdBldr.AddRawSQLText(String.Format("{0}{1} {2} ", setDetail.main.Fn(Schema.SetMain.Fields.PortGUID, False), fieldAppend, "="))
        ' The port lookup follows the same pattern: the first matching port GUID, or NULL when
        ' there is none.
        cmdBldr.AddRawSQLText(String.Format("(SELECT TOP 1 {0} FROM {1} WHERE ", "GUID", ports.TableName))
        cmdBldr.AddSQLExpression(ports.Fn(Schema.PortDetail.Fields.Port_Designation_Type, True), "=", searchText, DbType.String)
        cmdBldr.AddRawSQLText(")")
    End Sub


End Class
