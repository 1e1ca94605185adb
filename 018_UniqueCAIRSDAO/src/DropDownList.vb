' Serves dropdown requests that arrive as keys in a ModelState hashtable, plus a custom
' "Translate" action that looks up one column's value from another in a metadata table. The list
' action goes to the nested DropdownLoader. Its constructor reads the request keys. LoadDropdown
' then tries sources in a fixed order: a bulk loader, a select-all basic dropdown, a schema custom
' dropdown, the OrgData special case, and finally generic relationship SQL restricted by a search
' group or by filter fields and site limits. Results go back into the same hashtable, mostly under
' "DropDownSet", and custom display names are then applied to them. DoListOld and
' DoListBySearchGroup build similar queries through DAOHelper builders.
Imports Unique.CUtil
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Helpers.DAOCore
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.DAO.DAOHelper
Imports Unique.Meta
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Framework.Dropdown.Data

Public Class DropDownList
    Inherits DAOBase

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    ''' <summary>
    ''' Shared because it is evaluated as the MyBase.New argument, where VB does not allow instance
    ''' members; it pairs the dropdown actions object with the "DropDownList" name for the base
    ''' class.
    ''' </summary>
    Private Shared Function Settings() As Unique.CAIRS.DAO.DAOBase.DAOBaseHelper
        Return New DAOBaseHelper(New Common.Actions.DropDownList, "DropDownList")
    End Function

    ''' <summary>
    ''' Handles only the translate key here. The Return keeps the base class from processing that
    ''' key a second time, and every other key falls through to the base handling.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Unique.Utilities.ModelState)
        Select Case p_modelState.ActionKey
            Case "DropDownList.LIST.Translate"
                DoTranslate(p_modelState)
                Return
            Case Else
        End Select
        MyBase.ManageCustomActionKey(p_modelState)

    End Sub

    ''' <summary>
    ''' Reads the table name and the parent and child field names from the hashtable, then searches
    ''' one field and returns the other. For example, with Metadata_TranslateParentSearchValue = 5
    ''' the query is SELECT TOP 1 &lt;child&gt; FROM &lt;table&gt; WHERE &lt;parent&gt; = 5. The
    ''' single scalar result is written back to Metadata_TranslateReturnValue for the caller.
    ''' </summary>
    Private Sub DoTranslate(ByVal p_modelState As ModelState)
        Dim VS_Schema As String = StringManip.ObjectToString(p_modelState.HashTable("Metadata_TranslateTable"))
        Dim dd As DBSchema.RootDefinition = Util.MetaDB.LoadDBSchema(VS_Schema)
        ' Fails early with the table name in the message, because the field lookups below need the
        ' loaded definition.
        If dd Is Nothing Then Throw New ApplicationException("Unable to load metadata table for db schema object, " & VS_Schema)
        Dim flm As DBSchema.FieldLookupManager = dd.GetFieldLookup
        Dim ParentField As DBSchema.FieldDefinition = flm.GetField(StringManip.ObjectToString(p_modelState.HashTable("Metadata_TranslateParentField")))
        Dim ChildField As DBSchema.FieldDefinition = flm.GetField(StringManip.ObjectToString(p_modelState.HashTable("Metadata_TranslateChildField")))

        Dim searchfield As DBSchema.FieldDefinition
        Dim returnField As DBSchema.FieldDefinition
        Dim searchval As Object

        ' A parent value takes priority. Only when that key yields Nothing does the lookup reverse
        ' to search the child field and return the parent, and the child value is then used
        ' without any check.
        Dim val As Object = p_modelState.HashTable("Metadata_TranslateParentSearchValue")
        If val IsNot Nothing Then
            searchval = val
            searchfield = ParentField
            returnField = ChildField
        Else
            val = p_modelState.HashTable("Metadata_TranslateChildSearchValue")
            searchval = val
            searchfield = ChildField
            returnField = ParentField
        End If


        Dim daoManager As IDAOManager = DAOFactory.CreateGeneralDAOManager(Nothing)
        Dim sqlBuilder As ICommandBuilder = daoManager.CreateCommandBuilder

        ' TOP 1 keeps the result to a single row even when several rows share the searched value.
        sqlBuilder.AddSelectClause()
        sqlBuilder.AddTopClause(1)
        sqlBuilder.Append(returnField.Name)
        sqlBuilder.AddFromClause()
        sqlBuilder.Append(VS_Schema)
        sqlBuilder.AddWhereClause()
        ' The parameter type comes from the field's metadata, not from the runtime type of the
        ' search value.
        Dim db As System.Data.DbType = searchfield.GetDbType
        sqlBuilder.AddSQLExpression(searchfield.Name, "=", searchval, db)
        ' The Using block disposes the command once the scalar has been read.
        Using cmd As Data.Common.DbCommand = sqlBuilder.BuildDbCommand(True)
            Dim tmp As Object = daoManager.ExecutionManager.ExecuteScalar(cmd)
            p_modelState.HashTable("Metadata_TranslateReturnValue") = tmp
        End Using
    End Sub

    ''' <summary>
    ''' Delegates all list loading to DropdownLoader, which places its result in the model's
    ''' hashtable itself.
    ''' </summary>
    Protected Overrides Sub DoList(p_modelState As Utilities.ModelState)

        Dim drpldLoader As New DropdownLoader(p_modelState, m_UserPrivs)
        drpldLoader.LoadDropdown()
    End Sub

    ''' <summary>
    ''' Only the presence of Field_Name and SchemaName is checked, not their values. When a search
    ''' group is supplied, the search-group path replaces everything below.
    ''' </summary>
    Protected Sub DoListOld(ByVal p_modelState As Utilities.ModelState)

        If Not (p_modelState.HashTable.Contains("Field_Name")) Then
            Throw New ArgumentNullException("FieldName is a required field")
        End If
        If Not (p_modelState.HashTable.Contains("SchemaName")) Then
            Throw New ArgumentNullException("SchemaName is a required field")
        End If

        If p_modelState.HashTable.Contains("SearchController_SearchGroup") Then
            DoListBySearchGroup(p_modelState)
            Exit Sub
        End If

        'a field can reference a custom dropdown that is loaded with criteria supplied by the calling page
        Dim VS_Schema As String = p_modelState.HashTable("SchemaName")
        Dim VS_Field As String = p_modelState.HashTable("Field_Name")
        Dim schma As IClsDataDefinition = Schema.Utility.GetDataDefinition(VS_Schema)
        Dim df As DBField = schma.DataFields(VS_Field)

        Dim dt As DataTable = Nothing
        ' A field's schema can name a custom dropdown provider, and that provider then supplies
        ' the rows instead of generated SQL.
        If (df.DropdownManager IsNot Nothing) AndAlso (df.DropdownManager.HasCustomDropdown) Then
            Dim dd As New CAIRS.DAO.DropDowns
            dt = New DataTable
            dt = dd.LoadDropDownTable(df.DropdownManager, p_modelState, New DataColumn(VS_Field), _
                                      AddressOf dd.FillTable, AddressOf dd.FillTableSchema, AddressOf dd.FillDisplayData, AddressOf dd.FillDisplaySchema)
            If (dt IsNot Nothing) Then
                'the datatable returned by LoadDropDownTable() may not be properly formed
                Try
                    ' Callers expect ValueKEY and DataVALUE columns, so the first two columns are
                    ' renamed by position. A table with fewer than two columns makes the index
                    ' fail, and that error is wrapped with context.
                    If (Not dt.Columns.Contains("ValueKEY")) Then dt.Columns(0).ColumnName = "ValueKEY"
                    If (Not dt.Columns.Contains("DataVALUE")) Then dt.Columns(1).ColumnName = "DataVALUE"
                Catch ex As Exception
                    Throw New Exception("Failed to apply ValueKey or DataValue to lookup table.", ex)
                End Try
            Else
                ' A missing custom result becomes an empty table, so the naming and the Add below
                ' always have a table to work on.
                dt = New DataTable
            End If
        Else
            Dim rel As DBField.SchemaRelationship = df.Relationship
            ' Without a relationship there is no lookup table to query, so nothing is added under
            ' DropDownSet.
            If (rel Is Nothing) Then Exit Sub
            Dim daohelper As New DAOHelper(Nothing, Nothing, Nothing)
            Dim sqlBuilder As DAOHelper.DAOCommandBuilder = DropDowns.BuildGenericDropdownSelectSql(daohelper, rel, True)


            ' Check for dropdown filter in the schema
            Dim skipCustomDD As Boolean = False
            ' A true CustomDropDown value suppresses the schema filter fields for this request.
            If p_modelState.HashTable.Contains("CustomDropDown") Then
                skipCustomDD = CType(p_modelState.HashTable("CustomDropDown"), Boolean)
            End If

            If Not skipCustomDD Then
                BuildFilteredDropDownFromDropDownFilter(sqlBuilder, df, p_modelState, schma)
            End If

            ' The site restriction applies only to non-administrators limited by site, and only
            ' when the edited table has no SiteGUID but the related lookup table does. Whether "
            ' WHERE " already appears in the SQL text decides the AND join, and the last argument
            ' passes True when no WHERE exists yet.
            If Not m_UserPrivs.IsSystemAdministrator AndAlso m_UserPrivs.IsLimitedBySite Then
                If Not schma.DataFields.Contains("SiteGUID") Then
                    'then we are looking at a dd from a non Org based table
                    If Not df.Relationship Is Nothing AndAlso df.Relationship.RelatedSchema.DataFields.Contains("SiteGUID") Then
                        If sqlBuilder.GetSqlQuery.Contains(" WHERE ") Then sqlBuilder.AddRawSQLText(" AND ")
                        sqlBuilder.AddRawSQLText(m_UserPrivs.SiteIDSearchText(df.Relationship.RelatedTable, "SiteGUID", Not sqlBuilder.GetSqlQuery.Contains(" WHERE ")))
                    End If
                End If
            End If

            ' Sorting uses the DataVALUE column name that the generic select gives the display
            ' value.
            sqlBuilder.AddRawSQLText(" ORDER BY DataVALUE")

            Dim cmd1 As Data.Common.DbCommand = sqlBuilder.BuildDbCommand(True)
            ' dt is still Nothing before this call, and the TableName assignment below needs a
            ' table afterwards.
            DataTableLoader.FillTable(dt, daohelper, cmd1)
        End If
        ' The table is named from the field name so consumers can match the dropdown to its field.
        dt.TableName = Common.Display.Properties.DropDownTableName(VS_Field)
        p_modelState.HashTable.Add("DropDownSet", dt)
    End Sub

    Private Sub BuildFilteredDropDownFromDropDownFilter(ByVal sqlBuilder As DAOHelper.DAOCommandBuilder, ByVal dbField As DBField, ByVal p_modelState As ModelState, ByVal dataDef As IClsDataDefinition)
        If dbField.SchemaRelateFilter Is Nothing Then Exit Sub

        Dim relationship As DBField.SchemaRelationship = dbField.Relationship
        Dim i As Integer = 0
        Dim conj As String
        If dbField.SchemaRelateFilter.TypeOfFilter = DBField.SchemaRelationshipFilter.FilterType.FilterOptional_AND OrElse _
           dbField.SchemaRelateFilter.TypeOfFilter = DBField.SchemaRelationshipFilter.FilterType.FilterRequired_AND Then
            conj = " AND "
        Else
            conj = " OR "
        End If

        Dim addedWhere As Boolean = False
        While i < dbField.SchemaRelateFilter.FilterFields.Count
            Dim ff As DBField.FilterField = dbField.SchemaRelateFilter.FilterFields.Item(i)
            Dim tableName As String = dataDef.TableOrViewName
            ' Drops any table prefix so the column name matches the lookup table.
            Dim dropdownFieldName As String = DropdownLoader.StripTableNameFromField(ff.DropdownFieldName)
            If dropdownFieldName.Contains(".") Then
                'strip off the table name portion
                dropdownFieldName = dropdownFieldName.Split(New Char() {"."c})(1)
            End If
            ' The presence of the key decides inclusion. A DBNull value still adds a clause, one
            ' that matches only NULL rows.
            If p_modelState.HashTable.Contains(ff.EditFieldName) Then
                If addedWhere Then
                    sqlBuilder.AddRawSQLText(conj)
                Else
                    sqlBuilder.AddRawSQLText(" WHERE ")
                    addedWhere = True
                End If
                Dim customValue As Object = p_modelState.HashTable(ff.EditFieldName)
                sqlBuilder.AddRawSQLText("(")
                sqlBuilder.AddRawSQLText(dropdownFieldName & " IS NULL ")
                'the equality test is only added if customValue is not a DBNull
                If Not customValue Is DBNull.Value Then
                    sqlBuilder.AddOrClause()
                    ' With no schema type available here, the parameter type is inferred from the
                    ' value's runtime type.
                    sqlBuilder.AddSQLExpression(dropdownFieldName, "=", customValue, DAOHelper.GetDBTypeValue(customValue.GetType))
                End If
                sqlBuilder.AddRawSQLText(")")
            Else
                If dbField.SchemaRelateFilter.TypeOfFilter = DBField.SchemaRelationshipFilter.FilterType.FilterRequired_AND OrElse _
                   dbField.SchemaRelateFilter.TypeOfFilter = DBField.SchemaRelationshipFilter.FilterType.FilterRequired_OR Then
                    ' Required filter types cannot build the list without the value, so the call
                    ' stops. Optional types simply skip the field.
                    Throw New System.InvalidOperationException("Missing required field " & dropdownFieldName & " to build the drop-down")
                End If
            End If
            i += 1
        End While
    End Sub

    ''' <summary>
    ''' Uses the search group as the only restriction: no filter fields, no site limit and no ORDER
    ''' BY are added. The command timeout is taken from DisplayBuilder.
    ''' </summary>
    Private Sub DoListBySearchGroup(ByVal p_modelState As ModelState)
        Dim VS_Schema As String = p_modelState.HashTable("SchemaName")
        Dim VS_Field As String = p_modelState.HashTable("Field_Name")
        Dim sg As Search.Group = CType(p_modelState.HashTable("SearchController_SearchGroup"), Search.Group)
        Dim schma As IClsDataDefinition = Schema.Utility.GetDataDefinition(VS_Schema)
        Dim df As DBField = schma.DataFields(VS_Field)

        Dim rel As DBField.SchemaRelationship = df.Relationship
        Dim daohelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim sqlBuilder As DAOHelper.DAOCommandBuilder = DropDowns.BuildGenericDropdownSelectSql(daohelper, rel, True)

        ' A group without items leaves the generic select unrestricted.
        If sg.HasItems Then
            sqlBuilder.AddRawSQLText(" WHERE ")
            sqlBuilder.AddWhereClauseFromSearchGroup(sg, False)
        End If

        Dim cmd1 As Data.Common.DbCommand = sqlBuilder.BuildDbCommand(True)
        cmd1.CommandTimeout = DisplayBuilder.CommandTimeout
        Dim dt As DataTable = Nothing
        DataTableLoader.FillTable(dt, daohelper, cmd1)

        dt.TableName = Common.Display.Properties.DropDownTableName(VS_Field)
        p_modelState.HashTable.Add("DropDownSet", dt)
    End Sub

    ''' <summary>
    ''' Holds the state of one dropdown request. All inputs are read from the model in the
    ''' constructor, so LoadDropdown must be called on a fully populated ModelState.
    ''' </summary>
    Friend Class DropdownLoader

