' Phone book listing data access: the constructor builds its settings around a shared action
' class, and ManageCustomActionKey sends custom action keys to list, search, tag and bulk-change
' routines, passing any other key to the base class. A criteria search turns the front-end
' criteria DTO into a one-row DataSet and makes one AND-ed search item per column. It stores that
' group and the free text in the model state hash table, then either runs the compact list
' (SearchByCriteria) or reads matching GUIDs and hands each to a bulk tag helper
' (BulkChangeByCriteria). DoList is overridden to serve a local cache, returning GUID and
' version-stamp pairs or whole record groups, provided the source schema is cacheable. DoInsert
' replaces a marker telephone number with the linked standard directory number before the base
' insert runs.
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.Utilities
Imports _Ce = Unique.CAIRS.Common
Imports _W = Unique.CoreBase.Root.DAOCore
Public Class PhoneBookListing
    Inherits DAOBase
    ''' <summary>
    ''' Shared across all instances: every constructor call replaces it through Settings, so each
    ''' instance reads the most recently created action class.
    ''' </summary>
    Private Shared m_actionClass As Unique.CAIRS.Common.Actions.PhoneBookListing

    Public Sub New()
        ' Settings has to be Shared because VB does not allow instance members in the arguments to
        ' MyBase.New.
        MyBase.New(Settings())
    End Sub
    ''' <summary>
    ''' Assigns m_actionClass before building the helper, so the list display and the base class
    ''' both use the same action class.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Unique.CAIRS.Common.Actions.PhoneBookListing
        Dim helper As DAOBaseHelper = New DAOBaseHelper(m_actionClass, "Directory")
        helper.SourceSchema = New Unique.CAIRS.Common.Schema.PhoneBookListing
        helper.Displays.InsertUpdate = "PhoneBookListing.InsertUpdate"
        helper.Displays.ListClass = m_actionClass.DisplayList
        helper.Displays.CoreDisplayClass = New Unique.CAIRS.Common.Display.Keys.PhoneBookListing
        helper.Displays.LstAllowedEditDisplay.Add("StandardDirectory.List.PhoneBook")
        Return helper
    End Function
    ''' <summary>
    ''' Only the keys listed here are handled locally. Any other key goes to the base
    ''' implementation, so a new custom key must be added as a case here.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Unique.Utilities.ModelState)
        Select Case p_modelState.ActionKey
            Case "PhoneBookListing.LIST.BySection"
                DoListBySection(p_modelState)
            Case "PhoneBookListing.LIST.NotAssignedToSection"
                DoListNotAssignedToSection(p_modelState)
            Case "PhoneBookListing.LIST.Compact"
                DoList(p_modelState, m_actionClass.DisplayListCompact, True)
            Case "PhoneBookListing.SELECT.GetCriteria"
                ' The search-criteria form is opened as an ordinary insert, with the insert/update
                ' display key switched in m_settings first. Nothing here switches it back.
                m_settings.Displays.InsertUpdate = "PhoneBookSearchCriteria.InsertUpdate"
                DoInsertBegin(p_modelState)
            Case "PhoneBookListing.LIST.SearchByCriteria"
                SearchByCriteria(p_modelState)
            Case "PhoneBookListing.LIST.SearchTags"
                ListSearchTags(p_modelState)
            Case "PhoneBookListing.LIST.PhoneBookSwitchDirectoryDifference"
                ListPhoneBookSwitchDirectoryDifference(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    ''' <summary>
    ''' Runs the switch-directory difference display through the normal list path, with a new
    ''' display object for each call.
    ''' </summary>
    Private Sub ListPhoneBookSwitchDirectoryDifference(ByVal p_modelState As Utilities.ModelState)
        DoList(p_modelState, New Unique.CAIRS.Common.Display.Keys.PhoneBookSwitchDirectoryDifference.DisplayList, True)
    End Sub

    ''' <summary>
    ''' Runs SELECT Title FROM the tag table GROUP BY Title ORDER BY Title, so each distinct tag
    ''' title comes back once, sorted. The result is stored as a List(Of String) under
    ''' "ListOfSomeType".
    ''' </summary>
    Private Sub ListSearchTags(p_modelState As Utilities.ModelState)
        Using _cnx = _W.DAOFactory.CreateGeneralConnectionManager(_W.ConnectionInitializationBehavior.OpenConnection, Nothing)
            Dim builder = _cnx.CreateCommandBuilder
            Dim lst As New List(Of Global.Unique.CoreBase.Root.DAOCore.DAODataCommand.ISelectField)

            Dim _schema As New Common.Schema.PhoneBookSearchFrequentListingTag
            Dim _field = _schema.Fn(Common.Schema.PhoneBookSearchFrequentListingTag.Fields.Title, False)
            lst.Add(_W.DAODataCommand.SelectField.CreateMatching(_field, Utilities.SQLAggregateFunction.None))
            builder.AddSelectClauseWithFieldList(lst, False)
            builder.AddFromClause()
            ' AddFromClause writes only the FROM keyword, and the table name is appended as raw
            ' text after it.
            builder.AddRawSQLText(_schema.TableName)

            Dim lstSort As New List(Of Global.Unique.CoreBase.Root.DAOCore.DAODataCommand.SortItem)
            lstSort.Add(New Global.Unique.CoreBase.Root.DAOCore.DAODataCommand.SortItem(_field))

            ' Grouping by the only selected field removes duplicate titles. For example, three
            ' rows titled "Urgent" give one entry.
            builder.AddGroupByClauseWithFieldList(lst)
            builder.AddOrderByFromSortList(lstSort)
            Dim lstItems As New List(Of String)
            Using _Cmd = builder.BuildDbCommand(True)
                Using _rdr = _cnx.ExecutionManager.ExecuteReader(_Cmd)
                    Dim item As String
                    While _rdr.Read
                        item = _rdr.GetString(0)
                        lstItems.Add(item)
                    End While
                End Using
            End Using
            p_modelState.HashTable("ListOfSomeType") = lstItems
        End Using
    End Sub

    ''' <summary>
    ''' Applies a bulk tag add or delete to every listing matched by the front-end criteria. The
    ''' title comes from the "Title" hash entry, and rows are filtered by the given privileges
    ''' through the "PhoneBookListing.List.Compact" display.
    ''' </summary>
    Friend Sub BulkChangeByCriteria(ByVal p_modelState As Utilities.ModelState, ByVal p_privileges As _Ce.Privileges, ByVal isAdd As Boolean)
        ' Stored on the instance, so later calls on this object that read m_UserPrivs, such as
        ' DoListGetEmptyCacheDataTable, use these privileges.
        m_UserPrivs = p_privileges
        Dim ttl = StringManip.ObjectToString(p_modelState.HashTable("Title"))
        ' The helper opens its own connection in its constructor and closes it when this Using
        ' block disposes it.
        Using _helper As IBulkChangeRecord = GetBulkChangeHelper(isAdd, ttl)
            Dim actionClass = New Common.Display.Keys.PhoneBookListing.DisplayListCompact

            PrepareModelForSearch(p_modelState, actionClass)
            ' Reads back the group that PrepareModelForSearch has just stored under this key.
            Dim searchGroup As Utilities.Search.Group = p_modelState.HashTable("SearchController_SearchGroup")

            Using _tmp As New DAOHelper(Nothing, Nothing, Nothing)
            ' This connection is kept busy by the open reader during the loop. Inserts and deletes
            ' go through the helper's separate connection instead.
            Using cnx = _tmp.DB.CreateConnection
                cnx.Open()
                Dim buildHelper As New DisplayBuilderHelper(p_modelState, Nothing, Nothing, Nothing)
                Using _rdr = buildHelper.ExecuteReaderByUserPrivileges(p_modelState, cnx, "PhoneBookListing.List.Compact", _
                                                                       m_UserPrivs, searchGroup, Nothing, False)
                    ' The GUID ordinal is looked up once rather than on every row.
                    Dim nOrd = _rdr.GetOrdinal("GUID")
                    While _rdr.Read
                        Dim guid As Guid = _rdr.GetGuid(nOrd)
                        _helper.Update(guid)
                    End While
                End Using
            End Using
            End Using

        End Using
    End Sub

    ''' <summary>
    ''' True gives a helper that only inserts missing tags. False gives one that only deletes
    ''' existing tags.
    ''' </summary>
    Private Function GetBulkChangeHelper(ByVal isAdd As Boolean, title As String) As IBulkChangeRecord
        If (isAdd) Then
            Return New BulkAddHelper(title)
        Else
            Return New BulkDeleteHelper(title)
        End If
    End Function

    ''' <summary>
    ''' Converts the criteria DTO into search items, one column at a time. It leaves the AND group
    ''' in "SearchController_SearchGroup", the free text in "SearchController_SearchText" and the
    ''' on-demand flag set to True.
    ''' </summary>
    Private Sub PrepareModelForSearch(ByVal p_modelState As Utilities.ModelState, ByVal displayListing As Common.Display.Keys.PhoneBookListing.DisplayListCompact)
        'Get Search criteria from front end -- Start
        Dim dtoBasic As Global.Unique.DTO.Table.PhoneBookSearchCriteria.DTOBasic = p_modelState.HashTable("PhoneBookSearchCriteria")
        Dim lstFromFrontEnd As New List(Of Global.Unique.DTO.Table.PhoneBookSearchCriteria.DTOBasic)
        lstFromFrontEnd.Add(dtoBasic)
        Dim dsBasic As System.Data.DataSet = Global.Unique.CoreBase.DTO.Transfer.To.CreateDataSet(lstFromFrontEnd)
        ' The criteria entry is removed once it has been converted, so this call consumes it from
        ' the model state.
        p_modelState.HashTable.Remove("PhoneBookSearchCriteria")
        Dim modelTable = dsBasic.Tables(0)
        Dim modelRow = modelTable.Rows(0)

        Dim schema As New Common.Schema.PhoneBookSearchCriteria
        Dim schemaCompact As Common.Schema.View.PhoneBookListingCompact = displayListing.SchemaRef
        Dim textValue As String = String.Empty
        ' An And group: a row must satisfy every criterion that adds an item. Criteria with empty
        ' values add nothing.
        Dim mG As New Global.Unique.Utilities.Search.Group(Global.Unique.Utilities.Search.SearchOperator.[And])

        p_modelState.HashTable("SearchController_SearchGroup") = mG
        p_modelState.HashTable("SearchController_UseSearchOnDemand") = True
        ' The DataSet built from the DTO has one row, and each column of it is dispatched by its
        ' column name.
        For Each modelColumn As System.Data.DataColumn In modelTable.Columns
            Dim value As Object = modelRow(modelColumn)
            Dim fieldName As String = modelColumn.ColumnName
            Select Case fieldName
                ' The frequent-search tag column is matched but ignored. It adds no filter and
                ' never reaches the Case Else check.
                Case schema.Fn(Common.Schema.PhoneBookSearchCriteria.Fields.Frequent_Search_Tag, False)
                Case schema.Fn(Common.Schema.PhoneBookSearchCriteria.Fields.Search_All, False)
                    ' The search-all text is kept aside, not added to the group, and written to
                    ' "SearchController_SearchText" after the loop.
                    textValue = StringManip.ObjectToString(value)
                Case schema.Fn(Common.Schema.PhoneBookSearchCriteria.Fields.SiteGUID, False)
                    SearchByCriteria_SiteGuid(mG, schemaCompact.Fn(Common.Schema.View.PhoneBookListingCompact.Fields.SiteName, False), value)
                Case schema.Fn(Common.Schema.PhoneBookSearchCriteria.Fields.SiteGUID, False)
                    SearchByCriteria_Guid(mG, schemaCompact.Fn(Common.Schema.View.PhoneBookListingCompact.Fields.SiteGuidNullable, False), value)
                Case schema.Fn(Common.Schema.PhoneBookSearchCriteria.Fields.Phone_Book_Section_Text, False)
                    'For contains section, tokenization is not required. Cause it is not at begining and at anywhere the value can exists
                    SearchByCriteria_TextContains(mG, schemaCompact.Fn(Common.Schema.View.PhoneBookListingCompact.Fields.Phone_Book_Section_Name, False), value)
                Case schema.Fn(Common.Schema.PhoneBookSearchCriteria.Fields.OrganizationGuid, False)
                    ' The organisation GUID works the same way: the organisation path is matched
                    ' as a prefix of Organization_Path.
                    SearchByCriteria_OrganizationGuid(mG, schemaCompact.Fn(Common.Schema.View.PhoneBookListingCompact.Fields.Organization_Path, False), value)
                ' Unlike the organisation GUID, free organisation text may match anywhere in the
                ' path.
                Case schema.Fn(Common.Schema.PhoneBookSearchCriteria.Fields.Organization_Text, False)
                    SearchByCriteria_TextContains(mG, schemaCompact.Fn(Common.Schema.View.PhoneBookListingCompact.Fields.Organization_Path, False), value)
                ' Telephone numbers match from the start. For example, "0123" finds "01234567" but
                ' not "990123".
                Case schema.Fn(Common.Schema.PhoneBookSearchCriteria.Fields.Telephone_Number, False)
                    SearchByCriteria_TextStartsWith(mG, schemaCompact.Fn(Common.Schema.View.PhoneBookListingCompact.Fields.Telephone_Number, False), value)
                Case schema.Fn(Common.Schema.PhoneBookSearchCriteria.Fields.SignificantNumber, False)
                    SearchByCriteria_Guid(mG, schemaCompact.Fn(Common.Schema.View.PhoneBookListingCompact.Fields.SignificantNumber, False), value)
                ' Converted with ConvHelper.TryBoolean. A value that does not convert adds no
                ' filter.
                Case schema.Fn(Common.Schema.PhoneBookSearchCriteria.Fields.IsTelephoneNumberPartialNumber, False)
                    SearchByCriteria_Bool(mG, schemaCompact.Fn(Common.Schema.View.PhoneBookListingCompact.Fields.IsPartialNumber, False), _
                                          value)
                Case schema.Fn(Common.Schema.PhoneBookSearchCriteria.Fields.DirectoryGuid, False)
                    SearchByCriteria_Guid(mG, schemaCompact.Fn(Common.Schema.View.PhoneBookListingCompact.Fields.DirectoryGuid, False), _
                                          value)
                Case schema.Fn(Common.Schema.PhoneBookSearchCriteria.Fields.CicsShortName, False)
                    SearchByCriteria_TextContains(mG, schemaCompact.Fn(Common.Schema.View.PhoneBookListingCompact.Fields.CicsShortName, False), _
                                  value)

                ' Any other column must name a string field of the compact view, or the whole
                ' search fails. The check runs before the empty-value test, so an unknown column
                ' such as "Foo" throws "Foo does not exist.  Search failed." even when its value
                ' is blank.
                Case Else
                    Dim dbField = schemaCompact.ViewFields(fieldName)
                    If dbField Is Nothing Then Throw New ApplicationException(fieldName & " does not exist.  Search failed.")
                    If dbField.DataType IsNot GetType(String) Then Throw New ApplicationException(fieldName & " is not configured for search.  Search failed.")
                    SearchByCriteria_TextContains(mG, fieldName, value)
            End Select
        Next

        ' Written after the loop so that it holds the search-all value, or an empty string if
        ' there is none.
        p_modelState.HashTable("SearchController_SearchText") = textValue

        ' Any earlier DataSet entry is removed here. SearchByCriteria reads the DataSet entry back
        ' after DoList and expects it to hold the list result.
        p_modelState.HashTable.Remove("DataSet")
    End Sub

    ''' <summary>
    ''' The order matters: the model state must hold the search group before DoList runs, and the
    ''' returned DataSet is trimmed afterwards.
    ''' </summary>
    Private Sub SearchByCriteria(ByVal p_modelState As Utilities.ModelState)
        Dim displayListing = New Common.Display.Keys.PhoneBookListing.DisplayListCompact

        PrepareModelForSearch(p_modelState, displayListing)
        DoList(p_modelState, displayListing, True)

        Dim dsResult As System.Data.DataSet = p_modelState.HashTable("DataSet")
        ' Expects DoList to have left a DataSet under "DataSet". Drop-down tables are stripped so
        ' only the listing tables are returned.
        RemoveDropdownsFromDataset(dsResult)
    End Sub

    Private Sub RemoveDropdownsFromDataset(ByVal dsResult As System.Data.DataSet)
        ' The name produced for an empty argument is used as a prefix, and every table whose name
        ' starts with it is dropped.
        Dim dropDownPrefix As String = Common.Display.Properties.DropDownTableName(String.Empty)
        ' Walks backwards so that RemoveAt does not shift tables not yet visited. For example,
        ' with tables 0 to 3, removing table 2 leaves index 3 already checked.
        For inx As Integer = dsResult.Tables.Count - 1 To 0 Step -1
            Dim dataTable = dsResult.Tables(inx)
            If dataTable.TableName.StartsWith(dropDownPrefix) Then
                dsResult.Tables.RemoveAt(inx)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Turns a site GUID into a prefix match on the given field, using the site's SitePath. A value
    ''' that converts to Guid.Empty, or a site that cannot be loaded, adds no filter.
    ''' </summary>
    Private Sub SearchByCriteria_SiteGuid(ByVal masterSearch As Utilities.Search.Group, ByVal fn As String, ByVal value As Object)
        Dim valueGuid = GuidHelper.ObjectToGuid(value)
        If valueGuid = Guid.Empty Then Exit Sub
        'Check if there are any children.
        Using cmd As New _W.DAODataCommand.StandardLoadSingle(Of Global.Unique.DTO.View.SitePath.DTOBasic)
            Dim dtoSite = cmd.TryLoadDataByGuid(valueGuid)
            If dtoSite Is Nothing Then Exit Sub

            ' Because the path goes through the starts-with helper, it is trimmed and matched as a
            ' LIKE prefix.
            SearchByCriteria_TextStartsWith(masterSearch, fn, dtoSite.SitePath)
        End Using
    End Sub
    Private Sub SearchByCriteria_OrganizationGuid(ByVal masterSearch As Utilities.Search.Group, ByVal fn As String, ByVal value As Object)
        Dim valueGuid = Utilities.GuidHelper.ObjectToGuid(value)
        If valueGuid = Guid.Empty Then Exit Sub
        'Check if there are any children.
        Using cmd As New _W.DAODataCommand.StandardLoadSingle(Of Global.Unique.DTO.Table.OrgData.DTOBasic)
            ' An unknown organisation GUID yields Nothing here, and the search continues without
            ' an organisation filter.
            Dim dtoOrg = cmd.TryLoadDataByGuid(valueGuid)
            If dtoOrg Is Nothing Then Exit Sub
            SearchByCriteria_TextStartsWith(masterSearch, fn, dtoOrg.OrganizationPath)
        End Using
    End Sub

    ''' <summary>
    ''' Adds an equality item typed as DbType.Guid, but only when the value converts to something
    ''' other than Guid.Empty.
    ''' </summary>
    Private Sub SearchByCriteria_Guid(ByVal masterSearch As Utilities.Search.Group, ByVal fn As String, ByVal value As Object)
        Dim textValue As Guid = GuidHelper.ObjectToGuid(value)
        If textValue = Guid.Empty Then Exit Sub

        Dim search As New Utilities.Search.Item(fn, "=", value, System.Data.DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None)
        masterSearch.AddItemToSearch(search)
    End Sub
    ''' <summary>
    ''' Blank text adds nothing. Text starting with "=" becomes an exact match. Anything else
    ''' becomes LIKE '%text%' with the text trimmed, so "  Smith " searches '%Smith%'.
    ''' </summary>
    Private Sub SearchByCriteria_TextContains(ByVal masterSearch As Unique.Utilities.Search.Group, ByVal fn As String, ByVal value As Object)
        Dim textValue As String = StringManip.ObjectToString(value)
        If String.IsNullOrEmpty(textValue) Then Exit Sub
        ' The "=" test sees the untrimmed text, so " =Smith" does not count as an exact match and
        ' searches '%=Smith%' instead.
        If SearchByCriteria_TryTextEqual(masterSearch, fn, textValue) Then Exit Sub

        Dim search As New Utilities.Search.Item(fn, " LIKE ", "%" & textValue.Trim & "%", System.Data.DbType.String, "", Utilities.Search.SimpleSqlFunctionType.None)
        masterSearch.AddItemToSearch(search)
    End Sub
    ''' <summary>
    ''' Same rules as the contains helper but with only a trailing wildcard. For example, "012 "
    ''' becomes LIKE '012%'.
    ''' </summary>
    Private Sub SearchByCriteria_TextStartsWith(ByVal masterSearch As Unique.Utilities.Search.Group, ByVal fn As String, ByVal value As Object)
        Dim textValue As String = StringManip.ObjectToString(value)
        If String.IsNullOrEmpty(textValue) Then Exit Sub
        If SearchByCriteria_TryTextEqual(masterSearch, fn, textValue) Then Exit Sub

        Dim search As New Utilities.Search.Item(fn, " LIKE ", textValue.Trim & "%", System.Data.DbType.String, "", Utilities.Search.SimpleSqlFunctionType.None)
        masterSearch.AddItemToSearch(search)

    End Sub
    ''' <summary>
    ''' LIKE with the trimmed text and no added wildcards, so any % or _ the user types still works
    ''' as a SQL wildcard.
    ''' </summary>
    Private Sub SearchByCriteria_TextLikeEqual(ByVal masterSearch As Unique.Utilities.Search.Group, ByVal fn As String, ByVal value As Object)
        Dim textValue As String = StringManip.ObjectToString(value)
        If String.IsNullOrEmpty(textValue) Then Exit Sub
        If SearchByCriteria_TryTextEqual(masterSearch, fn, textValue) Then Exit Sub

        Dim search As New Utilities.Search.Item(fn, " LIKE ", textValue.Trim, System.Data.DbType.String, "", Utilities.Search.SimpleSqlFunctionType.None)
        masterSearch.AddItemToSearch(search)
    End Sub
    ''' <summary>
    ''' Returns True only when it has added an item. Callers then skip their LIKE item, so at most
    ''' one item is added per value.
    ''' </summary>
    Private Function SearchByCriteria_TryTextEqual(ByVal masterSearch As Unique.Utilities.Search.Group, ByVal fn As String, ByVal textValue As String) As Boolean
        If Not textValue.StartsWith("=") Then Return False

        ' Drops the leading "=" and trims. For example, "= Smith " gives Title = 'Smith'.
        Dim search As New Utilities.Search.Item(fn, " = ", textValue.Substring(1).Trim, System.Data.DbType.String, "", Utilities.Search.SimpleSqlFunctionType.None)
        masterSearch.AddItemToSearch(search)
        Return True
    End Function
    Private Sub SearchByCriteria_Bool(ByVal masterSearch As Utilities.Search.Group, ByVal fn As String, ByVal value As Object)
        ' ConvHelper.TryBoolean returns a nullable. Only a value that converts adds a filter, so
        ' an unset checkbox leaves the column unfiltered.
        Dim boolValue = ConvHelper.TryBoolean(value)
        If boolValue.HasValue Then
            Dim search As New Utilities.Search.Item(fn, "=", boolValue.Value, System.Data.DbType.Boolean, "", Utilities.Search.SimpleSqlFunctionType.None)
            masterSearch.AddItemToSearch(search)
        End If
    End Sub

    ''' <summary>
    ''' Dispatches on "Core.SpecialKey". An empty key gives the normal listing, and the two
    ''' local-cache keys give cache data. Any other key throws KeyNotImplementedException.
    ''' </summary>
    Protected Overrides Sub DoList(ByVal p_modelState As Utilities.ModelState)
        Dim specialKey = StringManip.ObjectToCStr(p_modelState.HashTable("Core.SpecialKey"))
        Dim displayKey = StringManip.ObjectToCStr(p_modelState.HashTable("Core.DisplayKey"))

        Select Case specialKey
            Case String.Empty
                DoListStandard(p_modelState, displayKey)
            Case "Core.Action.LocalCache.GetValueList"
                DoListGetValueList(p_modelState)
            Case "Core.Action.LocalCache.GetRecordGroup"
                DoListGetRecordGroup(p_modelState, displayKey)
            Case Else
                Throw New Global.Unique.CoreBase.Exceptions.KeyNotImplementedException(specialKey)
        End Select
    End Sub
    ''' <summary>
    ''' An empty display key uses the base listing. Any other key is resolved through the
    ''' CoreDisplayClass set in Settings and listed with that display item.
    ''' </summary>
    Protected Sub DoListStandard(ByVal p_modelState As Utilities.ModelState, ByVal displayKey As String)
        Select Case displayKey
            Case String.Empty
                MyBase.DoList(p_modelState)
            Case Else
                Dim di As Common.Display.Interfaces.DisplayItemBase = Me.m_settings.Displays.CoreDisplayClass.GetDisplayItemClass(displayKey)
                Me.DoList(p_modelState, di, True)
        End Select
    End Sub

    ''' <summary>
    ''' Returns every row of the cacheable table as GUID plus version stamp, with the stamp cast to
    ''' BigInt. The result is a DataSet with one table, stored under "DataSet".
    ''' </summary>
    Protected Sub DoListGetValueList(ByVal p_modelState As Utilities.ModelState)
        Dim cacheSchema = GetCachableTableSchema()
        Using dao As New DAOHelper(Nothing, Nothing, Nothing)
            Dim fields = cacheSchema.FnGUID & "," & Utilities.ADOMod.SQLCast(cacheSchema.FnVersionStamp, SqlDbType.BigInt)
            Using _cmd = BuildCommandWithoutDisplay(dao, cacheSchema.TableName, Nothing, 0, fields, Nothing, False)
                Dim dt As DataTable = dao.FillDataTable(_cmd, cacheSchema.TableName, False, False)
                Dim ds As New DataSet
                ds.Tables.Add(dt)
                p_modelState.HashTable("DataSet") = ds
            End Using
        End Using
    End Sub
    ''' <summary>
    ''' Loads full rows for each GUID in "Core.LocalCache.RecordGroupKeys", which must hold a
    ''' List(Of Guid), into a table shaped by the insert/update display.
    ''' </summary>
    Protected Sub DoListGetRecordGroup(ByVal p_modelState As Utilities.ModelState, ByVal displayKey As String)
        Dim recordGroupKeys As List(Of Guid) = p_modelState.HashTable("Core.LocalCache.RecordGroupKeys")
        Dim cacheSchema = GetCachableTableSchema()

        Dim emptyTable As DataTable = DoListGetEmptyCacheDataTable(p_modelState, cacheSchema)

        Dim ds As DataSet
        Using dao As New DAOHelper(Nothing, Nothing, Nothing)
            ' The item supplies parameter 0 of the command. Its value is replaced for each key in
            ' the loop below.
            Dim search As New Utilities.Search.Item(cacheSchema.FnGUID, "=", Guid.Empty, System.Data.DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None)
            ' The table name comes from the display schema table, not from cacheSchema.TableName.
            Using _cmd = MyBase.BuildCommandWithoutDisplay(dao, emptyTable.TableName, search, Nothing, 0, "*", Nothing, False)
                Using cnx = dao.DB.CreateConnection
                    cnx.Open()
                    _cmd.Connection = cnx
                    ' The command is prepared once and run once per key, with rows added to the
                    ' same table. Keys {A, B} mean two executions, and a repeated key adds its
                    ' rows twice.
                    For Each groupKey In recordGroupKeys
                        _cmd.Parameters(0).Value = groupKey
                        Using _rdr As System.Data.Common.DbDataReader = _cmd.ExecuteReader()
                            While _rdr.Read
                                Dim nr As DataRow = emptyTable.NewRow
                                For Each _col As DataColumn In emptyTable.Columns
                                    ' Values are copied by ordinal, so the columns returned by "*"
                                    ' must line up in order with the display-schema columns.
                                    nr(_col) = _rdr.GetValue(_col.Ordinal)
                                Next
                                emptyTable.Rows.Add(nr)
                            End While
                        End Using
                    Next
                End Using
            End Using
        End Using
        ds = New DataSet
        ds.Tables.Add(emptyTable)
        p_modelState.HashTable("DataSet") = ds
    End Sub

    ''' <summary>
    ''' Builds an empty table with the columns of the insert/update display schema, filtered by
    ''' m_UserPrivs.
    ''' </summary>
    Private Function DoListGetEmptyCacheDataTable(ByVal p_modelState As Unique.Utilities.ModelState, ByVal schCacheTable As Common.Schema.IClsCacheableTable) As DataTable
        Dim DisplayHelper As New DisplayBuilderHelper(p_modelState, Nothing, Nothing, m_settings)
        Dim ds2 As DataSet = DisplayHelper.BuildDisplaySchemaByUserPrivileges(New Utilities.ModelState(String.Empty), m_settings.Displays.InsertUpdate, m_UserPrivs, Nothing)

        'Now that the id table schema is built we can make it a cache table
        Dim schemaTable = ds2.Tables(0)
        Dim dtCache As New DataTable(schemaTable.TableName)
        For Each c As DataColumn In schemaTable.Columns
            ' Keeps each column's name, type and MaxLength. Only the GUID and version-stamp
            ' columns refuse nulls, and all other columns allow them.
            Dim newC As New DataColumn(c.ColumnName, c.DataType)
            newC.MaxLength = c.MaxLength
            Select Case newC.ColumnName
                Case schCacheTable.FnGUID
                    newC.AllowDBNull = False
                Case schCacheTable.FnVersionStamp
                    newC.AllowDBNull = False
                Case Else
                    newC.AllowDBNull = True
            End Select
            dtCache.Columns.Add(newC)
        Next
        Return dtCache
    End Function
    Private Function GetCachableTableSchema() As Common.Schema.IClsCacheableTable
        ' Local caching depends on the source schema implementing IClsCacheableTable. Without it,
        ' either cache key ends here with NotImplementedException.
        If Not TypeOf m_settings.SourceSchema Is Common.Schema.IClsCacheableTable Then Throw New NotImplementedException(m_settings.SourceSchema.TableOrViewName & " must implement the interface, " & GetType(Common.Schema.IClsCacheableTable).Name & " to support local caching.")
        Return m_settings.SourceSchema
    End Function

    Private Sub DoListBySection(ByVal p_modelState As Unique.Utilities.ModelState)
        ' Setting the parent field to PhoneBookSectionGUID ties this list to the section.
        m_settings.ParentGuidFieldName = m_actionClass.DisplayListBySection.SchemaRef.Fn(Unique.CAIRS.Common.Schema.PhoneBookListing.Fields.PhoneBookSectionGUID, False)
        DoList(p_modelState, m_actionClass.DisplayListBySection, False)
    End Sub

    Private Sub DoListNotAssignedToSection(ByVal p_modelState As Unique.Utilities.ModelState)
        DoList(p_modelState, m_actionClass.DisplayListNotInSection, True)
    End Sub

    ''' <summary>
    ''' Only the first row of the listing table is checked. If its number is the "(Automatic by
    ''' Number Plan)" marker, it is replaced with the linked standard directory's number before
    ''' MyBase.DoInsert runs.
    ''' </summary>
    Protected Overrides Sub DoInsert(ByVal p_modelState As Unique.Utilities.ModelState)
        Dim sch As New Global.Unique.DTO.Table.PhoneBookListing.SchemaName
        Dim dt As DataTable = Framework.ModelStateUtil.GetDataTableFromModelState(p_modelState, sch.TableOrViewName())
        Dim dr As DataRow = dt.Rows(0)
        Dim phoneNumber As String = StringManip.ObjectToString(dr(sch.FnTelephoneNumber(False)))
        Const AUTOMATIC As String = "(Automatic by Number Plan)"
        If phoneNumber = AUTOMATIC Then
            Dim stdDirGuid = GuidHelper.ObjectToGuid(dr(sch.FnStandardDirectoryGUID(False)))
            ' The replacement needs a linked standard directory. Without one the insert fails here
            ' instead of saving the marker text as a number.
            If stdDirGuid = Guid.Empty Then Throw New ApplicationException(String.Format("Failed to add phone book listing.  Number is set to {0} but there is no linked standard directory record.", AUTOMATIC))
            Dim dto = _W.DAODataCommand.CommonQuery(Of Global.Unique.DTO.Table.StandardDirectory.DTOBasic).Single(stdDirGuid)
            dr(sch.FnTelephoneNumber(False)) = dto.StandardDirectoryNumber
        End If
        MyBase.DoInsert(p_modelState)
    End Sub

    ''' <summary>
    ''' Base class for a bulk add or delete of one tag title. The constructor sets Title first, then
    ''' opens a connection and builds the load command, and subclasses add their own command on the
    ''' same connection.
    ''' </summary>
    Private MustInherit Class BulkHelperBase
        Inherits Utilities.BaseClass.DisposableBase
        Implements IBulkChangeRecord

        ''' <summary>
        ''' Protected so that subclasses can build their write commands on this connection in
        ''' InitCommands_Custom.
        ''' </summary>
        Protected Cnx As _W.IConnectionManager
        Private Cmd As _W.DAODataCommand.StandardLoadByRelatedGuid(Of Global.Unique.DTO.Table.PhoneBookSearchFrequentListingTag.DTOBasic)

        Protected MustOverride Sub ManageUpdate(ByVal recordGuid As Guid, ByVal dtoExisting As Global.Unique.DTO.Table.PhoneBookSearchFrequentListingTag.DTOBasic)
        Protected MustOverride Sub InitCommands_Custom()
        Protected MustOverride Sub DisposeCommands_Custom()
        Public Sub New(p_title As String)
            Title = p_title
            InitCommands()
        End Sub
        Protected Property Title As String
        ''' <summary>
        ''' Loads the first tag row with this Title for the listing, or Nothing, and lets the
        ''' subclass decide whether to write.
        ''' </summary>
        Public Sub Update(recordGuid As Guid) Implements IBulkChangeRecord.Update
            Dim dtoExisting = Cmd.TryLoadFirst(recordGuid)
            ManageUpdate(recordGuid, dtoExisting)
        End Sub
        ''' <summary>
        ''' InitCommands_Custom runs inside the base constructor, before any field initializers of
        ''' the subclass. The subclass command fields therefore must not have initializers, or they
        ''' would overwrite the commands built here.
        ''' </summary>
        Private Sub InitCommands()
            Try
                Dim sch As New Global.Unique.DTO.Table.PhoneBookSearchFrequentListingTag.SchemaName
                Dim args = _W.DAODataCommand.ArgsBaseQueryInfo.NewWithLists
                ' Uses Title, which is why the constructor sets it before calling InitCommands.
                args.SearchGroup.AddItemToSearch(New Utilities.Search.Item(sch.FnTitle(False), "=", Title, System.Data.DbType.String, "", Utilities.Search.SimpleSqlFunctionType.None))

                Cnx = _W.DAOFactory.CreateGeneralConnectionManager(_W.ConnectionInitializationBehavior.OpenConnection, Nothing)
                Cmd = New _W.DAODataCommand.StandardLoadByRelatedGuid(Of Global.Unique.DTO.Table.PhoneBookSearchFrequentListingTag.DTOBasic)(Cnx, args)
                ' The related GUID given to TryLoadFirst is matched on this column, together with
                ' the Title filter.
                Cmd.SearchGuidFieldName = "PhoneBookListingGUID"
                InitCommands_Custom()
            Catch ex As Exception
                ' If construction fails partway, whatever has been created is destroyed before the
                ' exception is rethrown, because the caller never gets an object to dispose.
                DisposeCommands()
                Throw
            End Try
        End Sub

        Private Sub DisposeCommands()
            ' Subclass commands go first, then the load command, and the connection they use is
            ' destroyed last.
            DisposeCommands_Custom()
            Utilities.ObjectHelper.DestroyObject(Cmd)
            Utilities.ObjectHelper.DestroyObject(Cnx)
        End Sub

        Protected Overrides Sub DoDispose()
            DisposeCommands()
        End Sub
    End Class
    Private Class BulkAddHelper
        Inherits BulkHelperBase
        ''' <summary>
        ''' Left without an initializer so that the value assigned during the base constructor
        ''' survives.
        ''' </summary>
        Dim CmdInsert As _W.DAODataCommand.StandardInsert(Of Global.Unique.DTO.Table.PhoneBookSearchFrequentListingTag.DTOBasic)
        Public Sub New(p_title As String)
            MyBase.New(p_title)
        End Sub
        Protected Overrides Sub DisposeCommands_Custom()
            Utilities.ObjectHelper.DestroyObject(CmdInsert)
        End Sub

        Protected Overrides Sub InitCommands_Custom()
            CmdInsert = New _W.DAODataCommand.StandardInsert(Of Global.Unique.DTO.Table.PhoneBookSearchFrequentListingTag.DTOBasic)(Cnx)
        End Sub

        Protected Overrides Sub ManageUpdate(recordGuid As Guid, dtoExisting As DTO.Table.PhoneBookSearchFrequentListingTag.DTOBasic)
            ' Inserts only when no tag with this title exists for the listing, so running a bulk
            ' add twice adds no duplicates.
            If dtoExisting IsNot Nothing Then Exit Sub
            Dim dtoBulk = CmdInsert.NewDTO
            ' Each new tag row gets a fresh GUID and links the listing to the helper's Title.
            dtoBulk.GUID = Guid.NewGuid
            dtoBulk.PhoneBookListingGUID = recordGuid
            dtoBulk.Title = Title
            CmdInsert.Insert(dtoBulk)
        End Sub
    End Class
    Private Class BulkDeleteHelper
        Inherits BulkHelperBase

        Dim CmdDelete As _W.DAODataCommand.StandardDeleteSingle(Of Global.Unique.DTO.Table.PhoneBookSearchFrequentListingTag.DTOBasic)
        Public Sub New(p_title As String)
            MyBase.New(p_title)
        End Sub
        Protected Overrides Sub DisposeCommands_Custom()
            Utilities.ObjectHelper.DestroyObject(CmdDelete)
        End Sub

        Protected Overrides Sub InitCommands_Custom()
            CmdDelete = New _W.DAODataCommand.StandardDeleteSingle(Of Global.Unique.DTO.Table.PhoneBookSearchFrequentListingTag.DTOBasic)(Cnx, Nothing)
        End Sub

        Protected Overrides Sub ManageUpdate(recordGuid As Guid, dtoExisting As DTO.Table.PhoneBookSearchFrequentListingTag.DTOBasic)
            ' Listings without this tag are skipped. For each listing, only the first matching row
            ' loaded by Update is deleted.
            If dtoExisting Is Nothing Then Exit Sub
            CmdDelete.Delete(dtoExisting.GUID)
        End Sub
    End Class
    ''' <summary>
    ''' Lets BulkChangeByCriteria use either helper through one Using block, since it includes
    ''' IDisposable.
    ''' </summary>
    Private Interface IBulkChangeRecord
        Inherits IDisposable
        Sub Update(ByVal recordGuid As Guid)
    End Interface
End Class
