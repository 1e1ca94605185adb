Imports System.Data.Common
Imports System.Text.RegularExpressions
Imports Unique.CAIRS.Common.Display.Keys.BilledAssignmentItemRecurring
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Common.Schema.BillingAccount
Imports Unique.Utilities.Search
Imports System.Data
Imports Unique.CAIRS.Common.Display
Imports Unique.UtilityBase
Imports Unique.CoreBase.Data
Imports Unique.Utilities

''' <summary>
''' Lists recurring charges from the EquipmentServiceAssignedList view for a billed account. It
''' keeps only rows with IsRecurring true and sums them per entity, EDL, service month and
''' line item.
''' </summary>
Public Class BilledAssignmentItemRecurring
  Inherits DAOBase

  Private Shared m_actionClass As Common.Actions.BilledAssignmentItemRecurring

  Public Sub New()
    MyBase.New(BilledAssignmentItemRecurring.Settings)
  End Sub

  ''' <summary>
  ''' Runs on every construction, before the base constructor. Each call replaces the shared
  ''' m_actionClass, so all instances share the one created last. Parent rows are matched on
  ''' BilledHistoryGUID (the bill the screens pass as GUID).
  ''' </summary>
  Private Shared Function Settings() As DAOBaseHelper
    m_actionClass = New Global.Unique.CAIRS.Common.Actions.BilledAssignmentItemRecurring
    Dim retVal As New DAOBaseHelper(m_actionClass, "Recurring cost billed assignment items")

    Dim fieldList As New Unique.CAIRS.Common.Schema.View.EquipmentServiceAssignedList
    retVal.ParentGuidFieldName = fieldList.Fn(EquipmentServiceAssignedList.Fields.BilledHistoryGUID, False)
    retVal.PrimarySortField = fieldList.Fn(EquipmentServiceAssignedList.Fields.ServiceYearMonth, False)
    retVal.SecondarySortField = fieldList.Fn(EquipmentServiceAssignedList.Fields.Charge, False)

    retVal.SourceSchema = fieldList
    retVal.Displays.InsertUpdate = "BilledAssignmentItemRecurring.InsertUpdate"
    retVal.Displays.ListClass = m_actionClass.DisplayList

    Return retVal
  End Function

  ''' <summary>
  ''' Only the two summary keys are handled here; every other action key goes to the base class.
  ''' </summary>
  Protected Overrides Sub ManageCustomActionKey(p_modelState As ModelState)
    If p_modelState.ActionKey = "BilledAssignmentItemRecurring.LIST.RecurringBilledSummary" Then
      Do_RecurringBilledSummary(p_modelState)
    ElseIf p_modelState.ActionKey = "BilledAssignmentItemRecurring.LIST.RecurringBilledSummaryDetails" Then
      Do_RecurringBilledSummaryDetails(p_modelState)
    Else
      MyBase.ManageCustomActionKey(p_modelState)
    End If
  End Sub
  ''' <summary>
  ''' Fills "DataSet" with one page of grouped rows and, when paging is requested, sets
  ''' "LoadOnDemand_RecordCount" to the number of groups.
  ''' </summary>
  Private Sub Do_RecurringBilledSummary(modState As ModelState)

    'Create a search group to filter on the billing account guid
    Dim searchGroup As Search.Group = DirectCast(modState.HashTable("SearchController_SearchGroup"), Search.Group)
    ' A group created here is not put back on the model state; it is only used by the two
    ' queries below.
    If searchGroup Is Nothing Then
      searchGroup = New Search.Group(SearchOperator.AND)
    End If

    'We need to use the EquipmentServiceAssignedList schema get all of the billing info.  The "ParentBillingAccount" property
    ' in the PerDiemList schema is pointing at the entity itself, so our search
    Dim fl As New EquipmentServiceAssignedList
    ' The one-time list filters the same view on false, so the two lists split the rows between
    ' them.
    searchGroup.AddItemToSearch(New Item(fl.Fn(EquipmentServiceAssignedList.Fields.IsRecurring, False), "=", True, DbType.Boolean, "", SimpleSqlFunctionType.None))

    Dim rawStatement As String
    Dim withStatement As String
    Dim groupByStatement As String
    Dim filterStatement As String = String.Empty
    Dim rawFilterStatement As String = String.Empty
    ' The caller's clause is pasted into the SQL text, not passed as a parameter. It is kept
    ' only when it is a plain list of column names with optional asc or desc, e.g. "order by Edl
    ' desc, Charge". Anything else falls back to the default order.
    If modState.HashTable.ContainsKey("OrderByClause") Then
      filterStatement = Convert.ToString(modState.HashTable("OrderByClause"))
      rawFilterStatement = filterStatement
      'Only accept a plain order by clause of column names
      If Not Regex.IsMatch(filterStatement, "^\s*order\s+by\s+[\w\.\[\]]+(\s+(asc|desc))?(\s*,\s*[\w\.\[\]]+(\s+(asc|desc))?)*\s*$", RegexOptions.IgnoreCase) Then
        filterStatement = String.Empty
        rawFilterStatement = String.Empty
      End If
    End If
    If String.IsNullOrEmpty(filterStatement) Then
      filterStatement = String.Format(" order by {0}, {1} ", fl.Fn(EquipmentServiceAssignedList.Fields.Edl, False), fl.Fn(EquipmentServiceAssignedList.Fields.ServiceYearMonth, False))
      rawFilterStatement = filterStatement
    Else
    End If
    ' row_number() sits in the same select that defines the Quantity and Charge aliases, so it
    ' cannot refer to them. Inside over() they are rewritten to their aggregates: "order by
    ' Quantity" becomes "order by count(*)". The outer order by reads from rows and keeps the
    ' aliases.
    If Regex.IsMatch(filterStatement, "Charge", RegexOptions.IgnoreCase) Then
      rawFilterStatement = Regex.Replace(rawFilterStatement, "Charge", String.Format("sum({0})", fl.Fn(EquipmentServiceAssignedList.Fields.Charge, True)), RegexOptions.IgnoreCase)
    End If
    If Regex.IsMatch(filterStatement, "Quantity", RegexOptions.IgnoreCase) Then
      rawFilterStatement = Regex.Replace(rawFilterStatement, "Quantity", "count(*)", RegexOptions.IgnoreCase)
    End If

    Using dao As New DAOHelper(Nothing, Nothing, Nothing)
      Dim activeBuilder As New DAOHelper.DAOCommandBuilder(dao)

      'First query gets data for the list by EDL and charge type
      withStatement = String.Format("with rows as (select row_number() over ({6}) as rownumber, {0}, {1}, {2}, {3}, count(*) as Quantity, sum({4}) as {4} from {5}" _
                                   , fl.Fn(EquipmentServiceAssignedList.Fields.ParentEntityGuid, False), fl.Fn(EquipmentServiceAssignedList.Fields.Edl, False), fl.Fn(EquipmentServiceAssignedList.Fields.ServiceYearMonth, False), fl.Fn(EquipmentServiceAssignedList.Fields.LineItemDescription, False), fl.Fn(EquipmentServiceAssignedList.Fields.Charge, False), String.Format("{0}", fl.ViewName), rawFilterStatement)
      ' The order of the pieces matters. The search group's where clause must fall between the
      ' from and the group by, and the closing parenthesis ends the CTE.
      activeBuilder.AddRawSQLText(withStatement)
      activeBuilder.AddWhereClauseFromSearchGroup(searchGroup, True)
      groupByStatement = String.Format(" group by {0}, {1}, {2}, {3}", fl.Fn(EquipmentServiceAssignedList.Fields.ParentEntityGuid, False), fl.Fn(EquipmentServiceAssignedList.Fields.Edl, False), fl.Fn(EquipmentServiceAssignedList.Fields.ServiceYearMonth, False),
                                fl.Fn(EquipmentServiceAssignedList.Fields.LineItemDescription, False))
      activeBuilder.AddRawSQLText(groupByStatement)
      activeBuilder.AddRawSQLText(")")
      ' The outer select leaves out rownumber, so it never reaches the grid.
      rawStatement = String.Format(" select {0}, {1}, {2}, {3}, Quantity, {4} from rows", fl.Fn(EquipmentServiceAssignedList.Fields.ParentEntityGuid, False), fl.Fn(EquipmentServiceAssignedList.Fields.Edl, False),
                                   fl.Fn(EquipmentServiceAssignedList.Fields.ServiceYearMonth, False), fl.Fn(EquipmentServiceAssignedList.Fields.LineItemDescription, False), fl.Fn(EquipmentServiceAssignedList.Fields.Charge, False))
      activeBuilder.AddRawSQLText(rawStatement)
      ' StartRecordNumber is a zero-based offset. Start 0 with block size 25 gives rownumber 1
      ' to 25. LoadOnDemand_BlockSizeOverwrite must be set whenever the start is, or the range
      ' ends before it begins.
      If modState.HashTable.ContainsKey("LoadOnDemand_StartRecordNumber") Then
        'With rowcount, the grid will only return specified range of rows.
        activeBuilder.AddRawSQLText(String.Format(" where rownumber between {0} and {1}", CType(modState.HashTable("LoadOnDemand_StartRecordNumber"), Integer) + 1,
                                                      CType(modState.HashTable("LoadOnDemand_StartRecordNumber"), Integer) + CType(modState.HashTable("LoadOnDemand_BlockSizeOverwrite"), Integer)))
      End If
      ' row_number only chooses which rows form the page; this order by sorts the rows actually
      ' returned.
      activeBuilder.AddRawSQLText(" " & filterStatement)

      Dim dt As DataTable
      Using dbCmd As DBCommand = activeBuilder.BuildDbCommand(True)
        dt = dao.FillDataTable(dbCmd, fl.ViewName, False, False)
      End Using


      ' Both columns stay in the table for grouping and keys but are not shown.
      Common.Display.Properties.ColumnVisible(dt.Columns(fl.Fn(EquipmentServiceAssignedList.Fields.ParentEntityGuid, False)), True) = False
      Common.Display.Properties.ColumnVisible(dt.Columns(fl.Fn(EquipmentServiceAssignedList.Fields.ServiceYearMonth, False)), True) = False
      Common.Display.Properties.ColumnDataFormat(dt.Columns(fl.Fn(EquipmentServiceAssignedList.Fields.Charge, False))) = CoreBase.Binding.ADONet.Properties.DataFormat.currency

      'Put the dataset on the hashtable so the datalayer can return it as an xml string
      Dim ds As New DataSet
      ds.Tables.Add(dt)
      modState.HashTable.Add("DataSet", ds)

      ' Same CTE, where clause and group by, but no page range. The count is of groups, not of
      ' view rows: 8 rows falling into 2 item and month groups count as 2.
      If modState.HashTable.ContainsKey("LoadOnDemand_StartRecordNumber") Then
        'Second Query will get the total number of records for the first query - with loadondemand
        Dim countBuilder As New DAOHelper.DAOCommandBuilder(dao)
        countBuilder.AddRawSQLText(withStatement)
        countBuilder.AddWhereClauseFromSearchGroup(searchGroup, True)
        countBuilder.AddRawSQLText(groupByStatement)
        countBuilder.AddRawSQLText(")")
        rawStatement = " select count(*) from rows"
        countBuilder.AddRawSQLText(rawStatement)
        Using dbCmd As DBCommand = countBuilder.BuildDbCommand(True)
          modState.HashTable("LoadOnDemand_RecordCount") = dao.DB.ExecuteScalar(dbCmd)
        End Using
      End If
    End Using
  End Sub

  ''' <summary>
  ''' Detail rows for one item go through the base DoList with the same IsRecurring true
  ''' filter the summary uses.
  ''' </summary>
  Private Sub Do_RecurringBilledSummaryDetails(modState As ModelState)

    Dim ListDetails As New DisplayListDetails

    'Create a search group to filter on the billing account guid (the search is for the list - not the LoadOnDemand Total.  We just want the parent guid property).
    Dim searchGroup As Search.Group = TryCast(modState.HashTable("SearchController_SearchGroup"), Search.Group)
    If searchGroup Is Nothing Then
      searchGroup = New Search.Group(SearchOperator.AND)
      ' Stored back so the filter added below is on the model state passed to DoList.
      modState.HashTable.Add("SearchController_SearchGroup", searchGroup)
    End If

    'We need to use the EquipmentServiceAssignedList schema get all of the billing info.  The "ParentBillingAccount" property
    ' in the PerDiemList schema is pointing at the entity itself, so our search
    Dim fl As New EquipmentServiceAssignedList
    searchGroup.AddItemToSearch(New Item(fl.Fn(EquipmentServiceAssignedList.Fields.IsRecurring, False), "=", True, DbType.Boolean, "", SimpleSqlFunctionType.None))

    'Lets get our results
    DoList(modState, ListDetails, Not modState.HashTable.ContainsKey("GUID")) 'Don't filter by guid if it doesn't exist

    ' Expects DoList to have left a DataSet with at least one table under "DataSet".
    Dim ds As DataSet = DirectCast(modState.HashTable("DataSet"), DataSet)
    Dim dt As DataTable = ds.Tables(0)

    ' Both charge columns get currency format only when the Charge column is in the result.
    If dt.Columns.Contains(ListDetails.SchemaRef.Fn(EquipmentServiceAssignedList.Fields.Charge, False)) Then
      Common.Display.Properties.ColumnDataFormat(dt.Columns(ListDetails.SchemaRef.Fn(EquipmentServiceAssignedList.Fields.Charge, False))) = CoreBase.Binding.ADONet.Properties.DataFormat.currency
      Common.Display.Properties.ColumnDataFormat(dt.Columns(ListDetails.SchemaRef.Fn(EquipmentServiceAssignedList.Fields.IsMissionFundedCharge, False))) = CoreBase.Binding.ADONet.Properties.DataFormat.currency
    End If

    'Make the charge column label either Charge or Reimb Charge, if needed, based on billing account
    Dim accountType As Account_Type
    ' With no AccountType on the model state, the enum keeps its default value of zero.
    If modState.HashTable.Contains("AccountType") Then
      accountType = CType(modState.HashTable("AccountType"), Account_Type)
    End If
    UpdateCaptionsForRecurringBilledSummaryDetails(dt, accountType)
  End Sub

  ''' <summary>
  ''' The Charge caption depends only on whether the account is GSA; the mission funded caption is
  ''' always set.
  ''' </summary>
  Private Sub UpdateCaptionsForRecurringBilledSummaryDetails(dtItems As DataTable, accountType As Account_Type)
    'If we have a GSA account, use Reimbursable for the charge, otherwise leave as is
    If accountType = Account_Type.GSA Then
      SetColumnCaptionIfColumnExists(dtItems, EquipmentServiceAssignedList.Fields.Charge.ToString, ("Reimbursable Charge"))
    Else
      SetColumnCaptionIfColumnExists(dtItems, EquipmentServiceAssignedList.Fields.Charge.ToString, ("Charge"))
    End If
    SetColumnCaptionIfColumnExists(dtItems, EquipmentServiceAssignedList.Fields.IsMissionFundedCharge.ToString, ("Mission Funded Charge"))
  End Sub

  ''' <summary>
  ''' Puts the ListDetails display schema, limited by the user's privileges, under "DataSet",
  ''' replacing any value already there.
  ''' </summary>
  Protected Overrides Sub DoInsertBegin(p_modelState As ModelState)
    Dim dbh As New DisplayBuilderHelper(p_modelState, Nothing, Nothing, Nothing)
    Dim ds As DataSet = dbh.BuildDisplaySchemaByUserPrivileges(p_modelState, "BilledAssignmentItemRecurring.ListDetails", m_UserPrivs, Nothing)

    'Add the display schema to the modelState
    p_modelState.HashTable("DataSet") = ds
  End Sub

End Class
