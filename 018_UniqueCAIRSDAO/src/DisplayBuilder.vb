' Builds and runs the SELECT for one configured display. It loads the display definition: the
' default rows, a profile's rows, or rows built in code, then overlays the user's saved column
' settings. It turns that definition into SQL over the display's source table or view, adding
' privilege limits by site, organization, account or ownership, the caller's search, paging,
' grouping or a select override. It then fills a DataSet or returns a reader. Afterwards,
' Fill_AfterDisplayBuilt gives the columns their display properties, captions and defaults and
' builds the dropdown tables. The model state hashtable carries requests, a connection and flags
' in, and counts and block size out; the Fill steps must keep their order because each may extend
' the shared search group and ORDER BY text or replace the data adapter used by later steps.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common
Imports Unique.Utilities.Tables
Imports Unique.CAIRS.Common.Helpers


''' <summary>
''' Each instance serves one display key. The profile GUID decides whether display rows come from
''' the per-profile table or the default table, and the DAOHelper supplies the database factory,
''' adapters, command builders and any connection and transaction the caller already holds.
''' </summary>
Public Class DisplayBuilder

#Region "Class Variables"
  ''' <summary>
  ''' Selects the rows read from the display customization tables and the user's saved preferences,
  ''' and is handed to the dropdown builder.
  ''' </summary>
  Private m_displayKey As String
  ''' <summary>
  ''' Guid.Empty makes GetDisplay read the default display. Any other value reads that profile's
  ''' rows, turns an empty result into an error, and is stamped into rows copied in from the code
  ''' display.
  ''' </summary>
  Private m_profileGUID As Guid
  ''' <summary>
  ''' When its ExistingConnection is set, the Fill path neither opens nor closes connections itself,
  ''' and every select command takes its ExistingTransaction.
  ''' </summary>
  Private m_daoHelper As DAOHelper
  Private m_tblName As String
#End Region

#Region "Constructor"
  Public Sub New(ByVal daoHelper As DAOHelper, ByVal displayKey As String, ByVal profileGUID As Guid)
    m_displayKey = displayKey
    m_profileGUID = profileGUID
    m_daoHelper = daoHelper
  End Sub

  ''' <summary>
  ''' m_profileGUID is not assigned here, so it keeps its default of Guid.Empty and GetDisplay reads
  ''' the default display rows.
  ''' </summary>
  Public Sub New(ByVal daoHelper As DAOHelper, ByVal displayKey As String, ByVal tblName As String)
    m_displayKey = displayKey
    m_tblName = tblName
    m_daoHelper = daoHelper
  End Sub

  Public Sub New(ByVal daoHelper As DAOHelper, ByVal displayKey As String)
    ' Passing Guid.Empty routes GetDisplay to the default display query rather than a profile's
    ' rows.
    Me.New(daoHelper, displayKey, Guid.Empty)
  End Sub
#End Region

