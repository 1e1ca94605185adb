' Creates new bill-history rows and runs billing for them, lists bills and summaries with captions
' that depend on account type, and corrects the site stored on billed assignments. The insert path
' passes its data through the model state's HashTable. DoInsertBegin clones the structure of the
' last bill history, adds one row with the computed period, due date and fiscal year, and stores
' the clone under DataSet. DoInsert_DoWork gives that model state to the base insert, reselects
' the row, executes the bill through BillManager and then saves or only settles the balance. The
' site-correction methods each query association rows whose site is mismatched and send them to
' one shared per-row updater.
Imports System.Data.Common
Imports Unique.Utilities
Imports Unique.Utilities.ParserFactory
Imports Unique.Utilities.Search
Imports Unique.CAIRS.Common

Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Enums
Imports System.Data
Imports System.Data.SqlClient



Partial Friend Class BillExecution
    Inherits Unique.CAIRS.DAO.DAOBase

#Region "Insert"
#Region "UpdateSiteInBilledHistoryRecords"
    ''' <summary>
    ''' Finds billed segment associations whose billed assignment site differs from the site of the
    ''' segment's circuit, or has no site at all. It then hands the rows to the shared updater,
    ''' which copies the circuit's SiteGUID onto each billed assignment.
    ''' </summary>
    Private Sub UpdateSiteInBilledHistoryRecords_UpdateSegments(ByVal p_modelState As Utilities.ModelState, ByVal helperDAO As DAOHelper)
        Dim builder As New DAOHelper.DAOCommandBuilder(helperDAO)

        Dim schBilledSeg As New Schema.BilledAssignmentSegmentAssoc
        Dim schSeg As New Schema.Segment
        Dim schCircuit As New Schema.Circuit
        Dim schBilledCircuitAssoc As New Schema.BilledAssignmentCircuitAssoc
        Dim schBilledAssignment As New Schema.BilledAssignment

        builder.AddRawSQLText("SELECT ")
        builder.AddRawSQLText(schSeg.Fn(Schema.Segment.Fields.GUID))
        builder.AddCommaToSQLText()
        builder.AddRawSQLText(schCircuit.Fn(Schema.Circuit.Fields.Circuit_Name))
        builder.AddCommaToSQLText()
        builder.AddRawSQLText(schCircuit.Fn(Schema.Circuit.Fields.SiteGUID))
        builder.AddCommaToSQLText()
        ' Both association tables have a BilledAssignmentGUID column, so the circuit association's
        ' copy is aliased. The unaliased column is then the segment association's, which the
        ' updater finds through schAssoc.BilledAssignmentGUIDFieldName.
        builder.AddRawSQLText(schBilledCircuitAssoc.Fn(Schema.BilledAssignmentCircuitAssoc.Fields.BilledAssignmentGUID))
        builder.AddRawSQLText(" AS ")
        builder.AddRawSQLText("ParentBillAssnGuid")
        builder.AddCommaToSQLText()
        builder.AddRawSQLText(schBilledSeg.Fn(Schema.BilledAssignmentSegmentAssoc.Fields.BilledAssignmentGUID))
        builder.AddRawSQLText(" FROM ")

        builder.AddRawSQLText(ADOMod.SQLInnerJoin(schSeg.TableName, _
                                                      schSeg.Fn(Schema.Segment.Fields.GUID, False), schBilledSeg.TableName, _
                                                      schBilledSeg.RecordGuidFieldName, True))
        builder.AddRawSQLText(ADOMod.SQLInnerJoin(schSeg.TableName, _
                                                      schSeg.Fn(Schema.Segment.Fields.CircuitGUID, False), schCircuit.TableName, _
                                                      schCircuit.Fn(Schema.Circuit.Fields.GUID, False), False))
        builder.AddRawSQLText(ADOMod.SQLInnerJoin(schCircuit.TableName, _
                                                      schCircuit.Fn(Schema.Circuit.Fields.GUID, False), schBilledCircuitAssoc.TableName, _
                                                      schBilledCircuitAssoc.Fn(Schema.BilledAssignmentCircuitAssoc.Fields.CircuitGUID, False), False))
        builder.AddRawSQLText(ADOMod.SQLInnerJoin(schBilledSeg.TableName, _
                                                      schBilledSeg.BilledAssignmentGUIDFieldName, schBilledAssignment.TableName, _
                                                      schBilledAssignment.Fn(Schema.BilledAssignment.Fields.GUID, False), False))
        builder.AddRawSQLText(" WHERE ")
        builder.AddRawSQLText(schCircuit.Fn(Schema.Circuit.Fields.SiteGUID))
        builder.AddRawSQLText("<>")
        builder.AddRawSQLText(schBilledAssignment.Fn(Schema.BilledAssignment.Fields.SiteGUID))
        ' A plain <> comparison is never true when the billed site is NULL, so the IS NULL test is
        ' needed to also pick up assignments that have no site yet.
        builder.AddRawSQLText(" OR ")
        builder.AddSQLExpression(schBilledAssignment.Fn(Schema.BilledAssignment.Fields.SiteGUID), " IS ", DBNull.Value, DbType.Guid)

        Dim dbcmd As DbCommand = builder.BuildDbCommand(True)
        dbcmd.CommandTimeout = DisplayBuilder.CommandTimeout
        Dim dtMissing As DataTable = helperDAO.FillDataTable(dbcmd, schBilledSeg.TableName, False, False)

        ' The column positions are looked up by name in the filled table and passed to the
        ' updater. posSiteGuid points at the circuit's SiteGUID, which becomes the new site value.
        UpdateSiteInBilledHistoryRecords__UpdateRecord(p_modelState, dtMissing, schBilledSeg, dtMissing.Columns(schCircuit.Fn(Schema.Circuit.Fields.Circuit_Name, False)).Ordinal, dtMissing.Columns(schSeg.Fn(Schema.Segment.Fields.GUID, False)).Ordinal, dtMissing.Columns(schCircuit.Fn(Schema.Circuit.Fields.SiteGUID, False)).Ordinal, dtMissing.Columns("ParentBillAssnGuid").Ordinal)
    End Sub
    ''' <summary>
    ''' Organizations have no site to copy, so no query runs and only the explanatory message is
    ''' added to the model state.
    ''' </summary>
    Private Sub UpdateSiteInBilledHistoryRecords_UpdateOrganizations(ByVal p_modelState As Utilities.ModelState, ByVal helperDAO As DAOHelper)

        AddMissingBilledHistoryRecords_UpdateReturnMessage(p_modelState, "Organization records do not have a primary site.  No data was updated.")
    End Sub
    ''' <summary>
    ''' Works the same way as the segment version, but for work orders: the work order's own
    ''' SiteGUID is compared with the billed assignment's site directly. No parent circuit is
    ''' involved, so -1 is passed for the parent position.
    ''' </summary>
    Private Sub UpdateSiteInBilledHistoryRecords_UpdateWorkOrders(ByVal p_modelState As Utilities.ModelState, ByVal helperDAO As DAOHelper)
        Dim builder As New DAOHelper.DAOCommandBuilder(helperDAO)

        Dim schBilledWO As New Schema.BilledAssignmentOrderAssoc
        Dim schWO As New Schema.WorkOrderMain
        Dim schBilledAssignment As New Schema.BilledAssignment

        builder.AddRawSQLText("SELECT ")
        builder.AddRawSQLText(schWO.Fn(Schema.WorkOrderMain.Fields.GUID))
        builder.AddCommaToSQLText()
        builder.AddRawSQLText(schWO.Fn(Schema.WorkOrderMain.Fields.Order_Number))
        builder.AddCommaToSQLText()
        builder.AddRawSQLText(schWO.Fn(Schema.WorkOrderMain.Fields.SiteGUID))
        builder.AddCommaToSQLText()
        builder.AddRawSQLText(schBilledWO.Fn(Schema.BilledAssignmentOrderAssoc.Fields.BilledAssignmentGUID))
        builder.AddRawSQLText(" FROM ")
        builder.AddRawSQLText(ADOMod.SQLInnerJoin(schWO.TableName, _
                                                      schWO.Fn(Schema.WorkOrderMain.Fields.GUID, False), schBilledWO.TableName, _
                                                      schBilledWO.RecordGuidFieldName, True))
        builder.AddRawSQLText(ADOMod.SQLInnerJoin(schBilledWO.TableName, _
                                                      schBilledWO.BilledAssignmentGUIDFieldName, schBilledAssignment.TableName, _
                                                      schBilledAssignment.Fn(Schema.BilledAssignment.Fields.GUID, False), False))
        builder.AddRawSQLText(" WHERE ")
        builder.AddRawSQLText(schWO.Fn(Schema.WorkOrderMain.Fields.SiteGUID))
        builder.AddRawSQLText("<>")
        builder.AddRawSQLText(schBilledAssignment.Fn(Schema.BilledAssignment.Fields.SiteGUID))
        builder.AddRawSQLText(" OR ")
        builder.AddSQLExpression(schBilledAssignment.Fn(Schema.BilledAssignment.Fields.SiteGUID), " IS ", DBNull.Value, DbType.Guid)

        Dim dbcmd As DbCommand = builder.BuildDbCommand(True)
        dbcmd.CommandTimeout = DisplayBuilder.CommandTimeout
        Dim dtMissing As DataTable = helperDAO.FillDataTable(dbcmd, schBilledWO.TableName, False, False)

        UpdateSiteInBilledHistoryRecords__UpdateRecord(p_modelState, dtMissing, schBilledWO, dtMissing.Columns(schWO.Fn(Schema.WorkOrderMain.Fields.Order_Number, False)).Ordinal, dtMissing.Columns(schWO.Fn(Schema.WorkOrderMain.Fields.GUID, False)).Ordinal, dtMissing.Columns(schWO.Fn(Schema.WorkOrderMain.Fields.SiteGUID, False)).Ordinal, -1)
    End Sub

    ''' <summary>
    ''' For each mismatched row, loads the billed assignment named by the row, sets its SiteGUID to
    ''' the row's site, and saves it. Rows are processed one at a time. If several rows point at the
    ''' same billed assignment, that assignment is selected and saved once per row, and the last
    ''' row's site is the one kept.
    ''' </summary>
    Private Sub UpdateSiteInBilledHistoryRecords__UpdateRecord(ByVal p_modelState As Utilities.ModelState, ByVal dtMissing As DataTable, ByVal schAssoc As Schema.IClsBilledAssignmentAssociationSchema, ByVal posAssignmentName As Integer, ByVal posGuid As Integer, Optional ByVal posSiteGuid As Integer = -1, Optional ByVal posParentBASGuid As Integer = -1)
        ' An empty or missing result is not an error; it only reports that there was nothing to
        ' correct for this assignment type.
        If Not ADOMod.IsDataTableWithRows(dtMissing) Then
            AddMissingBilledHistoryRecords_UpdateReturnMessage(p_modelState, "There were no records to correct for " & schAssoc.AssignmentType.ToString)
            Return
        End If

        Dim posBillAssnGuid As Integer = dtMissing.Columns(schAssoc.BilledAssignmentGUIDFieldName).Ordinal

        Dim schBillAssn As New Schema.BilledAssignment
        ' One search item is built once and reused; only its ParameterValue is replaced for each
        ' row before the select.
        Dim searchItem As New Search.Item(schBillAssn.Fn(Schema.BilledAssignment.Fields.GUID, False), "=", Guid.Empty, DbType.Guid)

        For Each dtr As DataRow In dtMissing.Rows
            searchItem.ParameterValue = CType(dtr(posBillAssnGuid), Guid)

            'get the data row associate with this guid
            Dim dtBillAsn As DataTable = DoSelectWithoutDisplay(schBillAssn.TableName, searchItem, False)
            Dim drBillAssn As DataRow = dtBillAsn.Rows(0)

            'update the site Guid
            Dim siteGuid As Guid = GuidHelper.ObjectToGuid(dtr(posSiteGuid))
            ' A site value that converts to Guid.Empty is stored as DBNull instead of an empty
            ' GUID, so the column reads as having no site.
            If siteGuid = Guid.Empty Then
                drBillAssn(schBillAssn.Fn(Schema.BilledAssignment.Fields.SiteGUID, False)) = DBNull.Value
            Else
                drBillAssn(schBillAssn.Fn(Schema.BilledAssignment.Fields.SiteGUID, False)) = siteGuid
            End If
            DoUpdateWithoutDisplay(dtBillAsn)

            dtBillAsn.Dispose()
        Next

        ' The count is the number of mismatched rows read, not the number of distinct billed
        ' assignments, so rows that share an assignment each add one.
        AddMissingBilledHistoryRecords_UpdateReturnMessage(p_modelState, dtMissing.Rows.Count.ToString & " billed assignment records were updated for " & schAssoc.AssignmentType.ToString)
    End Sub

