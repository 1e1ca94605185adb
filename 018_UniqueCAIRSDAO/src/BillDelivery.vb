' Serves bill delivery data in three ways. It lists billed history as a grouped summary per
' billing cycle plan and account category, lists it as per-bill detail, and sets or clears the
' printed-on and delivered-on dates of bills. The list paths and the group update build their SQL
' step by step on one ICommandBuilder through the BuildListQuery_ helpers, so call order matters:
' later helpers append AND, GROUP BY or a closing parenthesis to text opened earlier. Both list
' results get the same column post-processing and are handed back in the model state's hash table
' under "DataSet". Each call builds its own ListSchema and DAO manager, while the action class
' lives in a shared field set during construction.
Imports System.Data.Common
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.DAO
Imports Unique.CUtil
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Utilities.Search
Imports Unique.Utilities
Imports Unique.Meta
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Display

''' <summary>
''' Handles the list-detail action key itself and overrides the base list and update actions; any
''' other action key is passed on to DAOBase.
''' </summary>
Public Class BillDelivery
    Inherits Unique.CAIRS.DAO.DAOBase

#Region "class foo"

    ''' <summary>
    ''' Shared by all instances and replaced each time Settings runs, so it holds the action class
    ''' of the most recently constructed instance; ManageCustomActionKey reads its ListDetailKey.
    ''' </summary>
    Private Shared m_actionClass As Unique.CAIRS.Common.Actions.BillDelivery

    Public Sub New()
        ' Settings is shared so it can run and build the helper before the base constructor
        ' receives it.
        MyBase.New(Settings)
    End Sub


    ''' <summary>
    ''' Builds the base configuration: a new action class, the "Bill Delivery" title, BilledHistory
    ''' as source schema, and the action class's display list as list display class.
    ''' </summary>
    Private Shared Function Settings() As DAOBase.DAOBaseHelper
        m_actionClass = New Unique.CAIRS.Common.Actions.BillDelivery
        Dim dHelper As DAOBaseHelper = New DAOBaseHelper(m_actionClass, "Bill Delivery")
        dHelper.SourceSchema = New BilledHistory
        dHelper.Displays.ListClass = m_actionClass.DisplayList
        Return dHelper
    End Function