#Region "Fill Methods"

  ''' <summary>
  ''' Fills the datatables in the data set with the necessary data
  ''' by building a query to the primary view based on the display customizations.
  ''' </summary>
  Public Sub Fill(ByVal p_modelState As Utilities.ModelState, ByVal dataSet As DataSet, ByVal itemGuid As Guid, ByVal userPrivileges As Common.Privileges, _
                  Optional ByVal sqlOrderByClause As String = Nothing, Optional ByVal primaryKey As String = "GUID", _
                  Optional ByVal customDropDownSearchGroup As Utilities.Search.Group = Nothing)
    ' A non-empty GUID becomes one equality condition on primaryKey, which is "GUID" unless the
    ' caller names another column. Guid.Empty gives an empty group, so the whole display is
    ' loaded, still subject to privilege limits.
    If Not itemGuid = Guid.Empty Then
      Dim searchItem As New Utilities.Search.Item(primaryKey, "=", itemGuid, DbType.Guid)
      Fill(p_modelState, dataSet, searchItem, userPrivileges, sqlOrderByClause, customDropDownSearchGroup)
    Else
      Fill(p_modelState, dataSet, New Utilities.Search.Group(), userPrivileges, sqlOrderByClause, customDropDownSearchGroup)
    End If
  End Sub

  Public Sub Fill(ByVal p_modelState As Utilities.ModelState, ByVal dataSet As DataSet, ByVal searchItem As Utilities.Search.Item, ByVal userPrivileges As Common.Privileges, _
                  Optional ByVal sqlOrderByClause As String = Nothing, Optional ByVal customDropDownSearchGroup As Utilities.Search.Group = Nothing)
    ' The item is wrapped in a new group because the main overload and the SQL builder work on
    ' groups. Since the group is new, search conditions appended later by the search-text step
    ' never reach the caller's objects.
    Dim searchGroup As New Utilities.Search.Group()
    searchGroup.AddItemToSearch(searchItem)
    Fill(p_modelState, dataSet, searchGroup, userPrivileges, sqlOrderByClause, customDropDownSearchGroup)
  End Sub

  ''' <summary>
  ''' Runs the full pipeline. It reads the display, opens or borrows a connection and reads the
  ''' model state flags, then builds the first query and its schema table. The search-text,
  ''' select/group-override and load-on-demand steps may then replace the adapter, and finally rows
  ''' are loaded (or only the schema is kept) and the display is decorated.
  ''' </summary>
  Public Sub Fill(ByVal p_modelState As Utilities.ModelState, ByVal dataSet As DataSet, ByVal searchGroup As Utilities.Search.Group, ByVal userPrivileges As Common.Privileges, _
                  Optional ByVal sqlOrderByClause As String = Nothing, Optional ByVal customDropDownSearchGroup As Utilities.Search.Group = Nothing _
                  , Optional ByVal SelectClauseOverrideFields As String = Nothing, Optional ByVal AddGroupByClauseFields As String = Nothing)
    'Determine the display definition table to obtain all information about the
    '   primary table/view and its field mappings

    Dim displaySchema As Display.Defaults.DisplaySchemaData = GetDisplay(userPrivileges)
    ' The display table is renamed to the source table or view name. That name is the dataset key
    ' for the loaded data, and it is also the table prefix that the ownership, site, organization
    ' and account limits read through DisplayTable.TableName.
    Dim dtDisplay As DataTable = displaySchema.DisplayTable
    dtDisplay.TableName = displaySchema.SourceSchema.TableOrViewName

    ' Fill_InitConnection opens a new connection unless the helper already carries one, in which
    ' case that connection is reused as it is.
    Dim dbConn As System.Data.Common.DbConnection = Fill_InitConnection()
    ' A non-null "DBConnection" entry in the model state takes the place of the connection opened
    ' above. The internal one is passed to Fill_CloseInternalConnection first so that it is not
    ' left open.
    If p_modelState IsNot Nothing AndAlso p_modelState.HashTable.Contains("DBConnection") Then
      If p_modelState.HashTable("DBConnection") IsNot Nothing Then
        Fill_CloseInternalConnection(dbConn)
        dbConn = CType(p_modelState.HashTable("DBConnection"), System.Data.Common.DbConnection)
      End If
    End If

    ' Every step that uses the connection is inside this Try, so the Finally closes the connection
    ' even when a query or a schema fill throws.
    Try
      'Obtain information stored for the model state during various courses of action
      Dim myProps As FillModelStateProperties = Fill_GetModelStateProperties(p_modelState, userPrivileges, displaySchema)

      'this block of code sets the site data field.  It may need to change into a utility accessible by others at a future time
      'BEGIN SITE DATA FIELD BLOCK
      Fill_GetSiteData(p_modelState, userPrivileges, displaySchema)
      'END SITE DATA FIELD BLOCK

      searchGroup = Fill_SetSearchOnDemand(p_modelState, myProps, searchGroup)

      ' Data filtering may use Nothing instead of the real privileges, which turns off every limit
      ' clause. The original userPrivileges are still passed to the dropdown and decoration steps.
      Dim userPrivilegesForDataFiltering As Common.Privileges = Fill_ReturnEffectivePrivilegesForDataFiltering(p_modelState, userPrivileges)

      ' The first query carries the caller's order unless group-by fields are given; then
      ' BuildDisplaySQLQueryText orders by the group fields itself. In VB a Nothing string
      ' compares equal to String.Empty, so an omitted AddGroupByClauseFields counts as empty here
      ' and in the checks below.
      Dim sqlBuilder As New DAOHelper.DAOCommandBuilder(m_daoHelper)
      BuildDisplaySQLQueryText(sqlBuilder, dtDisplay, displaySchema, userPrivilegesForDataFiltering, searchGroup, If(AddGroupByClauseFields = String.Empty, sqlOrderByClause, String.Empty))
      ' The adapter's select command is bound to the chosen connection, the helper's transaction
      ' and the configured timeout.
      Dim daFields As System.Data.Common.DbDataAdapter = Fill_BuildDbAdapter(sqlBuilder, dbConn)

      ' This first schema fill runs the built query for its column layout. The resulting table is
      ' later copied for dropdown parsing and supplies the primary key used for paging.
      Dim schemaDataTable As DataTable = Fill_GetSchemaDataTable(displaySchema, dtDisplay, daFields, dataSet, SelectClauseOverrideFields, AddGroupByClauseFields)

      ' A grouped query's ORDER BY is built from the group fields, so GUID is added to the order
      ' only for ungrouped queries.
      If AddGroupByClauseFields = String.Empty Then
        sqlOrderByClause = Fill_AddGuidToOrderByIfNeeded(myProps, sqlOrderByClause, schemaDataTable)
      End If


      ' May append the parsed search text to searchGroup and replace daFields, which is passed
      ' ByRef. Every later query therefore includes the user's search.
      Fill_ManageCustomSearchText(p_modelState, myProps, schemaDataTable, dtDisplay, daFields, displaySchema, searchGroup, customDropDownSearchGroup, userPrivilegesForDataFiltering, sqlOrderByClause, dbConn, SelectClauseOverrideFields, AddGroupByClauseFields)


      ' Runs after the search-text step so that a rebuilt override or grouped query carries any
      ' search conditions. It replaces daFields and schemaDataTable by reference.
      Fill_ManageCustomSelectAndGroup(SelectClauseOverrideFields, AddGroupByClauseFields, dtDisplay, displaySchema, userPrivilegesForDataFiltering, searchGroup, sqlOrderByClause, _
                                      dbConn, dataSet, daFields, schemaDataTable)
      ' This is the last step that can replace daFields. For a paging request it appends the
      ' schema's primary key columns to sqlOrderByClause (ByRef) and swaps in the windowed query.
      Fill_InitLoadOnDemand(p_modelState, myProps, schemaDataTable, sqlOrderByClause, daFields, dbConn, dtDisplay, displaySchema, userPrivilegesForDataFiltering, searchGroup)


      ' With search on demand still active, no rows are read; the caller gets only the column
      ' layout until search text arrives.
      If myProps.UseSearchOnDemand Then
        Dim sqlText As String = daFields.SelectCommand.CommandText
        ' In the usual path the schema was filled straight into dataSet, so Contains is true and
        ' nothing is added. Only a standalone schema table is added here, and its constraints are
        ' cleared first.
        If Not dataSet.Tables.Contains(dtDisplay.TableName) Then
          schemaDataTable.Constraints.Clear()
          dataSet.Tables.Add(schemaDataTable)
        End If
      Else
        ' Runs whichever select command the previous steps left on daFields: the first query, the
        ' search-text query, the override query or the paging window.
        DataTableLoader.FillTable(dataSet, dtDisplay.TableName, m_daoHelper, daFields.SelectCommand, p_modelState)
      End If

      ' The dataset's first table is taken as the display table when field-customization captions
      ' are applied.
      InitializeCustomFieldNames(displaySchema.SourceSchema.DataFields, dataSet.Tables(0))

      ' Runs after the rows are loaded and while the connection is still open, because it may
      ' issue a COUNT query on the same connection.
      Fill_FinalizeLoadOnDemand(p_modelState, myProps, dtDisplay, displaySchema, userPrivilegesForDataFiltering, searchGroup, sqlOrderByClause, dbConn)

      ' Adds the lookup tables built during search-text parsing; the display table itself is
      ' already in dataSet and is skipped.
      Fill_TransferDropdownsToPrimaryDataSet(myProps, dataSet)

    Finally
      ' Closes dbConn whenever the helper has no existing connection, including a connection that
      ' was taken from the model state.
      Fill_CloseInternalConnection(dbConn)
    End Try

    ' A select override returns columns chosen by the caller, so display decoration and the
    ' dropdown build are skipped. This step runs after the Finally; the customization lookups it
    ' triggers create their own connections.
    If SelectClauseOverrideFields = String.Empty Then
      Fill_AfterDisplayBuilt(dataSet, dtDisplay, displaySchema, searchGroup, customDropDownSearchGroup, userPrivileges, p_modelState)
    End If

  End Sub

  ''' <summary>
  ''' Paging needs a deterministic order, so GUID is appended when the schema has a GUID column that
  ''' the order does not name. Example: " ORDER BY Name" gives orderPos 2 and orderCheck "Name".
  ''' ",Name," does not contain ",GUID,", so the result is " ORDER BY Name,GUID".
  ''' </summary>
  Private Function Fill_AddGuidToOrderByIfNeeded(myProps As FillModelStateProperties, sqlOrderByClause As String, schemaDataTable As DataTable) As String
    If myProps.ContainsLoadOnDemandRequest OrElse myProps.ContainsStartIndex Then
      Dim orderCheck As String = sqlOrderByClause
      ' InStr is 1-based and compares as text, so the keyword is found in any letter case. Mid
      ' starting at orderPos plus the keyword's length isolates the field list.
      Dim orderPos As Integer = InStr(sqlOrderByClause, "ORDER BY ", CompareMethod.Text)
      If orderPos > 0 Then
        orderCheck = Trim(Mid(sqlOrderByClause, orderPos + Len("ORDER BY ")))
      End If
      If schemaDataTable.Columns.Contains("GUID") Then
        ' The list is wrapped in commas so that only a whole GUID entry matches. A field such as
        ' SiteGUID does not count, and a GUID that is followed by " DESC" does not count either.
        If InStr("," & orderCheck & ",", ",GUID,", CompareMethod.Text) = 0 Then
          If orderPos > 0 Then
            sqlOrderByClause &= ",GUID"
          Else
            ' Without the ORDER BY keyword the clause is replaced outright, so any other text it
            ' held is dropped.
            sqlOrderByClause = " ORDER BY GUID"
          End If
        End If
      End If
    End If
    Return sqlOrderByClause
  End Function

  ''' <summary>
  ''' Connections belonging to the helper are left open for their owner. Every other connection,
  ''' whether opened here or supplied through the model state, is closed.
  ''' </summary>
  Friend Sub Fill_CloseInternalConnection(dbConnection As System.Data.Common.DbConnection)
    If m_daoHelper.ExistingConnection Is Nothing Then
      dbConnection.Close()
    End If
  End Sub

  ''' <summary>
  ''' Search on demand withholds rows until the user searches. Once search text is present it is
  ''' switched off so that the filtered query actually loads rows. The group itself is returned
  ''' unchanged.
  ''' </summary>
  Private Function Fill_SetSearchOnDemand(ByVal p_modelState As Utilities.ModelState, ByVal myProps As FillModelStateProperties, _
                                          ByVal searchGroup As Utilities.Search.Group) As Utilities.Search.Group
    'If Search is requested, search on the display table
    If myProps.UseSearchOnDemand Then
      ' The flag is changed on the shared properties object, which is a reference type, so later
      ' steps see the new value.
      If myProps.ContainsSearchText Then
        myProps.UseSearchOnDemand = False
      End If
    End If
    Return searchGroup
  End Function

  ''' <summary>
  ''' Only runs with a model state, a display that sets up a site limit, and site dropdown loading
  ''' not skipped. It hands the site field's view name to Maintenance.DoSiteTree.
  ''' </summary>
  Private Sub Fill_GetSiteData(ByVal p_modelState As Utilities.ModelState, ByVal userPrivileges As Common.Privileges, ByVal displaySchema As Display.Defaults.DisplaySchemaData)
    If p_modelState IsNot Nothing Then
      If displaySchema.CheckForAndSetupSiteLimit Then
        If Not displaySchema.SkipLoadSiteDropdown Then
          Dim sm As New Maintenance
          sm.DoSiteTree(p_modelState, userPrivileges, displaySchema.SiteField.NameInView)
          ' Records for later readers whether the site tree limits data; the value is the inverse
          ' of the display's IgnoreSiteLimit setting.
          p_modelState.HashTable("SiteTree_IsLimitedBySite") = Not displaySchema.IgnoreSiteLimit
        End If
      End If
    End If
  End Sub

  ''' <summary>
  ''' Reads each request flag once into one object that the Fill steps share and change. Without a
  ''' model state every flag stays False, which disables searching and paging.
  ''' </summary>
  Private Function Fill_GetModelStateProperties(ByVal p_modelState As Utilities.ModelState, ByVal userPrivileges As Common.Privileges, _
                                                displaySchema As Display.Defaults.DisplaySchemaData) As FillModelStateProperties
    'Obtain information stored for the model state during various courses of action
    Dim myProps As New FillModelStateProperties
    If p_modelState IsNot Nothing Then
      myProps.HasModelState = True
      ' The presence of either key asks for paging; "LoadOnDemand_StartRecordNumber" also gives
      ' the offset used by Fill_BuildLoadOnDemandQuery.
      myProps.ContainsStartIndex = p_modelState.HashTable.Contains("LoadOnDemand_StartRecordNumber")
      myProps.ContainsLoadOnDemandRequest = p_modelState.HashTable.Contains("LoadOnDemand_Request")
      ' For DISTINCT displays the paging request is dropped from the model state as well as from
      ' the flags, so the whole display is loaded. A start record number alone is left in place.
      If displaySchema.UseDistinctKeyword Then
        If myProps.ContainsLoadOnDemandRequest Then
          p_modelState.HashTable.Remove("LoadOnDemand_Request")
          myProps.ContainsLoadOnDemandRequest = False
        End If
      End If
      myProps.ContainsSearchText = p_modelState.HashTable.Contains("SearchController_SearchText")
      If myProps.ContainsSearchText Then
        myProps.SearchText = CStr(p_modelState.HashTable("SearchController_SearchText"))
      End If
      ' Written on every call with a model state, telling the caller that user view settings apply
      ' to this display.
      p_modelState.HashTable("UserViewSettings_Supported") = True

      ' DirectCast requires the stored value to be a Boolean; any other type throws
      ' InvalidCastException.
      If p_modelState.HashTable.Contains("SearchController_UseSearchOnDemand") Then myProps.UseSearchOnDemand = DirectCast(p_modelState.HashTable("SearchController_UseSearchOnDemand"), Boolean)
    End If
    Return myProps
  End Function

  ''' <summary>
  ''' The connection is opened only when it was created here. An existing helper connection is
  ''' returned in whatever state it is in.
  ''' </summary>
  Friend Function Fill_InitConnection() As System.Data.Common.DbConnection
    Dim dbConn As System.Data.Common.DbConnection
    If m_daoHelper.ExistingConnection Is Nothing Then
      dbConn = m_daoHelper.DB.CreateConnection()
    Else
      dbConn = m_daoHelper.ExistingConnection
    End If
    If m_daoHelper.ExistingConnection Is Nothing Then
      dbConn.Open()
    End If
    Return dbConn
  End Function

  ''' <summary>
  ''' Any non-null "IgnoreProfileDataLimitByFilters" entry, even False, returns Nothing, and
  ''' BuildDisplaySQLQueryText then adds no site, organization, account or ownership limits.
  ''' </summary>
  Private Function Fill_ReturnEffectivePrivilegesForDataFiltering(ByVal p_modelState As Utilities.ModelState, ByVal userPrivileges As Common.Privileges) As Common.Privileges
    If p_modelState IsNot Nothing Then
      If p_modelState.HashTable("IgnoreProfileDataLimitByFilters") IsNot Nothing Then
        Return Nothing
      End If
    End If
    Return userPrivileges
  End Function

  ''' <summary>
  ''' Shared by every query in the Fill path so that each one runs on the same connection and
  ''' transaction with the standard timeout.
  ''' </summary>
  Private Function Fill_BuildDbAdapter(ByVal sqlBuilder As DAOHelper.DAOCommandBuilder, ByVal dbConnection As System.Data.Common.DbConnection) As System.Data.Common.DbDataAdapter
    Dim daFields As System.Data.Common.DbDataAdapter = m_daoHelper.DB.GetDataAdapter()
    daFields.SelectCommand = sqlBuilder.BuildDbCommand()
    daFields.SelectCommand.Connection = dbConnection
    daFields.SelectCommand.Transaction = m_daoHelper.ExistingTransaction
    ' CommandTimeout is read from the application settings once and cached.
    daFields.SelectCommand.CommandTimeout = CommandTimeout

    Return daFields
  End Function

  ''' <summary>
  ''' Returns the column layout of the adapter's query. It is either a new standalone table or the
  ''' table filled into the caller's dataset under the display table name.
  ''' </summary>
  Private Function Fill_GetSchemaDataTable(ByVal displaySchema As Common.Display.Defaults.DisplaySchemaData, ByVal dtDisplay As DataTable, ByVal dbAdapter As System.Data.Common.DbDataAdapter, Optional ByVal dataSet As System.Data.DataSet = Nothing, Optional ByVal SelectClauseOverrideFields As String = Nothing, Optional ByVal AddGroupByClauseFields As String = Nothing) As DataTable
    Dim schemaDataTable As DataTable
    ' A standalone table is used when schema filling is skipped, when no dataset is given, with a
    ' select override, or with group-by fields. Example: a plain Fill (SkipFillSchema off, a
    ' dataset given, no override, no group-by) fills the schema into dataSet; FillReader passes no
    ' dataset and always gets a standalone table.
    If Not (Not displaySchema.SkipFillSchema AndAlso dataSet IsNot Nothing AndAlso SelectClauseOverrideFields = String.Empty) OrElse AddGroupByClauseFields <> String.Empty Then
      Try
        schemaDataTable = New DataTable(dtDisplay.TableName)
        dbAdapter.FillSchema(schemaDataTable, Data.SchemaType.Source)
      Catch ex As Exception
        ' A missing-column error is rethrown with guidance on the database setup. Any other error
        ' is rethrown as a plain Exception carrying only the message.
        If InStr(ex.Message, "Invalid column") > 0 Then
          Throw New Exception("Issue loading data. Database is missing column specified by display. Contact Cairs Admin, DBCreator may need to be rerun or BIN files may need to be deleted." & vbNewLine & ex.Message)
        Else
          Throw New Exception(ex.Message)
        End If
      End Try
    Else
      dbAdapter.FillSchema(dataSet, Data.SchemaType.Source, dtDisplay.TableName)

      schemaDataTable = dataSet.Tables(dtDisplay.TableName)
    End If

    Return schemaDataTable
  End Function

  ''' <summary>
  ''' Turns the model state's search text into extra conditions on searchGroup and, when text is
  ''' present, rebuilds the adapter with them. The lookup tables built along the way are kept in
  ''' myProps.DsDropdowns for the final transfer.
  ''' </summary>
  Private Sub Fill_ManageCustomSearchText(ByVal p_modelState As Utilities.ModelState, ByVal myProps As FillModelStateProperties, ByVal schemaDataTable As DataTable, _
                                            ByVal dtDisplay As DataTable, ByRef byrefDbAdapter As System.Data.Common.DbDataAdapter, ByVal displaySchema As Common.Display.Defaults.DisplaySchemaData, ByVal searchGroup As Utilities.Search.Group, ByVal customDropDownSearchGroup As Utilities.Search.Group, ByVal userPrivileges As Common.Privileges, ByVal sqlOrderByClause As String, ByVal dbConnection As System.Data.Common.DbConnection _
                                          , Optional ByVal SelectClauseOverrideFields As String = Nothing, Optional ByVal AddGroupByClauseFields As String = Nothing)

    'Determine whether to use search filter by search on demand or by autocomplete request:
    'IF userValue being searched on is  654(654)  use that as the guid for filtering.  Otherwise create the 
    'searchGroup for a the searchText field sent from the user
    If myProps.ContainsSearchText Then
      ' A search text of just "=" cancels searching entirely and also turns off search on demand,
      ' so unfiltered rows are loaded.
      If myProps.SearchText = "=" Then
        myProps.ContainsSearchText = False
        myProps.UseSearchOnDemand = False
      End If
    End If

    ' ContainsSearchText can only be true when a model state exists, so p_modelState is not
    ' Nothing inside this block.
    If myProps.ContainsSearchText Then
      ' The parser needs the lookup tables, so a copy of the schema table is decorated in a
      ' scratch dataset. The custom dropdown is not loaded because the last argument is False.
      myProps.DsDropdowns = New DataSet
      myProps.DsDropdowns.Tables.Add(schemaDataTable.Copy)

      Fill_AfterDisplayBuilt(myProps.DsDropdowns, dtDisplay, displaySchema, searchGroup, customDropDownSearchGroup, userPrivileges, p_modelState, False)


      'determine the field being search on.   If it is one with a parent key,
      'add the field for the foreign key to the query so it can be used in the advanced search
      Dim captionReplacementList As List(Of KeyValuePair(Of String, String)) = TryCast(p_modelState.HashTable("CaptionReplacementList"), List(Of KeyValuePair(Of String, String)))

      ' Empty search text still builds the scratch lookup tables but adds no condition and keeps
      ' the current adapter.
      If myProps.SearchText <> String.Empty Then
        Dim RelSearch As New Common.Helpers.DAOCore.Base.Display.UserSearchTextParser
        ' The parser reads the search text against the decorated columns and lookup tables,
        ' optionally renaming captions through the "CaptionReplacementList" entry. A missing entry
        ' gives Nothing from TryCast.
        Dim UserSearchesGroup As Utilities.Search.Group = RelSearch.BuildCustomSearchGroup(myProps.SearchText, myProps.DsDropdowns.Tables(schemaDataTable.TableName), myProps.DsDropdowns, captionReplacementList)
        ' Only a non-empty result is added, so the WHERE clause gains no empty group.
        If UserSearchesGroup.Items.Count > 0 OrElse UserSearchesGroup.Groups.Count > 0 Then
          ' searchGroup is the same object that Fill passes to every later step, so this condition
          ' stays in all later queries, including the paging and count queries.
          searchGroup.AddGroupToSearch(UserSearchesGroup)
        End If
        Dim searchTextSqlBuilder As New DAOHelper.DAOCommandBuilder(m_daoHelper)
        ' The rebuilt query keeps the caller's order, select override and group-by fields, so it
        ' returns the same shape as the first query, now filtered.
        BuildDisplaySQLQueryText(searchTextSqlBuilder, dtDisplay, displaySchema, userPrivileges, searchGroup, sqlOrderByClause, , , SelectClauseOverrideFields, AddGroupByClauseFields)
        byrefDbAdapter = Fill_BuildDbAdapter(searchTextSqlBuilder, dbConnection)
      End If

    End If
  End Sub

  ''' <summary>
  ''' Rebuilds the query only when a select override or group-by fields are given. Both the adapter
  ''' and the schema table are replaced through ByRef.
  ''' </summary>
  Private Sub Fill_ManageCustomSelectAndGroup(ByVal SelectClauseOverrideFields As String, ByVal AddGroupByClauseFields As String, ByVal dtDisplay As DataTable, ByVal displaySchema As Common.Display.Defaults.DisplaySchemaData, ByVal userPrivileges As Common.Privileges, ByVal searchGroup As Utilities.Search.Group, ByVal sqlOrderByClause As String, ByVal dbConnection As System.Data.Common.DbConnection, ByVal dataSet As System.Data.DataSet, ByRef dbAdapter As Data.Common.DbDataAdapter, ByRef schemaDataTable As DataTable)
    If SelectClauseOverrideFields <> String.Empty OrElse AddGroupByClauseFields <> String.Empty Then
      Dim sqlBuilder As New DAOHelper.DAOCommandBuilder(m_daoHelper)
      BuildDisplaySQLQueryText(sqlBuilder, dtDisplay, displaySchema, userPrivileges, searchGroup, sqlOrderByClause, , , SelectClauseOverrideFields, AddGroupByClauseFields)

      dbAdapter = Fill_BuildDbAdapter(sqlBuilder, dbConnection)
      ' Called without the override arguments, so when SkipFillSchema is off the schema of the
      ' rebuilt query goes straight into dataSet under the display table name.
      schemaDataTable = Fill_GetSchemaDataTable(displaySchema, dtDisplay, dbAdapter, dataSet)

    End If
  End Sub

  ''' <summary>
  ''' Prepares paging. Every primary key column missing from the order is appended, so that rows
  ''' have a stable order across pages, and the adapter is swapped for the windowed query.
  ''' </summary>
  Private Sub Fill_InitLoadOnDemand(ByVal p_modelState As Utilities.ModelState, ByVal myProps As FillModelStateProperties, ByVal schemaDataTable As DataTable, ByRef sqlOrderByClause As String, ByRef dbAdapter As System.Data.Common.DbDataAdapter, ByVal dbConnection As System.Data.Common.DbConnection, ByVal dtDisplay As DataTable, _
                                    ByVal displaySchema As Common.Display.Defaults.DisplaySchemaData, ByVal userPrivileges As Common.Privileges, ByVal searchGroup As Utilities.Search.Group)
    If myProps.ContainsStartIndex OrElse myProps.ContainsLoadOnDemandRequest Then
      ' Example: an empty order with a primary key of GUID becomes "ORDER BY GUID". An order of "
      ' ORDER BY Name" becomes " ORDER BY Name,GUID", unless Fill_AddGuidToOrderByIfNeeded already
      ' added GUID.
      For Each col As DataColumn In schemaDataTable.PrimaryKey
        ' The test is a plain substring search that ignores case, so a key column whose name
        ' appears anywhere in the clause is not added again.
        If InStr(sqlOrderByClause, col.ColumnName, CompareMethod.Text) = 0 Then
          If sqlOrderByClause = String.Empty Then
            sqlOrderByClause = "ORDER BY "
          Else
            sqlOrderByClause &= ","
          End If
          sqlOrderByClause &= col.ColumnName
        End If
      Next
    End If
    ' The windowed query needs an order for ROW_NUMBER; without one, paging is abandoned and the
    ' full query runs.
    If (myProps.ContainsStartIndex OrElse myProps.ContainsLoadOnDemandRequest) AndAlso sqlOrderByClause <> String.Empty Then
      'Build query against distinct entries and get information for just the requested records
      Dim sqlBuilder As DAOHelper.DAOCommandBuilder = Fill_BuildLoadOnDemandQuery(p_modelState, userPrivileges, dtDisplay, sqlOrderByClause, searchGroup, displaySchema)
      dbAdapter = Fill_BuildDbAdapter(sqlBuilder, dbConnection)
    Else
      ' Clearing the flag stops Fill_FinalizeLoadOnDemand from counting records and writing block
      ' information.
      myProps.ContainsLoadOnDemandRequest = False
    End If
  End Sub

  ''' <summary>
  ''' For a paging request it writes the total match count and the block size to the model state. It
  ''' then removes both request keys, so a later Fill pages only when asked again.
  ''' </summary>
  Private Sub Fill_FinalizeLoadOnDemand(ByVal p_modelState As Utilities.ModelState, ByVal myProps As FillModelStateProperties, ByVal dtDisplay As DataTable, ByVal displaySchema As Common.Display.Defaults.DisplaySchemaData, ByVal userPrivileges As Common.Privileges, ByVal searchGroup As Utilities.Search.Group, ByVal sqlOrderByClause As String, ByVal dbConnection As System.Data.Common.DbConnection)
    If myProps.ContainsLoadOnDemandRequest Then
      Dim numRecords As Integer
      ' With search on demand active and no search text, no rows were loaded, so the count is
      ' reported as zero without a query.
      If myProps.UseSearchOnDemand AndAlso Not myProps.ContainsSearchText Then
        numRecords = 0
      Else
        Dim sqlBuilder As New DAOHelper.DAOCommandBuilder(m_daoHelper)
        ' True requests the COUNT(*) form. It applies the same limits and search but no ORDER BY
        ' or paging, so the count covers every page.
        BuildDisplaySQLQueryText(sqlBuilder, dtDisplay, displaySchema, userPrivileges, searchGroup, sqlOrderByClause, True)
        Dim dbcmd As Data.Common.DbCommand = sqlBuilder.BuildDbCommand
        dbcmd.Connection = dbConnection
        dbcmd.Transaction = m_daoHelper.ExistingTransaction
        ' Counting over the whole filtered set can take longer than one page, so the extended
        ' timeout is used.
        dbcmd.CommandTimeout = CommandTimeoutExtended
        numRecords = CInt(dbcmd.ExecuteScalar())
      End If
      p_modelState.HashTable("LoadOnDemand_RecordCount") = numRecords
      ' The same block size that sized the window in Fill_BuildLoadOnDemandQuery, so the caller
      ' can work out the next start record.
      Dim blockSize As Integer = MaxRecordsForLoadOnDemand(p_modelState)
      p_modelState.HashTable("LoadOnDemand_BlockSize") = blockSize
    End If
    ' Both keys are removed even when paging was abandoned, so a stale request does not carry over
    ' to the next call.
    If myProps.ContainsLoadOnDemandRequest Then p_modelState.HashTable.Remove("LoadOnDemand_Request")
    If myProps.ContainsStartIndex Then p_modelState.HashTable.Remove("LoadOnDemand_StartRecordNumber")
  End Sub

  ''' <summary>
  ''' Only lookup tables that the main dataset lacks are copied, so the loaded display table is
  ''' never overwritten.
  ''' </summary>
  Private Sub Fill_TransferDropdownsToPrimaryDataSet(ByVal myProps As FillModelStateProperties, ByVal dataSet As DataSet)
    If myProps.DsDropdowns IsNot Nothing Then
      For Each dt As DataTable In myProps.DsDropdowns.Tables
        If Not dataSet.Tables.Contains(dt.TableName) Then
          dataSet.Tables.Add(dt.Copy)
        End If
      Next
    End If
  End Sub

  ''' <summary>
  ''' Fills the datatables in the data set with the necessary data
  ''' by building a query to the primary view based on the display customizations.
  ''' </summary>
  Public Function FillReader(ByVal p_modelState As Utilities.ModelState, ByVal itemGuid As Guid, ByVal userPrivileges As Common.Privileges, _
                             ByVal dbConnection As System.Data.Common.DbConnection, _
                             Optional ByVal sqlOrderByClause As String = Nothing, Optional ByVal primaryKey As String = "GUID", _
                             Optional ByVal customDropDownSearchGroup As Utilities.Search.Group = Nothing) As System.Data.Common.DbDataReader
    ' Same item-or-everything choice as the matching Fill overload, but the result is a live
    ' reader on the caller's connection.
    Dim reader As System.Data.Common.DbDataReader
    If Not itemGuid = Guid.Empty Then
      Dim searchItem As New Utilities.Search.Item(primaryKey, "=", itemGuid, DbType.Guid)
      reader = FillReader(p_modelState, dbConnection, searchItem, userPrivileges, sqlOrderByClause, customDropDownSearchGroup)
    Else
      reader = FillReader(p_modelState, dbConnection, New Utilities.Search.Group(), userPrivileges, sqlOrderByClause, customDropDownSearchGroup)
    End If
    Return reader
  End Function

  Public Function FillReader(ByVal p_modelState As Utilities.ModelState, ByVal dbConnection As System.Data.Common.DbConnection, ByVal searchItem As Utilities.Search.Item, ByVal userPrivileges As Common.Privileges, _
                             Optional ByVal sqlOrderByClause As String = Nothing, Optional ByVal customDropDownSearchGroup As Utilities.Search.Group = Nothing) As System.Data.Common.DbDataReader
    Dim searchGroup As New Utilities.Search.Group()
    searchGroup.AddItemToSearch(searchItem)
    Return FillReader(p_modelState, dbConnection, searchGroup, userPrivileges, sqlOrderByClause, customDropDownSearchGroup)
  End Function

  ''' <summary>
  ''' Runs the same query pipeline as Fill without paging, the select/group override or decoration.
  ''' The search text still narrows the query and removeHiddenFlds can drop fields the display marks
  ''' as not visible.
  ''' </summary>
  Public Function FillReader(ByVal p_modelState As Utilities.ModelState, _
                             ByVal dbConnection As System.Data.Common.DbConnection, _
                             ByVal searchGroup As Utilities.Search.Group, _
                             ByVal userPrivileges As Common.Privileges, _
                             Optional ByVal sqlOrderByClause As String = Nothing, _
                             Optional ByVal customDropDownSearchGroup As Utilities.Search.Group = Nothing,
                             Optional ByVal removeHiddenFlds As Boolean = False) As System.Data.Common.DbDataReader
    'Determine the display definition table to obtain all information about the
    '   primary table/view and its field mappings

    Dim displaySchema As Common.Display.Defaults.DisplaySchemaData = GetDisplay(userPrivileges)
    Dim dtDisplay As DataTable = displaySchema.DisplayTable
    dtDisplay.TableName = displaySchema.SourceSchema.TableOrViewName

    Dim myProps As FillModelStateProperties = Fill_GetModelStateProperties(p_modelState, userPrivileges, displaySchema)
    ' Readers cannot page, so the paging flag is cleared locally; the model state key itself is
    ' left in place.
    myProps.ContainsLoadOnDemandRequest = False

    'this block of code sets the site data field.  It may need to change into a utility accessible by others at a future time
    'BEGIN SITE DATA FIELD BLOCK
    Fill_GetSiteData(p_modelState, userPrivileges, displaySchema)
    'END SITE DATA FIELD BLOCK

    searchGroup = Fill_SetSearchOnDemand(p_modelState, myProps, searchGroup)

    Dim userPrivilegesForDataFiltering As Common.Privileges = Fill_ReturnEffectivePrivilegesForDataFiltering(p_modelState, userPrivileges)

    Dim sqlBuilder As New DAOHelper.DAOCommandBuilder(m_daoHelper)
    ' The positional blanks skip the grand-total, paging, override and group-by arguments, so
    ' removeHiddenFlds lands in the last parameter.
    BuildDisplaySQLQueryText(sqlBuilder, dtDisplay, displaySchema, userPrivilegesForDataFiltering, searchGroup, sqlOrderByClause, , , , , removeHiddenFlds)

    Dim daFields As System.Data.Common.DbDataAdapter = Fill_BuildDbAdapter(sqlBuilder, dbConnection)

    ' No dataset is passed, so the schema always goes into a standalone table used only for
    ' search-text parsing.
    Dim schemaDataTable As DataTable = Fill_GetSchemaDataTable(displaySchema, dtDisplay, daFields)

    ' May replace daFields with a search-filtered command bound to the same connection.
    Fill_ManageCustomSearchText(p_modelState, myProps, schemaDataTable, dtDisplay, daFields, displaySchema, searchGroup, customDropDownSearchGroup, userPrivilegesForDataFiltering, sqlOrderByClause, dbConnection)

    ' ExecuteReader needs dbConnection to be open already. The reader stays tied to that
    ' connection, which is never closed here, so the caller owns both.
    Return daFields.SelectCommand.ExecuteReader()

  End Function

  ''' <summary>
  ''' Caches the SQL command timeout in seconds for every instance; it stays empty until first read.
  ''' </summary>
  Private Shared m_timeOut As Integer?
  Friend Shared ReadOnly Property CommandTimeout As Integer
    Get
      If Not m_timeOut.HasValue Then
        Try
          ' A missing or non-numeric "SQLCommandTimeout" setting yields the default of 300 through
          ' TryInteger. Once stored, later changes to the setting are not read again.
          m_timeOut = Utilities.ConvHelper.TryInteger(System.Configuration.ConfigurationManager.AppSettings("SQLCommandTimeout"), 300)
          ' Negative values are replaced by 300. Zero is kept, which for ADO.NET commands means no
          ' time limit.
          If m_timeOut < 0 Then
            m_timeOut = 300
          End If
        Catch ex As Exception
          m_timeOut = 300
        End Try
      End If
      Return m_timeOut.Value
    End Get
  End Property


  ''' <summary>
  ''' Separate cache for the longer timeout used by the record-count query.
  ''' </summary>
  Private Shared m_timeOutExtended As Integer?
  Friend Shared ReadOnly Property CommandTimeoutExtended As Integer
    Get
      If Not m_timeOutExtended.HasValue Then
        Try
          ' Same rules as CommandTimeout, read from "SQLExtendedTimeout" with a default of 20000
          ' seconds.
          m_timeOutExtended = Utilities.ConvHelper.TryInteger(System.Configuration.ConfigurationManager.AppSettings("SQLExtendedTimeout"), 20000)
          If m_timeOutExtended < 0 Then
            m_timeOutExtended = 20000
          End If
        Catch ex As Exception
          m_timeOutExtended = 20000
        End Try
      End If
      Return m_timeOutExtended.Value
    End Get

  End Property

  ''' <summary>
  ''' Builds the paging query. A CTE named XXX numbers the filtered rows with ROW_NUMBER in the
  ''' paging order and caps them at start plus block size, and the outer SELECT keeps the rows after
  ''' the start.
  ''' </summary>
  Private Function Fill_BuildLoadOnDemandQuery(ByVal p_modelState As Utilities.ModelState, ByVal userPrivileges As Common.Privileges, _
                                         ByVal dtDisplay As DataTable, ByVal sqlOrderByClause As String, _
                                         ByVal searchGroup As Utilities.Search.Group, ByVal displaySchema As Display.Defaults.DisplaySchemaData) _
                                     As DAOHelper.DAOCommandBuilder
    Dim startRecord As Integer = 0
    Dim endRecord As Integer = MaxRecordsForLoadOnDemand(p_modelState)
    ' Example: a start record of 100 and a block size of 50 give totalRecords 150. The inner query
    ' returns up to 150 numbered rows and the outer filter RowNumber > 100 keeps rows 101 to 150.
    ' Without a start record the window is the first 50 rows.
    Dim totalRecords As Integer = endRecord
    Dim bHasStartRecordNubmer As Boolean
    bHasStartRecordNubmer = p_modelState.HashTable.Contains("LoadOnDemand_StartRecordNumber")
    If bHasStartRecordNubmer Then
      startRecord = CInt(p_modelState.HashTable("LoadOnDemand_StartRecordNumber"))
      totalRecords += startRecord
    End If

    Dim sqlBuilder As New DAOHelper.DAOCommandBuilder(m_daoHelper)
    sqlBuilder.AddRawSqlText("WITH XXX AS (")
    ' Passing totalRecords makes BuildDisplaySQLQueryText emit the TOP limit and the RowNumber
    ' column, using sqlOrderByClause inside ROW_NUMBER.
    BuildDisplaySQLQueryText(sqlBuilder, dtDisplay, displaySchema, userPrivileges, searchGroup, sqlOrderByClause, , totalRecords)

    sqlBuilder.AddRawSqlText(") SELECT ")
    Dim primaryTableName As String = displaySchema.SourceSchema.TableOrViewName
    ' The outer select list has no table prefix because the fields now come from the CTE XXX, not
    ' from the source table. The RowNumber column is not selected.
    BuildDisplaySQLQueryText_AddSelectClauseFields(sqlBuilder, dtDisplay, primaryTableName, False)
    sqlBuilder.AddRawSqlText(" FROM XXX WHERE ")
    sqlBuilder.AddRawSqlText("RowNumber")
    sqlBuilder.AddRawSqlText(">")
    ' startRecord is an Integer read from the model state, so the text placed into the SQL is a
    ' plain number.
    sqlBuilder.AddRawSqlText(startRecord.ToString)
    sqlBuilder.AddRawSqlText(" ORDER BY ")
    sqlBuilder.AddRawSqlText("RowNumber")

    Return sqlBuilder
  End Function
#End Region


  ''' <summary>
  ''' The "LoadOnDemand_BlockSizeOverwrite" model state entry overrides the block size, which
  ''' otherwise defaults to 50. The model state must not be Nothing; the callers reach this only
  ''' after paging keys were found in it.
  ''' </summary>
  Private Function MaxRecordsForLoadOnDemand(ByVal p_modelState As Utilities.ModelState) As Integer
    MaxRecordsForLoadOnDemand = Utilities.ConvHelper.TryInteger(p_modelState.HashTable("LoadOnDemand_BlockSizeOverwrite"), 50)
  End Function