#Region " Construction "
        Public Sub New(p_modelDropdown As ModelState, p_userPrivs As Common.Privileges)
            ModelDropdown = p_modelDropdown
            UserPrivs = p_userPrivs
            GetPropertiesFromModel()
        End Sub

        ''' <summary>
        ''' When a bulk loader is present, the other properties stay unset, which is safe because
        ''' LoadFromLoaderDTO runs first. IsBasicDropdown must be assigned before FieldName because
        ''' the FieldName setter reads it. Basic dropdowns never set DbField or Relationship.
        ''' </summary>
        Private Sub GetPropertiesFromModel()
            Loader = TryCast(ModelDropdown.HashTable("DTOLoader"), IBulkLoader)
            ' CType of a missing key yields Nothing, so the search group is optional, but a value
            ' of another type throws InvalidCastException.
            SearchGroup = CType(ModelDropdown.HashTable("SearchController_SearchGroup"), Search.Group)

            If Not Loader Is Nothing Then Exit Sub

            IsBasicDropdown = ConvHelper.TryBoolean(ModelDropdown.HashTable("BasicDropdown"), False)
            TableName = StringManip.ObjectToCStr(ModelDropdown.HashTable("SchemaName"))
            FieldName = StringManip.ObjectToCStr(ModelDropdown.HashTable("Field_Name"))

            SchMainData = Schema.Utility.GetDataDefinition(TableName)

            If Not IsBasicDropdown Then
                DbField = SchMainData.DataFields(FieldName)
                Relationship = DbField.Relationship
            End If
        End Sub
#End Region

#Region " Private Properties "
        Private Property Loader As IBulkLoader
        Private Property IsBasicDropdown As Boolean
        Private Property UserPrivs As Unique.CAIRS.Common.Privileges
            Get
                Return m_userPrivs
            End Get
            Set(ByVal value As Unique.CAIRS.Common.Privileges)
                m_userPrivs = value
            End Set
        End Property
        Private Property ModelDropdown As ModelState
            Get
                Return m_modelDropdown
            End Get
            Set(ByVal value As ModelState)
                m_modelDropdown = value
            End Set
        End Property
        Public Property SearchGroup As Search.Group
            Get
                Return m_searchGroup
            End Get
            Private Set(ByVal value As Search.Group)
                m_searchGroup = value
            End Set
        End Property
        ''' <summary>
        ''' A search group counts only when it has items. An empty group behaves like no group at
        ''' all.
        ''' </summary>
        Private ReadOnly Property HasCustomSearch As Boolean
            Get
                If SearchGroup Is Nothing Then Return False
                Return SearchGroup.HasItems
            End Get
        End Property
        Public Property TableName As String
            Get
                Return m_tableName
            End Get
            Private Set(value As String)
                ' In VB, "=" treats Nothing as equal to String.Empty, so a missing SchemaName also
                ' throws here.
                If value = String.Empty Then Throw New ArgumentNullException("SchemaName is a required field")
                m_tableName = value
            End Set
        End Property
        Public Property FieldName As String
            Get
                Return m_fieldName
            End Get
            Private Set(value As String)
                ' Basic dropdowns select whole tables, so they may omit the field name.
                If Not IsBasicDropdown Then
                    If value = String.Empty Then Throw New ArgumentNullException("FieldName is a required field")
                End If
                m_fieldName = value
            End Set
        End Property
        Public Property SchMainData As IClsDataDefinition
            Get
                Return m_schMainData
            End Get
            Private Set(value As IClsDataDefinition)
                m_schMainData = value
            End Set
        End Property
        Public Property DbField As DBField
            Get
                Return m_dbField
            End Get
            Private Set(value As DBField)
                m_dbField = value
            End Set
        End Property
        ''' <summary>
        ''' A search group with items overrides a schema custom dropdown and sends the request to
        ''' generic SQL instead. DbField must be set, which holds because basic dropdowns return
        ''' before this is read.
        ''' </summary>
        Public ReadOnly Property HasCustomSchemaDropdown As Boolean
            Get
                If DbField.DropdownManager Is Nothing Then Return False
                If Not DbField.DropdownManager.HasCustomDropdown Then Return False
                If HasCustomSearch Then Return False
                Return True
            End Get
        End Property
        Public Property Relationship As DBField.SchemaRelationship
            Get
                Return m_relationship
            End Get
            Set(ByVal value As DBField.SchemaRelationship)
                m_relationship = value
            End Set
        End Property

        Private m_userPrivs As Unique.CAIRS.Common.Privileges
        Private m_modelDropdown As ModelState
        Private m_searchGroup As Search.Group
        Private m_tableName As String
        Private m_fieldName As String
        Private m_schMainData As IClsDataDefinition
        Private m_dbField As DBField
        Private m_relationship As DBField.SchemaRelationship