#End Region
    ''' <summary>
    ''' Puts BillManager's last-bill-history dataset into the model state under DataSet. The manager
    ''' is built without a process manager and is disposed once the dataset is taken.
    ''' </summary>
    Private Sub DoGetLastBillHistory(ByVal p_modelState As Utilities.ModelState)
        Using billMgr As New BillManager(p_modelState, Me.m_UserPrivs, Nothing)
            p_modelState.HashTable("DataSet") = billMgr.GetLastBillHistoryDataset
        End Using
    End Sub
    Private Sub Do_ListSummarybyDate(ByVal p_modelState As ModelState)

        Dim schPB As New View.PortalConsolidatedCharges
        Dim strEmptyOB As String = String.Empty

        ' CDate of a missing entry gives the default Date. That value fails the test below, so no
        ' date filter is applied and the unfiltered summary list is used.
        Dim billedDate As DateTime = CDate(p_modelState.HashTable(View.PortalConsolidatedCharges.Fields.BillCompleted.ToString))
        If billedDate <> Nothing Then
            Dim gr As New Search.Group(SearchOperator.[And])
            Dim fieldName As String = schPB.Fn(View.PortalConsolidatedCharges.Fields.BillCompleted, False)
            gr.AddItemToSearch(New Search.Item(fieldName, "=", billedDate, DbType.Date))
            DoList(p_modelState, gr, "BillExecution.List.SummaryByDate", strEmptyOB, Nothing)
        Else
            DoList(p_modelState, "BillExecution.List.SummaryByDate", String.Empty, strEmptyOB)
        End If
    End Sub