#Region "Obsolete (This subroutine expects an empty dataset and does not incorporate search into the fill)"
  ''' <summary>
  ''' Loads the whole display with GUID as the key column by passing Guid.Empty to the item
  ''' overload.
  ''' </summary>
  Public Sub Fill(ByVal p_modelState As Utilities.ModelState, ByVal dataSet As DataSet, ByVal userPrivileges As Common.Privileges, _
                  Optional ByVal sqlOrderByClause As String = Nothing, Optional ByVal customDropDownSearchGroup As Utilities.Search.Group = Nothing)
    Me.Fill(p_modelState, dataSet, Guid.Empty, userPrivileges, sqlOrderByClause, "GUID", customDropDownSearchGroup)
  End Sub

#End Region

#Region "FillSchema to Enable Empty Dropdowns"
  ''' <summary>
  ''' Fills the datatables in the data set with the necessary schema
  ''' enabling full dropdown lists to be shown without a database hit.
  ''' </summary>
  Public Sub FillSchema(ByVal p_modelState As Utilities.ModelState, ByVal userPrivileges As Common.Privileges, ByVal dataSet As DataSet, Optional ByVal customDropDownSearchGroup As Utilities.Search.Group = Nothing, Optional ByVal displayLoadOption As DisplayType = DisplayType.Both)
    ' Builds the dataset's columns and dropdowns from the display query's schema, so the dropdown
    ' lists are available without loading rows.
    Dim displaySchema As Common.Display.Defaults.DisplaySchemaData = GetDisplay(userPrivileges, displayLoadOption)
    Dim dtDisplay As DataTable = displaySchema.DisplayTable

    'this block of code sets the site data field.  It may need to change into a utility accessible by others at a future time
    'BEGIN SITE DATA FIELD BLOCK
    If displaySchema.CheckForAndSetupSiteLimit Then
      ' Unlike Fill, this builds the site tree without checking SkipLoadSiteDropdown or whether
      ' the model state is Nothing.
      Dim sm As New Maintenance
      sm.DoSiteTree(p_modelState, userPrivileges, displaySchema.SiteField.NameInView)
    End If
    'END SITE DATA FIELD BLOCK


    Dim myProps As FillModelStateProperties = Fill_GetModelStateProperties(p_modelState, userPrivileges, displaySchema)

    ' A new, unopened connection is used. DataAdapter.FillSchema opens and closes it itself, and
    ' the helper's existing connection and transaction play no part.
    Dim dbConn As System.Data.Common.DbConnection = m_daoHelper.DB.CreateConnection()
    Dim daFields As System.Data.Common.DbDataAdapter = m_daoHelper.DB.GetDataAdapter()
    daFields.SelectCommand = BuildDisplaySQLQueryCommand(dtDisplay, displaySchema, Nothing)
    daFields.SelectCommand.Connection = dbConn
    ' With no table name given, the adapter names the new table by its default, so the next step
    ' renames it.
    daFields.FillSchema(dataSet, SchemaType.Source)
    ' Renaming Tables(0) treats the schema just added as the dataset's first table, which holds
    ' when the dataset arrives empty.
    dataSet.Tables(0).TableName = displaySchema.SourceSchema.TableOrViewName

    Fill_AfterDisplayBuilt(dataSet, dtDisplay, displaySchema, Nothing, customDropDownSearchGroup, userPrivileges, p_modelState)

  End Sub

#End Region

#Region "Finishing touches once the java script is built"
  ''' <summary>
  ''' Applies the display and field-customization properties to the loaded table and then builds its
  ''' dropdown lookup tables. It expects ds to contain a table named after the source schema's table
  ''' or view.
  ''' </summary>
  Public Sub Fill_AfterDisplayBuilt(ByVal ds As DataSet,
                                    ByVal dtDisplay As DataTable,
                                    ByVal displaySchema As Common.Display.Defaults.DisplaySchemaData,
                                    ByVal searchGroup As Utilities.Search.Group,
                                    ByVal customDropDownSearchGroup As Utilities.Search.Group,
                                    ByVal userPrivileges As Common.Privileges,
                                    ByVal p_modelState As Utilities.ModelState,
                                    Optional ByVal shouldLoadCustomDropdown As Boolean = True)
    If p_modelState IsNot Nothing Then
      ' A true "SkipExtendedProperties" entry skips every step below, so the dataset keeps raw
      ' column names and has no dropdown tables.
      If p_modelState.HashTable.Contains("SkipExtendedProperties") Then
        If CBool(p_modelState.HashTable("SkipExtendedProperties")) Then Exit Sub
      End If
    End If
    Dim strTblName As String = displaySchema.SourceSchema.TableOrViewName
    ' Runs first so that the display's read-only, visible, width and search flags are set before
    ' captions and dropdowns use the columns.
    SetExtendedProperties(ds, dtDisplay, strTblName)
    ' Custom names are applied before the GUID caption reset, which only changes captions that
    ' still contain "GUID", so customized captions survive it.
    InitializeCustomFieldNames(displaySchema, ds, strTblName)
    ResetColumnNamesOfGUIDs(displaySchema, ds, strTblName)
    ' Defaults are set after the captions and before the dropdown build.
    GetDefaultValues(displaySchema, ds, strTblName)

    ' The dropdown builder gets the dataset, the source table name, privileges and model state;
    ' the call below supplies the display key and search groups.
    Dim AllLookups As New DropDowns(ds, strTblName, userPrivileges, p_modelState)
    'build the dropdowns for the lookup lists
    Dim PrimaryTable As String = displaySchema.PrimaryTableName
    'Determine whether to get the custom dropdown defaults from the primary table of the
    'view schema only.  For example, use the table field NewRelatedKeyInPrimaryTable to determine 
    'An option 'GetPrimTblFromViewSch'  may be sent into the p_modelState
    'hash table to customize this value

    Dim GetPrimaryTblFromViewSchema As Boolean = False
    ' The "GetPrimTblFromViewSch" model state flag makes the dropdown build take the primary table
    ' from the view schema; it defaults to False.
    If p_modelState IsNot Nothing Then GetPrimaryTblFromViewSchema = CBool(IIf(p_modelState.HashTable.ContainsKey("GetPrimTblFromViewSch"), CBool(p_modelState.HashTable("GetPrimTblFromViewSch")), False))
    ' False here is how the search-text scratch build skips the custom dropdown.
    AllLookups.ShouldLoadCustomDropdown = shouldLoadCustomDropdown
    AllLookups.BuildDropDown(m_displayKey, displaySchema.SourceSchema, searchGroup, customDropDownSearchGroup, p_modelState, PrimaryTable, GetPrimaryTblFromViewSchema)
  End Sub

  Private Sub SetCustomFieldNamesInDropdowns(ByVal ds As DataSet)
    Unique.CAIRS.Common.Helpers.DAOCore.FieldCustomization.LoadCustomNamesForDropdowns.DoLookup(ds)
  End Sub

  Private Sub InitializeCustomFieldNames(ByVal displaySchema As Display.Defaults.DisplaySchemaData, ByVal ds As DataSet, ByVal tableName As String)
    GetCustomFieldNames(displaySchema, ds, tableName)
  End Sub

  Private Sub InitializeCustomFieldNames(ByVal fieldList As Utilities.DBFieldCollection, ByVal dtMain As DataTable)
    GetCustomFieldNames(fieldList, dtMain)
  End Sub
#End Region

#Region "Sort of a hack to satisfy the NewExtended Properties file setting procedure."
  ''' <summary>
  ''' Applies the decoration and dropdown steps for a source schema that has no display definition.
  ''' </summary>
  Public Sub FillPropertiesWithoutDisplay(ByVal ds As DataSet,
                                    sourceSchema As Utilities.IClsDataDefinition,
                                    ByVal searchGroup As Utilities.Search.Group,
                                    ByVal customDropDownSearchGroup As Utilities.Search.Group,
                                    ByVal userPrivileges As Common.Privileges,
                                    ByVal p_modelState As Utilities.ModelState)
    ' An empty table makes SetExtendedProperties exit at once, so only captions, GUID captions,
    ' defaults and dropdowns are applied.
    Dim dtDisplay As New DataTable

    Dim displaySchema As New Common.Display.Defaults.DisplaySchemaData
    displaySchema.SourceSchema = sourceSchema

    Fill_AfterDisplayBuilt(ds,
                           dtDisplay,
                           displaySchema,
                           searchGroup,
                           customDropDownSearchGroup,
                           userPrivileges,
                           p_modelState)
  End Sub