#End Region

    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As ModelState)


        ' Only the list-detail key is handled here, compared with the key from the shared action
        ' class.
        Select Case p_modelState.ActionKey
            Case m_actionClass.ListDetailKey() : DoListDetail(p_modelState)
            Case Else : MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    ''' <summary>
    ''' Detail list: one row per bill in the filtered set with account, address and folder names.
    ''' Passing True to the FROM builder adds the Address join, which both the select list and the
    ''' ORDER BY depend on.
    ''' </summary>
    Private Sub DoListDetail(ByVal p_modelState As ModelState)
        Dim sch As New ListSchema()
        Dim daoMgr As IDAOManager = DAOFactory.CreateGeneralDAOManager(Nothing)
        Dim sqlBuilder As ICommandBuilder = daoMgr.CreateCommandBuilder()

        BuildListQuery_AddSelectClauseForDetail(sqlBuilder, sch)
        BuildListQuery_AddFromClause(sqlBuilder, sch, True)
        ' Opens the WHERE clause; the client search that follows starts with AND, so this call has
        ' to come before it.
        BuildListQuery_AddNonClosedAccountOnlySearch(sqlBuilder, sch)
        BuildListQuery_AddClientSearch(sqlBuilder, p_modelState)
        BuildListQuery_AddOrderByForDetail(sqlBuilder, sch, p_modelState)

        Using sqlCommand As DbCommand = sqlBuilder.BuildDbCommand(True)
            Dim ds As DataSet = daoMgr.FillManager.FillDataSet(sqlCommand, sch.BilledHistory.TableName, False, False)

            Dim mainTable As DataTable = ds.Tables(0)
            ' Relies on the bill folder alias column added by
            ' BuildListQuery_AddSelectClauseForDetail being present in the result.
            Properties.ColumnWidth(mainTable.Columns(sch.BilledHistoryFolderAssoc.FnFakeBillFolderName)) = 180

            HideGuidFieldsInDataSet(ds)
            RemoveUnderscoresFromCaptionsInDataset(ds)
            ' Only a column named exactly "Selected" stays editable; HashSet(Of String) here
            ' compares case-sensitively.
            Dim hsNoSetReadOnly As New HashSet(Of String)
            hsNoSetReadOnly.Add("Selected")
            SetFieldsAsReadOnlyInDataSet(ds, hsNoSetReadOnly)
            ' Callers read the filled DataSet from this hash table key.
            p_modelState.HashTable.Item("DataSet") = ds
        End Using
    End Sub

    ''' <summary>
    ''' Summary list: bills grouped by billing cycle plan and account category, with a bill count,
    ''' an unticked Selected column and formatted first and due dates. The FROM clause leaves out
    ''' the Address join because no address column is selected or sorted.
    ''' </summary>
    Protected Overrides Sub DoList(ByVal p_modelState As ModelState)
        Dim sch As New ListSchema()
        Dim daoMgr As IDAOManager = DAOFactory.CreateGeneralDAOManager(Nothing)
        Dim sqlBuilder As ICommandBuilder = daoMgr.CreateCommandBuilder()

        BuildListQuery_AddSelectClauseForSummary(sqlBuilder, sch)
        BuildListQuery_AddFromClause(sqlBuilder, sch, False)
        BuildListQuery_AddNonClosedAccountOnlySearch(sqlBuilder, sch)
        BuildListQuery_AddClientSearch(sqlBuilder, p_modelState)
        ' GROUP BY has to follow the WHERE parts and precede the ORDER BY.
        BuildListQuery_AddGroupBy(sqlBuilder, sch)
        BuildListQuery_AddOrderByForSummary(sqlBuilder, sch, p_modelState)

        Using sqlCommand As DbCommand = sqlBuilder.BuildDbCommand(True)
            Dim ds As DataSet = daoMgr.FillManager.FillDataSet(sqlCommand, sch.BilledHistory.TableName, False, False)
            HideGuidFieldsInDataSet(ds)
            RemoveUnderscoresFromCaptionsInDataset(ds)
            Dim hsNoSetReadOnly As New HashSet(Of String)
            hsNoSetReadOnly.Add("Selected")
            SetFieldsAsReadOnlyInDataSet(ds, hsNoSetReadOnly)
            p_modelState.HashTable.Item("DataSet") = ds
        End Using
    End Sub

    ''' <summary>
    ''' Appends a parenthesised derived table holding each AccountStatusManagement row's account
    ''' GUID, status and a RowNumber that ranks that account's rows by Date_Applied, newest first.
    ''' For an account with statuses applied on three different days, the latest gets RowNumber 1.
    ''' The caller writes the alias after the closing parenthesis.
    ''' </summary>
    Private Sub BuildListQuery_AddAccountStatusNoCTE(ByVal sqlBuilder As ICommandBuilder, ByVal sch As ListSchema)
        Dim accountNumberField As String = sch.AccountStatusManagement.Fn(Schema.AccountStatusManagement.Fields.BillingAccountGUID, False)
        Dim dateCreatedField As String = sch.AccountStatusManagement.Fn(Schema.AccountStatusManagement.Fields.Date_Applied, False)
        sqlBuilder.AddRawSQLText("(")
        sqlBuilder.AddSelectClause()
        sqlBuilder.AddRawSQLText(accountNumberField)
        sqlBuilder.AddCommaToSQLText()
        sqlBuilder.AddRawSQLText(sch.AccountStatusManagement.Fn(Schema.AccountStatusManagement.Fields.Status, False))
        sqlBuilder.AddCommaToSQLText()
        Dim partitionFields As New List(Of String)
        partitionFields.Add(accountNumberField)
        Dim orderFields As New List(Of DAODataCommand.SortItem)
        orderFields.Add(New DAODataCommand.SortItem(dateCreatedField, DAODataCommand.SortItem.SortDirection.Descending))
        sqlBuilder.AddRowNumber(partitionFields, orderFields, "RowNumber")
        sqlBuilder.AddFromClause()
        sqlBuilder.AddRawSQLText(sch.AccountStatusManagement.TableName)
        sqlBuilder.AddWhereClause()
        ' Status rows without a Date_Applied are kept out of the ranking, so they can never count
        ' as an account's latest status.
        sqlBuilder.AddSQLExpression(dateCreatedField, " IS NOT ", DBNull.Value, DbType.Date)
        sqlBuilder.AddRawSQLText(") ")
    End Sub

    ''' <summary>
    ''' Writes the summary field list into the builder and also returns it; every non-aggregated
    ''' field here must also appear in BuildListQuery_AddGroupBy.
    ''' </summary>
    Private Function BuildListQuery_AddSelectClauseForSummary(ByVal sqlBuilder As ICommandBuilder, ByVal sch As ListSchema) As _
        List(Of DAODataCommand.ISelectField)

        Dim fields As New List(Of DAODataCommand.ISelectField)
        ' A constant false bit gives each summary row a tickable column; being a literal it needs
        ' no GROUP BY entry.
        fields.Add(DAODataCommand.SelectField.Create("CAST (0 AS BIT)", "Selected", SQLAggregateFunction.None))
        fields.Add(DAODataCommand.SelectField.CreateWithTable(sch.BilledHistory.TableName, sch.BilledHistory.Fn(BilledHistory.Fields.BillingCyclePlanGUID, False), SQLAggregateFunction.None))
        ' COUNT_BIG over the bill GUID, shown as Bills, gives the number of joined rows in each
        ' group.
        fields.Add(DAODataCommand.SelectField.Create(sch.BilledHistory.Fn(BilledHistory.Fields.GUID, True), "Bills", SQLAggregateFunction.CountBig))
        fields.Add(DAODataCommand.SelectField.CreateWithTable(sch.BillingAccount.TableName, sch.BillingAccount.Fn(Unique.CAIRS.Common.Schema.BillingAccount.Fields.CategoryGUID, False), SQLAggregateFunction.None))
        fields.Add(DAODataCommand.SelectField.CreateWithTable(sch.BillingAccountCategory.TableName,
                                                              sch.BillingAccountCategory.Fn(Schema.BillingAccountCategory.Fields.Category, False), SQLAggregateFunction.None))
        ' Shows the first due date as month name, a space, then the day, for example "March
        ' 5", with no year. The text keeps the Billing_Date column name.
        Dim startDate As String = sch.BillingCyclePlan.Fn(Unique.CAIRS.Common.Schema.BillingCyclePlan.Fields.Billing_Date, True)
        Dim fnStartMonth As New DAOSqlFunction(New System.Text.StringBuilder)
        fnStartMonth.DateName(DateInterval.Month, startDate)
        fnStartMonth.AddPlusSpacePlus()
        fnStartMonth.DateName(DateInterval.Day, startDate)
        fields.Add(DAODataCommand.SelectField.Create(fnStartMonth.ToString(),
                                                              sch.BillingCyclePlan.Fn(Unique.CAIRS.Common.Schema.
                                                                                      BillingCyclePlan.Fields.Billing_Date, False), SQLAggregateFunction.None))
        ' The due date gets the same month-and-day text treatment as the first date above.
        Dim endDate As String = sch.BillingCyclePlan.Fn(Unique.CAIRS.Common.Schema.BillingCyclePlan.Fields.Due_Date, True)
        Dim fnEndMonth As New DAOSqlFunction(New System.Text.StringBuilder)
        fnEndMonth.DateName(DateInterval.Month, endDate)
        fnEndMonth.AddPlusSpacePlus()
        fnEndMonth.DateName(DateInterval.Day, endDate)
        fields.Add(DAODataCommand.SelectField.Create(fnEndMonth.ToString(),
                                                              sch.BillingCyclePlan.Fn(Unique.CAIRS.Common.Schema.BillingCyclePlan.Fields.Due_Date, False), SQLAggregateFunction.None))

        sqlBuilder.AddSelectClauseWithFieldList(fields, False)
        Return fields
    End Function

    ''' <summary>
    ''' Returns the detail field list after writing it into the builder; the bill GUID is returned
    ''' under the bill-folder association's bill GUID column name.
    ''' </summary>
    Private Function BuildListQuery_AddSelectClauseForDetail(ByVal sqlBuilder As ICommandBuilder, ByVal sch As ListSchema) As _
        List(Of DAODataCommand.ISelectField)

        Dim fields As New List(Of DAODataCommand.ISelectField)
        fields.Add(DAODataCommand.SelectField.CreateWithTable(sch.BillingAccount.TableName, sch.BillingAccount.Fn(Unique.CAIRS.Common.Schema.BillingAccount.Fields.GUID, False), SQLAggregateFunction.None))
        fields.Add(DAODataCommand.SelectField.Create(sch.BilledHistory.Fn(BilledHistory.Fields.GUID, True),
                                                     sch.BilledHistoryFolderAssoc.Fn(BilledHistoryFolderAssoc.Fields.BilledHistoryGUID, False), SQLAggregateFunction.None))
        fields.Add(DAODataCommand.SelectField.CreateWithTable(sch.BillingAccount.TableName, sch.BillingAccount.Fn(Unique.CAIRS.Common.Schema.BillingAccount.Fields.Account_Number, False), SQLAggregateFunction.None))
        fields.Add(DAODataCommand.SelectField.CreateWithTable(sch.Address.TableName, sch.Address.Fn(Unique.CAIRS.Common.Schema.Address.Fields.Address_Label, False), SQLAggregateFunction.None))
        fields.Add(DAODataCommand.SelectField.CreateWithTable(sch.Address.TableName, sch.Address.Fn(Unique.CAIRS.Common.Schema.Address.Fields.Street, False), SQLAggregateFunction.None))
        fields.Add(DAODataCommand.SelectField.CreateWithTable(sch.BilledHistory.TableName, sch.BilledHistory.Fn(BilledHistory.Fields.BillingCyclePlanGUID, False), SQLAggregateFunction.None))
        ' Folder names are shown under the folder name aliases. They are NULL when
        ' the left joins find no folder.
        fields.Add(DAODataCommand.SelectField.Create(sch.BillingAccountFolderAssoc.Fn(BillingAccountFolderAssoc.Fields.Folder_Name, True), sch.BillingAccountFolderAssoc.FnFakeAccountFolderName, SQLAggregateFunction.None))
        fields.Add(DAODataCommand.SelectField.Create(sch.BilledHistoryFolderAssoc.Fn(BilledHistoryFolderAssoc.Fields.Folder_Name, True), sch.BilledHistoryFolderAssoc.FnFakeBillFolderName, SQLAggregateFunction.None))
        ' An empty text column under the found-bill-file alias; nothing in this class fills it.
        fields.Add(DAODataCommand.SelectField.Create("''", sch.BilledHistory.FnFakeFoundBillFile, SQLAggregateFunction.None))

        sqlBuilder.AddSelectClauseWithFieldList(fields, False)
        Return fields
    End Function

    ''' <summary>
    ''' Joins shared by all three queries. Inner joins drop bills with no matching cycle plan or
    ''' account, while left joins keep bills with no folder association or no account category,
    ''' leaving those columns NULL. A bill matching several folder association rows appears once per
    ''' match.
    ''' </summary>
    Private Sub BuildListQuery_AddFromClause(ByVal sqlBuilder As ICommandBuilder, ByVal sch As ListSchema, ByVal forDetail As Boolean)
        sqlBuilder.AddFromClause()
        sqlBuilder.AddInnerJoin(sch.BilledHistory.TableName, sch.BilledHistory.Fn(BilledHistory.Fields.BillingCyclePlanGUID, False), sch.BillingCyclePlan.TableName, sch.BillingCyclePlan.Fn(Schema.BillingCyclePlan.Fields.GUID, False), True, Nothing, False)
        sqlBuilder.AddLeftOuterJoin(sch.BilledHistory.TableName, sch.BilledHistory.Fn(BilledHistory.Fields.BillingAccountGUID, False),
                                    sch.BillingAccountFolderAssoc.TableName, sch.BillingAccountFolderAssoc.Fn(BillingAccountFolderAssoc.Fields.BillingAccountGUID, False), False, Nothing, False)
        sqlBuilder.AddLeftOuterJoin(sch.BilledHistory.TableName, sch.BilledHistory.Fn(BilledHistory.Fields.GUID, False),
                                    sch.BilledHistoryFolderAssoc.TableName, sch.BilledHistoryFolderAssoc.Fn(BilledHistoryFolderAssoc.Fields.BilledHistoryGUID, False), False, Nothing, False)
        ' The bill's account GUID is matched to the account's GUID, not to the account number
        ' column.
        sqlBuilder.AddInnerJoin(sch.BilledHistory.TableName, sch.BilledHistory.Fn(BilledHistory.Fields.BillingAccountGUID, False), sch.BillingAccount.TableName, sch.BillingAccount.Fn(Unique.CAIRS.Common.Schema.BillingAccount.Fields.GUID, False), False, Nothing, False)
        sqlBuilder.AddLeftOuterJoin(sch.BillingAccount.TableName, sch.BillingAccount.Fn(Unique.CAIRS.Common.Schema.BillingAccount.Fields.CategoryGUID, False), sch.BillingAccountCategory.TableName, sch.BillingAccountCategory.Fn(Unique.CAIRS.Common.Schema.BillingAccountCategory.Fields.GUID, False), False, Nothing, False)
        ' Added for the detail list and the group update; the left join keeps accounts that have
        ' no billing address, with NULL address columns.
        If forDetail Then
            sqlBuilder.AddLeftOuterJoin(sch.BillingAccount.TableName, sch.BillingAccount.Fn(Unique.CAIRS.Common.Schema.BillingAccount.Fields.BillingAddressGUID, False), sch.Address.TableName, sch.Address.Fn(Unique.CAIRS.Common.Schema.Address.Fields.GUID, False), False, Nothing, False)
        End If
    End Sub

    ''' <summary>
    ''' Excludes bills whose account's latest dated status is 2, producing: bill account GUID NOT IN
    ''' (SELECT ClosedAccountCTE account GUID FROM (ranked derived table) AS ClosedAccountCTE WHERE
    ''' RowNumber = 1 AND Status = 2). An account whose newest status is something else stays
    ''' included even if it had status 2 earlier.
    ''' </summary>
    Private Sub BuildListQuery_AddNonClosedAccountOnlySearch(ByVal sqlBuilder As ICommandBuilder, ByVal sch As ListSchema)
        sqlBuilder.AddWhereClause()
        sqlBuilder.AddRawSQLText(sch.BilledHistory.Fn(BilledHistory.Fields.BillingAccountGUID, True))
        sqlBuilder.AddRawSQLText(" NOT IN ")
        sqlBuilder.AddRawSQLText("(")
        sqlBuilder.AddSelectClause()
        sqlBuilder.AddRawSQLText(sch.ClosedAccountCTE)
        sqlBuilder.AddRawSQLText(".")
        sqlBuilder.AddRawSQLText(sch.AccountStatusManagement.Fn(Schema.AccountStatusManagement.Fields.BillingAccountGUID, False))
        sqlBuilder.AddFromClause()
        BuildListQuery_AddAccountStatusNoCTE(sqlBuilder, sch)
        sqlBuilder.AddRawSQLText(" AS ")
        sqlBuilder.AddRawSQLText(sch.ClosedAccountCTE)
        sqlBuilder.AddWhereClause()
        ' RowNumber = 1 keeps only each account's newest dated status row, so the status test
        ' below looks at that row alone.
        sqlBuilder.AddSQLExpression("RowNumber", "=", 1, DbType.Int32)
        sqlBuilder.AddAndClause()
        sqlBuilder.AddRawSQLText(sch.ClosedAccountCTE)
        sqlBuilder.AddRawSQLText(".")
        sqlBuilder.AddSQLExpression(sch.AccountStatusManagement.Fn(Schema.AccountStatusManagement.Fields.Status, False), "=", CByte(2), DbType.Byte)
        sqlBuilder.AddRawSQLText(")")
    End Sub

    ''' <summary>
    ''' Adds the client code search group from the base class when there is one. It starts with AND,
    ''' so a WHERE must already be open; with no group the query is not filtered by client.
    ''' </summary>
    Private Sub BuildListQuery_AddClientSearch(ByVal sqlBuilder As ICommandBuilder, ByVal p_modelState As ModelState)
        Dim seGroup As Group = DoList_GetClientCodeSearchGroup(p_modelState)
        If seGroup IsNot Nothing Then
            sqlBuilder.AddAndClause()
            sqlBuilder.AddWhereClauseFromSearchGroup(seGroup, False)
        End If
    End Sub

    ''' <summary>
    ''' Groups by every non-aggregated summary column. The dates are grouped by raw value, so two
    ''' cycle plans whose dates share the same month-and-day text in different years stay separate
    ''' rows.
    ''' </summary>
    Private Sub BuildListQuery_AddGroupBy(ByVal sqlBuilder As ICommandBuilder, ByVal sch As ListSchema)
        sqlBuilder.AddGroupByClause()
        sqlBuilder.AddRawSQLText(sch.BilledHistory.Fn(BilledHistory.Fields.BillingCyclePlanGUID, True))
        sqlBuilder.AddCommaToSQLText()
        sqlBuilder.AddRawSQLText(sch.BillingAccount.Fn(Unique.CAIRS.Common.Schema.BillingAccount.Fields.CategoryGUID, True))
        sqlBuilder.AddCommaToSQLText()
        sqlBuilder.AddRawSQLText(sch.BillingAccountCategory.Fn(Schema.BillingAccountCategory.Fields.Category, True))
        sqlBuilder.AddCommaToSQLText()
        sqlBuilder.AddRawSQLText(sch.BillingCyclePlan.Fn(Schema.BillingCyclePlan.Fields.Billing_Date, True))
        sqlBuilder.AddCommaToSQLText()
        sqlBuilder.AddRawSQLText(sch.BillingCyclePlan.Fn(Schema.BillingCyclePlan.Fields.Due_Date, True))
    End Sub

    ''' <summary>
    ''' Sorting by category GUID first keeps all cycle plans of one category next to each other.
    ''' </summary>
    Private Sub BuildListQuery_AddOrderByForSummary(ByVal sqlBuilder As ICommandBuilder, ByVal sch As ListSchema,
                                         ByVal p_modelState As ModelState)
        Dim sortFields As New List(Of DAODataCommand.SortItem)
        ' Sorting uses the raw Due_Date, so the order is by date, not by the formatted
        ' text.
        sortFields.Add(New DAODataCommand.SortItem(sch.BillingAccount.Fn(Unique.CAIRS.Common.Schema.BillingAccount.Fields.CategoryGUID, True)))
        sortFields.Add(New DAODataCommand.SortItem(sch.BillingCyclePlan.Fn(Schema.BillingCyclePlan.Fields.Due_Date, True)))
        sqlBuilder.AddOrderByFromSortList(sortFields)
    End Sub

    ''' <summary>
    ''' Sorts on Address columns, so the query must include the Address join that
    ''' BuildListQuery_AddFromClause adds only with forDetail True.
    ''' </summary>
    Private Sub BuildListQuery_AddOrderByForDetail(ByVal sqlBuilder As ICommandBuilder, ByVal sch As ListSchema,
                                                   ByVal p_modelState As ModelState)
        Dim sortFields As New List(Of DAODataCommand.SortItem)
        sortFields.Add(New DAODataCommand.SortItem(sch.Address.Fn(Unique.CAIRS.Common.Schema.Address.Fields.Address_Label, True)))
        sortFields.Add(New DAODataCommand.SortItem(sch.Address.Fn(Unique.CAIRS.Common.Schema.Address.Fields.Street, True)))
        sortFields.Add(New DAODataCommand.SortItem(sch.BillingAccount.Fn(Unique.CAIRS.Common.Schema.BillingAccount.Fields.Account_Number, True)))
        sqlBuilder.AddOrderByFromSortList(sortFields)
    End Sub

    ''' <summary>
    ''' Every Guid-typed column in every table is marked not visible through Properties; the columns
    ''' stay in the DataSet, so their values remain available to callers.
    ''' </summary>
    Private Sub HideGuidFieldsInDataSet(ByVal ds As DataSet)
        Dim guidType As Type = GetType(Guid)
        For Each dt As DataTable In ds.Tables
            For Each dc As DataColumn In dt.Columns
                If dc.DataType Is guidType Then Properties.ColumnVisible(dc, True) = False
            Next
        Next
    End Sub

    Private Sub RemoveUnderscoresFromCaptionsInDataset(ByVal ds As DataSet)
        Dim guidType As Type = GetType(Guid)
        For Each dt As DataTable In ds.Tables
            For Each dc As DataColumn In dt.Columns
                ' The caption becomes the column name with each underscore replaced by a space,
                ' for example Account_Number becomes "Account Number"; any earlier caption is
                ' overwritten.
                dc.Caption = Replace(dc.ColumnName, "_", " ")
            Next
        Next
    End Sub

    ''' <summary>
    ''' Marks every column in every table read-only through Properties, except columns whose names
    ''' are in hsExclude.
    ''' </summary>
    Private Sub SetFieldsAsReadOnlyInDataSet(ByVal ds As DataSet, ByVal hsExclude As HashSet(Of String))
        For Each dt As DataTable In ds.Tables
            For Each dc As DataColumn In dt.Columns
                If hsExclude.Contains(dc.ColumnName) Then
                    Continue For
                Else
                    Properties.ColumnReadOnly(dc) = True
                End If
            Next
        Next
    End Sub


    Protected Overrides Sub DoUpdate(ByVal p_modelState As ModelState)
        ' A non-empty GUID updates that one bill; when ObjectToGuid yields Guid.Empty, every bill
        ' matched by the detail-list filters is updated instead.
        Dim billedHistoryGuid As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable.Item("GUID"))

        If billedHistoryGuid <> Guid.Empty Then
            DoUpdateSingle(p_modelState, billedHistoryGuid)
        Else
            DoUpdateGroup(p_modelState)
        End If
    End Sub

    ''' <summary>
    ''' Builds UPDATE BilledHistory SET ... WHERE GUID IN (subquery). The subquery reuses the detail
    ''' list's FROM and WHERE parts, so the update reaches the same bills the detail list returns
    ''' for the same client search.
    ''' </summary>
    Private Sub DoUpdateGroup(ByVal p_modelState As ModelState)
        Dim sch As New ListSchema()
        Dim daoMgr As IDAOManager = DAOFactory.CreateGeneralDAOManager(Nothing)
        Dim sqlBuilder As ICommandBuilder = daoMgr.CreateCommandBuilder()

        ' Throws before any SQL runs when neither date key is in the hash table.
        DoUpdate_CreateUpdateStatement(p_modelState, sqlBuilder)
        sqlBuilder.AddWhereClause()
        sqlBuilder.AddRawSQLText(sch.BilledHistory.Fn(BilledHistory.Fields.GUID, False))
        sqlBuilder.AddRawSQLText(" IN (")
        BuildListQuery_AddSelectClauseForUpdate(sqlBuilder, sch)
        BuildListQuery_AddFromClause(sqlBuilder, sch, True)
        BuildListQuery_AddNonClosedAccountOnlySearch(sqlBuilder, sch)
        BuildListQuery_AddClientSearch(sqlBuilder, p_modelState)
        sqlBuilder.AddRawSQLText(")")

        Using sqlCommand As DbCommand = sqlBuilder.BuildDbCommand(True)
            Dim rowCount As Integer = daoMgr.ExecutionManager.ExecuteNonQuery(sqlCommand)
        End Using
    End Sub


    ''' <summary>
    ''' Selects only the bill GUID for the IN list; the alias given to it has no effect inside the
    ''' subquery.
    ''' </summary>
    Private Function BuildListQuery_AddSelectClauseForUpdate(ByVal sqlBuilder As ICommandBuilder, ByVal sch As ListSchema) As _
        List(Of DAODataCommand.ISelectField)

        Dim fields As New List(Of DAODataCommand.ISelectField)
        fields.Add(DAODataCommand.SelectField.Create(sch.BilledHistory.Fn(BilledHistory.Fields.GUID, True),
                                                     sch.BilledHistoryFolderAssoc.Fn(BilledHistoryFolderAssoc.Fields.BilledHistoryGUID, False), SQLAggregateFunction.None))

        sqlBuilder.AddSelectClauseWithFieldList(fields, False)
        Return fields
    End Function

    ''' <summary>
    ''' Updates the one BilledHistory row whose GUID matches, passing the value with DbType.Guid.
    ''' </summary>
    Private Sub DoUpdateSingle(ByVal p_modelState As ModelState, ByVal billedHistoryGuid As Guid)
        Dim daoMgr As IDAOManager = DAOFactory.CreateGeneralDAOManager(Nothing)
        Dim sqlBuilder As ICommandBuilder = daoMgr.CreateCommandBuilder()

        DoUpdate_CreateUpdateStatement(p_modelState, sqlBuilder)
        sqlBuilder.AddWhereClause()
        'I don't care about aliases when using Guid because I'm not really selecting on a composite of tables, this is single table
        sqlBuilder.AddSQLExpression("GUID", "=", billedHistoryGuid, DbType.Guid)
        Using sqlCommand As DbCommand = sqlBuilder.BuildDbCommand(True)
            daoMgr.ExecutionManager.ExecuteNonQuery(sqlCommand)
        End Using
    End Sub

    ''' <summary>
    ''' Writes UPDATE BilledHistory SET for the printed-on and delivered-on fields, and callers
    ''' append the WHERE. A field is written only when its name is a key in the hash table: a value
    ''' TryDate turns into a date sets that date, and no value sets the column to NULL. With only
    ''' the delivered-on key present and no value, the result is SET DeliveredOn = NULL with no
    ''' comma.
    ''' </summary>
    Private Sub DoUpdate_CreateUpdateStatement(ByVal p_modelState As ModelState, ByVal sqlBuilder As ICommandBuilder)
        Dim sch As New ListSchema()
        Dim dtNewSentDate As Nullable(Of Date) = Nothing
        Dim updateSentDate As Boolean = False
        Dim fieldSentDate As String = sch.BilledHistory.Fn(BilledHistory.Fields.PrintedOn, False)
        If p_modelState.HashTable.Contains(fieldSentDate) Then
            updateSentDate = True
            dtNewSentDate = ConvHelper.TryDate(p_modelState.HashTable.Item(fieldSentDate))
        End If

        Dim dtNewConfirmationDate As Nullable(Of Date) = Nothing
        Dim updateConfirmationDate As Boolean = False
        Dim fieldConfirmationDate As String = sch.BilledHistory.Fn(BilledHistory.Fields.DeliveredOn, False)
        If p_modelState.HashTable.Contains(fieldConfirmationDate) Then
            updateConfirmationDate = True
            dtNewConfirmationDate = ConvHelper.TryDate(p_modelState.HashTable.Item(fieldConfirmationDate))
        End If

        If Not updateSentDate AndAlso Not updateConfirmationDate Then
            ' At least one field is required, otherwise the SET clause would be empty.
            Throw New ApplicationException("No update fields specified for bill distribution management.")
        End If

        sqlBuilder.AddUpdateClause()
        sqlBuilder.AddRawSQLText(sch.BilledHistory.TableName)
        sqlBuilder.AddSetClause()
        If updateSentDate Then
            If dtNewSentDate.HasValue Then
                sqlBuilder.AddSQLExpression(fieldSentDate, "=", dtNewSentDate.Value, DbType.Date)
            Else
                sqlBuilder.AddSQLExpression(fieldSentDate, "=", DBNull.Value, DbType.Date)
            End If
        End If

        If updateConfirmationDate Then
            ' The comma is written only when both assignments are present.
            If updateSentDate Then
                sqlBuilder.AddCommaToSQLText()
            End If

            If dtNewConfirmationDate.HasValue Then
                sqlBuilder.AddSQLExpression(fieldConfirmationDate, "=", dtNewConfirmationDate.Value, DbType.Date)
            Else
                sqlBuilder.AddSQLExpression(fieldConfirmationDate, "=", DBNull.Value, DbType.Date)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Per-call holder of new schema objects for each table the queries use, plus the alias name of
    ''' the ranked status derived table.
    ''' </summary>
    Private Class ListSchema
        Private Const mc_ClosedAccountCTE As String = "ClosedAccountCTE"

        Public Sub New()
            BilledHistory = New Unique.CAIRS.Common.Schema.BilledHistory()
            Me.BillingCyclePlan = New Unique.CAIRS.Common.Schema.BillingCyclePlan()
            BillingAccountFolderAssoc = New Unique.CAIRS.Common.Schema.BillingAccountFolderAssoc()
            BilledHistoryFolderAssoc = New Unique.CAIRS.Common.Schema.BilledHistoryFolderAssoc()
            Me.BillingAccount = New Unique.CAIRS.Common.Schema.BillingAccount()
            Me.BillingAccountCategory = New Unique.CAIRS.Common.Schema.BillingAccountCategory()
            Me.Address = New Unique.CAIRS.Common.Schema.Address()
            Me.AccountStatusManagement = New Unique.CAIRS.Common.Schema.AccountStatusManagement()
        End Sub

        Public Property BilledHistory As Unique.CAIRS.Common.Schema.BilledHistory
        Public Property BillingCyclePlan As Unique.CAIRS.Common.Schema.BillingCyclePlan
        Public Property BillingAccountFolderAssoc As Unique.CAIRS.Common.Schema.BillingAccountFolderAssoc
        Public Property BilledHistoryFolderAssoc As Unique.CAIRS.Common.Schema.BilledHistoryFolderAssoc
        Public Property BillingAccount As Unique.CAIRS.Common.Schema.BillingAccount
        Public Property BillingAccountCategory As Unique.CAIRS.Common.Schema.BillingAccountCategory
        Public Property Address As Unique.CAIRS.Common.Schema.Address
        Public Property AccountStatusManagement As Unique.CAIRS.Common.Schema.AccountStatusManagement

        ''' <summary>
        ''' Alias given to the derived table from BuildListQuery_AddAccountStatusNoCTE and used to
        ''' qualify its columns in the NOT IN subquery.
        ''' </summary>
        Public ReadOnly Property ClosedAccountCTE As String
            Get
                Return mc_ClosedAccountCTE
            End Get
        End Property
    End Class
End Class