#End Region
#Region "Do Work"

    ''' <summary>
    ''' Runs one bill from the prepared model state and returns the bill record. Unless the bill is
    ''' for balance only, the new row is first inserted and read back, so the bill works on the
    ''' stored row. After execution the closing balance is written. Then either the changes are
    ''' saved through the base update, or, for balance only, they are accepted in memory without
    ''' being saved.
    ''' </summary>
    Private Function DoInsert_DoWork(ByVal p_modelState As ModelState, Optional ByVal processManager As Common.Helpers.DAOCore.Log.ServiceLogHelper = Nothing) As BillHistoryRecord
        Using billMgr As New BillManager(p_modelState, Me.m_UserPrivs, processManager)

            Dim currentBill As BillHistoryRecord = billMgr.PrevalidateForNewBill()

            If Not billMgr.ForBalanceOnly Then
                ' At this point the model state's DataSet entry is the clone filled by
                ' DoInsertBegin, holding one new billed-history row, so this is where that row is
                ' written.
                MyBase.DoInsert(p_modelState)
                Dim billedHistoryGuid As Guid = currentBill.Guid
                ' The row is read back through a separate model state with the SELECT action key
                ' and the bill's GUID. The result then replaces DataSet, so currentBill and the
                ' later update both use the stored copy.
                Dim selectModelState As New ModelState("BillExecution.SELECT")
                selectModelState.HashTable("GUID") = billedHistoryGuid
                Me.DoSelect(selectModelState)
                p_modelState.HashTable("DataSet") = selectModelState.HashTable("DataSet")
                currentBill.Table = DirectCast(p_modelState.HashTable("DataSet"), DataSet).Tables(0)
                currentBill.SetCurrentRowToFirstRow(True)
            End If

            ' Any ReturnValue entry left in the model state by the insert and reselect is removed
            ' before the bill is executed.
            If p_modelState.HashTable.Contains("ReturnValue") Then p_modelState.HashTable.Remove("ReturnValue")

            ' The process manager is kept on the instance before ExecuteBill, so it is available
            ' for the rest of this bill's execution; it stays Nothing when DoInsert starts the
            ' bill.
            m_processManager = processManager

            billMgr.ExecuteBill(currentBill)

            If Not processManager Is Nothing Then processManager.UpdateMessage("Finalizing bill for this account.", DTO.Table.ServiceManagerLogging.NotificationLevel.Standard)

            currentBill.CompletionTime = DateTime.Now
            ' The balance this statement closes with, which the next bill takes as its previous balance.
            currentBill.CurrentRow(currentBill(BilledHistory.Fields.StatementBalance)) = Common.Helpers.DAOCore.Billing.BaseBilledHistoryBalance.NewBalanceData(currentBill).BalanceDue
            Dim isCurrentRowFirstRow As Boolean = (currentBill.CurrentRow Is DirectCast(p_modelState.HashTable("DataSet"), DataSet).Tables(0).Rows(0))

            ' In the balance-only case, AcceptChanges marks the edited row as unchanged, so the
            ' balance values stay in memory only and nothing is written. Otherwise the base update
            ' saves the row together with its new balance and completion time.
            If billMgr.ForBalanceOnly Then
                currentBill.InitPendingBalanceColumn()
                currentBill.CurrentRow.Table.AcceptChanges()
            Else
                MyBase.DoUpdate(p_modelState)
            End If

            If Not processManager Is Nothing Then processManager.UpdateMessage("Billing completed for this account.", DTO.Table.ServiceManagerLogging.NotificationLevel.Standard)
            Return currentBill
        End Using
    End Function

#End Region
#Region "Overrides"

    ''' <summary>
    ''' An insert called through the base class runs the full bill execution without progress
    ''' logging, because no process manager is passed.
    ''' </summary>
    Protected Overrides Sub DoInsert(ByVal p_modelState As Utilities.ModelState)

        DoInsert_DoWork(p_modelState, Nothing)
        Dim reList As List(Of Object) = New List(Of Object)
        For Each entry As DictionaryEntry In p_modelState.HashTable
            reList.Add(entry.Key)
        Next
    End Sub
    ''' <summary>
    ''' Prepares a new bill before insertion. It loads the last bill history, replaces DataSet in
    ''' the model state with an empty clone of it, hides internal columns, and adds one new row with
    ''' the billing period, due date, fiscal year, timestamps and the account GUID taken from
    ''' HashTable("GUID").
    ''' </summary>
    Protected Overrides Sub DoInsertBegin(ByVal p_modelState As Utilities.ModelState)

        Me.DoGetLastBillHistory(p_modelState)
        ' Without a DataSet entry there is no table structure to clone, so the insert stops here
        ' with an exception.
        If Not p_modelState.HashTable.Contains("DataSet") Then Throw New System.ApplicationException("Last bill history did not return any data.")

        Dim ds As DataSet = DirectCast(p_modelState.HashTable("DataSet"), DataSet)
        Dim newDS As DataSet = ds.Clone() 'get the structure of the table and relationship so that additional billed history tables can be added

        'Change the action key
        p_modelState.ActionKey = "BillExecution.INSERT"

        'Change the dataset set reference to the cloned one, so that any changes while executing the bill will not be made to the original dataset
        p_modelState.HashTable("DataSet") = newDS

        Dim schBH As New BilledHistory

        Dim drLastBill As DataRow = Nothing
        ' A dataset with no rows means the account has never been billed, and drLastBill stays
        ' Nothing.
        If ADOMod.IsDatasetWithRows(ds) Then drLastBill = ds.Tables(0).Rows(0)

        Dim dateBillFrom As DateTime
        Dim dateToday As DateTime = Microsoft.VisualBasic.Now.Date
        Dim dateBillTo As DateTime

        ' For a first bill, the period starts on the first day of the current month: on the 17th,
        ' 16 days are subtracted. Otherwise it starts on the day after the last bill's
        ' Bill_To_Date, so periods follow each other without a gap.
        If drLastBill Is Nothing Then
            Dim dayOfMonth As Integer = dateToday.Day
            dateBillFrom = DateAdd(DateInterval.Day, -(dayOfMonth - 1), dateToday)
        Else
            Dim dateLastBillTo As DateTime = CDate(drLastBill(schBH.Fn(BilledHistory.Fields.Bill_To_Date, False)))
            dateBillFrom = DateAdd(DateInterval.Day, 1, dateLastBillTo)
        End If

        ' If the start falls after today, the last bill ended today or later, and the new period
        ' runs one month less a day: a start on the 5th ends on the 4th of the next month.
        ' Otherwise the period ends today.
        If dateBillFrom > dateToday Then
            dateBillTo = DateAdd(DateInterval.Month, 1, dateBillFrom)
            dateBillTo = DateAdd(DateInterval.Day, -1, dateBillTo)
        Else
            dateBillTo = dateToday
        End If

        Dim dtBH As DataTable = newDS.Tables(0)

        'Set some newDS table properties
        Common.Display.Properties.ColumnVisible(dtBH.Columns(schBH.Fn(BilledHistory.Fields.UniqueCreatedDate, False)), True) = False
        Common.Display.Properties.ColumnVisible(dtBH.Columns(schBH.Fn(BilledHistory.Fields.BillingAccountGUID, False)), True) = False
        Common.Display.Properties.ColumnVisible(dtBH.Columns(schBH.Fn(BilledHistory.Fields.Bill_Id, False)), True) = False
        Common.Display.Properties.ColumnVisible(dtBH.Columns(schBH.Fn(BilledHistory.Fields.GUID, False)), True) = False
        Common.Display.Properties.ColumnVisible(dtBH.Columns(schBH.Fn(BilledHistory.Fields.Payment, False)), True) = False
        Common.Display.Properties.ColumnVisible(dtBH.Columns(schBH.Fn(BilledHistory.Fields.Total_Call_Charge, False)), True) = False
        Common.Display.Properties.ColumnVisible(dtBH.Columns(schBH.Fn(BilledHistory.Fields.Total_OneTime_Charge, False)), True) = False
        Common.Display.Properties.ColumnVisible(dtBH.Columns(schBH.Fn(BilledHistory.Fields.Total_Recurring_Charge, False)), True) = False
        Common.Display.Properties.ColumnVisible(dtBH.Columns(schBH.Fn(BilledHistory.Fields.Company_Charge, False)), True) = False
        Common.Display.Properties.ColumnVisible(dtBH.Columns(schBH.Fn(BilledHistory.Fields.Mission_Funded_Call_Charge, False)), True) = False
        Common.Display.Properties.ColumnVisible(dtBH.Columns(schBH.Fn(BilledHistory.Fields.Mission_Funded_OneTime_Charge, False)), True) = False
        Common.Display.Properties.ColumnVisible(dtBH.Columns(schBH.Fn(BilledHistory.Fields.Mission_Funded_Recurring_Charge, False)), True) = False

        ' Underscores in captions become spaces for display, so Bill_To_Date is shown as Bill To
        ' Date.
        For Each col As DataColumn In dtBH.Columns
            col.Caption = Replace(col.Caption, "_", Space(1))

        Next
        ' The row is created from the cloned table's schema and filled completely before it is
        ' added at the end of the method.
        Dim dr As DataRow = dtBH.NewRow

        dtBH = Nothing

        dr(schBH.Fn(BilledHistory.Fields.GUID, False)) = Guid.NewGuid
        dr(schBH.Fn(BilledHistory.Fields.Bill_From_Date, False)) = dateBillFrom
        dr(schBH.Fn(BilledHistory.Fields.Bill_To_Date, False)) = dateBillTo
        ' The payment is due 15 days after the period end (the insert wants a due date after the bill to date).
        dr(schBH.Fn(BilledHistory.Fields.Due_Date, False)) = DateAdd(DateInterval.Day, 15, dateBillTo)
        Dim fiscalYear As Integer = dateBillTo.Year
        ' Months October through December count toward the next fiscal year. A bill ending in
        ' October of year Y gets fiscal year Y+1, and one ending in September stays in Y. The
        ' value is stored as a four-digit string.
        If Not dateBillTo.Month < 10 Then fiscalYear += 1

        dr(schBH.Fn(BilledHistory.Fields.Fiscal_Year, False)) = Format(fiscalYear, "0000")
        dr(schBH.Fn(BilledHistory.Fields.UniqueCreatedDate, False)) = Now
        dr(schBH.Fn(BilledHistory.Fields.Billed_Date, False)) = Now

        dr(schBH.Fn(BilledHistory.Fields.BillingAccountGUID, False)) = p_modelState.HashTable("GUID")

        newDS.Tables(0).Rows.Add(dr)
    End Sub

    ''' <summary>
    ''' With a GUID in the model state, lists one account's bills with balances, filtered on the
    ''' parent GUID field. The display key can be overridden by LoadOnDemand_DisplayKeyForSave.
    ''' Without a GUID, lists the combined details filtered by the start and end dates and the
    ''' account type sent in the model state. Both paths then adjust the captions by account type.
    ''' </summary>
    Protected Overrides Sub DoList(ByVal p_modelState As ModelState)

        If p_modelState.HashTable.Contains("GUID") Then
            Dim dslanguageDisplayKey As String = "BillExecution.List.WithBalance"
            If p_modelState.HashTable.Contains("LoadOnDemand_DisplayKeyForSave") Then
                dslanguageDisplayKey = CStr(p_modelState.HashTable("LoadOnDemand_DisplayKeyForSave"))
            End If
            MyBase.DoList(p_modelState, dslanguageDisplayKey, m_settings.ParentGuidFieldName, DoList_OrderByClause)
        Else
            Dim pbcsSchema As New View.PortalBillCombinedSummary

            Dim startDateFieldName As String = pbcsSchema.Fn(View.PortalBillCombinedSummary.Fields.Bill_From_Date, False)
            Dim endDateFieldName As String = pbcsSchema.Fn(View.PortalBillCombinedSummary.Fields.Bill_To_Date, False)
            Dim orgGuidFieldName As String = pbcsSchema.Fn(View.PortalBillCombinedSummary.Fields.Account_Type, False)

            Dim dtStart As Date = CDate(p_modelState.HashTable(startDateFieldName))
            Dim dtEnd As Date = CDate(p_modelState.HashTable(endDateFieldName))
            ' CByte of a missing entry gives 0, and the account-type filter below is always added.
            ' A request without this field therefore filters on account type 0.
            Dim acctType As Byte = CByte(p_modelState.HashTable(orgGuidFieldName))

            Dim searchGroup As New Search.Group(SearchOperator.[And])

            ' Dates left at the default value are treated as not given and add no filter, so
            ' either bound can be left out.
            If dtStart <> Nothing Then searchGroup.AddItemToSearch(New Search.Item(startDateFieldName, "=", dtStart, DbType.Date))
            If dtEnd <> Nothing Then searchGroup.AddItemToSearch(New Search.Item(endDateFieldName, "=", dtEnd, DbType.Date))
            searchGroup.AddItemToSearch(New Search.Item(orgGuidFieldName, "=", acctType, DbType.Byte))

            MyBase.DoList(p_modelState, searchGroup, "BillExecution.List.ListDetails", String.Concat(" ORDER BY ", View.PortalBalanceCombinedDetail.AdditionalFields.Category.ToString), Nothing)

        End If


        ' When AccountType is absent, the enum keeps its default value of 0, and the caption
        ' methods use that value.
        Dim acctType0consts As Schema.BillingAccount.Account_Type
        If p_modelState.HashTable.Contains("AccountType") Then
            acctType0consts = CType(CByte(p_modelState.HashTable("AccountType")), Schema.BillingAccount.Account_Type)
        End If
        UpdateCaptionsForPortalBalancedCombinedDetail(p_modelState, acctType0consts)
        UpdateCaptionsForPortalBalanceCombined(p_modelState, acctType0consts)

    End Sub

    ''' <summary>
    ''' Gives the charge columns captions that depend on account type. Expense accounts get plain
    ''' labels. Every other account type gets labels prefixed with Reimbursable, and Payment is
    ''' shown as Funding. The mission-funded captions are the same for all account types. The method
    ''' expects a DataSet entry in the model state and does nothing when the detail table is not in
    ''' it.
    ''' </summary>
    Private Sub UpdateCaptionsForPortalBalancedCombinedDetail(ByVal p_modelState As ModelState, ByVal accountType As Schema.BillingAccount.Account_Type)
        Dim ds As DataSet = DirectCast(p_modelState.HashTable("DataSet"), DataSet)
        If ds.Tables.Contains("PortalBalanceCombinedDetail") Then
            Dim dt As DataTable = ds.Tables("PortalBalanceCombinedDetail")
            If accountType = Schema.BillingAccount.Account_Type.Expense Then
                SetColumnCaptionIfColumnExists(dt, Schema.BilledHistory.Fields.Total_OneTime_Charge.ToString, "One-Time Charge")
                SetColumnCaptionIfColumnExists(dt, Schema.BilledHistory.Fields.Total_Recurring_Charge.ToString, "Recurring Charge")
                SetColumnCaptionIfColumnExists(dt, Schema.BilledHistory.Fields.Total_Call_Charge.ToString, "Call Charge")
                SetColumnCaptionIfColumnExists(dt, Schema.BilledHistory.Fields.Payment.ToString, "Payment")
            Else
                SetColumnCaptionIfColumnExists(dt, Schema.BilledHistory.Fields.Total_OneTime_Charge.ToString, "Reimbursable One-Time Charge")
                SetColumnCaptionIfColumnExists(dt, Schema.BilledHistory.Fields.Total_Recurring_Charge.ToString, "Reimbursable Recurring Charge")
                SetColumnCaptionIfColumnExists(dt, Schema.BilledHistory.Fields.Total_Call_Charge.ToString, "Reimbursable Call Charge")
                SetColumnCaptionIfColumnExists(dt, Schema.BilledHistory.Fields.Payment.ToString, "Funding")
            End If

            SetColumnCaptionIfColumnExists(dt, Schema.BilledHistory.Fields.Mission_Funded_OneTime_Charge.ToString, "Mission Funded One-Time Charge")
            SetColumnCaptionIfColumnExists(dt, Schema.BilledHistory.Fields.Mission_Funded_Recurring_Charge.ToString, "Mission Funded Recurring Charge")
            SetColumnCaptionIfColumnExists(dt, Schema.BilledHistory.Fields.Mission_Funded_Call_Charge.ToString, "Mission Funded Call Charge")
        End If

    End Sub
    ''' <summary>
    ''' Applies the same caption rules as the detail version, but to the PortalBalanceCombined
    ''' table, when that table is present.
    ''' </summary>
    Private Sub UpdateCaptionsForPortalBalanceCombined(ByVal p_modelState As ModelState, ByVal accountType As Schema.BillingAccount.Account_Type)
        Dim ds As DataSet = DirectCast(p_modelState.HashTable("DataSet"), DataSet)
        If ds.Tables.Contains("PortalBalanceCombined") Then
            Dim dt As DataTable = ds.Tables("PortalBalanceCombined")
            If accountType = Schema.BillingAccount.Account_Type.Expense Then
                SetColumnCaptionIfColumnExists(dt, Schema.BilledHistory.Fields.Total_OneTime_Charge.ToString, "One-Time Charge")
                SetColumnCaptionIfColumnExists(dt, Schema.BilledHistory.Fields.Total_Recurring_Charge.ToString, "Recurring Charge")
                SetColumnCaptionIfColumnExists(dt, Schema.BilledHistory.Fields.Total_Call_Charge.ToString, "Call Charge")
                SetColumnCaptionIfColumnExists(dt, Schema.BilledHistory.Fields.Payment.ToString, "Payment")
            Else
                SetColumnCaptionIfColumnExists(dt, Schema.BilledHistory.Fields.Total_OneTime_Charge.ToString, "Reimbursable One-Time Charge")
                SetColumnCaptionIfColumnExists(dt, Schema.BilledHistory.Fields.Total_Recurring_Charge.ToString, "Reimbursable Recurring Charge")
                SetColumnCaptionIfColumnExists(dt, Schema.BilledHistory.Fields.Total_Call_Charge.ToString, "Reimbursable Call Charge")
                SetColumnCaptionIfColumnExists(dt, Schema.BilledHistory.Fields.Payment.ToString, "Funding")
            End If
            SetColumnCaptionIfColumnExists(dt, Schema.BilledHistory.Fields.Mission_Funded_OneTime_Charge.ToString, "Mission Funded One-Time Charge")
            SetColumnCaptionIfColumnExists(dt, Schema.BilledHistory.Fields.Mission_Funded_Recurring_Charge.ToString, "Mission Funded Recurring Charge")
            SetColumnCaptionIfColumnExists(dt, Schema.BilledHistory.Fields.Mission_Funded_Call_Charge.ToString, "Mission Funded Call Charge")
        End If
    End Sub

    Private Sub Do_ListSummary(ByVal p_modelState As ModelState)
        ' No filter field is passed, and the summary is sorted newest first: by Bill_From_Date
        ' descending, with ties broken by Bill_To_Date descending.
        MyBase.DoList(p_modelState, "BillExecution.List.Summary", Nothing, " ORDER BY " & View.PortalBillCombinedSummary.Fields.Bill_From_Date.ToString & " DESC," & View.PortalBillCombinedSummary.Fields.Bill_To_Date.ToString & " DESC")

        ' Reads the account type for the summary captions, defaulting to 0 when the model state
        ' has no AccountType entry.
        Dim acctType0consts As Schema.BillingAccount.Account_Type
        If p_modelState.HashTable.Contains("AccountType") Then
            acctType0consts = CType(CByte(p_modelState.HashTable("AccountType")), Schema.BillingAccount.Account_Type)
        End If
        UpdateCaptionsForPortalBillCombinedSummary(p_modelState, acctType0consts)


    End Sub

#End Region
End Class