#End Region

#Region "Sets Default Values in Grids"
  Private Sub GetDefaultValues(ByVal displaySchema As Common.Display.Defaults.DisplaySchemaData, ByVal dsMain As DataSet, ByVal tableName As String)
    Dim dtMain As DataTable = dsMain.Tables(tableName)
    Dim dbFieldColl As Utilities.DBFieldCollection = displaySchema.SourceSchema.DataFields

    For Each dc As DataColumn In dtMain.Columns
      Dim dbFld As Utilities.DBField = dbFieldColl(dc.ColumnName)
      If dbFld IsNot Nothing Then
        ' Only fields whose default is Zero get a column default. Columns without a field in the
        ' schema are left alone.
        ' A GUID column's zero is the empty GUID; a date column has no zero of its own here, so
        ' it keeps no column default.
        If dbFld.FieldDefaultValue = Utilities.DbFieldDefault.Zero AndAlso dc.DataType IsNot GetType(Date) Then
          ' CObj is needed so that both branches of If share the Object type, letting a boxed
          ' Guid.Empty and the integer 0 be returned by one expression.
          dc.DefaultValue = If(dc.DataType Is GetType(Guid), CObj(Guid.Empty), 0)
        End If
      End If
    Next

  End Sub
#End Region

#Region "Sets Customized or saved fields in the ds"

  Private Sub GetCustomFieldNames(ByVal displaySchema As Common.Display.Defaults.DisplaySchemaData, ByVal dsMain As DataSet, ByVal tableName As String)
    'Called after loading the objects (not lookups).  No need to set lookup field names, that is done in another procedure.

    Unique.CAIRS.Common.Helpers.DAOCore.FieldCustomization.LoadCustomNamesForDropdowns.DoLookup(dsMain)

    ' Runs after the dropdown names are loaded, setting captions and extended properties on the
    ' display table named by tableName.
    GetCustomFieldNames(displaySchema.SourceSchema.DataFields, dsMain.Tables(tableName))
  End Sub

  ''' <summary>
  ''' Sets each column's caption and properties from FieldCustomization rows. Each column tries
  ''' several "Table.Field" keys in a fixed order, and the first one that yields a non-GUID caption
  ''' wins.
  ''' </summary>
  Private Sub GetCustomFieldNames(ByVal fieldList As Utilities.DBFieldCollection, ByVal dtMain As DataTable)
    Dim coreFieldCustomizationManager As New DAOCore.FieldManager.CoreFieldCustomization
    ' When the manager reports that captions for this table were already in memory, the database
    ' lookup below is skipped entirely.
    If coreFieldCustomizationManager.SetCaptionsFromMemory(dtMain) Then
      Exit Sub
    End If
    Dim tableProperties As Common.CAIRSCore.TableProperties = coreFieldCustomizationManager.GetTableProperties(dtMain)

    ' The customization query covers the view itself plus every table reached by following each
    ' field's lookup relationships to its root.
    Dim hstTables As Dictionary(Of String, String) = GetCustomFieldNames_FindTableNamesFromView(fieldList, dtMain.TableName)

    ' Rows with an empty table name are read as well. They key as ".Field" and so match the
    ' table-free keys built below.
    Dim dtCustomized As DataTable = GetCustomProperties_GetFieldCustomizationRecords(hstTables)
    Dim dctProperties As Dictionary(Of String, DataRow) = GetCustomProperties_GetExtendedPropList(dtCustomized)
    For Each dc As DataColumn In dtMain.Columns
      ' Columns that the core table properties already describe skip the key search.
      If coreFieldCustomizationManager.TrySetFieldProperties(tableProperties, dc) Then
        Continue For
      End If
      Dim dbField As Utilities.DBField = fieldList(dc.ColumnName)
      Dim mngrKey As String = String.Empty
      Dim mngrKey2 As String = String.Empty
      Dim mngrKeyActual As String = String.Empty
      Dim mngrKey2Actual As String = String.Empty
      Dim keyForItem2 As String = String.Empty
      ' Example for column CustomerGUID in view vwOrders whose relationship ends at Customer.Name:
      ' the keys tried are "vwOrders.CustomerGUID", ".Name", "Customer.Name" and ".CustomerGUID".
      ' A relationship's CustomTranslatedFieldName replaces "Name" in the middle two.
      If dbField IsNot Nothing Then
        mngrKey = GetCustomFieldNames_GetFullFieldName(dtMain.TableName, dbField.NameInView)
        mngrKey2Actual = GetCustomFieldNames_GetFullFieldName(String.Empty, dbField.NameInView)
        Dim relatedToRootField As Utilities.DBField = GetCustomFieldNames_GetRootField(dbField)
        If dbField.Relationship IsNot Nothing AndAlso dbField.Relationship.CustomTranslatedFieldName IsNot Nothing Then
          mngrKey2 = GetCustomFieldNames_GetFullFieldName(relatedToRootField.TableName, dbField.Relationship.CustomTranslatedFieldName)
          mngrKeyActual = GetCustomFieldNames_GetFullFieldName(String.Empty, dbField.Relationship.CustomTranslatedFieldName)
        Else
          mngrKey2 = GetCustomFieldNames_GetFullFieldName(relatedToRootField.TableName, relatedToRootField.NameInView)
          mngrKeyActual = GetCustomFieldNames_GetFullFieldName(String.Empty, relatedToRootField.NameInView)
        End If
      Else
        ' A column the schema does not describe is matched only by its own table and name, and
        ' starts with a caption taken from an "Added_Field_" prefix.
        Dim fieldName As String = dc.ColumnName
        mngrKey2 = GetCustomFieldNames_GetFullFieldName(dc.Table.TableName, fieldName)
        mngrKeyActual = GetCustomFieldNames_GetFullFieldName(String.Empty, fieldName)
        dc.Caption = GetAddedFieldCaption(fieldName)
      End If
      Dim hasValue As Boolean = False
      ' OrElse stops at the first key that gives a non-GUID caption. An earlier key that left a
      ' GUID caption still applied its properties before later keys are tried.
      hasValue = hasValue OrElse GetCustomFieldNames_SetName(mngrKey, dc, dctProperties)
      hasValue = hasValue OrElse GetCustomFieldNames_SetName(mngrKeyActual, dc, dctProperties)
      hasValue = hasValue OrElse GetCustomFieldNames_SetName(mngrKey2, dc, dctProperties)
      hasValue = hasValue OrElse GetCustomFieldNames_SetName(mngrKey2Actual, dc, dctProperties)
      ' The dropdown flag is taken only from the root-table key and only switches a column on; a
      ' column already marked as a dropdown is never switched off.
      If dctProperties.ContainsKey(mngrKey2) Then
        Dim coreExtendedProperties As New Unique.CAIRS.DAO.clsExtendedPropertiesHelper(dctProperties(mngrKey2))
        'Keeping important information that dictates views like front counter contact method option to show up correctly in the summary field set.
        ' But if we lose this required to be dropdown information, then all is lost.
        If coreExtendedProperties.IsDropDown IsNot Nothing AndAlso Not Display.Properties.ColumnIsDropdown(dc) Then
          Display.Properties.ColumnIsDropdown(dc) = coreExtendedProperties.IsDropDown
        End If
      End If
      ' Runs for every column, so any caption that kept underscores, even one with no
      ' customization, is shown with spaces.
      dc.Caption = Replace(dc.Caption.Trim, "_", Space(1))

      ' The finished column is handed back to the core customization manager.
      coreFieldCustomizationManager.UpdateFieldProperties(tableProperties, dc)
    Next
  End Sub

  ''' <summary>
  ''' Applies a matching customization row and reports success only when the resulting caption does
  ''' not contain "GUID" in any case. A raw key caption therefore lets the caller try the next key.
  ''' </summary>
  Private Function GetCustomFieldNames_SetName(ByVal fieldName As String, ByVal dc As DataColumn, ByVal hstCustomized As Dictionary(Of String, DataRow)) As Boolean
    If hstCustomized.ContainsKey(fieldName) Then
      SetAllExtendedPropertiesExceptIsDropdown(dc, hstCustomized(fieldName))
      If Not dc.Caption.ToUpper.Contains("GUID") Then
        Return True
      End If
    End If
    Return False
  End Function

  ''' <summary>
  ''' Example: "Added_Field_Notes" becomes "Notes". "Added_Field_" alone, or any name without the
  ''' prefix, comes back unchanged.
  ''' </summary>
  Friend Shared Function GetAddedFieldCaption(ByVal columnName As String) As String
    If columnName.StartsWith("Added_Field_") Then
      Dim strCaption As String = Mid(columnName, Len("Added_Field_") + 1)
      If strCaption <> String.Empty Then Return strCaption
    End If
    Return columnName
  End Function

  ''' <summary>
  ''' Copies a customization row onto a column: the custom caption or the column name, plus mask,
  ''' length and currency settings. GUID columns take only the caption and the required flag.
  ''' </summary>
  Private Sub SetAllExtendedPropertiesExceptIsDropdown(ByVal dc As DataColumn, ByVal properties As Object)
    Dim coreExtendedProperties As New Unique.CAIRS.DAO.clsExtendedPropertiesHelper(properties)
    If coreExtendedProperties.CustomFieldName IsNot Nothing Then
      dc.Caption = coreExtendedProperties.CustomFieldName
    Else
      dc.Caption = dc.ColumnName
    End If
    If dc.DataType IsNot GetType(Guid) Then
      If coreExtendedProperties.Mask IsNot Nothing Then Display.Properties.ColumnMask(dc) = coreExtendedProperties.Mask.ToString
      If coreExtendedProperties.MinLength.HasValue Then Display.Properties.MinLength(dc) = coreExtendedProperties.MinLength
      If coreExtendedProperties.MaxLength.HasValue Then Display.Properties.MaxLength(dc) = coreExtendedProperties.MaxLength
      If coreExtendedProperties.IsCurrency.HasValue Then Display.Properties.ColumnIsCurrency(dc) = coreExtendedProperties.IsCurrency
    End If
    ' Required is resolved for every column type, including GUID columns.
    If coreExtendedProperties.IsRequired.HasValue Then
      DAOCore.FieldManager.CoreFieldCustomization.ResolveFieldRequired(dc, coreExtendedProperties.IsRequired.Value)
    End If

  End Sub

  ''' <summary>
  ''' Collects the distinct table names the view draws from, using a Dictionary as a set with each
  ''' name as both key and value.
  ''' </summary>
  Private Function GetCustomFieldNames_FindTableNamesFromView(ByVal dbFieldColl As Utilities.DBFieldCollection, ByVal primaryTableName As String) As Dictionary(Of String, String)
    Dim hstTables As New Dictionary(Of String, String)
    hstTables.Add(primaryTableName, primaryTableName)
    For Each dbFld As Utilities.DBField In dbFieldColl
      Dim parentmostField As Utilities.DBField = GetCustomFieldNames_GetRootField(dbFld)
      If Not hstTables.ContainsKey(parentmostField.TableName) Then
        hstTables.Add(parentmostField.TableName, parentmostField.TableName)
      End If
    Next
    Return hstTables
  End Function

  ''' <summary>
  ''' Follows each relationship through its first lookup field to the field finally shown. Example:
  ''' A.CustomerGUID looks up Customer.ContactGUID, which looks up Contact.Name, so Contact.Name is
  ''' returned. The walk stops at a field with no relationship, no lookup fields, or a lookup field
  ''' the related schema lacks.
  ''' </summary>
  Private Function GetCustomFieldNames_GetRootField(ByVal field As Utilities.DBField) As Utilities.DBField
    While field.Relationship IsNot Nothing
      If field.Relationship.LookupFields.Length > 0 Then
        Dim newField As Utilities.DBField = field.Relationship.RelatedSchema.DataFields(field.Relationship.LookupFields(0))
        If newField Is Nothing Then
          Exit While
        Else
          field = newField
        End If
      Else
        Exit While
      End If
    End While
    Return field
  End Function

  ''' <summary>
  ''' Reads every FieldCustomization row for the given tables, plus rows whose table name is empty,
  ''' into one table.
  ''' </summary>
  Private Function GetCustomProperties_GetFieldCustomizationRecords(ByVal hstTables As Dictionary(Of String, String)) As DataTable
    'This function returns the record(s) from the FieldCustomization table
    'for the specified record.

    Dim daFields As System.Data.Common.DbDataAdapter
    Dim dbConn As System.Data.Common.DbConnection = m_daoHelper.DB.CreateConnection()
    Dim sqlBuilder As New DAOHelper.DAOCommandBuilder(m_daoHelper)
    daFields = m_daoHelper.GetAdapterWithCommandBuilder()
    Dim tableSchema As New Common.Schema.FieldCustomization
    sqlBuilder.AddRawSQLText("SELECT * ")
    sqlBuilder.AddRawSQLText(" FROM ")
    sqlBuilder.AddRawSQLText(tableSchema.TableName)
    ' The conditions are ORed: one equality per table name and one for the empty table name.
    Dim search As New Utilities.Search.Group(Utilities.Search.SearchOperator.Or)
    Dim fnTblNameInView As String = tableSchema.Fn(Common.Schema.FieldCustomization.Fields.Table_Name)
    For Each tblInView As String In hstTables.Values
      Dim item As New Utilities.Search.Item(fnTblNameInView, "=", tblInView, DbType.String)
      search.AddItemToSearch(item)
    Next
    ' Rows stored with an empty table name apply to a field wherever it appears, through the
    ' ".Field" keys.
    Dim item2 As New Utilities.Search.Item(fnTblNameInView, "=", String.Empty, DbType.String)
    search.AddItemToSearch(item2)
    sqlBuilder.AddWhereClauseFromSearchGroup(search, True)
    daFields.SelectCommand = sqlBuilder.BuildDbCommand()
    daFields.SelectCommand.Connection = dbConn

    'Build the temporary datatable and initialize the output
    Dim dt As New DataTable(tableSchema.TableName)
    daFields.FillSchema(dt, SchemaType.Source)
    ' A fresh, unopened connection is used; the adapter opens and closes it for FillSchema and for
    ' Fill.
    daFields.Fill(dt)
    Return dt
  End Function

  Private Function GetCustomFieldNames_GetFieldCustomizationTables(ByVal hstTables As Hashtable) As DataTable

    'This function returns the record(s) from the FieldCustomization table
    'for the specified record.

    Dim daFields As System.Data.Common.DbDataAdapter
    Dim dbConn As System.Data.Common.DbConnection = m_daoHelper.DB.CreateConnection()
    Dim sqlBuilder As New DAOHelper.DAOCommandBuilder(m_daoHelper)
    daFields = m_daoHelper.GetAdapterWithCommandBuilder()

    Dim tableSchema As New Common.Schema.FieldCustomization
    sqlBuilder.AddRawSQLText("SELECT ")
    sqlBuilder.AddRawSQLText(tableSchema.Fn(Common.Schema.FieldCustomization.Fields.Original_Field_Name))
    sqlBuilder.AddRawSQLText(",")
    sqlBuilder.AddRawSQLText(tableSchema.Fn(Common.Schema.FieldCustomization.Fields.Custom_Field_Name))
    sqlBuilder.AddRawSQLText(",")
    sqlBuilder.AddRawSQLText(tableSchema.Fn(Common.Schema.FieldCustomization.Fields.Table_Name))
    sqlBuilder.AddRawSQLText(" FROM ")
    sqlBuilder.AddRawSQLText(tableSchema.TableName)

    Dim fnTblNameInView As String = tableSchema.Fn(Common.Schema.FieldCustomization.Fields.Table_Name)
    Dim search As New Utilities.Search.Group(Utilities.Search.SearchOperator.Or)
    For Each tblInView As String In hstTables.Values
      Dim item As New Utilities.Search.Item(fnTblNameInView, "=", tblInView, DbType.String)
      search.AddItemToSearch(item)
    Next
    sqlBuilder.AddWhereClauseFromSearchGroup(search, True)

    daFields.SelectCommand = sqlBuilder.BuildDbCommand()
    daFields.SelectCommand.Connection = dbConn

    'Build the temporary datatable and initialize the output
    Dim dt As New DataTable(tableSchema.TableName)
    daFields.FillSchema(dt, SchemaType.Source)
    daFields.Fill(dt)
    Return dt


  End Function

  ''' <summary>
  ''' Indexes customization rows by "Table.Field". Each pair must occur once, because Dictionary.Add
  ''' throws on a duplicate key.
  ''' </summary>
  Private Function GetCustomProperties_GetExtendedPropList(ByVal dtCustomized As DataTable) As Dictionary(Of String, DataRow)
    Dim hstOutput As New Dictionary(Of String, DataRow)
    Dim tableSchema As New Common.Schema.FieldCustomization

    Dim orFieldNameInView As Integer = dtCustomized.Columns(tableSchema.Fn(Common.Schema.FieldCustomization.Fields.Original_Field_Name)).Ordinal
    Dim orFieldNameUser As Integer = dtCustomized.Columns(tableSchema.Fn(Common.Schema.FieldCustomization.Fields.Custom_Field_Name)).Ordinal
    Dim orTableNameInView As Integer = dtCustomized.Columns(tableSchema.Fn(Common.Schema.FieldCustomization.Fields.Table_Name)).Ordinal
    Dim FieldNameInView As String
    Dim FieldNameUser As String
    Dim TableNameInView As String
    Dim FullFieldName As String
    'Loop through each record returned and key it by its table and field name.
    For Each dr As DataRow In dtCustomized.Rows
      FieldNameInView = dr(orFieldNameInView).ToString
      FieldNameUser = dr(orFieldNameUser).ToString
      TableNameInView = dr(orTableNameInView).ToString
      FullFieldName = GetCustomFieldNames_GetFullFieldName(TableNameInView, FieldNameInView)
      ' Example: table "Customer" and field "Name" give the key "Customer.Name"; an empty table
      ' name gives ".Name".
      hstOutput.Add(FullFieldName, dr)
    Next

    Return hstOutput

  End Function

  Private Function GetCustomFieldNames_GetFieldCustomizationList(ByVal dtCustomized As DataTable) As Hashtable
    'Creates a hashtable of full field names and their custom names
    Dim hstOutput As New Hashtable
    Dim tableSchema As New Common.Schema.FieldCustomization
    Dim tableNameInView As String
    Dim fieldName As String
    Dim customName As String
    Dim fullFieldName As String

    Dim orFieldNameInView As Integer = dtCustomized.Columns(tableSchema.Fn(Common.Schema.FieldCustomization.Fields.Original_Field_Name)).Ordinal
    Dim orFieldNameUser As Integer = dtCustomized.Columns(tableSchema.Fn(Common.Schema.FieldCustomization.Fields.Custom_Field_Name)).Ordinal
    Dim orTableNameInView As Integer = dtCustomized.Columns(tableSchema.Fn(Common.Schema.FieldCustomization.Fields.Table_Name)).Ordinal
    'Loop through each record returned and set its field name.  If the field name is different than its custom name,
    '   add the field name and its custom name to the hashtable.
    For Each dr As DataRow In dtCustomized.Rows
      tableNameInView = dr(orTableNameInView).ToString
      fieldName = dr(orFieldNameInView).ToString
      customName = dr(orFieldNameUser).ToString
      If fieldName <> customName Then
        fullFieldName = GetCustomFieldNames_GetFullFieldName(tableNameInView, fieldName)
        hstOutput.Add(fullFieldName, customName)
      End If
    Next

    Return hstOutput

  End Function

  ''' <summary>
  ''' An empty table name gives keys such as ".Field", which the lookups above use for table-free
  ''' matches.
  ''' </summary>
  Private Function GetCustomFieldNames_GetFullFieldName(ByVal tableName As String, ByVal fieldName As String) As String
    Return tableName & "." & fieldName
  End Function

  Private Function GetCustomFieldNamesForEachTableOnView_QueryFieldNamesOfATable(ByVal tblName As String) As DataSet
    Dim ds As New DataSet
    Dim catDbConnection As System.Data.Common.DbConnection = m_daoHelper.DB.CreateConnection()
    Dim sqlBuilder As New DAOHelper.DAOCommandBuilder(m_daoHelper)
    Dim daFields As System.Data.Common.DbDataAdapter = m_daoHelper.GetAdapterWithCommandBuilder()
    Dim tableSchema As New Common.Schema.FieldCustomization

    sqlBuilder.AddRawSQLText("SELECT * FROM " & tblName)
    daFields.SelectCommand = sqlBuilder.BuildDbCommand()
    daFields.SelectCommand.Connection = catDbConnection
    daFields.FillSchema(ds, SchemaType.Source, tblName)

    Return ds
  End Function

  ''' <summary>
  ''' Gives GUID relationship columns readable captions, taken from the relationship's custom name
  ''' or from the lookup field's customization.
  ''' </summary>
  Private Sub ResetColumnNamesOfGUIDs(ByVal displaySchema As Common.Display.Defaults.DisplaySchemaData, ByVal dsMain As DataSet, ByVal tblName As String)

    Dim dbFieldColl As Utilities.DBFieldCollection = GetDBFieldCollection(displaySchema)
    Dim dtMain As DataTable = dsMain.Tables(tblName)
    Dim dbCollSchema As New Common.Schema.FieldCustomization
    Dim dr As DataRow
    Dim colName As String
    Dim dsLookUp As New DataSet
    Dim htFieldList As New Hashtable
    Dim htFieldOfRelationShip As New Hashtable

    ' Relationship fields are indexed by their view name. Hashtable.Add throws if two fields share
    ' a NameInView.
    For Each fld As Utilities.DBField In dbFieldColl
      If fld.Relationship IsNot Nothing Then
        htFieldOfRelationShip.Add(fld.NameInView, fld)
      End If
    Next


    ' Reads the custom and original field names stored for the display's table.
    Dim ds As DataSet = QueryFieldsFromFieldCustomizationTable(tblName)
    ' With no customization rows, only GUID-typed relationship columns are renamed, and then the
    ' method returns.
    If ds.Tables(0).Rows.Count = 0 Then
      For Each col As DataColumn In dtMain.Columns
        If col.DataType IsNot GetType(Guid) Then
          Continue For
        End If
        If htFieldOfRelationShip.Contains(col.ColumnName) Then

          ResetColumnNamesOfGUIDs_ChangeColCaption(col.ColumnName, dsLookUp, ds, col, htFieldOfRelationShip)
        End If
      Next


      Exit Sub
    End If

    If ds.Tables.Count > 0 Then
      ' Indexes the returned rows by original field name; a name stored twice makes Hashtable.Add
      ' throw.
      Dim ht As Hashtable = ResetColumnNamesOfGUIDs_GetHashTableOfFieldsFromQuery(ds)

      If ds.Tables(0).Rows.Count > 0 Then
        ' htFieldList receives the relationship fields that appear as columns in the table.
        ResetColumnNamesOfGUIDs_GetGUIDColumnDetials(dtMain, htFieldList, htFieldOfRelationShip)

        For Each col As DataColumn In dtMain.Columns
          colName = col.ColumnName
          If htFieldList.Contains(colName) Then
            If htFieldOfRelationShip.Contains(colName) Then
              ' In this path the column type is not checked;
              ' ResetColumnNamesOfGUIDs_ChangeColCaption itself ignores any column whose caption
              ' lacks "GUID".
              ResetColumnNamesOfGUIDs_ChangeColCaption(colName, dsLookUp, ds, col, htFieldList)
            Else
              If ht.Contains(colName) Then
                dr = CType(ht(colName), DataRow)
                col.Caption = CStr(dr(dbCollSchema.Fn(Common.Schema.FieldCustomization.Fields.Custom_Field_Name)))
              End If
            End If
          End If

        Next

      End If
    End If
  End Sub

  Private Sub GetCustomFieldNamesForEachTableOnView_FindAndReplaceAllLookUpFieldsWhichAreNotGUIDs(ByVal tableName As String, ByVal ht As Hashtable, ByVal dtMain As DataTable)
    Dim ds As DataSet = QueryFieldsFromFieldCustomizationTable(tableName)
    Dim dt As DataTable = ds.Tables(0)
    Dim dc As New Common.Schema.FieldCustomization
    Dim fldName As String = ""

    'A field is a LUFld if the field name is not the same as either the tble name (meaning its a FK field)
    '   or the table-name & ".Guid" (meaning that the FtoreignKey is the ALpha ID and not the GUID).
    'to compare, the setting fld has to be the full name including the table name, eg., "asgtGUID"
    For Each dr As DataRow In dt.Rows
      fldName = dr(dc.Fn(Common.Schema.FieldCustomization.Fields.Original_Field_Name)).ToString
      For Each col As DataColumn In dtMain.Columns
        If col.DataType.ToString <> GetType(Guid).ToString Then

          If col.ColumnName = fldName Then
            col.Caption = dr(dc.Fn(Common.Schema.FieldCustomization.Fields.Custom_Field_Name)).ToString
            Exit For
          End If
        End If
      Next
    Next
  End Sub

  Private Function GetCustomFieldNamesForEachTableOnView_GetRelatedTableDetails(ByVal ht As Hashtable, ByVal colName As String) As String
    Dim fld As Utilities.DBField = CType(ht(colName), Utilities.DBField)
    Dim Relation As String = fld.Relationship.RelatedTable
    Return Relation
  End Function

  ''' <summary>
  ''' Picks a caption in this order: the relationship's CustomTranslatedFieldName, then the lookup
  ''' field's customization, then the lookup field's own name. An underscore-free form of the result
  ''' is kept.
  ''' </summary>
  Private Sub ResetColumnNamesOfGUIDs_ChangeColCaption(ByVal colName As String, ByVal dsLookUp As DataSet, ByVal ds As DataSet, ByVal col As DataColumn, ByVal ht As Hashtable)
    ' Captions already customized to something without "GUID" are left alone.
    If Not col.Caption.ToUpper.Contains("GUID") Then Exit Sub
    Dim fld As Utilities.DBField = CType(ht(colName), Utilities.DBField)
    Dim relationTbl As String = fld.Relationship.RelatedTable
    Dim fld1() As String = fld.Relationship.LookupFields ' Will return the string of the array of fields in the cairs relationship.lookupFields property. 
    Dim relCustFieldCaption As String = fld.Relationship.CustomTranslatedFieldName

    Dim dbCollSchema As New Common.Schema.FieldCustomization
    ' The lookup query covers only the first lookup field. With no lookup fields it returns a
    ' dataset with no tables.
    dsLookUp = ResetColumnNamesOfGUIDs_QueryLookUpFieldsFromFieldCustomizationTable(relationTbl, fld1)
    If ds.Tables.Count > 0 Then
      ' In VB a Nothing CustomTranslatedFieldName compares equal to String.Empty, so only a real
      ' name is used here.
      If relCustFieldCaption <> String.Empty Then 'If the Relationship CustomTranslatedFieldName is set then set this as the field name.
        col.Caption = relCustFieldCaption
      ElseIf dsLookUp.Tables.Count = 0 Then
        ' This code would be called in the situation where a field which was not customized in fieldCustomization Needs to be more user friendly.
        ' This mostly is specific to the Assignment object in the Operating unit in the Frontcounter_Contact view.
        'We shouldn't set this to the fieldname of the lookflds, as that will show an alpha numeric code.
        Dim SchAss As New Common.Schema.Assignment
        ' When no lookup fields exist, only a relationship to the Assignment table gets a fixed
        ' caption; for other tables the GUID caption is kept.
        If relationTbl = SchAss.TableName Then
          col.Caption = "Item Number or Name"
        End If

      ElseIf dsLookUp.Tables(0).Rows.Count = 0 Then
        ' A result table exists only when there was at least one lookup field, so fld1(0) is
        ' present here.
        col.Caption = fld1(0).ToString
      Else
        Dim dr As DataRow = dsLookUp.Tables(0).Rows(0)
        col.Caption = dr(dbCollSchema.Fn(Common.Schema.FieldCustomization.Fields.Custom_Field_Name)).ToString
      End If
    Else
      If relCustFieldCaption <> String.Empty Then 'If the Relationship CustomTranslatedFieldName is set then set this as the field name.
        col.Caption = relCustFieldCaption
      Else
        'If the Relationship CustomTranslatedFieldName is NOT SET then We are going to get the contents of the lookup fields CustomizedFldName and assign it.
        If dsLookUp.Tables(0).Rows.Count = 0 Then
          col.Caption = fld1(0).ToString
        Else
          Dim dr As DataRow = dsLookUp.Tables(0).Rows(0)
          col.Caption = dr(dbCollSchema.Fn(Common.Schema.FieldCustomization.Fields.Custom_Field_Name)).ToString
        End If
      End If
    End If
    ' Underscores become spaces whichever branch set the caption.
    col.Caption = Replace(col.Caption, "_", Space(1))
  End Sub

  Private Function GetDBFieldCollection(ByVal displaySchema As Common.Display.Defaults.DisplaySchemaData) As Utilities.DBFieldCollection
    Dim tblSchema As Utilities.IClsDataDefinition = displaySchema.SourceSchema
    Dim dbFieldColl As New Utilities.DBFieldCollection
    dbFieldColl = tblSchema.DataFields
    Return dbFieldColl
  End Function


  ''' <summary>
  ''' Returns the customization rows for one table, with only the custom and original field names.
  ''' The adapter opens and closes the new connection, and the result holds one table even when no
  ''' rows match.
  ''' </summary>
  Private Function QueryFieldsFromFieldCustomizationTable(ByVal tableName As String) As DataSet
    Dim ds As New DataSet
    Dim cairsDbConnection As System.Data.Common.DbConnection = m_daoHelper.DB.CreateConnection()
    Dim sqlBuilder As New DAOHelper.DAOCommandBuilder(m_daoHelper)
    Dim daFields As System.Data.Common.DbDataAdapter = m_daoHelper.GetAdapterWithCommandBuilder()
    Dim cc As New Common.Schema.FieldCustomization

    sqlBuilder.AddRawSQLText("SELECT ")
    sqlBuilder.AddRawSQLText(cc.Fn(Common.Schema.FieldCustomization.Fields.Custom_Field_Name) & ", " &
                             cc.Fn(Common.Schema.FieldCustomization.Fields.Original_Field_Name) & " ")
    sqlBuilder.AddRawSQLText("FROM ")
    sqlBuilder.AddRawSQLText(cc.TableName & " ")
    sqlBuilder.AddRawSQLText("WHERE ")
    sqlBuilder.AddSQLExpression(cc.Fn(Common.Schema.FieldCustomization.Fields.Table_Name), "=", tableName, DbType.String)

    daFields.SelectCommand = sqlBuilder.BuildDbCommand()
    daFields.SelectCommand.Connection = cairsDbConnection
    daFields.Fill(ds)
    Return ds
  End Function

  ''' <summary>
  ''' Queries the customization of one lookup field of the related table.
  ''' </summary>
  Private Function ResetColumnNamesOfGUIDs_QueryLookUpFieldsFromFieldCustomizationTable(ByVal tableName As String, ByVal lookUpFieldName As String()) As DataSet

    Dim ds As New DataSet
    Dim cairsDbConnection As System.Data.Common.DbConnection = m_daoHelper.DB.CreateConnection()
    Dim sqlBuilder As New DAOHelper.DAOCommandBuilder(m_daoHelper)
    Using daFields As System.Data.Common.DbDataAdapter = m_daoHelper.GetAdapterWithCommandBuilder()
      Dim cc As New Common.Schema.FieldCustomization

      For i As Integer = 0 To lookUpFieldName.Length - 1
        sqlBuilder.AddRawSQLText("SELECT ")
        sqlBuilder.AddRawSQLText(cc.Fn(Common.Schema.FieldCustomization.Fields.Custom_Field_Name) & ", " &
                                 cc.Fn(Common.Schema.FieldCustomization.Fields.Original_Field_Name) & " ")
        sqlBuilder.AddRawSQLText("FROM ")
        sqlBuilder.AddRawSQLText(cc.TableName & " ")
        sqlBuilder.AddRawSQLText("WHERE ")
        sqlBuilder.AddSQLExpression(cc.Fn(Common.Schema.FieldCustomization.Fields.Table_Name), "=", tableName, DbType.String)
        sqlBuilder.AddAndClause()
        sqlBuilder.AddSQLExpression(cc.Fn(Common.Schema.FieldCustomization.Fields.Original_Field_Name), "=", lookUpFieldName(i), DbType.String)

        daFields.SelectCommand = sqlBuilder.BuildDbCommand()
        daFields.SelectCommand.Connection = cairsDbConnection
        ' The loop ends after its first pass, so only lookUpFieldName(0) is queried.
        Exit For
      Next
      ' No command is built for an empty array, and the returned dataset then has no tables, which
      ' ResetColumnNamesOfGUIDs_ChangeColCaption checks for.
      If daFields.SelectCommand IsNot Nothing Then daFields.Fill(ds)
    End Using
    Return ds

  End Function

  ''' <summary>
  ''' Keys customization rows by original field name across all tables in the dataset.
  ''' </summary>
  Private Function ResetColumnNamesOfGUIDs_GetHashTableOfFieldsFromQuery(ByVal dsFields As DataSet) As Hashtable
    Dim dc As New Common.Schema.FieldCustomization
    Dim ht As New Hashtable
    For Each dt As DataTable In dsFields.Tables
      For Each dr As DataRow In dt.Rows
        'Loop through the rows returned by the query and key each row by its field name.
        Dim fieldName As String = dr(dc.Fn(Common.Schema.FieldCustomization.Fields.Original_Field_Name)).ToString
        Dim dr1 As DataRow = dr
        ht.Add(fieldName, dr1)
      Next
    Next
    Return ht
  End Function

  ''' <summary>
  ''' Keeps only the relationship fields that are columns of dtMain, keyed by column name.
  ''' </summary>
  Private Sub ResetColumnNamesOfGUIDs_GetGUIDColumnDetials(ByVal dtMain As DataTable, ByRef htGuids As Hashtable, ByVal htFieldOfRelationShip As Hashtable)
    Dim dbCollSchema As New Common.Schema.FieldCustomization
    For Each dc As DataColumn In dtMain.Columns
      If htFieldOfRelationShip.Contains(dc.ColumnName) Then
        Dim fld As Utilities.DBField = CType(htFieldOfRelationShip(dc.ColumnName), Utilities.DBField)
        htGuids.Add(dc.ColumnName, fld)
      End If
    Next

  End Sub
