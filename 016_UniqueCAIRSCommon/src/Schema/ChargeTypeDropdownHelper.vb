' Builds and runs the query behind customer-code dropdowns, narrowing billing customer codes by
' organization, site, customer code and charge type read from the model state.
' DropdownLoaderBase.Load drives the flow: a subclass supplies the primary table, joins and select
' list, and Load adds filters and sorting, builds the command, fills the table and returns it.
' Charge-type filtering takes two steps on one ChargeTypeDropdownHelper instance:
' ConfigureBuilder_AddChargeType writes the SQL and records parameter positions, and
' LoadParameters later sets values on the command built from that same builder. On an initial
' load, the filters are replaced by the GUIDs already present in the supplied data table.
Imports System.Data.Common
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Utilities
Imports Unique.Utilities.BaseClass
Imports Unique.Utilities.DBField
Imports Unique.Utilities.GuidHelper
Imports Unique.Utilities.Search
Imports Unique.CAIRS.Common.Display.Properties
Imports Unique.DTO.Table
Imports Unique.DTO.View
Imports Generic = System.Collections.Generic

Namespace Schema

    Public Class ChargeTypeDropdownHelper

        ''' <summary>
        ''' Positions returned by AddSQLParameter, set by ConfigureBuilder_AddChargeType and read by
        ''' LoadParameters, so LoadParameters needs that call first on the same instance.
        ''' </summary>
        Private m_chargeTypeCall As Integer
        Private m_chargeTypeOne As Integer
        Private m_chargeTypeRecurring As Integer

        ''' <summary>
        ''' Appends (CloseDate IS NULL OR CloseDate &gt; now), keeping customer codes with no close
        ''' date or one still ahead; now is taken when the SQL is built.
        ''' </summary>
        Public Sub ConfigureBuilder_AddCustomSearch(sqlBuilder As ICommandBuilder, sch As ChargeTypeDropdownHelper.QuerySchema)
            sqlBuilder.Append("(")
            sqlBuilder.AddSQLNullExpression(sch.Main.FnCloseDate(True), " IS ")
            sqlBuilder.AddOrClause()
            sqlBuilder.AddSQLExpression(sch.Main.FnCloseDate(True), ">", DateTime.Now, DbType.Date)
            sqlBuilder.Append(")")
        End Sub

        Public Sub ConfigureBuilder_AddChargeType(sqlBuilder As ICommandBuilder, sch As ChargeTypeDropdownHelper.QuerySchema, hasExistingSearch As Boolean)
            ' AND is written only when an earlier search clause exists; otherwise this group
            ' follows WHERE directly.
            If hasExistingSearch Then
                sqlBuilder.AddAndClause()
            End If
            sqlBuilder.Append(" (")
            sqlBuilder.AddSQLExpression(sch.Main.FnAllowCallChargeSelection(True), "=", True, DbType.Boolean)
            sqlBuilder.AddOrClause()
            ' Only the require parameter's position is kept; its NotRequired partner stays False
            ' as the fixed comparison value.
            m_chargeTypeCall = sqlBuilder.AddSQLParameter("requireCallCharge", False, DbType.Boolean)
            sqlBuilder.Append(" = ")
            sqlBuilder.AddSQLParameter("callChargeNotRequired", False, DbType.Boolean)
            sqlBuilder.Append(") AND (")
            sqlBuilder.AddSQLExpression(sch.Main.FnAllowOneTimeChargeSelection(True), "=", True, DbType.Boolean)
            sqlBuilder.AddOrClause()
            m_chargeTypeOne = sqlBuilder.AddSQLParameter("requireOneTimeCharge", False, DbType.Boolean)
            sqlBuilder.Append(" = ")
            sqlBuilder.AddSQLParameter("oneTimeNotRequired", False, DbType.Boolean)
            sqlBuilder.Append(") AND (")
            sqlBuilder.AddSQLExpression(sch.Main.FnAllowRecurringChargeSelection(True), "=", True, DbType.Boolean)
            sqlBuilder.AddOrClause()
            m_chargeTypeRecurring = sqlBuilder.AddSQLParameter("requireRecurringCharge", False, DbType.Boolean)
            sqlBuilder.Append(" = ")
            sqlBuilder.AddSQLParameter("recurringNotRequired", False, DbType.Boolean)
            sqlBuilder.Append(")")
        End Sub

        Public Sub LoadParameters(chargeType As [String], dbCommand As DbCommand)
            ' No charge type selected: all require flags are False, so every group passes.
            If String.IsNullOrEmpty(chargeType) Then
                dbCommand.Parameters(m_chargeTypeCall).Value = False
                dbCommand.Parameters(m_chargeTypeOne).Value = False
                dbCommand.Parameters(m_chargeTypeRecurring).Value = False
                Return
            End If

            ' The model holds the enum's numeric value as text. CByte throws on text that is not a
            ' number in the Byte range. A number matching none of the four cases below leaves the
            ' parameters unchanged.
            Dim selectedChargeType As DTO.Table.BilledAssignmentAccounts.ChargeType = CType(CByte(chargeType), DTO.Table.BilledAssignmentAccounts.ChargeType)

            ' Example: Call_Charges sets only requireCallCharge, so rows need
            ' AllowCallChargeSelection = True and the other two flags are ignored.
            If selectedChargeType = DTO.Table.BilledAssignmentAccounts.ChargeType.All_Charges Then
                dbCommand.Parameters(m_chargeTypeCall).Value = True
                dbCommand.Parameters(m_chargeTypeOne).Value = True
                dbCommand.Parameters(m_chargeTypeRecurring).Value = True
            ElseIf selectedChargeType = DTO.Table.BilledAssignmentAccounts.ChargeType.Call_Charges Then
                dbCommand.Parameters(m_chargeTypeCall).Value = True
                dbCommand.Parameters(m_chargeTypeOne).Value = False
                dbCommand.Parameters(m_chargeTypeRecurring).Value = False
            ElseIf selectedChargeType = DTO.Table.BilledAssignmentAccounts.ChargeType.One_Time_Charges Then
                dbCommand.Parameters(m_chargeTypeCall).Value = False
                dbCommand.Parameters(m_chargeTypeOne).Value = True
                dbCommand.Parameters(m_chargeTypeRecurring).Value = False
            ElseIf selectedChargeType = DTO.Table.BilledAssignmentAccounts.ChargeType.Recurring_Charges Then
                dbCommand.Parameters(m_chargeTypeCall).Value = False
                dbCommand.Parameters(m_chargeTypeOne).Value = False
                dbCommand.Parameters(m_chargeTypeRecurring).Value = True
            End If
        End Sub

        ''' <summary>
        ''' Schema name objects that supply table and column names for the query; Main is the
        ''' billing customer code table read by the close date and charge type conditions.
        ''' </summary>
        Public Class QuerySchema

            Public Main As New DTO.Table.BillingCustomerCode.SchemaName
            Public OrgAssoc As New DTO.Table.CustomerCodeOrganizationAssoc.SchemaName
            Public OrgData As New DTO.Table.OrgData.SchemaName
            Public SiteAssoc As New DTO.Table.CustomerCodeSiteAssoc.SchemaName
            Public SiteData As New DTO.Table.Site.SchemaName
            Public SitePath As New SiteInfoWithPath.SchemaName
        End Class

        Public MustInherit Class DropdownManagerBase
            Inherits DropdownManagerClass

            Protected Property FnCustomerCodeGuid As [String]
            Protected Property FnOrgGuid As [String]
            Protected Property FnSiteGuid As [String]
            Protected Property FnChargeType As [String]

            Protected Sub New()
                MyBase.New()
            End Sub

            ''' <summary>
            ''' Field names come unqualified (False) from the customer code billed assignment
            ''' association schema. The charge type name is set afterwards because the
            ''' three-argument overload leaves it untouched.
            ''' </summary>
            Protected Sub Initialize()
                Dim sch As New DTO.Table.CustomerCodeBilledAssignmentAssoc.SchemaName
                Initialize(sch.FnOrganizationGUID(False), sch.FnSiteGUID(False), sch.FnCustomerCodeGUID(False))
                FnChargeType = sch.FnChargeType(False)
            End Sub

            Protected Sub Initialize(p_fnOrgGuid As String, p_fnSiteGuid As String, p_fnCustomerCodeGuid As String)
                ' These inherited flags are set here, so every Initialize path marks the dropdown
                ' as custom and not preloaded.
                m_hasCustomDropdown = True
                DropDownIsPreloaded = False
                FnOrgGuid = p_fnOrgGuid
                FnSiteGuid = p_fnSiteGuid
                FnCustomerCodeGuid = p_fnCustomerCodeGuid
            End Sub
        End Class

        Public MustInherit Class DropdownLoaderBase
            Inherits DisposableBase

            Protected DropArgs As CustomDropdownArgs
            Protected FnCustomerCodeGuid As [String]
            Protected FnOrgGuid As [String]
            Protected FnSiteGuid As [String]
            Protected FnChargeType As [String]

            ''' <summary>
            ''' Optional first sort column; AddSortItem skips the same column so it is not sorted
            ''' twice.
            ''' </summary>
            Public FnPrimarySortField As String
            ''' <summary>
            ''' Keeps parameter positions between writing the SQL and loading values, so both steps
            ''' in Load use this one instance.
            ''' </summary>
            Protected Helper As New ChargeTypeDropdownHelper
            Public Schema As New ChargeTypeDropdownHelper.QuerySchema


            Protected MustOverride Function GetPrimaryTable() As String
            Protected MustOverride Sub BuildJoins(sqlBuilder As ICommandBuilder)
            Protected MustOverride Function GetSelectFieldList() As Generic.List(Of DAODataCommand.ISelectField)


            Public Sub New(p_dropArgs As CustomDropdownArgs, p_fnCustomerCodeGuid As [String], p_fnOrgGuid As [String], p_fnSiteGuid As [String], p_fnChargeType As String)
                DropArgs = p_dropArgs
                FnCustomerCodeGuid = p_fnCustomerCodeGuid
                FnOrgGuid = p_fnOrgGuid
                FnSiteGuid = p_fnSiteGuid
                FnChargeType = p_fnChargeType
            End Sub

            ''' <summary>
            ''' Reads the selected charge type from the model by field name. An empty name or a
            ''' missing key yields empty text, which disables charge-type filtering.
            ''' </summary>
            Private Function ResolveChargeType() As String
                If String.IsNullOrEmpty(FnChargeType) Then Return String.Empty
                If Not DropArgs.ModelState.HashTable.Contains(FnChargeType) Then Return String.Empty

                Return DropArgs.ModelState.HashTable(FnChargeType)
            End Function

            ''' <summary>
            ''' A DataTable entry in the model marks the initial load, when only rows already
            ''' referenced by that table are needed.
            ''' </summary>
            Protected Function IsInitialLoad() As Boolean
                Return DropArgs.ModelState.HashTable.ContainsKey("DataTable")
            End Function

            ''' <summary>
            ''' On initial load, returns a constant in place of the column, so the column name is
            ''' kept without reading data. The constant is an empty GUID cast to uniqueidentifier,
            ''' or the default text quoted with single quotes doubled, so it's becomes 'it''s'.
            ''' Otherwise returns the table-qualified column.
            ''' </summary>
            Protected Function BuildFieldOrEmpty(tableName As String, fieldName As String, initialLoad As Boolean, Optional defaultValue As String = "", Optional isGuid As Boolean = False) As DAODataCommand.ISelectField
                If initialLoad = True Then
                    If isGuid = True Then
                        Return DAODataCommand.SelectField.Create("CAST('" & Guid.Empty.ToString() & "' AS uniqueidentifier)", fieldName, SQLAggregateFunction.None)
                    Else
                        Return DAODataCommand.SelectField.Create("'" & Replace(defaultValue, "'", "''") & "'", fieldName, SQLAggregateFunction.None)
                    End If
                Else
                    Return DAODataCommand.SelectField.CreateWithTable(tableName, fieldName, SQLAggregateFunction.None)
                End If
            End Function

            Public Function Load() As DataTable
                Dim daoMgr As IDAOManager = DAOFactory.CreateGeneralDAOManager(Nothing)
                Dim sqlBuilder As ICommandBuilder = daoMgr.CreateCommandBuilder()
                Dim lstFields As List(Of DAODataCommand.ISelectField) = GetSelectFieldList()
                ' Tables are found from the select list, not from the joins; a table's filters and
                ' sorts apply only if one of its columns is selected. Constant fields carry no
                ' table prefix and add nothing.
                Dim hsIncludedTables As HashSet(Of String) = GetIncludedTables(lstFields)
                sqlBuilder.AddSelectClauseWithFieldList(lstFields, False)
                sqlBuilder.AddFromClause()
                BuildJoins(sqlBuilder)

                If IsInitialLoad() Then
                    Dim dtFull As DataTable = DirectCast(DropArgs.ModelState.HashTable("DataTable"), DataTable)
                    Dim hsGuids As HashSet(Of Guid) = New HashSet(Of Guid)
                    ' Guid.Empty keeps the OR group non-empty even when the data table has no
                    ' rows, and the HashSet drops repeats. Example: rows A, A, B give GUID = Empty
                    ' OR GUID = A OR GUID = B.
                    hsGuids.Add(Guid.Empty)

                    For Each dr As DataRow In dtFull.Rows
                        Dim rowGuid As Guid = ObjectToGuid(dr(DropArgs.DataColumnForDropdown))
                        hsGuids.Add(rowGuid)
                    Next

                    Dim searchGroup = New Group(SearchOperator.Or)
                    ' GetPrimaryTable must name a table with a GUID column for this match to work.
                    Dim fnGuid As String = GetPrimaryTable() & ".GUID"

                    For Each itemGuid As Guid In hsGuids
                        searchGroup.Items.Add(New Item(fnGuid, "=", itemGuid, DbType.Guid, "", SimpleSqlFunctionType.None))
                    Next

                    sqlBuilder.AddWhereClauseFromSearchGroup(searchGroup, True)
                Else
                    Dim orgSearchGroup = New Group(SearchOperator.And)
                    AddOrgGuidSearch(orgSearchGroup, hsIncludedTables)
                    AddSiteGuidSearch(orgSearchGroup, hsIncludedTables)
                    AddCustomerCodeGuidSearch(orgSearchGroup, hsIncludedTables)
                    Dim chargeType As String = ResolveChargeType()

                    ' WHERE is written only when at least one filter exists; the charge type group
                    ' then uses HasItems to decide whether to start with AND.
                    If orgSearchGroup.HasItems() = True OrElse Not String.IsNullOrEmpty(chargeType) Then
                        sqlBuilder.AddWhereClause()
                        If orgSearchGroup.HasItems() = True Then sqlBuilder.AddSearchGroup(orgSearchGroup)
                        AddChargeTypeSearch(sqlBuilder, orgSearchGroup)
                    End If
                End If

                Dim lstSort As List(Of DAODataCommand.SortItem) = New List(Of DAODataCommand.SortItem)
                If Not String.IsNullOrEmpty(FnPrimarySortField) Then lstSort.Add(New DAODataCommand.SortItem(FnPrimarySortField))
                ' Fallback order is customer code, site, then organization, each added only when
                ' its table is selected and it is not the primary sort field.
                AddSortItem(lstSort, Schema.Main.FnCustomerCode(True), hsIncludedTables)
                AddSortItem(lstSort, Schema.SiteData.FnSite(True), hsIncludedTables)
                AddSortItem(lstSort, Schema.OrgData.FnOrganizationName(True), hsIncludedTables)
                sqlBuilder.AddOrderByFromSortList(lstSort)

                Using dbCommand As DbCommand = sqlBuilder.BuildDbCommand(True)

                    ' Values are loaded under the same conditions in which
                    ' ConfigureBuilder_AddChargeType wrote the parameters, so the stored positions
                    ' point into this command.
                    If Not IsInitialLoad() = True Then
                        Dim curChargeType As String = ResolveChargeType()
                        If Not String.IsNullOrEmpty(curChargeType) Then Helper.LoadParameters(curChargeType, dbCommand)
                    End If

                    Dim dtData As DataTable = daoMgr.FillManager.FillDataTable(dbCommand, DropDownTableName(DropArgs.DataColumnForDropdown), False, False)
                    dtData.AcceptChanges()
                    ' Default behavior of column data type GUID -> set ColumnHiddenBySystem = true.
                    ' This allows the configuration of certain columns to be in the dropdown field,
                    ' while hiding others on the display.
                    ' The alternative solution would've been to complicate the system with a property
                    ' "IsKey" on each dataColumn, including those marked ColumnHiddenBySystem.

                    For Each dc As DataColumn In dtData.Columns
                        If dc.DataType Is GetType(Guid) Then
                            ColumnHiddenBySystem(dc) = True
                        End If
                    Next

                    Return dtData
                End Using
            End Function

            Private Function GetIncludedTables(lstFields As List(Of DAODataCommand.ISelectField)) As HashSet(Of String)
                Dim hsTables As HashSet(Of String) = New HashSet(Of String)

                For Each field As DAODataCommand.ISelectField In lstFields
                    Dim tableName As String = GetTableName(field.FieldExpression)
                    If Not String.IsNullOrEmpty(tableName) Then hsTables.Add(tableName)
                Next

                Return hsTables
            End Function

            Private Function GetTableName(fieldName As String) As String
                ' The table name is the text before the first dot, so Site.GUID gives Site; no
                ' dot, or a dot in first position, gives empty text.
                Dim intSeparatorPos As Int32 = fieldName.IndexOf(".")

                If intSeparatorPos > 0 Then
                    Dim tableName As String = fieldName.Substring(0, intSeparatorPos)
                    Return tableName
                End If

                Return String.Empty
            End Function

            Private Sub AddSortItem(lstSort As Generic.List(Of DAODataCommand.SortItem), fnSortField As String, hsTables As Generic.HashSet(Of String))
                ' Skips the primary sort field, which is already first in the list, and any field
                ' whose table is not selected.
                If String.Equals(fnSortField, FnPrimarySortField) Then Return
                Dim tableName As String = GetTableName(fnSortField)
                If Not hsTables.Contains(tableName) Then Return
                lstSort.Add(New DAODataCommand.SortItem(fnSortField))
            End Sub

            Private Sub AddOrgGuidSearch(group As Search.Group, hsTables As HashSet(Of String))
                ' Filters only when the org table is selected and the model holds a non-empty org
                ' GUID; the site and customer code searches below follow the same rule.
                If Not hsTables.Contains(Schema.OrgData.TableOrViewName()) Then Return
                Dim orgGuid As Guid = GetOrgGuidFromModel()
                If orgGuid <> Guid.Empty Then group.Items.Add(New Item(Schema.OrgData.FnGUID(True), "=", orgGuid, DbType.Guid, "", SimpleSqlFunctionType.None))
            End Sub

            Protected Function GetOrgGuidFromModel() As Guid
                ' An empty field name yields Guid.Empty, which the search methods treat as no
                ' filter.
                If [String].IsNullOrEmpty(FnOrgGuid) Then Return Guid.Empty
                Dim modelGuid As Guid = ObjectToGuid(DropArgs.ModelState.HashTable(FnOrgGuid))
                Return modelGuid
            End Function

            Private Sub AddSiteGuidSearch(group As Search.Group, hsTables As HashSet(Of String))
                If Not hsTables.Contains(Schema.SiteData.TableOrViewName()) Then Return
                Dim siteGuid As Guid = GetSiteGuidFromModel()
                If siteGuid <> Guid.Empty Then group.Items.Add(New Item(Schema.SiteData.FnGUID(True), "=", siteGuid, DbType.Guid, "", SimpleSqlFunctionType.None))
            End Sub

            Protected Function GetSiteGuidFromModel() As Guid
                If [String].IsNullOrEmpty(FnSiteGuid) Then Return Guid.Empty
                Dim modelGuid As Guid = ObjectToGuid(DropArgs.ModelState.HashTable(FnSiteGuid))
                Return modelGuid
            End Function

            Private Sub AddCustomerCodeGuidSearch(group As Search.Group, hsTables As HashSet(Of String))
                If Not hsTables.Contains(Schema.Main.TableOrViewName()) Then Return
                Dim CustomerCodeGuid As Guid = GetCustomerCodeGuidFromModel()
                If CustomerCodeGuid <> Guid.Empty Then group.Items.Add(New Item(Schema.Main.FnGUID(True), "=", CustomerCodeGuid, DbType.Guid, "", SimpleSqlFunctionType.None))
            End Sub

            Protected Function GetCustomerCodeGuidFromModel() As Guid
                If [String].IsNullOrEmpty(FnCustomerCodeGuid) Then Return Guid.Empty
                Dim modelGuid As Guid = ObjectToGuid(DropArgs.ModelState.HashTable(FnCustomerCodeGuid))
                Return modelGuid
            End Function

            ''' <summary>
            ''' Returns the applied charge type, or empty text when no charge type condition was
            ''' written.
            ''' </summary>
            Private Function AddChargeTypeSearch(sqlBuilder As ICommandBuilder, group As Search.Group) As String
                If [String].IsNullOrEmpty(FnChargeType) Then Return String.Empty
                Dim chargeType As String = ResolveChargeType()
                If [String].IsNullOrEmpty(chargeType) Then Return String.Empty
                Helper.ConfigureBuilder_AddChargeType(sqlBuilder, Schema, group.HasItems())
                Return chargeType
            End Function

            Protected Overrides Sub DoDispose()
            End Sub
        End Class
    End Class
End Namespace