#End Region

        ''' <summary>
        ''' Uses a general DAO manager and then applies custom display names to whatever result the
        ''' chosen source stored.
        ''' </summary>
        Public Sub LoadDropdown()
            LoadDropdown(DAOFactory.CreateGeneralDAOManager(Nothing))
            SetCustomFieldNamesInDropdown()
        End Sub

        ''' <summary>
        ''' Looks for the result in a fixed order, stopping at the first hit: DropDownSet as a
        ''' DataTable, DropDownSet as a DataSet, then the DataSet key used by basic dropdowns.
        ''' </summary>
        Private Sub SetCustomFieldNamesInDropdown()
            Dim c = TryCast(ModelDropdown.HashTable("DropDownSet"), DataTable)
            If c IsNot Nothing Then
                Common.Helpers.DAOCore.FieldCustomization.LoadCustomNamesForDropdowns.DoLookup(c)
                Exit Sub
            Else
                Dim d = TryCast(ModelDropdown.HashTable("DropDownSet"), DataSet)
                If d IsNot Nothing Then
                    Common.Helpers.DAOCore.FieldCustomization.LoadCustomNamesForDropdowns.DoLookup(d)
                    Exit Sub
                Else
                    d = TryCast(ModelDropdown.HashTable("DataSet"), DataSet)
                    If d IsNot Nothing Then
                        Common.Helpers.DAOCore.FieldCustomization.LoadCustomNamesForDropdowns.DoLookup(d)
                        Exit Sub
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' Each loader returns True once it has stored a result, which ends the chain. The order
        ''' gives precedence: bulk loader, then basic, then custom, then specialized, then generic.
        ''' A non-basic field with no relationship stores nothing.
        ''' </summary>
        Public Sub LoadDropdown(daoManager As IDAOManager)
            If LoadFromLoaderDTO() Then Exit Sub
            If LoadBasicDropdown(daoManager) Then Exit Sub
            If LoadCustomDropdown() Then Exit Sub
            If Relationship Is Nothing Then Exit Sub
            If LoadSpecializedDropdown(daoManager) Then Exit Sub

            Dim sqlBuilder As ICommandBuilder = daoManager.CreateCommandBuilder
            ' The generic select reads the related table's GUID and lookup fields.
            DropDowns.BuildGenericDropdownSelectSql(sqlBuilder, Relationship.RelatedGUID, Relationship.LookupFields, Relationship.RelatedTable, True)

            ' A search group replaces both the filter fields and the site limit, not just one of
            ' them.
            If HasCustomSearch Then
                sqlBuilder.AddWhereClauseFromSearchGroup(SearchGroup, True)
            Else
                ' The filter reports whether it opened a WHERE, so the site limit knows whether to
                ' join with AND.
                Dim hasWhereClause = ApplyDropdownFieldFilterIfFound(sqlBuilder)
                ApplySiteLimitIfNeeded(sqlBuilder, hasWhereClause)
            End If

            sqlBuilder.AddRawSQLText(" ORDER BY DataVALUE")

            Using cmd As Data.Common.DbCommand = sqlBuilder.BuildDbCommand(True)
                ' The table is named with DropTableName, matching the name used by the other
                ' dropdown sources.
                Dim dt As DataTable = daoManager.FillManager.FillDataTable(cmd, DropTableName, False, False)
                ModelDropdown.HashTable.Add("DropDownSet", dt)
            End Using
        End Sub

        Private Function LoadFromLoaderDTO() As Boolean
            If Loader Is Nothing Then Return False
            Loader.LoadAll(ModelDropdown)
            Return True
        End Function

        ''' <summary>
        ''' Basic dropdowns select every column of TableName, optionally restricted by the search
        ''' group. The result is a DataSet stored under "DataSet" through the indexer, which
        ''' replaces any existing entry instead of using DropDownSet.
        ''' </summary>
        Private Function LoadBasicDropdown(daoManager As IDAOManager) As Boolean
            If Not IsBasicDropdown Then Return False
            Dim sqlBuilder = daoManager.CreateCommandBuilder
            sqlBuilder.AddSelectAllFromTable(TableName)
            If (Not SearchGroup Is Nothing) AndAlso SearchGroup.HasItems Then
                sqlBuilder.AddWhereClauseFromSearchGroup(SearchGroup, True)
            End If

            Using cmd As Data.Common.DbCommand = sqlBuilder.BuildDbCommand(True)
                Dim ds As DataSet = daoManager.FillManager.FillDataSet(cmd, TableName, False, False)
                ModelDropdown.HashTable("DataSet") = ds
            End Using
            Return True
        End Function

        Private ReadOnly Property DropTableName As String
            Get
                Return Common.Display.Properties.DropDownTableName(FieldName)
            End Get
        End Property

        ''' <summary>
        ''' Only OrgData has a specialized loader. For any other table no Case matches, and the
        ''' function ends returning the default False.
        ''' </summary>
        Private Function LoadSpecializedDropdown(daoManager As IDAOManager) As Boolean
            Select Case Relationship.RelatedTable
                Case "OrgData" : Return LoadSpecializedDropdown_Organization(daoManager)
            End Select
        End Function

        ''' <summary>
        ''' The organization dropdown loads its rows through Helpers.DAOCore.Organization.Dropdown
        ''' rather than through daoManager. Filters, search groups and site limits are not applied
        ''' here, and only the table is renamed.
        ''' </summary>
        Private Function LoadSpecializedDropdown_Organization(daoManager As IDAOManager) As Boolean
            Dim orgDropdown As New Helpers.DAOCore.Organization.Dropdown
            Dim loadedData As DataTable = orgDropdown.LoadDropdown()
            loadedData.TableName = DropTableName
            ModelDropdown.HashTable.Add("DropDownSet", loadedData)
            Return True
        End Function

        ''' <summary>
        ''' Each guard exits when no restriction is needed: administrators, users not limited by
        ''' site, no relationship, a main table that has SiteGUID itself, or a lookup table without
        ''' SiteGUID.
        ''' </summary>
        Private Sub ApplySiteLimitIfNeeded(sqlBuilder As ICommandBuilder, hasWhereClause As Boolean)
            If m_userPrivs.IsSystemAdministrator Then Exit Sub
            If Not m_userPrivs.IsLimitedBySite Then Exit Sub
            If Relationship Is Nothing Then Exit Sub
            If SchMainData.DataFields.Contains("SiteGUID") Then Exit Sub
            If Not Relationship.RelatedSchema.DataFields.Contains("SiteGUID") Then Exit Sub 'then we are looking at a dd from a non Org based table
            If hasWhereClause Then sqlBuilder.AddAndClause()
            Dim txtSearchField = m_userPrivs.SiteIDSearchText(DbField.Relationship.RelatedTable, "SiteGUID", Not hasWhereClause)
            sqlBuilder.AddRawSQLText(txtSearchField)
        End Sub

        ''' <summary>
        ''' With fewer than two filter fields no join is ever needed, so an empty string is
        ''' returned.
        ''' </summary>
        Private Function GetFieldFilterConjunction(filter As DBField.SchemaRelationshipFilter) As String
            If filter.FilterFields.Count < 2 Then Return String.Empty
            If filter.TypeOfFilter = DBField.SchemaRelationshipFilter.FilterType.FilterOptional_AND OrElse filter.TypeOfFilter = DBField.SchemaRelationshipFilter.FilterType.FilterRequired_AND Then
                Return " AND "
            Else
                Return " OR "
            End If
        End Function

        ''' <summary>
        ''' Strips the table name prefix from a field name.
        ''' </summary>
        ''' <param name="fieldName">The <see cref="String">string</see> containing
        ''' the name of the table to strip from the name</param>
        ''' <returns>Returns a <see cref="String">string</see> containing the name
        ''' of the field from which the table name has been stripped.</returns>
        ''' <remarks>Code assumes that it is the table name that precedes the
        ''' period.</remarks>
        Public Shared Function StripTableNameFromField(fieldName As String) As String
            ' Keeps only the second dot-separated segment, so "Org.Name" becomes "Name" and
            ' "a.b.c" becomes "b".
            If fieldName.Contains(".") Then
                'strip off the table name portion
                fieldName = fieldName.Split(New Char() {"."c})(1)
            End If
            Return fieldName
        End Function

        ''' <summary>
        ''' Handles four cases per present filter field, driven by ExcludeNullValues and whether the
        ''' value is DBNull. Exclude with DBNull gives "0 = 1", an empty list. A value with no
        ''' exclude gives "col IS NULL OR col = v". Exclude with a value gives "col = v". No exclude
        ''' with DBNull gives "col IS NULL". Returns whether a WHERE was added.
        ''' </summary>
        Private Function ApplyDropdownFieldFilterIfFound(sqlBuilder As ICommandBuilder) As Boolean
            If Not HasFieldDropdownFilter Then Return False

            Dim dropdownFilter As DBField.SchemaRelationshipFilter = DbField.SchemaRelateFilter
            Dim conj As String = String.Empty
            Dim addedWhereClause As Boolean = False
            For i As Integer = 0 To dropdownFilter.FilterFields.Count - 1
                Dim ff As DBField.FilterField = dropdownFilter.FilterFields.Item(i)
                Dim tableName As String = SchMainData.TableOrViewName
                Dim dropdownFieldName As String = StripTableNameFromField(ff.DropdownFieldName)
                Dim editFieldName As String = StripTableNameFromField(ff.EditFieldName)
                ' Unlike the DoListOld path, the edit field name is also stripped of its table
                ' prefix before the hashtable lookup.
                If ModelDropdown.HashTable.Contains(editFieldName) Then

                    If addedWhereClause = False Then
                        sqlBuilder.AddWhereClause()
                        addedWhereClause = True
                    Else
                        sqlBuilder.AddRawSQLText(conj)
                    End If
                    Dim customValue As Object = ModelDropdown.HashTable(editFieldName)

                    sqlBuilder.AddRawSQLText("(")
                    Dim hasCustomValue As Boolean = Not (customValue Is DBNull.Value)
                    Dim returnNullDropdownValues As Boolean = dropdownFilter.ExcludeNullValues

                    If returnNullDropdownValues AndAlso Not hasCustomValue Then
                        'return empty dropdown
                        sqlBuilder.Append("0 = 1")
                    ElseIf hasCustomValue AndAlso Not returnNullDropdownValues Then
                        sqlBuilder.AddRawSQLText(dropdownFieldName & " IS NULL ")
                        sqlBuilder.AddOrClause()
                        sqlBuilder.AddSQLExpression(dropdownFieldName, "=", customValue, GetDBTypeValue(customValue.GetType))
                    ElseIf returnNullDropdownValues Then
                        'return dropdown with matching values only -- no null values.
                        sqlBuilder.AddSQLExpression(dropdownFieldName, "=", customValue, GetDBTypeValue(customValue.GetType))

                    Else
                        sqlBuilder.AddRawSQLText(dropdownFieldName & " IS NULL ")
                    End If
                    sqlBuilder.AddRawSQLText(")")

                    ' The conjunction is chosen after the first clause is written. Two AND fields
                    ' therefore produce "WHERE (A = @p) AND (B IS NULL )".
                    If String.IsNullOrEmpty(conj) Then conj = GetFieldFilterConjunction(dropdownFilter)
                Else
                    If dropdownFilter.TypeOfFilter = DBField.SchemaRelationshipFilter.FilterType.FilterRequired_AND OrElse dropdownFilter.TypeOfFilter = DBField.SchemaRelationshipFilter.FilterType.FilterRequired_OR Then
                        Throw New System.InvalidOperationException("Missing required field " & dropdownFieldName & " to build the drop-down")
                    End If
                End If
            Next
            Return addedWhereClause

        End Function
        ''' <summary>
        ''' CustomDropDown defaults to False when missing or not convertible, and a true value turns
        ''' off the field filter entirely.
        ''' </summary>
        Private ReadOnly Property HasFieldDropdownFilter As Boolean
            Get

                Dim skipCustomDropdown As Boolean = ConvHelper.TryBoolean(ModelDropdown.HashTable("CustomDropDown"), False)
                If skipCustomDropdown Then Return False

                If DbField.SchemaRelateFilter Is Nothing Then Return False

                Return True

            End Get
        End Property

        ''' <summary>
        ''' Unlike DoListOld, a missing table from the provider is an error here rather than being
        ''' replaced with an empty table.
        ''' </summary>
        Private Function LoadCustomDropdown() As Boolean
            If Not HasCustomSchemaDropdown Then Return False

            Dim dropdownDataProvider As New CAIRS.DAO.DropDowns

            Dim loadedData As DataTable = dropdownDataProvider.LoadDropDownTable(DbField.DropdownManager,
                                                                    ModelDropdown,
                                                                    New DataColumn(FieldName),
                                                                    AddressOf dropdownDataProvider.FillTable,
                                                                    AddressOf dropdownDataProvider.FillTableSchema,
                                                                    AddressOf dropdownDataProvider.FillDisplayData,
                                                                    AddressOf dropdownDataProvider.FillDisplaySchema)

            If loadedData Is Nothing Then Throw New ApplicationException("Dropdown reference not returned.  Failed to load dropdown.")

            Try
                ' The first two columns are renamed by position to the names the dropdown
                ' consumers and the ORDER BY expect. A table with fewer than two columns fails,
                ' and that error is rethrown with context.
                If Not loadedData.Columns.Contains("ValueKEY") Then loadedData.Columns(0).ColumnName = "ValueKEY"
                If Not loadedData.Columns.Contains("DataVALUE") Then loadedData.Columns(1).ColumnName = "DataVALUE"
            Catch ex As Exception
                Throw New Exception("Failed to apply ValueKey or DataValue to lookup table.", ex)
            End Try

            loadedData.TableName = DropTableName
            ModelDropdown.HashTable.Add("DropDownSet", loadedData)
            Return True
        End Function
    End Class

End Class