#End Region

#Region "Miscellaneous Routines"
  ''' <summary>
  ''' Returns the command text for the selecting the primary data.
  ''' </summary>
  ''' <param name="displaySchema">The display schema.</param>
  ''' <returns>The select command.</returns>
  Public Function GetSelectCommand(ByVal displaySchema As Display.Defaults.DisplaySchemaData) As System.Data.Common.DbCommand
    ' Builds the display's select without privileges, search or order, so no limit clause is
    ' added.
    Return BuildDisplaySQLQueryCommand(displaySchema.DisplayTable, displaySchema, Nothing)
  End Function

#End Region

  ''' <summary>
  ''' Copies each display row's read-only, width, user-visibility and hidden-in-search settings onto
  ''' the matching column of the loaded table, and marks the column visible.
  ''' </summary>
  Private Sub SetExtendedProperties(ByVal ds As DataSet, ByVal dtDisplay As DataTable, ByVal tblName As String)

    ' An empty display table, such as the one FillPropertiesWithoutDisplay passes, leaves the
    ' columns untouched.
    If dtDisplay Is Nothing OrElse dtDisplay.Columns.Count = 0 OrElse dtDisplay.Rows.Count = 0 Then
      Exit Sub
    End If

    Dim dcFieldSchema As New Common.Schema.FieldCustomization
    Dim dcConfigSchema As New Common.Schema.DisplayCustomization

    Dim dtFields As DataTable = ds.Tables(tblName)
    Dim strFldName As String = ""
    Dim strUserFldName As String = ""
    Dim orVisibleToUser As Integer = -1
    ' VisibleToUser exists only after GetDisplay_SetUserPreferences found saved user settings, so
    ' its ordinal stays -1 otherwise.
    If dtDisplay.Columns.Contains("VisibleToUser") Then
      orVisibleToUser = dtDisplay.Columns("VisibleToUser").Ordinal
    End If
    Dim orWidth As Integer = dtDisplay.Columns(Common.Schema.BaseDisplayCustomization.Fields.Column_Width.ToString).Ordinal
    Dim orFldNameInView As Integer = dtDisplay.Columns(dcConfigSchema.Fn(Common.Schema.BaseDisplayCustomization.Fields.Field_Name)).Ordinal
    Dim orReadOnly As Integer = dtDisplay.Columns(dcConfigSchema.FnReadOnly).Ordinal
    Dim orVisible As Integer = dtDisplay.Columns(dcConfigSchema.Fn(Common.Schema.BaseDisplayCustomization.Fields.Visible)).Ordinal

    ' Hidden_In_Search is optional in the display table; -1 means it is not applied.
    Dim orIsHiddenInSearch As Integer = -1
    If dtDisplay.Columns.Contains(dcConfigSchema.Fn(Common.Schema.BaseDisplayCustomization.Fields.Hidden_In_Search)) Then
      orIsHiddenInSearch = dtDisplay.Columns(dcConfigSchema.Fn(Common.Schema.BaseDisplayCustomization.Fields.Hidden_In_Search)).Ordinal
    End If
    'Set the field properties for each field in the dataset.
    For Each dc As DataColumn In dtFields.Columns

      ' Every display row is scanned for every column, so the cost grows with columns times
      ' display rows.
      For Each dr As DataRow In dtDisplay.Rows
        strFldName = CStr(dr(orFldNameInView))
        If dc.ColumnName = strFldName Then
          Dim isReadOnly As Boolean = CType(dr(orReadOnly), Boolean)
          Display.Properties.ColumnReadOnly(dc) = isReadOnly
          If Not isReadOnly Then
            ' Schema filling can mark columns read-only. Setting ReadOnly can throw, for example
            ' on an expression column; the error is ignored and the column stays read-only.
            If dc.ReadOnly Then
              Try
                dc.ReadOnly = False
              Catch ex As Exception
              End Try
            End If
          End If
          ' Every column named in the display is marked visible whatever its Visible setting; the
          ' user's choice travels separately as VisibleToUser.
          Display.Properties.ColumnVisible(dc) = True
          If Not dr.IsNull(orWidth) Then
            Display.Properties.ColumnWidth(dc) = CInt(dr(orWidth))
          End If
          If orVisibleToUser > -1 Then
            If Not dr.IsNull(orVisibleToUser) Then
              Display.Properties.VisibleToUser(dc) = CBool(dr(orVisibleToUser))
            End If

          End If

          If orIsHiddenInSearch > -1 AndAlso Not dr.IsNull(orIsHiddenInSearch) Then
            Display.Properties.ColumnHiddenInSearch(dc) = CBool(dr(orIsHiddenInSearch))
          End If
        End If
      Next


    Next

  End Sub

  ''' <summary>
  ''' Returns every FieldCustomization row for one table, taken from the first table of the helper's
  ''' ExecuteDataSet result.
  ''' </summary>
  Friend Function GetFieldCustomizationTable(ByVal tblName As String) As DataTable

    Dim ds As New DataSet
    Dim cmd As System.Data.Common.DbCommand = GetFieldCustomizationTableCommand(tblName)

    ds = m_daoHelper.DB.ExecuteDataSet(cmd)
    Return ds.Tables(0)

  End Function

  Private Function GetFieldCustomizationTableCommand(ByVal tblName As String) As System.Data.Common.DbCommand

    Dim dcFieldCustomization As New Common.Schema.FieldCustomization
    Dim sqlBuilder As New DAOHelper.DAOCommandBuilder(m_daoHelper)


    sqlBuilder.AddRawSQLText("SELECT * FROM " & dcFieldCustomization.TableName & " ")
    sqlBuilder.AddRawSQLText("WHERE ")
    sqlBuilder.AddSQLExpression(dcFieldCustomization.Fn(Common.Schema.FieldCustomization.Fields.Table_Name), "=", tblName, DbType.String)

    Return sqlBuilder.BuildDbCommand()

  End Function


  ''' <summary>
  ''' This function will return the schema's display only
  ''' </summary>
  ''' <param name="userPrivs">For customer filtering of fields</param>
  ''' <param name="displayLoadOption">For customer filtering of fields</param>
  ''' <returns></returns>
  Public Function GetDisplay(ByVal userPrivs As Common.Privileges,
                             Optional ByVal displayLoadOption As DisplayType = DisplayType.Both) As Common.Display.Defaults.DisplaySchemaData

    ' Returns the display definition. It comes from the default or profile rows, from code
    ' defaults, or from both merged, and then has the user's saved settings applied unless it is
    ' code-only.
    Dim dtDisplay As DataTable
    Dim t_sql As System.Data.Common.DbCommand
    Dim displayDefaults As New Common.Display.Defaults
    Dim displaySchema As New Common.Display.Defaults.DisplaySchemaData
    If displayLoadOption <> DisplayType.CodeOnly Then
      If m_profileGUID = Guid.Empty Then
        'Get the default display information.
        t_sql = GetDefaultDisplayQueryCommand()
        ' "DisplayCustomization" is the name given to the loaded table.
        dtDisplay = m_daoHelper.FillDataTable(t_sql, "DisplayCustomization", False, False)
      Else
        t_sql = GetCustomDisplayQueryCommand()
        dtDisplay = m_daoHelper.FillDataTable(t_sql, "DisplayCustomization", False, False)
      End If
    Else

      ' CodeOnly skips the database and starts from an empty table shaped like
      ' DisplayCustomization, so the code defaults below fill it.
      dtDisplay = Common.Schema.Helpers.Utility.GetDataTableFromSchema(New Common.Schema.DisplayCustomization, False)
    End If

    Dim usedDisplaySchema As Boolean
    ' CustomOnly takes the database rows as they are, even when there are none, with no code
    ' defaults merged.
    If displayLoadOption = DisplayType.CustomOnly Then
      usedDisplaySchema = True
      displaySchema.DisplayTable = dtDisplay
    ElseIf dtDisplay.Rows.Count = 0 Then

      ' An empty profile display means the profile grants no access and throws with the display
      ' key. An empty default display falls back to the code defaults.
      If m_profileGUID <> Guid.Empty AndAlso displayLoadOption <> DisplayType.CodeOnly Then
        Throw New Utilities.UniqueException(String.Format(My.Resources.NoPrivilegesForDisplay, m_displayKey))
      Else
        displaySchema = displayDefaults.Fill(dtDisplay, m_displayKey)
        usedDisplaySchema = True
      End If
    End If


    If Not usedDisplaySchema Then
      ' The code defaults are built on an empty clone of the database table so both tables share
      ' columns. Code rows are merged into the database rows, and the aligned database table
      ' becomes the display table.
      displaySchema = displayDefaults.Fill(dtDisplay.Clone, m_displayKey)
      GetDisplay_AddMissingFieldsFromCodeDisplayTable(dtDisplay, displaySchema.DisplayTable)
      displaySchema.DisplayTable = dtDisplay
    End If

    ' User preferences are skipped only for CodeOnly.
    If displayLoadOption <> DisplayType.CodeOnly Then
      GetDisplay_SetUserPreferences(userPrivs, displaySchema, displayLoadOption)
    End If

    Return displaySchema
  End Function

  ''' <summary>
  ''' Aligns the database display with the code display. Code fields missing from the database are
  ''' added, column widths are reset to the code width, and database fields that the code lacks are
  ''' deleted.
  ''' </summary>
  Private Sub GetDisplay_AddMissingFieldsFromCodeDisplayTable(ByVal dtCustomDisplay As DataTable, ByVal dtCodeDisplay As DataTable)
    Dim dcCustom As New Common.Schema.DisplayCustomization
    Dim dcProfDispField As New Common.Schema.ProfileDisplayField()

    Dim fieldName As String 'fieldName variable is overwritten with each loop
    Dim ordProfileGUID As Integer = -1
    If dtCustomDisplay.Columns.Contains(dcProfDispField.FnAdditional(Common.Schema.ProfileDisplayField.AdditionalFields.ProfileGUID)) Then
      ordProfileGUID = dtCustomDisplay.Columns(dcProfDispField.FnAdditional(Common.Schema.ProfileDisplayField.AdditionalFields.ProfileGUID)).Ordinal
    End If
    Dim ordFieldNameInView As Integer = dtCustomDisplay.Columns(dcCustom.Fn(Common.Schema.BaseDisplayCustomization.Fields.Field_Name)).Ordinal
    Dim ordColumnWidth As Integer = dtCustomDisplay.Columns(dcCustom.Fn(Common.Schema.BaseDisplayCustomization.Fields.Column_Width)).Ordinal
    ' Both indexes require unique field names; a repeated name makes Dictionary.Add throw.
    Dim htFldNames As New Dictionary(Of String, DataRow)
    'put all fields into a hashtable where fldName==dataRow reference
    For Each dr As DataRow In dtCustomDisplay.Rows
      fieldName = CStr(dr(ordFieldNameInView))
      htFldNames.Add(fieldName, dr)
    Next

    Dim htFldNamesDisplay As New Dictionary(Of String, DataRow)
    Dim ordFieldNameInViewDisplayCode As Integer = dtCodeDisplay.Columns(dcCustom.Fn(Common.Schema.BaseDisplayCustomization.Fields.Field_Name)).Ordinal
    Dim ordColumnWidthDisplayCode As Integer = dtCodeDisplay.Columns(dcCustom.Fn(Common.Schema.BaseDisplayCustomization.Fields.Column_Width)).Ordinal
    For Each dr As DataRow In dtCodeDisplay.Rows
      fieldName = CStr(dr(ordFieldNameInViewDisplayCode))
      htFldNamesDisplay.Add(fieldName, dr)
    Next
    Dim refreshTable As Boolean = False
    For Each dr As DataRow In dtCodeDisplay.Rows
      fieldName = CStr(dr(ordFieldNameInViewDisplayCode))
      Dim customField As DataRow = Nothing
      ' A code field missing from the database gets a new row holding its key, name, read-only,
      ' visible, width and position values.
      If Not htFldNames.TryGetValue(fieldName, customField) Then
        Dim CustomFieldRow As DataRow = dtCustomDisplay.NewRow
        CustomFieldRow(dcCustom.Fn(Common.Schema.BaseDisplayCustomization.Fields.DisplayKey)) = dr(dcCustom.Fn(Common.Schema.BaseDisplayCustomization.Fields.DisplayKey))
        CustomFieldRow(dcCustom.Fn(Common.Schema.BaseDisplayCustomization.Fields.Field_Name)) = dr(dcCustom.Fn(Common.Schema.BaseDisplayCustomization.Fields.Field_Name))
        CustomFieldRow(dcCustom.FnReadOnly) = dr(dcCustom.FnReadOnly)
        CustomFieldRow(dcCustom.Fn(Common.Schema.BaseDisplayCustomization.Fields.Visible)) = dr(dcCustom.Fn(Common.Schema.BaseDisplayCustomization.Fields.Visible))
        CustomFieldRow(ordColumnWidth) = dr(ordColumnWidthDisplayCode)
        CustomFieldRow(dcCustom.Fn(Common.Schema.BaseDisplayCustomization.Fields.Position)) = dr(dcCustom.Fn(Common.Schema.BaseDisplayCustomization.Fields.Position))
        If ordProfileGUID >= 0 Then
          ' The profile GUID is stamped only when the table has a profile column, which is when
          ' the rows came from the profile display.
          CustomFieldRow(ordProfileGUID) = m_profileGUID
        End If
        dtCustomDisplay.Rows.Add(CustomFieldRow)
        refreshTable = True
      Else
        ' Widths are compared as text, so a null width in one table and a value in the other count
        ' as different, and the code width wins.
        Dim displayWidthCustomDb As String = customField(ordColumnWidth).ToString
        Dim displayWidthCodeDb As String = dr(ordColumnWidthDisplayCode).ToString
        If displayWidthCustomDb <> displayWidthCodeDb Then
          customField(ordColumnWidth) = displayWidthCodeDb
          refreshTable = True
        End If
      End If
    Next

    'Below code will fix those 'extra' fields at the bottom of the table.
    For Each dr As DataRow In dtCustomDisplay.Rows
      fieldName = CStr(dr(ordFieldNameInView))
      If Not htFldNamesDisplay.ContainsKey(fieldName) Then
        ' Rows loaded from the database are only marked deleted, so the For Each keeps running;
        ' rows added above all come from the code display and are never deleted here.
        dr.Delete()
        refreshTable = True 'Since they were deleted we'll need to refresh.
      End If
    Next
    If refreshTable Then
      ' Accepting changes removes the deleted rows and clears row states, so the table reads as
      ' unchanged afterwards.
      dtCustomDisplay.AcceptChanges()
    End If
  End Sub

  ''' <summary>
  ''' Fills the user preferences
  ''' </summary>
  ''' <param name="userPrivs">The user's privileges</param>
  ''' <param name="displaySchema">The display schema</param>
  ''' <param name="displayLoadOption">The display load options</param>
  Private Sub GetDisplay_SetUserPreferences(ByVal userPrivs As Common.Privileges,
                                            ByVal displaySchema As Common.Display.Defaults.DisplaySchemaData,
                                            ByVal displayLoadOption As DisplayType)

    ' Without privileges there is no user whose settings could be read.
    If userPrivs Is Nothing Then Exit Sub

    'Get information from the user display customization table for the specified display
    Dim sqlBuilder As New DAOHelper.DAOCommandBuilder(m_daoHelper)
    Dim dcUserCustomization As New Common.Schema.UserDisplayCustomization()

    'Create the appropriate sql command.  This returns all of the user's settings
    '   for the display
    sqlBuilder.AddRawSQLText("SELECT * FROM ")
    sqlBuilder.AddRawSQLText(dcUserCustomization.TableName)
    'Specify the records needed
    sqlBuilder.AddRawSQLText(" WHERE ")
    ' Only this user's saved rows for this display key are read, ordered by position.
    sqlBuilder.AddSQLExpression(dcUserCustomization.Fn(Common.Schema.BaseDisplayCustomization.Fields.DisplayKey), "=", m_displayKey, DbType.String)
    sqlBuilder.AddRawSQLText(" AND ")
    sqlBuilder.AddSQLExpression(dcUserCustomization.FnAdditional(Common.Schema.UserDisplayCustomization.AdditionalFields.UserGUID), "=", userPrivs.UserGUID, DbType.Guid)
    'Specify the sort order of the data.  This ensures that records are returned in 
    '   sequence number order
    sqlBuilder.AddRawSQLText(" ORDER BY ")
    sqlBuilder.AddRawSQLText(dcUserCustomization.Fn(Common.Schema.BaseDisplayCustomization.Fields.DisplayKey))
    sqlBuilder.AddCommaToSQLText()
    sqlBuilder.AddRawSQLText(dcUserCustomization.Fn(Common.Schema.BaseDisplayCustomization.Fields.Position))

    'Now, fill the data table with appropriate information
    Dim dbcmd As System.Data.Common.DbCommand = sqlBuilder.BuildDbCommand()

    Dim dtUserDisplay As DataTable = m_daoHelper.FillDataTable(dbcmd, dcUserCustomization.TableName, False, False)

    'End of processing if no user fields customizations
    If dtUserDisplay Is Nothing OrElse dtUserDisplay.Rows.Count = 0 Then Exit Sub

    'Set the column values based on the user's custom settings
    Dim dtCurrentDisplay As DataTable = displaySchema.DisplayTable
    ' This added column is what SetExtendedProperties checks to apply per-user visibility.
    dtCurrentDisplay.Columns.Add("VisibleToUser", GetType(Boolean))

    ' put table in hashtable format to speed up the lookup in the next loop
    Dim htUserDisp As New Hashtable
    Dim ordFldName As Integer = dtUserDisplay.Columns(dcUserCustomization.Fn(Common.Schema.BaseDisplayCustomization.Fields.Field_Name)).Ordinal
    Dim fieldName As String
    'load the hash table
    For Each dr As DataRow In dtUserDisplay.Rows
      fieldName = CStr(dr(ordFldName))
      ' The first row saved for a field wins; any later duplicate is ignored.
      If Not htUserDisp.Contains(fieldName) Then
        htUserDisp.Add(fieldName, dr)
      End If

    Next
    'Loop through each column
    Dim dcCurrentDisplay As New Common.Schema.DisplayCustomization
    Dim ordFldNameDisplay As Integer = dtCurrentDisplay.Columns(dcCurrentDisplay.Fn(Common.Schema.BaseDisplayCustomization.Fields.Field_Name)).Ordinal

    Dim ordSeqNumber As Integer = dtCurrentDisplay.Columns(dcCurrentDisplay.Fn(Common.Schema.BaseDisplayCustomization.Fields.Position)).Ordinal
    Dim ordColWidth As Integer = dtCurrentDisplay.Columns(dcCurrentDisplay.Fn(Common.Schema.BaseDisplayCustomization.Fields.Column_Width)).Ordinal

    Dim ordReadOnly As Integer = dtCurrentDisplay.Columns(dcCurrentDisplay.FnReadOnly).Ordinal
    Dim ordVisible2 As Integer = dtCurrentDisplay.Columns("VisibleToUser").Ordinal

    Dim ordSeqNumberClient As Integer = dtUserDisplay.Columns(dcUserCustomization.Fn(Common.Schema.BaseDisplayCustomization.Fields.Position)).Ordinal
    Dim ordVisibleClient As Integer = dtUserDisplay.Columns(dcUserCustomization.Fn(Common.Schema.BaseDisplayCustomization.Fields.Visible)).Ordinal
    Dim ordColWidthClient As Integer = dtUserDisplay.Columns(dcUserCustomization.Fn(Common.Schema.BaseDisplayCustomization.Fields.Column_Width)).Ordinal

    Dim ordVisibleToUser As Integer = dtCurrentDisplay.Columns(dcCurrentDisplay.Fn(Common.Schema.BaseDisplayCustomization.Fields.Visible)).Ordinal
    Dim ordVisibleToUserClient As Integer = dtUserDisplay.Columns(dcUserCustomization.Fn(Common.Schema.BaseDisplayCustomization.Fields.Visible)).Ordinal

    'If profile, insert the system fields into the custom preference hashtable.
    If displayLoadOption = DisplayType.CustomOnly Then
      ' For CustomOnly, fields the user saved that the display lacks are added as rows, so the
      ' user's own layout can bring in fields the profile display omits.
      Dim sysPresentColumns As New List(Of String)
      For Each rowDisp As DataRow In dtCurrentDisplay.Rows
        fieldName = CStr(rowDisp(ordFldNameDisplay))
        sysPresentColumns.Add(fieldName)
      Next

      'Note: this sysCodeToSysCusMapping is used to map from code to custom data in very simple method.
      ' The 'key' is the index guaranteed that the api code will be looking for. This way we can avoid the
      ' problem of a altered customize table order causing the api code to not be able to read the table.
      ' The 'value' is the index in the custom table.
      Dim sysCodeToSysCusMapping(dtCurrentDisplay.Columns.Count) As Integer
      ' The mapping array is declared with upper bound Columns.Count, giving one slot per display
      ' ordinal plus one. Each slot holds the ordinal of the user-table column with the same name,
      ' or -1 when there is none.
      For Each colDisplay As DataColumn In dtCurrentDisplay.Columns
        Dim colName As String = colDisplay.ColumnName
        If dtUserDisplay.Columns.Contains(colName) Then
          sysCodeToSysCusMapping(colDisplay.Ordinal) = dtUserDisplay.Columns(colName).Ordinal
        Else
          sysCodeToSysCusMapping(colDisplay.Ordinal) = -1
        End If
      Next
      ' Copies every column shared by name from the user's saved row into a new display row.
      For Each de As DictionaryEntry In htUserDisp
        Dim rowCustom As DataRow = CType(de.Value, DataRow)
        If Not sysPresentColumns.Contains(de.Key.ToString) Then
          Dim newSystemRow As DataRow = dtCurrentDisplay.NewRow
          For Each currentisplayColumn As DataColumn In dtCurrentDisplay.Columns
            Dim customIndex As Integer = sysCodeToSysCusMapping(currentisplayColumn.Ordinal)
            If customIndex > -1 Then newSystemRow(currentisplayColumn.Ordinal) = rowCustom(customIndex)
          Next
          ' Added rows are forced editable and visible to the user whatever the saved row said.
          newSystemRow(ordReadOnly) = False 'Temporary: Saying that system fields are not readonly.
          newSystemRow(ordVisible2) = True
          dtCurrentDisplay.Rows.Add(newSystemRow)
        End If
      Next
    End If

    ' An empty clone receives the rows re-sorted by position; the original table is left as it
    ' was.
    Dim tempTable As DataTable = dtCurrentDisplay.Clone

    For Each dr As DataRow In dtCurrentDisplay.Rows
      fieldName = CStr(dr(ordFldNameDisplay))
      If htUserDisp.Contains(fieldName) Then
        Dim drClient As DataRow = CType(htUserDisp(fieldName), DataRow)
        ' VisibleToUser always takes the user's Visible value, while the display's own Visible
        ' column is overwritten only when that value is not null. Position is always copied, and
        ' width only when the user saved one.
        dr(ordVisible2) = drClient(ordVisibleClient)
        dr(ordSeqNumber) = drClient(ordSeqNumberClient)
        If Not drClient.IsNull(ordColWidthClient) Then dr(ordColWidth) = drClient(ordColWidthClient)
        If Not drClient.IsNull(ordVisibleToUserClient) Then dr(ordVisibleToUser) = drClient(ordVisibleToUserClient)
      End If
      ' The position after user overrides decides where the row goes in the re-sorted table.
      Dim newSequenceId As Integer = CInt(dr(ordSeqNumber))
      Dim insertAtEndOfTable As Boolean = False

      Dim newRow As DataRow = tempTable.NewRow
      newRow.ItemArray = dr.ItemArray
      'Now insert new rows into appropriate table location based on sequence id
      For cnt As Integer = tempTable.Rows.Count - 1 To 0 Step -1
        ' Scans from the end and inserts after the last row whose position is less than or equal,
        ' which keeps equal positions in their original order. Example: positions 2, 1, 2 give
        ' [2], then [1,2], then [1,2,2].
        Dim compareSequenceId As Integer = CInt(tempTable.Rows(cnt)(ordSeqNumber))
        If newSequenceId >= compareSequenceId Then
          tempTable.Rows.InsertAt(newRow, cnt + 1)
          insertAtEndOfTable = True
          Exit For
        End If
      Next
      'Highly improbably, but just in case the highest sequence number is less than 0.
      If Not insertAtEndOfTable Then tempTable.Rows.InsertAt(newRow, 0)
    Next
    ' Rows are accepted so that the new display table carries no pending changes.
    tempTable.AcceptChanges()

    ' Later consumers, including SetExtendedProperties and the SQL select list, see fields in the
    ' user's order.
    displaySchema.DisplayTable = tempTable

  End Sub

  ''' <summary>
  ''' Builds the base query with no privileges, an empty search group and no order.
  ''' </summary>
  Private Function BuildDisplaySQLQueryCommand(ByVal dtDisplay As DataTable, ByVal displaySchema As Common.Display.Defaults.DisplaySchemaData, ByVal userPrivileges As Common.Privileges) As System.Data.Common.DbCommand
    Dim dcFieldCustomization As New Common.Schema.DisplayCustomization

    'We want to set each field to the alias name 
    Dim sqlBuilder As New DAOHelper.DAOCommandBuilder(m_daoHelper)
    Dim currentSqlOrderBy As New ArrayList()

    BuildDisplaySQLQueryText(sqlBuilder, dtDisplay, displaySchema, userPrivileges, New Utilities.Search.Group(), Nothing)

    Return sqlBuilder.BuildDbCommand()
  End Function

  ''' <summary>
  ''' Writes one SELECT into sqlBuilder: an optional grouping wrapper, a COUNT or field list with
  ''' optional DISTINCT and a ROW_NUMBER window, then FROM with privilege limits and the search as
  ''' WHERE or HAVING, and finally ORDER BY or GROUP BY. Every query in this class is produced here.
  ''' </summary>
  Public Sub BuildDisplaySQLQueryText(ByVal sqlBuilder As DAOHelper.DAOCommandBuilder, ByVal dtDisplay As DataTable, ByVal displaySchema As Common.Display.Defaults.DisplaySchemaData, ByVal userPrivileges As Common.Privileges, ByVal additionalSearchGroup As Utilities.Search.Group, ByVal sqlOrderByClause As String, Optional ByVal returnAsGrandTotalQuery As Boolean = False, Optional ByVal loadOnDemandEndRecord As Integer = 0, Optional ByVal SelectClauseOverrideFields As String = Nothing, Optional ByVal AddGroupByClauseFields As String = Nothing, Optional ByVal removeHiddenFields As Boolean = False)

    Dim primaryTableName As String = displaySchema.SourceSchema.TableOrViewName
    ' Limits apply when the display is limited by site, organization, ownership or site through
    ' association, and only when privileges are present.
    Dim limitData As Boolean = displaySchema.CheckForAndSetupSiteLimit Or displaySchema.CheckForAndSetupOrgLimit Or displaySchema.LimitByOwnership
    If displaySchema.LimitBySiteThroughAssociation Then limitData = True
    Dim userSearch As New Utilities.Search.Group()

    ' The caller's group is nested inside a new group instead of being used directly, so an empty
    ' caller group adds nothing.
    If additionalSearchGroup.Groups.Count > 0 OrElse additionalSearchGroup.Items.Count > 0 Then
      userSearch.AddGroupToSearch(additionalSearchGroup)
    End If
    ' Nothing privileges come from FillSchema, GetSelectCommand or the
    ' "IgnoreProfileDataLimitByFilters" option, and they turn off every limit.
    If IsNothing(userPrivileges) Then limitData = False
    ' The grouping wrapper is used only when both group fields and an order are given, which
    ' happens in the rebuilt search-text and override queries. Example: "SELECT * FROM (SELECT ...
    ' GROUP BY X) AS InnerSQLData ORDER BY Y".
    Dim useGroupByClause As Boolean = (AddGroupByClauseFields <> String.Empty AndAlso sqlOrderByClause <> String.Empty)
    If useGroupByClause Then
      sqlBuilder.AddRawSQLText("SELECT * FROM (")
    End If
    Dim whereClauseAlreadyAddedWithFieldLimitation As Boolean
    If returnAsGrandTotalQuery Then
      ' The count form skips the field list, DISTINCT and paging.
      sqlBuilder.AddRawSQLText("SELECT COUNT(*) ")
    Else
      sqlBuilder.AddRawSQLText("SELECT ")
      If displaySchema.UseDistinctKeyword Then
        sqlBuilder.AddRawSQLText("DISTINCT ")
      End If

      Dim SqlOrderForRowNumber As String = Nothing
      If loadOnDemandEndRecord > 0 Then

        ' Example for a 150-row window ordered by " ORDER BY Name,GUID": a top-150 limit, then
        ' "(ROW_NUMBER() OVER ( ORDER BY Name,GUID)) AS RowNumber, " ahead of the fields.
        sqlBuilder.AddSqlTopStatement(loadOnDemandEndRecord)
        SqlOrderForRowNumber = sqlOrderByClause
        sqlBuilder.AddRawSQLText("(ROW_NUMBER() OVER (")
        sqlBuilder.AddRawSQLText(SqlOrderForRowNumber)
        sqlBuilder.AddRawSQLText(")) AS ")
        sqlBuilder.AddRawSQLText("RowNumber")
        sqlBuilder.AddRawSQLText(", ")
      End If


      'by placing this below the grouping it will allow the grouping to add additional fields
      ' e.g. if the group clause is SELECT MAX(ModifiedDate) they will want the ModifiedDate to show up as well
      '  and in this circumstance the ModifiedDate should be in the Group By Clause BEFORE the ORDER BY element
      If SelectClauseOverrideFields = String.Empty Then
        ' SqlOrderForRowNumber is passed so that fields used in the ROW_NUMBER order but absent
        ' from the display are added to the select list.
        BuildDisplaySQLQueryText_AddSelectClauseFields(sqlBuilder, dtDisplay, primaryTableName, True, SqlOrderForRowNumber, removeHiddenFields)
      Else
        sqlBuilder.AddRawSQLText(SelectClauseOverrideFields)
      End If
    End If


    ' Writes FROM with the source table and lets the builder add its no-lock option.
    BuildDisplaySQLQueryText_AddFromClause(sqlBuilder, primaryTableName)

    'because of the way the search in dropdown is done, cannot add to where clause yet.
    If limitData Then whereClauseAlreadyAddedWithFieldLimitation = BuildDisplaySQLQueryText_AddSearchFilterByPrivileges(sqlBuilder, displaySchema, userPrivileges)
    ' When the display searches with HAVING, the user search is left out of WHERE and written
    ' after the ORDER BY or GROUP BY text instead.
    If Not displaySchema.SearchWithHavingClause Then
      If userSearch.HasItems Then

        ' After a limit WHERE, the user group's operator is written as raw text to join the user
        ' conditions to it.
        If whereClauseAlreadyAddedWithFieldLimitation Then sqlBuilder.AddRawSQLText(userSearch.SearchOperator)

        ' The second argument is True only when no WHERE has been written yet.
        sqlBuilder.AddWhereClauseFromSearchGroup(userSearch, Not whereClauseAlreadyAddedWithFieldLimitation)
      End If
    End If

    sqlBuilder.AddRawSQLText(Space(1)) 'Needed so that sql does not end in ">  ORDER BY"
    ' The count query carries no ORDER BY or GROUP BY.
    If Not returnAsGrandTotalQuery Then
      If AddGroupByClauseFields = String.Empty Then
        ' Nothing skips the order; otherwise the text is written as it is, so it must include its
        ' own ORDER BY keyword, as the texts built by Fill_AddGuidToOrderByIfNeeded and
        ' Fill_InitLoadOnDemand do.
        If sqlOrderByClause IsNot Nothing Then
          sqlBuilder.AddRawSQLText(sqlOrderByClause)
          sqlBuilder.AddRawSQLText(Space(1))
        End If
      Else
        ' With group fields, GROUP BY replaces the order here; any order is then applied by the
        ' outer wrapper.
        sqlBuilder.AddRawSQLText(" GROUP BY ")
        sqlBuilder.AddRawSQLText(AddGroupByClauseFields)
      End If
    End If

    If displaySchema.SearchWithHavingClause Then
      If userSearch.Groups.Count > 0 OrElse userSearch.Items.Count > 0 Then
        sqlBuilder.AddRawSQLText(" HAVING ")
        sqlBuilder.AddWhereClauseFromSearchGroup(userSearch, False)
      End If
    End If

    ' When grouping with no order, which is how Fill's first query arrives, the group fields also
    ' serve as the ORDER BY.
    If Not returnAsGrandTotalQuery AndAlso AddGroupByClauseFields <> String.Empty AndAlso Not useGroupByClause Then
      sqlBuilder.AddRawSQLText(" ORDER BY ")
      sqlBuilder.AddRawSQLText(AddGroupByClauseFields)
      sqlBuilder.AddRawSQLText(Space(1))
    End If


    If useGroupByClause Then
      sqlBuilder.AddRawSQLText(") AS InnerSQLData ")
      sqlBuilder.AddRawSQLText(sqlOrderByClause)
      sqlBuilder.AddRawSQLText(Space(1))
    End If
  End Sub

  ''' <summary>
  ''' Writes the comma-separated select list from the display rows for the source table. It then
  ''' appends any field named in the order text that the display does not already select.
  ''' </summary>
  Private Sub BuildDisplaySQLQueryText_AddSelectClauseFields(ByVal sqlBuilder As DAOHelper.DAOCommandBuilder, ByVal dtDisplay As DataTable, ByVal sourceTable As String, Optional ByVal includeTablePrefixForFields As Boolean = True, Optional ByVal orderByClauseToIncludeInSelect As String = Nothing, Optional ByVal removeHiddenFields As Boolean = False)

    Dim dcDisplayCustomization As New Common.Schema.DisplayCustomization
    Dim strFieldName As String

    Dim orderByFields As Hashtable = New Hashtable
    ' The order fields are parsed into a hashtable, and each displayed field removes its entry, so
    ' only fields missing from the display remain to be appended.
    If orderByClauseToIncludeInSelect <> String.Empty Then orderByFields = sqlBuilder.ReturnOrderByFieldsAsHashtable(orderByClauseToIncludeInSelect, False)

    'parse through the display table dt, finding each visible field
    'select a distinct set of tables and the create the primary part of the sql statement
    Dim firstColumn As Boolean
    ' Only display rows whose Table_Name matches the source table, ignoring case, are selected;
    ' rows for other tables are skipped.
    For Each dr As DataRow In dtDisplay.Rows
      ' A row marked not visible is dropped only when removeHiddenFields is True.
      If removeHiddenFields AndAlso Not CBool(dr(dcDisplayCustomization.Fn(Common.Schema.BaseDisplayCustomization.Fields.Visible))) Then
        Continue For
      End If
      Dim SourceTableName As String = CStr(dr(dcDisplayCustomization.Fn(Common.Schema.BaseDisplayCustomization.Fields.Table_Name)))
      If StrComp(SourceTableName, sourceTable, CompareMethod.Text) = 0 Then
        ' Despite its name, firstColumn becomes True once a field has been written, so every later
        ' field is preceded by a comma.
        If firstColumn Then
          sqlBuilder.AddRawSQLText(",")
        End If
        firstColumn = True
        If includeTablePrefixForFields Then
          sqlBuilder.AddRawSQLText(SourceTableName)
          sqlBuilder.AddRawSQLText(".")
        End If
        strFieldName = CStr(dr(dcDisplayCustomization.Fn(Common.Schema.BaseDisplayCustomization.Fields.Field_Name)))
        sqlBuilder.AddRawSQLText(strFieldName)
        ' Entries are looked up by the upper-cased field name.
        If orderByFields.Contains(UCase(strFieldName)) Then
          orderByFields.Remove(UCase(strFieldName))
        End If
      End If
    Next
    ' Example: with order " ORDER BY Name,GUID" and a display that lacks GUID, ",Source.GUID" is
    ' appended, or ",GUID" without the prefix.
    If orderByFields.Count > 0 Then

      For Each de As DictionaryEntry In orderByFields
        strFieldName = de.Value.ToString()
        If strFieldName <> String.Empty Then
          sqlBuilder.AddRawSQLText(",")
          If includeTablePrefixForFields Then
            sqlBuilder.AddRawSQLText(sourceTable)
            sqlBuilder.AddRawSQLText(".")
          End If
          sqlBuilder.AddRawSQLText(strFieldName)
        End If
      Next
    End If
  End Sub

  ''' <summary>
  ''' Writes FROM with the source table or view.
  ''' </summary>
  Private Sub BuildDisplaySQLQueryText_AddFromClause(ByVal sqlBuilder As DAOHelper.DAOCommandBuilder, ByVal sourceTable As String)
    sqlBuilder.AddRawSQLText(" FROM ")
    sqlBuilder.AddRawSQLText(sourceTable)
    sqlBuilder.AddNoLock()
  End Sub

  ''' <summary>
  ''' Writes the privilege limits and returns True when a WHERE clause was written, so the caller
  ''' joins the user search to it instead of starting a new WHERE.
  ''' </summary>
  Private Function BuildDisplaySQLQueryText_AddSearchFilterByPrivileges(ByVal sqlBuilder As DAOHelper.DAOCommandBuilder, ByVal displaySchema As Common.Display.Defaults.DisplaySchemaData, ByVal userPrivileges As Common.Privileges) As Boolean
    If IsNothing(userPrivileges) Then Return False
    If displaySchema.OverrideProfileLimitByFilters Then Return False
    Dim contSqlBuilder As Boolean = BuildDisplaySQLQueryText_AddLimitData_DoLimitSiteThroughAssociation(sqlBuilder, displaySchema, userPrivileges)
    ' A site limit through an association replaces every other limit.
    If contSqlBuilder Then Return True
    ' Ownership and the site, organization and account set are ORed: a row passes if the user owns
    ' it or it meets every applicable site, organization and account limit.
    Dim searchLimitGroup As New Utilities.Search.Group(Utilities.Search.SearchOperator.Or)

    BuildDisplaySQLQueryText_AddLimitData_AddLimitByOwnershipIfNeeded(searchLimitGroup, sqlBuilder, displaySchema, userPrivileges)
    BuildDisplaySQLQueryText_AddLimitData_AddLimitBySiteAndOrgIfNeeded(searchLimitGroup, sqlBuilder, displaySchema, userPrivileges)

    ' No condition applied means no WHERE is written, and the caller starts its own.
    If searchLimitGroup.HasItems Then
      sqlBuilder.AddWhereClauseFromSearchGroup(searchLimitGroup, True)
      Return True
    End If
    Return False
  End Function

  Private Sub BuildDisplaySQLQueryText_AddLimitData_AddLimitByOwnershipIfNeeded(ByVal searchLimitGroup As Utilities.Search.Group, ByVal sqlBuilder As DAOHelper.DAOCommandBuilder, ByVal displaySchema As Common.Display.Defaults.DisplaySchemaData, ByVal userPrivileges As Common.Privileges)
    If displaySchema.LimitByOwnership AndAlso userPrivileges.IsLimitedByOwnership Then
      ' The ownership condition uses the display table name as the table prefix, and Fill set that
      ' name to the source table or view name.
      Dim searchOwner As Utilities.Search.Group = userPrivileges.LimitByOwnershipAddSearch(displaySchema.DisplayTable.TableName, displaySchema.SubscriberGuidField.NameInView, displaySchema.TCOGuidField)
      searchLimitGroup.AddGroupToSearch(searchOwner)
    End If
  End Sub

  ''' <summary>
  ''' Site, organization and account conditions are ANDed together and added as one group only when
  ''' at least one applies.
  ''' </summary>
  Private Sub BuildDisplaySQLQueryText_AddLimitData_AddLimitBySiteAndOrgIfNeeded(ByVal searchLimitGroup As Utilities.Search.Group, ByVal sqlBuilder As DAOHelper.DAOCommandBuilder, ByVal displaySchema As Common.Display.Defaults.DisplaySchemaData, ByVal userPrivileges As Common.Privileges)
    Dim searchSiteAndOrg As New Utilities.Search.Group(Utilities.Search.SearchOperator.And)
    BuildDisplaySQLQueryText_AddLimitData_AddLimitBySiteIfNeeded(searchSiteAndOrg, sqlBuilder, displaySchema, userPrivileges)
    BuildDisplaySQLQueryText_AddLimitData_AddLimitByOrg(searchSiteAndOrg, sqlBuilder, displaySchema, userPrivileges)
    BuildDisplaySQLQueryText_AddLimitData_AddLimitByAccount(searchSiteAndOrg, sqlBuilder, displaySchema, userPrivileges)
    If searchSiteAndOrg.HasItems Then searchLimitGroup.AddGroupToSearch(searchSiteAndOrg)
  End Sub

  Private Sub BuildDisplaySQLQueryText_AddLimitData_AddLimitBySiteIfNeeded(ByVal searchSiteAndOrg As Utilities.Search.Group, ByVal sqlBuilder As DAOHelper.DAOCommandBuilder, ByVal displaySchema As Common.Display.Defaults.DisplaySchemaData, ByVal userPrivileges As Common.Privileges)
    If displaySchema.LimitBySite AndAlso userPrivileges.IsLimitedBySite Then
      ' A site-limited display without a site field adds no site condition.
      If displaySchema.SiteField Is Nothing Then Exit Sub
      If Not displaySchema.OverrideProfileLimitByFilters Then
        searchSiteAndOrg.AddGroupToSearch(userPrivileges.LimitBySiteAddSearch(displaySchema.DisplayTable.TableName, displaySchema.SiteField.NameInView, displaySchema.IncludeNullSiteInLimit))
      End If
    End If
  End Sub

  Private Sub BuildDisplaySQLQueryText_AddLimitData_AddLimitByOrg(ByVal searchSiteAndOrg As Utilities.Search.Group, ByVal sqlBuilder As DAOHelper.DAOCommandBuilder, ByVal displaySchema As Common.Display.Defaults.DisplaySchemaData, ByVal userPrivileges As Common.Privileges)
    ' Applies only when both the display and the user's privileges are limited by organization.
    If displaySchema.LimitByOrganization AndAlso userPrivileges.IsLimitedByOrg Then
      If Not displaySchema.OverrideProfileLimitByFilters Then
        searchSiteAndOrg.AddGroupToSearch(userPrivileges.LimitByOrgAddSearch(displaySchema.DisplayTable.TableName, displaySchema.OrgField.NameInView))
      End If
    End If
  End Sub
  Private Sub BuildDisplaySQLQueryText_AddLimitData_AddLimitByAccount(ByVal searchSiteAndOrg As Utilities.Search.Group, ByVal sqlBuilder As DAOHelper.DAOCommandBuilder, ByVal displaySchema As Common.Display.Defaults.DisplaySchemaData, ByVal userPrivileges As Common.Privileges)
    ' Applies only when both the display and the user's privileges are limited by account.
    If displaySchema.LimitByAccount AndAlso userPrivileges.IsLimitedByAccount Then
      If Not displaySchema.OverrideProfileLimitByFilters Then
        searchSiteAndOrg.AddGroupToSearch(userPrivileges.LimitByAccountAddSearch(displaySchema.DisplayTable.TableName, displaySchema.AccountField.NameInView))
      End If
    End If
  End Sub

  ''' <summary>
  ''' browse through the display definition table dtDisplay to find the parent tables that this 
  ''' view obtains the data from.  If this data is "limited", we will add a where clause.  For example,
  ''' "WHERE OperatingUnit.SiteGUID IN (SELECT ..."
  ''' </summary>
  ''' <remarks>
  ''' We do not cover all of the special cases, yet.  For example, we need a method to allow the user
  ''' to request that a filter not be applied this is considered authorized
  ''' </remarks>
  Private Function BuildDisplaySQLQueryText_AddLimitData_DoLimitSiteThroughAssociation(ByVal sqlBuilder As DAOHelper.DAOCommandBuilder, ByVal displaySchema As Common.Display.Defaults.DisplaySchemaData, ByVal userPrivileges As Common.Privileges) As Boolean
    ' Looks for a field whose relationship's related schema has a SiteGUID field, and writes the
    ' privileges' site-ID search text for it as raw SQL.
    If displaySchema.LimitBySiteThroughAssociation Then
      If userPrivileges.IsLimitedBySite Then
        Dim fieldName As String = "SiteGUID"
        Dim fieldNameInView As String = String.Empty
        Dim RelatedTable As String = String.Empty
        ' The loop does not stop at a match, so the last such field in the schema is the one used.
        For Each fld As Utilities.DBField In displaySchema.SourceSchema.DataFields
          If fld.Relationship IsNot Nothing AndAlso fld.Relationship.RelatedSchema.DataFields.Contains(fieldName) Then
            fieldNameInView = fld.NameInView
            RelatedTable = fld.Relationship.RelatedTable
          End If
        Next
        If fieldNameInView <> String.Empty Then
          ' True tells the caller that a WHERE clause now exists.
          sqlBuilder.AddRawSQLText(userPrivileges.SiteIDSearchText(fieldNameInView, RelatedTable, fieldName, True))
          Return True
        End If
      End If
    End If
    Return False
  End Function

  ''' <summary>
  ''' Reads the default display rows for the display key, ordered by key and then position; within
  ''' one key this is position order.
  ''' </summary>
  Private Function GetDefaultDisplayQueryCommand() As System.Data.Common.DbCommand
    'Get information from the DisplayCustomization table for the specified display
    Dim sqlBuilder As New DAOHelper.DAOCommandBuilder(m_daoHelper)
    Dim dcDisplayCustomization As New Common.Schema.DisplayCustomization()

    'Create the appropriate sql command.  This returns all information contained 
    '   in the "DisplayCustomization" table for the display key
    sqlBuilder.AddRawSQLText("SELECT * FROM " & dcDisplayCustomization.TableName)
    sqlBuilder.AddRawSQLText(" WHERE ")
    sqlBuilder.AddSQLExpression(dcDisplayCustomization.Fn(Common.Schema.BaseDisplayCustomization.Fields.DisplayKey), "=", m_displayKey, DbType.String)
    'Specify the sort order of the data.  This ensures that records are returned in 
    '   sequence number order
    sqlBuilder.AddRawSQLText(" ORDER BY ")
    ' The key is the same for every row returned, so Position alone decides the order.
    sqlBuilder.AddRawSQLText(dcDisplayCustomization.Fn(Common.Schema.BaseDisplayCustomization.Fields.DisplayKey))
    sqlBuilder.AddCommaToSQLText()
    sqlBuilder.AddRawSQLText(dcDisplayCustomization.Fn(Common.Schema.BaseDisplayCustomization.Fields.Position))

    Return sqlBuilder.BuildDbCommand()

  End Function

  ''' <summary>
  ''' Reads one profile's display rows for the display key, ordered by position.
  ''' </summary>
  Private Function GetCustomDisplayQueryCommand() As System.Data.Common.DbCommand
    'Get information from the ProfileDisplayField table for the specified display and profile
    Dim sqlBuilder As New DAOHelper.DAOCommandBuilder(m_daoHelper)
    Dim tableSchema As New Common.Schema.ProfileDisplayField()

    'Create the appropriate sql command.  This returns all information contained 
    '   in the "ProfileDisplayField" table for the display key and profile
    sqlBuilder.AddRawSQLText("SELECT * FROM " & tableSchema.TableName)
    sqlBuilder.AddRawSQLText(" WHERE ")
    sqlBuilder.AddSQLExpression(tableSchema.Fn(Common.Schema.BaseDisplayCustomization.Fields.DisplayKey), "=", m_displayKey, DbType.String)
    sqlBuilder.AddRawSQLText(" AND ")
    ' m_profileGUID is not Guid.Empty here, because GetDisplay uses this query only for a profile.
    sqlBuilder.AddSQLExpression(tableSchema.FnAdditional(Common.Schema.ProfileDisplayField.AdditionalFields.ProfileGUID), "=", m_profileGUID, DbType.Guid)
    'Specify the sort order of the data.  This ensures that records are returned in 
    '   sequence number order
    sqlBuilder.AddRawSQLText(" ORDER BY ")
    sqlBuilder.AddRawSQLText(tableSchema.Fn(Common.Schema.BaseDisplayCustomization.Fields.Position))

    Return sqlBuilder.BuildDbCommand()

  End Function

  ''' <summary>
  ''' Per-call request state read from the model state. It is passed by reference through the Fill
  ''' steps, and each step may switch flags off for the steps after it.
  ''' </summary>
  Private Class FillModelStateProperties
    ''' <summary>
    ''' Withholds rows until search text arrives; it is switched off once search text is present.
    ''' </summary>
    Public UseSearchOnDemand As Boolean
    ''' <summary>
    ''' Cleared when the search text is just "=".
    ''' </summary>
    Public ContainsSearchText As Boolean
    ''' <summary>
    ''' Set by "LoadOnDemand_StartRecordNumber"; it asks for paging and supplies the window start.
    ''' </summary>
    Public ContainsStartIndex As Boolean
    ''' <summary>
    ''' Cleared for DISTINCT displays, for readers, and when no paging order can be built.
    ''' </summary>
    Public ContainsLoadOnDemandRequest As Boolean
    Public SearchText As String
    Public HasModelState As Boolean
    ''' <summary>
    ''' Scratch dataset holding the lookup tables built while parsing search text; Fill copies them
    ''' into the result.
    ''' </summary>
    Public DsDropdowns As DataSet
  End Class

  ''' <summary>
  ''' Chooses where GetDisplay takes the display definition from.
  ''' </summary>
  Public Enum DisplayType
    ''' <summary>
    ''' Database rows merged with code defaults, or code defaults alone when the default display has
    ''' no rows; user preferences are applied.
    ''' </summary>
    Both = 0
    ''' <summary>
    ''' Code defaults only, with no database display query and no user preferences.
    ''' </summary>
    CodeOnly = 1
    ''' <summary>
    ''' Database rows as they are, with user preferences able to add fields the display lacks.
    ''' </summary>
    CustomOnly = 2
  End Enum
End Class
