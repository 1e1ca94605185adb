''' <summary>
''' Provides data access for billing period runs. Each request arrives as a ModelState, and
''' ManageCustomActionKey routes its ActionKey to a list, total, select, insert, update, rollback or
''' notification handler; keys it does not match go to the base class. Handlers read their inputs
''' from, and write their results to, the ModelState HashTable under keys such as "GUID", "DataSet",
''' "DTOList", "SearchController_SearchGroup" and "Total_Amount". Totals go through
''' LoadTotalFromSummary, which adds a parent-GUID filter to any search the caller already set and
''' runs the base summary list with SUM columns. Inserting a run first checks funding and earlier
''' released runs. Rollbacks clear import links for released bills and then call a rollback manager.
''' </summary>
Public Class BillingRun
    Inherits Unique.CAIRS.DAO.DAOBase

    ''' <summary>
    ''' Holds the four schema objects used to build the error-check query. Each query-building step
    ''' creates its own instance, so all steps resolve the same table and field names without
    ''' sharing state.
    ''' </summary>
    Private Class QuerySchema

        Public schInv As New Common.Schema.VendorInvoice
        Public schBillRun As New Common.Schema.BillingPeriodRun
        Public schBillPeriod As New Common.Schema.BillingPeriod
        Public schFiscalYear As New Common.Schema.BillingFiscalYear

    End Class

    ''' <summary>
    ''' Wraps one billing run DTO and answers a single question: does this run count as released? A
    ''' missing DTO reads as not released.
    ''' </summary>
    Private Class BillingState
        Sub New(ByVal p_dto As Unique.DTO.Table.BillingPeriodRun.DTOBasic)
            DTO = p_dto
        End Sub
        Private Property DTO As Unique.DTO.Table.BillingPeriodRun.DTOBasic
        ''' <summary>
        ''' A run counts as released when either ReleaseDate or FinalizeDate has a value. For
        ''' example, a run with FinalizeDate set and ReleaseDate empty returns True. Only a run with
        ''' both dates empty returns False.
        ''' </summary>
        Public ReadOnly Property IsReleased As Boolean
            Get
                If DTO Is Nothing Then Return False
                If DTO.ReleaseDate.HasValue Then Return True
                If DTO.FinalizeDate.HasValue Then Return True
                Return False
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Carries everything an aggregate drill-down needs: the aggregate row, its parent billing run,
    ''' that run's release state and the caller's ModelState. The ListAggregateDetail_* handlers
    ''' build their filters from this one object and list into the same ModelState.
    ''' </summary>
    Private Class AggregateDetailArgs
        Public BillPeriod As Unique.DTO.Table.BillingPeriodRun.DTOBasic
        Public Aggregate As Unique.DTO.Table.BillingPeriodAggregate.DTOBasic
        Public State As BillingState
        ''' <summary>
        ''' Stores the ModelState before loading. The detail handlers later merge their search into
        ''' this state and list into it, so the caller reads the results there. The aggregate key
        ''' comes from HashTable("GUID").
        ''' </summary>
        Public Sub Load(p_modelState As Utilities.ModelState)
            Me.ModelState = p_modelState
            Dim recId As System.Guid = Utilities.GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))
            Load(recId)
        End Sub
        ''' <summary>
        ''' The steps must run in this order. The aggregate loads first because its BillingRunGUID
        ''' selects the run, and the release state is then built from that run. GetCostType and
        ''' GetBillActionType read Aggregate, so they only work after this method has run.
        ''' </summary>
        Public Sub Load(ByVal recordGuid As System.Guid)
            Me.Aggregate = LoadAggregateDTO(recordGuid)
            Me.BillPeriod = DAO.BillingRun.LoadBillingRun(Me.Aggregate.BillingRunGUID)
            Me.State = New BillingState(Me.BillPeriod)
        End Sub
        Private Function LoadAggregateDTO(ByVal recordGuid As System.Guid) As Unique.DTO.Table.BillingPeriodAggregate.DTOBasic
            ' Approving someone retrieves the record, updates the flag, and saves the record. There is high chance of
            ' old data issue when the billing run is long running.
            Using cmd As New CoreBase.Root.DAOCore.DAODataCommand.StandardLoadSingle(Of Unique.DTO.Table.BillingPeriodAggregate.DTOBasic)
                ' The Return happens inside the Using block, and the command is still disposed as
                ' control leaves the block.
                Return cmd.ForceLoadDataByGuid(recordGuid)
            End Using
        End Function
        Public Property ModelState As Utilities.ModelState
        Public Function GetCostType() As Unique.DTO.Table.BillingPeriodAggregate.CostType
            Return Me.Aggregate.CostType
        End Function
        Public Function GetBillActionType() As Unique.DTO.Table.BillingPeriodAggregate.BillingActionType
            Return Me.Aggregate.BillingActionType
        End Function
    End Class

#Region "Common Required Implementation"

    ''' <summary>
    ''' This field is Shared. Settings assigns it each time an instance is constructed, so every new
    ''' instance replaces the same field with a fresh action object.
    ''' </summary>
    Private Shared m_actionClass As Unique.CAIRS.Common.Actions.BillingRun

    ''' <summary>
    ''' The base constructor takes the helper built by Settings. Settings is Shared, so it can run
    ''' before the instance exists.
    ''' </summary>
    Public Sub New()
        MyBase.New(Settings())
    End Sub

    ''' <summary>
    ''' Builds the configuration the base class works from: the action object, the display name
    ''' "Billing Run", the primary schema for standard reads and writes, the insert/update display
    ''' key and the default list display. UpdateFB60 and UpdateFV50 later overwrite the
    ''' insert/update key on the instance's m_settings.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Unique.CAIRS.Common.Actions.BillingRun
        Dim obj As New DAOBaseHelper(m_actionClass, "Billing Run")

        'Specify the primary schema
        obj.SourceSchema = New Unique.CAIRS.Common.Schema.BillingPeriodRun

        'Insert/Update Display
        obj.Displays.InsertUpdate = "BillingRun.InsertUpdate"

        'List Display
        obj.Displays.ListClass = New CAIRS.Common.Display.Keys.BillingRun.DisplayList

        Return obj
    End Function

    ''' <summary>
    ''' Dispatches on the exact ActionKey text, so a key that differs in spelling or case falls
    ''' through to the base class. A new custom action needs its own Case here. List and total keys
    ''' for the same data use the same display classes, so a total covers the same source rows that
    ''' the matching list shows.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)
        Dim actionKeyValue As String = p_modelState.ActionKey
        Select Case actionKeyValue
            Case "BillingRun.LIST.ForBillingPeriod"
                ListForBillingPeriod(p_modelState)

            Case "BillingRun.LIST.SinglePeriodAggregate"
                ListSinglePeriodAggregate(p_modelState)
            Case "BillingRun.LIST.SinglePeriodAggregate.Total"
                TotalSinglePeriodAggregate(p_modelState)

            Case "BillingRun.LIST.FB60"
                ListFB60(p_modelState)
            Case "BillingRun.LIST.FB60ByFunded"
                ListFB60ByFunded(p_modelState)
            Case "BillingRun.LIST.FB60.Total"
                TotalFB60(p_modelState)
            Case "BillingRun.UPDATE.FB60"
                UpdateFB60(p_modelState)

            Case "BillingRun.LIST.FV50"
                ListFV50(p_modelState)
            Case "BillingRun.LIST.FV50ByFunded"
                ListFV50ByFunded(p_modelState)
            Case "BillingRun.LIST.FV50.Total"
                TotalFV50(p_modelState)
            Case "BillingRun.UPDATE.FV50"
                UpdateFV50(p_modelState)
            Case "BillingRun.LIST.Warnings"
                ListWarnings(p_modelState)

            Case "BillingRun.LIST.VendorInvoice"
                ListVendorInvoice(p_modelState)
            Case "BillingRun.LIST.CostTransferInvoices"
                ListCostTransferInvoices(p_modelState)
            Case "BillingRun.LIST.VendorInvoice.Total"
                TotalInvoiceAmount(p_modelState)

            Case "BillingRun.LIST.Transfers"
                ListTransfers(p_modelState)
            Case "BillingRun.LIST.Transfers.Total"
                TotalTransfers(p_modelState)

            Case "BillingRun.LIST.Calls"
                ListImportedCalls(p_modelState)
            Case "BillingRun.LIST.Calls.Total"
                TotalCalls(p_modelState)

            Case "BillingRun.LIST.CallCharges"
                ListImportedCallCharges(p_modelState)
            Case "BillingRun.LIST.CallCharges.Total"
                TotalCallCharges(p_modelState)

            Case "BillingRun.INSERT.ManageCESProcess"
                ' Starts and monitors the background process registered under the fixed key passed
                ' here. The state goes along unchanged.
                ManageCESProcess(p_modelState, "Dynamic Billing Manager")
            Case "BillingRun.SELECT.Aggregate"
                SelectAggregate(p_modelState)
            Case "BillingRun.LIST.AggregateDetail"
                ListAggregateDetail(p_modelState)
            Case "BillingRun.LIST.BillingSummaryMenu"
                Me.DoListBillingSummaryMenu(p_modelState)
            Case "BillingRun.SELECT.ReportTemplate"
                DoSelectReportTemplate(p_modelState)
            Case "BillingRun.LIST.BillingRunRateSummary"
                DoListBillingRunRateSummary(p_modelState)
            Case "BillingRun.DELETE.RollbackBillingRunList"
                ' Despite the key's wording, this rolls back every run of the billing period named
                ' by GUID, not just one run.
                DoDeleteList(p_modelState)

            Case "BillingRun.DELETE.SetEmailRequestDateClearLog"
                SetEmailRequestDateClearLog(p_modelState)
            Case "BillingRun.LIST.CheckBillingPeriodRuns"
                CheckBillingPeriodRuns(p_modelState)
            Case "BillingRun.UPDATE.AttemptGlobalReportDelivery"
                AttemptGlobalReportDelivery(p_modelState)
            Case "BillingRun.LIST.EmailStatus"
                Me.DoListEmailStatus(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    ''' <summary>
    ''' Like the wrappers after it, this only chooses the display class; DoList does the query and
    ''' puts the result in the state. The wrappers pass True as DoList's last argument, while the
    ''' aggregate detail handlers pass False.
    ''' </summary>
    Private Sub DoListEmailStatus(p_modelState As Utilities.ModelState)
        Me.DoList(p_modelState,
            New CAIRS.Common.Display.Keys.BillingRun.DisplayListEmailStatus, True)
    End Sub

    Private Sub DoListBillingRunRateSummary(p_modelState As Utilities.ModelState)
        Me.DoList(p_modelState,
                   New CAIRS.Common.Display.Keys.BillingRunRateSummary.DisplayList, True)
    End Sub

    Private Sub DoSelectReportTemplate(p_modelState As Utilities.ModelState)
        ' Report template loading is handed off completely to the dynamic billing report actions.
        ' This class adds nothing before or after the call.
        Unique.Framework.Billing.Dynamic.Report.StandardActions.LoadReportTemplate(p_modelState)

    End Sub

    Private Sub DoListBillingSummaryMenu(p_modelState As Utilities.ModelState)
        Me.DoList(p_modelState,
                 New CAIRS.Common.Display.Keys.BillingRunMenuReport.DisplayListBillingSummary, True)
    End Sub
    ''' <summary>
    ''' Lists the runs of one billing period, then marks the date columns of the result for
    ''' localized display. DoList must run first, because the table being formatted is the one it
    ''' left in HashTable("DataSet").
    ''' </summary>
    Private Sub ListForBillingPeriod(ByVal p_modelState As Utilities.ModelState)
        Dim list As New Unique.CAIRS.Common.Display.Keys.BillingRun.DisplayListByBillingPeriod
        Me.DoList(p_modelState, list, True)
        ' Assumes DoList stored a DataSet with at least one table. Otherwise the cast or Tables(0)
        ' fails.
        Dim modifyTable As DataTable = CType(p_modelState.HashTable("DataSet"), DataSet).Tables(0)
        SetDisplayDataAndTime(modifyTable, list.SchemaRef)
    End Sub
    ''' <summary>
    ''' Runs the base list, then applies date formatting using the default list display's schema.
    ''' The base result therefore has to contain every column that SetDisplayDataAndTime looks up.
    ''' </summary>
    Protected Overrides Sub DoList(p_modelState As Utilities.ModelState)
        MyBase.DoList(p_modelState)
        Dim list As New Unique.CAIRS.Common.Display.Keys.BillingRun.DisplayList
        Dim modifyTable As DataTable = CType(p_modelState.HashTable("DataSet"), DataSet).Tables(0)
        SetDisplayDataAndTime(modifyTable, list.SchemaRef)
    End Sub

    ''' <summary>
    ''' Gives single-record selects the same date post-processing as lists. The column names come
    ''' from the insert/update display's schema, which resolves to the BillingPeriodRun overload
    ''' below.
    ''' </summary>
    Protected Overrides Sub DoSelect(p_modelState As Utilities.ModelState)
        MyBase.DoSelect(p_modelState)
        Dim list As New Unique.CAIRS.Common.Display.Keys.BillingRun.DisplayInsertUpdate
        Dim modifyTable As DataTable = CType(p_modelState.HashTable("DataSet"), DataSet).Tables(0)
        SetDisplayDataAndTime(modifyTable, list.SchemaRef)
    End Sub
    ''' <summary>
    ''' Overload for view-backed lists. It flags seven date columns as LocalizeDateTime, and each
    ''' named column must exist in the table. Which overload runs is decided by the SchemaRef type
    ''' of the display the caller used.
    ''' </summary>
    Private Sub SetDisplayDataAndTime(ByVal dt As DataTable, ByVal sch As Common.Schema.View.BillingRunMenuListView)
        Dim col As DataColumn

        'COST TRANSFER START
        col = dt.Columns(sch.Fn(Common.Schema.View.BillingRunMenuListView.Fields.Creation_Date))
        Common.Display.Properties.ColumnDataFormat(col) = CoreBase.Binding.ADONet.Properties.DataFormat.LocalizeDateTime

        col = dt.Columns(sch.Fn(Common.Schema.View.BillingRunMenuListView.Fields.Available_Date))
        Common.Display.Properties.ColumnDataFormat(col) = CoreBase.Binding.ADONet.Properties.DataFormat.LocalizeDateTime

        col = dt.Columns(sch.Fn(Common.Schema.View.BillingRunMenuListView.Fields.Release_Date))
        Common.Display.Properties.ColumnDataFormat(col) = CoreBase.Binding.ADONet.Properties.DataFormat.LocalizeDateTime

        col = dt.Columns(sch.Fn(Common.Schema.View.BillingRunMenuListView.Fields.Billing_End_Date))
        Common.Display.Properties.ColumnDataFormat(col) = CoreBase.Binding.ADONet.Properties.DataFormat.LocalizeDateTime

        col = dt.Columns(sch.Fn(Common.Schema.View.BillingRunMenuListView.Fields.Billing_Start_Date))
        Common.Display.Properties.ColumnDataFormat(col) = CoreBase.Binding.ADONet.Properties.DataFormat.LocalizeDateTime

        col = dt.Columns(sch.Fn(Common.Schema.View.BillingRunMenuListView.Fields.InvoiceDate))
        Common.Display.Properties.ColumnDataFormat(col) = CoreBase.Binding.ADONet.Properties.DataFormat.LocalizeDateTime

        col = dt.Columns(sch.Fn(Common.Schema.View.BillingRunMenuListView.Fields.DueDate))
        Common.Display.Properties.ColumnDataFormat(col) = CoreBase.Binding.ADONet.Properties.DataFormat.LocalizeDateTime
        'COST TRANSFER END
    End Sub
    ''' <summary>
    ''' Overload for tables described by the BillingPeriodRun schema. It formats the start, end,
    ''' finalize and release dates only.
    ''' </summary>
    Private Sub SetDisplayDataAndTime(ByVal dt As DataTable, ByVal sch As Common.Schema.BillingPeriodRun)
        Dim col As DataColumn
        col = dt.Columns(sch.Fn(Common.Schema.BillingPeriodRun.Fields.BillingEndDate))
        Common.Display.Properties.ColumnDataFormat(col) = CoreBase.Binding.ADONet.Properties.DataFormat.LocalizeDateTime

        col = dt.Columns(sch.Fn(Common.Schema.BillingPeriodRun.Fields.BillingStartDate))
        Common.Display.Properties.ColumnDataFormat(col) = CoreBase.Binding.ADONet.Properties.DataFormat.LocalizeDateTime

        col = dt.Columns(sch.Fn(Common.Schema.BillingPeriodRun.Fields.Finalize_Date))
        Common.Display.Properties.ColumnDataFormat(col) = CoreBase.Binding.ADONet.Properties.DataFormat.LocalizeDateTime

        col = dt.Columns(sch.Fn(Common.Schema.BillingPeriodRun.Fields.Release_Date))
        Common.Display.Properties.ColumnDataFormat(col) = CoreBase.Binding.ADONet.Properties.DataFormat.LocalizeDateTime
    End Sub
#End Region

#Region " FB60 "
    ''' <summary>
    ''' Lists the FB60 rows. ListFB60ByFunded shows the same data grouped by funded program, and
    ''' TotalFB60 sums the same display's source.
    ''' </summary>
    Private Sub ListFB60(ByVal p_modelState As Utilities.ModelState)
        Me.DoList(p_modelState,
            New CAIRS.Common.Display.Keys.FundedProgramDynamicBillingFB60.DisplayList, True)
    End Sub
    Private Sub ListFB60ByFunded(ByVal p_modelState As Utilities.ModelState)
        Me.DoList(p_modelState,
            New CAIRS.Common.Display.Keys.FundedProgramDynamicBillingFB60.DisplayListGroupByFunded, True)
    End Sub
    ''' <summary>
    ''' Sums the account charges (Pending_Account_Charges) of FB60 rows for the parent in GUID; the FV50 total works the same way.
    ''' </summary>
    Private Sub TotalFB60(ByVal p_modelState As Utilities.ModelState)
        ' The sum column is resolved through the list display's own schema, so SUM runs against
        ' the same source the FB60 list reads.
        Dim list As New CAIRS.Common.Display.Keys.FundedProgramDynamicBillingFB60.DisplayList
        Dim sumField As String = list.SchemaRef.Fn(Common.Schema.BillingPeriodFB60.Fields.Pending_Account_Charges)
        LoadTotalFromSummary(p_modelState, list, sumField)
    End Sub

    ''' <summary>
    ''' Points the insert/update display at the FB60 list before the base update, so the response
    ''' renders that list. The setting is written to m_settings and stays in effect for later calls
    ''' on this instance.
    ''' </summary>
    Private Sub UpdateFB60(ByVal p_ModelState As Utilities.ModelState)
        Me.m_settings.Displays.InsertUpdate = "FundedProgramDynamicBillingFB60.List"
        MyBase.DoUpdate(p_ModelState)
    End Sub
#End Region

#Region " FV50 "
    Private Sub ListFV50(ByVal p_modelState As Utilities.ModelState)
        Me.DoList(p_modelState,
            New CAIRS.Common.Display.Keys.FundedProgramDynamicBillingFV50.DisplayList, True)
    End Sub
    Private Sub ListFV50ByFunded(ByVal p_modelState As Utilities.ModelState)
        Me.DoList(p_modelState,
            New CAIRS.Common.Display.Keys.FundedProgramDynamicBillingFV50.DisplayListGroupByFunded, True)
    End Sub
    ''' <summary>
    ''' Same as TotalFB60 but against the FV50 display and its Pending_Account_Charges field. The
    ''' result likewise lands in "Total_Amount".
    ''' </summary>
    Private Sub TotalFV50(ByVal p_modelState As Utilities.ModelState)
        Dim list As New CAIRS.Common.Display.Keys.FundedProgramDynamicBillingFV50.DisplayList
        Dim sumField As String = list.SchemaRef.Fn(Common.Schema.BillingPeriodFV50.Fields.Pending_Account_Charges)
        LoadTotalFromSummary(p_modelState, list, sumField)
    End Sub

    ''' <summary>
    ''' Same as UpdateFB60 but for FV50. Both methods write the same setting, so whichever ran last
    ''' decides the display for later updates on this instance.
    ''' </summary>
    Private Sub UpdateFV50(ByVal p_ModelState As Utilities.ModelState)
        Me.m_settings.Displays.InsertUpdate = "FundedProgramDynamicBillingFV50.List"
        MyBase.DoUpdate(p_ModelState)
    End Sub
#End Region

    ''' <summary>
    ''' Builds four warning items for the run named by GUID and stores them, sorted, under
    ''' "DTOList". The bill-completion check receives the loaded run DTO, while the other three
    ''' checks are given only the GUID and do their own lookups.
    ''' </summary>
    Private Sub ListWarnings(ByVal p_modelState As Utilities.ModelState)
        Dim recId As System.Guid = Utilities.GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))
        Dim billRunDto As Unique.DTO.Table.BillingPeriodRun.DTOBasic = DAO.BillingRun.LoadBillingRun(recId)
        Dim warnings As New List(Of Unique.Model.GoodBadItemModel)

        warnings.Add(Unique.Framework.Billing.Dynamic.Warnings.BillingWarnings.LoadWarningVerifyBillCompleted(billRunDto))
        warnings.Add(Unique.Framework.Billing.Dynamic.Warnings.BillingWarnings.LoadWarningForAccountsWithNegativeBalance(recId))
        warnings.Add(Unique.Framework.Billing.Dynamic.Warnings.BillingWarnings.LoadWarningForInvoiceTotalsMatch(recId))
        warnings.Add(Unique.Framework.Billing.Dynamic.Warnings.BillingWarnings.LoadWarningForAccountsWithoutFundedProgram(recId))

        ' The order shown comes from GoodBadItemModel.Sort, not from the order in which the checks
        ' were added above.
        p_modelState.HashTable("DTOList") = Unique.Model.GoodBadItemModel.Sort(warnings)
    End Sub

    ''' <summary>
    ''' Prepares the insert form by adding fiscal years, through BillingPeriod, and every billing
    ''' period to the model. Nothing is saved here.
    ''' </summary>
    Protected Overrides Sub DoInsertBegin(ByVal p_modelState As Utilities.ModelState)
        BillingPeriod.AddFiscalYearDTOListToModel(p_modelState)
        Me.AddBillingPeriodDTOListToModel(p_modelState)
    End Sub
    Private Sub AddBillingPeriodDTOListToModel(ByVal p_modelState As Utilities.ModelState)
        'billing periods
        Dim columns As CoreBase.Root.DAOCore.DAODataCommand.ArgsBaseQueryInfo = CoreBase.Root.DAOCore.DAODataCommand.ArgsBaseQueryInfo.NewWithLists()
        ' Sorts by Billing_Start_Date ascending, so the oldest period comes first in the list.
        columns.OrderByDefaultList.Add(New CoreBase.Root.DAOCore.DAODataCommand.SortItem("Billing_Start_Date", CoreBase.Root.DAOCore.DAODataCommand.SortItem.SortDirection.Ascending))
        Using cmd As New CoreBase.Root.DAOCore.DAODataCommand.StandardLoadByCriteria(Of Unique.DTO.Table.BillingPeriod.DTOBasic)(columns)
            ' LoadAll is given only a sort order and no criteria, so every billing period is
            ' returned and placed under "BillingPeriod".
            Dim billingPeriods As List(Of Unique.DTO.Table.BillingPeriod.DTOBasic) = cmd.LoadAll()
            p_modelState.HashTable("BillingPeriod") = billingPeriods
        End Using
    End Sub

    ''' <summary>
    ''' Inserts a new run after the funding checks pass. It expects the run DTO under "DTOSingle",
    ''' the default account under "BillingAccountGUID" and, for non-standard runs, the vendor
    ''' invoice under "RelatedGUID". Any failed check throws an ApplicationException before anything
    ''' is written.
    ''' </summary>
    Protected Overrides Sub DoInsert(ByVal p_ModelState As Utilities.ModelState)
        Dim runDto As Unique.DTO.Table.BillingPeriodRun.DTOBasic = CType(p_ModelState.HashTable("DTOSingle"), Unique.DTO.Table.BillingPeriodRun.DTOBasic)
        Dim accGuid As System.Guid = DirectCast(p_ModelState.HashTable("BillingAccountGUID"), System.Guid)
        Dim invGuid As System.Guid = CType(p_ModelState.HashTable("RelatedGUID"), System.Guid)
        ' The default account must be linked to a funded program. TrySingle looks up the
        ' association by BillingAccountGUID, and if no row is found the insert stops with a
        ' message.
        Dim assoc As Unique.DTO.Table.BillingFundedProgramAccountAssoc.DTOBasic = CoreBase.Root.DAOCore.DAODataCommand.CommonQuery(Of Unique.DTO.Table.BillingFundedProgramAccountAssoc.DTOBasic).TrySingle(accGuid, "BillingAccountGUID")

        If assoc Is Nothing Then Throw New ApplicationException("The Default Account for this fiscal year is not associated with a funded program. Please correct this problem before running a bill.")

        ' Standard runs are blocked when GetBillingRunsWithErrors returns any rows, and their
        ' default account must report at least 1 available. Every other run type instead checks
        ' that the account covers the invoice total.
        If runDto.BillingRunType = Unique.DTO.Table.BillingPeriodRun.BillingRunType.Standard Then
            Dim billingRunsWithErrors As List(Of Unique.Framework.Billing.Dynamic.Warnings.BillingRunInfo) = GetBillingRunsWithErrors(runDto)
            If billingRunsWithErrors.Any Then
                Dim errorMessage As String = GetBillingRunErrorsMessage(billingRunsWithErrors)
                Throw New ApplicationException(errorMessage)
            End If

            ' Example: an available amount of 0.50 is less than 1, so the query returns 1 and the
            ' insert throws. An amount of exactly 1.00 passes.
            If DefaultAccountIsEmptyOrNegative(accGuid) = True Then
                Throw New ApplicationException("The Default Account must have more than $1. Please add more money to the Default Account.")
            End If
        Else
            ' Example: an invoice total of 5000 against 4000 available gives 5000 > 4000, so the
            ' query returns 1 and the insert throws. Equal amounts pass.
            If DefaultAccountNeedsMoney(accGuid, invGuid) = True Then
                Throw New ApplicationException("The Default Account does not have enough money to cover this invoice. Please add more money to the Default Account.")
            End If
        End If

        If Not runDto Is Nothing Then
            Using insCmd As New CoreBase.Root.DAOCore.DAODataCommand.StandardInsert(Of Unique.DTO.Table.BillingPeriodRun.DTOBasic)
                ' CreationDate is set to local server time just before the insert.
                runDto.CreationDate = DateTime.Now()
                If Not IsNothing(p_ModelState.HashTable("InvoiceDate")) Then
                    ' When an invoice date is supplied, it becomes the exchange-rate date. If it
                    ' cannot be read as a date, TryDate falls back to now. Without the key, the
                    ' DTO keeps whatever value it already had.
                    runDto.EffectiveDateForExchangeRate = Utilities.ConvHelper.TryDate(p_ModelState.HashTable("InvoiceDate"), DateTime.Now())
                End If
                insCmd.Insert(runDto)
            End Using

            ' Hands the new run's GUID back to the caller through the state. The value is read
            ' from the DTO after Insert has run.
            p_ModelState.HashTable("GUID") = runDto.GUID
        Else
            Throw New System.ApplicationException("Expected data not found for new billing period run.")
        End If
    End Sub
    ''' <summary>
    ''' Finds released runs that block a standard run. Periods are joined to their runs and, where
    ''' present, to the runs' vendor invoices. The CROSS APPLY keeps only periods in the same fiscal
    ''' year as the selected period that start no later than it, and the WHERE keeps runs with
    ''' PreviouslyReleased = 1. Each returned row becomes one BillingRunInfo.
    ''' </summary>
    Private Function GetBillingRunsWithErrors(ByVal runDto As Unique.DTO.Table.BillingPeriodRun.DTOBasic) As List(Of Unique.Framework.Billing.Dynamic.Warnings.BillingRunInfo)
        Dim mgr = CoreBase.Root.DAOCore.DAOFactory.CreateGeneralDAOManager(Nothing)
        Dim sql As CoreBase.Root.DAOCore.ICommandBuilder = mgr.CreateCommandBuilder()
        Dim qry As New QuerySchema
        ' The invoice number is aliased to InvoiceNumber so it maps onto BillingRunInfo. The other
        ' selected columns rely on their own field names matching that type's properties.
        sql.AppendRaw($" SELECT {qry.schInv.Fn(Common.Schema.VendorInvoice.Fields.Payment_Terms, True)}, {qry.schInv.Fn(Common.Schema.VendorInvoice.Fields.Invoice_Date, True)},")
        sql.AppendRaw($" {qry.schInv.Fn(Common.Schema.VendorInvoice.Fields.Invoice_Number, True)} AS InvoiceNumber, {qry.schBillRun.Fn(Common.Schema.BillingPeriodRun.Fields.Creation_Date, True)}, {qry.schBillRun.Fn(Common.Schema.BillingPeriodRun.Fields.Billing_Run_Type, True)}")
        sql.AppendRaw($" FROM {qry.schBillPeriod.TableName} ")
        ' The builder appends text in sequence, so joins, then the cross apply, then the WHERE
        ' must be added in exactly this order for the SQL to be valid.
        Call GetJoinsForErrorCheck(sql)
        Call GetCrossApplyForErrorCheck(sql)
        Call GetWhereForErrorCheck(sql)

        Dim reportingDatabase As New Unique.Lib.Model.Display.CairsSqlServerDB

        ' The run's BillingPeriodGUID is the only positional argument, so it binds to the @0 used
        ' inside the cross apply.
        Return reportingDatabase.Fetch(Of Unique.Framework.Billing.Dynamic.Warnings.BillingRunInfo)(sql.GetSqlQuery, runDto.BillingPeriodGUID)
    End Function
    ''' <summary>
    ''' The inner join keeps only periods that have runs. The left join keeps runs that have no
    ''' vendor invoice, and for those runs the invoice columns come back null.
    ''' </summary>
    Private Sub GetJoinsForErrorCheck(ByVal sql As CoreBase.Root.DAOCore.ICommandBuilder)
        Dim qry As New QuerySchema

        sql.AddInnerJoin(qry.schBillPeriod.TableName, qry.schBillPeriod.Fn(Common.Schema.BillingPeriod.Fields.GUID),
                         qry.schBillRun.TableName, qry.schBillRun.Fn(Common.Schema.BillingPeriodRun.Fields.BillingPeriodGUID), False, Nothing, False)
        sql.AddLeftOuterJoin(qry.schBillRun.TableName, qry.schBillRun.Fn(Common.Schema.BillingPeriodRun.Fields.VendorInvoiceGUID),
                             qry.schInv.TableName, qry.schInv.Fn(Common.Schema.VendorInvoice.Fields.GUID), False, Nothing, False)
    End Sub
    ''' <summary>
    ''' The subquery re-reads the selected period under its own alias and compares it with each
    ''' outer period. Example: if the selected period starts 1 March in fiscal year X, an outer
    ''' period in X starting 1 January matches, one starting 1 April does not, and no period in
    ''' another fiscal year matches.
    ''' </summary>
    Private Sub GetCrossApplyForErrorCheck(ByVal sql As CoreBase.Root.DAOCore.ICommandBuilder)
        Dim qry As New QuerySchema
        Dim selectedPeriodAlias As String = "SelectedBillingPeriod"
        Dim filterPeriodAlias As String = "BillingFilterPeriod"

        sql.AddCrossApplyClause()
        sql.AppendRaw("(")
        sql.Append($" SELECT * FROM {qry.schBillPeriod.TableName} as {selectedPeriodAlias} ")
        sql.Append($" WHERE {selectedPeriodAlias}.GUID = @0 ")
        sql.Append($" AND {selectedPeriodAlias}.{qry.schBillPeriod.Fn(Common.Schema.BillingPeriod.Fields.FiscalYearGUID)} =
            {qry.schBillPeriod.Fn(Common.Schema.BillingPeriod.Fields.FiscalYearGUID, True)} ")
        sql.Append($" AND {selectedPeriodAlias}.{qry.schBillPeriod.Fn(Common.Schema.BillingPeriod.Fields.Billing_Start_Date)} >=
            {qry.schBillPeriod.Fn(Common.Schema.BillingPeriod.Fields.Billing_Start_Date, True)} ")
        ' Closes the subquery and names it. Because CROSS APPLY drops outer rows when the subquery
        ' returns nothing, this works as a filter.
        sql.AppendRaw($") AS {filterPeriodAlias}")
    End Sub
    ''' <summary>
    ''' The WHERE uses the run table's qualified PreviouslyReleased field compared to 1.
    ''' </summary>
    Private Sub GetWhereForErrorCheck(ByVal sql As CoreBase.Root.DAOCore.ICommandBuilder)
        Dim qry As New QuerySchema
        sql.AddWhereClause()
        sql.Append($" {qry.schBillRun.Fn(Common.Schema.BillingPeriodRun.Fields.PreviouslyReleased, True)} = 1")
    End Sub
    ''' <summary>
    ''' Builds the blocking message: a header, then one line per run showing its type and creation
    ''' date. Cost-transfer runs also show the invoice number and invoice date, and an invoice date
    ''' that cannot be read is shown as today.
    ''' </summary>
    Private Function GetBillingRunErrorsMessage(ByVal billingRuns As List(Of Unique.Framework.Billing.Dynamic.Warnings.BillingRunInfo)) As String
        Dim errorMessage As New System.Text.StringBuilder()

        errorMessage.Append($"There are Billing Runs with errors, so this Cost Transfer cannot proceed.{Environment.NewLine}{Environment.NewLine}")
        errorMessage.Append($"The following Billing Runs have errors that need to be corrected before a Cost Transfer can be run:{Environment.NewLine}")

        For Each run As Unique.Framework.Billing.Dynamic.Warnings.BillingRunInfo In billingRuns
            errorMessage.Append($"{Environment.NewLine}Type: {run.BillingRunType.ToString()} -- Creation Date: {run.CreationDate.ToShortDateString()} ")

            Select Case run.BillingRunType
                Case Unique.DTO.Table.BillingPeriodRun.BillingRunType.CostTransfer
                    errorMessage.Append($"-- Invoice Number: {run.InvoiceNumber} -- Invoice Date: {Utilities.ConvHelper.TryDate(run.InvoiceDate, Date.Now).ToShortDateString()} ")

            End Select


        Next

        Return errorMessage.ToString()
    End Function
    ''' <summary>
    ''' Produces SELECT CASE WHEN ((available-funds subquery) &lt; 1) THEN 1 ELSE 0 END.
    ''' AddFundedAccountClause opens its own parenthesis, and the ") &lt; 1 " appended after it
    ''' closes that parenthesis.
    ''' </summary>
    Private Function DefaultAccountIsEmptyOrNegative(ByVal accGuid As Guid) As Boolean
        Dim mgr = CoreBase.Root.DAOCore.DAOFactory.CreateGeneralDAOManager(Nothing)
        Dim sql As CoreBase.Root.DAOCore.ICommandBuilder = mgr.CreateCommandBuilder()
        Dim balanceIsNegative As Object

        sql.AppendRaw(" SELECT CASE WHEN ( ")
        AddFundedAccountClause(sql, accGuid)
        sql.AppendRaw(") < 1 ")
        sql.AppendRaw(" ) THEN 1 ELSE 0 END")

        ' If the account matches no joined rows, the subquery yields NULL. NULL < 1 is not true in
        ' SQL, so the result is 0 and the method returns False.
        balanceIsNegative = mgr.ExecutionManager.ExecuteScalar(sql.BuildDbCommand(True))

        Return CBool(balanceIsNegative)
    End Function
    ''' <summary>
    ''' Produces SELECT CASE WHEN ((invoice total) &gt; (available funds)) THEN 1 ELSE 0 END. The
    ''' parentheses balance only because of this exact sequence of AppendRaw calls around the two
    ''' clause helpers.
    ''' </summary>
    Private Function DefaultAccountNeedsMoney(ByVal accGuid As Guid, ByVal invoiceGuid As System.Guid) As Boolean
        Dim mgr = CoreBase.Root.DAOCore.DAOFactory.CreateGeneralDAOManager(Nothing)
        Dim sql As CoreBase.Root.DAOCore.ICommandBuilder = mgr.CreateCommandBuilder()
        Dim notEnoughMoney As Object

        sql.AppendRaw(" SELECT CASE WHEN ( ")
        AddVendorClause(sql, invoiceGuid)
        sql.AppendRaw(") > ")
        AddFundedAccountClause(sql, accGuid)
        sql.AppendRaw(" ) THEN 1 ELSE 0 END")

        notEnoughMoney = mgr.ExecutionManager.ExecuteScalar(sql.BuildDbCommand(True))

        ' If either the invoice or the account has no row, one side of the comparison is NULL, the
        ' test is not true, and the method returns False.
        Return CBool(notEnoughMoney)
    End Function
    ''' <summary>
    ''' Appends a bare SELECT of the invoice's TotalInvoiceAmount, filtered by a GUID parameter. It
    ''' adds no parentheses, so the caller must wrap it.
    ''' </summary>
    Private Sub AddVendorClause(ByVal sql As CoreBase.Root.DAOCore.ICommandBuilder, ByVal invoiceGuid As System.Guid)
        Dim invCmn As New Unique.DTO.Table.VendorInvoice.SchemaName
        sql.AppendRaw($" SELECT {invCmn.FnTotalInvoiceAmount(True)} ")
        sql.AppendRaw($" FROM {invCmn.TableOrViewName} ")
        sql.AddWhereClause()
        sql.AddSQLExpression(invCmn.FnGUID(False), "=", invoiceGuid, DbType.Guid)
    End Sub
    ''' <summary>
    ''' Appends an opening parenthesis and a subquery giving the account's available allotment, and
    ''' leaves the closing parenthesis to the caller. For a mission-funded program whose allotment
    ''' is below the literal '10000000', that literal is returned in place of the allotment.
    ''' Otherwise the actual allotment is returned.
    ''' </summary>
    Private Sub AddFundedAccountClause(ByVal sql As CoreBase.Root.DAOCore.ICommandBuilder, ByVal accGuid As Guid)
        Dim billAccCmn As New Unique.DTO.Table.BillingAccount.SchemaName
        Dim fundAccCmn As New Unique.DTO.Table.BillingFundedProgram.SchemaName
        Dim allotAccCmn As New Unique.DTO.Table.BillingFundedProgramAccountAssoc.SchemaName

        ' {True} interpolates as the text True, so the mission-funded flag is compared with the
        ' string 'True'.
        sql.AppendRaw($"( SELECT CASE WHEN {fundAccCmn.FnMissionFunded(True)} = '{True}' ")
        sql.AppendRaw($" AND {allotAccCmn.FnAvailableAllotment(True)} < '10000000' ")
        sql.AppendRaw($" THEN '10000000' ELSE {allotAccCmn.FnAvailableAllotment(True)} END")
        sql.AppendRaw(" FROM ")
        ' Joins billing account to the association and the association to the funded program, then
        ' filters on the account GUID. An account without an association returns no rows.
        sql.AddInnerJoin(billAccCmn.TableOrViewName(), billAccCmn.FnGUID(False), allotAccCmn.TableOrViewName(), allotAccCmn.FnBillingAccountGUID(False), True, Nothing, False)
        sql.AddInnerJoin(allotAccCmn.TableOrViewName(), allotAccCmn.FnFundedProgramGUID(False), fundAccCmn.TableOrViewName(), fundAccCmn.FnGUID(False), False, Nothing, False)
        sql.AddWhereClause()
        sql.AddSQLExpression(billAccCmn.FnGUID(True), "=", accGuid, DbType.Guid)
    End Sub

    ''' <summary>
    ''' Lists the aggregates of one run. TotalSinglePeriodAggregate sums the same display.
    ''' </summary>
    Private Sub ListSinglePeriodAggregate(ByVal p_modelState As Utilities.ModelState)
        Me.DoList(p_modelState,
            New Unique.CAIRS.Common.Display.Keys.BillingRun.DisplayListAggregateByRun, True)
    End Sub
    ''' <summary>
    ''' Totals the Total_Amount field of the run's aggregates through the summary query.
    ''' </summary>
    Private Sub TotalSinglePeriodAggregate(ByVal p_modelState As Utilities.ModelState)
        Dim list As New CAIRS.Common.Display.Keys.BillingRun.DisplayListAggregateByRun
        Dim sumField As String = list.SchemaRef.Fn(Common.Schema.BillingPeriodAggregate.Fields.Total_Amount)
        LoadTotalFromSummary(p_modelState, list, sumField)
    End Sub
    ''' <summary>
    ''' Selects one aggregate through the base DoSelect overload that takes an explicit display key,
    ''' so the aggregate form is shown instead of the run form.
    ''' </summary>
    Private Sub SelectAggregate(ByVal p_modelState As Utilities.ModelState)
        DoSelect(p_modelState, "BillingPeriodAggregate.InsertUpdate")
    End Sub
    ''' <summary>
    ''' Drill-down from one aggregate to the source rows behind it. The aggregate named by GUID is
    ''' loaded, and its cost type picks the detail list: call record, discrepancy or charge. Any
    ''' other cost type throws NotImplementedException.
    ''' </summary>
    Private Sub ListAggregateDetail(ByVal p_modelState As Utilities.ModelState)
        Dim build As New Unique.CAIRS.DAO.BillingRun.AggregateDetailArgs
        build.Load(p_modelState)

        Dim costType As Unique.DTO.Table.BillingPeriodAggregate.CostType = build.GetCostType()
        Select Case costType
            Case Unique.DTO.Table.BillingPeriodAggregate.CostType.Call_Record
                ListAggregateDetail_CallRecord(build)

            Case Unique.DTO.Table.BillingPeriodAggregate.CostType.Discrepancy
                ListAggregateDetail_Discrepancy(build)

            Case Unique.DTO.Table.BillingPeriodAggregate.CostType.Charge
                ListAggregateDetail_CallCharges(build)

            Case Else
                ThrowCostTypeNotImplemented(costType)
        End Select
    End Sub
    ''' <summary>
    ''' Filters imported charges to the aggregate's run and its seven grouping keys. A key passed as
    ''' a nullable Guid without a value becomes an IS NULL test, so rows with an empty key match
    ''' only aggregates whose key is also empty.
    ''' </summary>
    Private Sub ListAggregateDetail_CallCharges(ByVal args As AggregateDetailArgs)
        Dim list As New CAIRS.Common.Display.Keys.BillingRun.DisplayListImportedCallChargesByRun

        'define search
        Dim grp As New Utilities.Search.Group(Utilities.Search.SearchOperator.[AND])
        grp.Items.Add(Me.NewGuidSearch(list.SchemaRef.Fn(Common.Schema.BillingPeriodImportedCharges.Fields.BillingRunGUID), args.Aggregate.BillingRunGUID))
        grp.Items.Add(Me.NewGuidSearch(list.SchemaRef.Fn(Common.Schema.BillingPeriodImportedCharges.Fields.BillingAccountGUID), args.Aggregate.BillingAccountGUID))
        grp.Items.Add(Me.NewGuidSearch(list.SchemaRef.Fn(Common.Schema.BillingPeriodImportedCharges.Fields.OrganizationGUID), args.Aggregate.OrganizationGUID))
        grp.Items.Add(Me.NewGuidSearch(list.SchemaRef.Fn(Common.Schema.BillingPeriodImportedCharges.Fields.SiteGUID), args.Aggregate.SiteGUID))
        grp.Items.Add(Me.NewGuidSearch(list.SchemaRef.Fn(Common.Schema.BillingPeriodImportedCharges.Fields.TypeOfServiceGUID), args.Aggregate.TypeOfServiceGUID))
        grp.Items.Add(Me.NewGuidSearch(list.SchemaRef.Fn(Common.Schema.BillingPeriodImportedCharges.Fields.VendorGUID), args.Aggregate.VendorGUID))
        grp.Items.Add(Me.NewGuidSearch(list.SchemaRef.Fn(Common.Schema.BillingPeriodImportedCharges.Fields.CustomerCodeGUID), args.Aggregate.CustomerCodeGUID))
        ' Merges the filter into the standard search-group entry of the stored ModelState. DoList
        ' then applies it along with any search the caller had already set.
        Utilities.Search.Helper.MergeSearchToModel(args.ModelState, grp, "SearchController_SearchGroup")

        'List data
        DoList(args.ModelState, list, False)
    End Sub
    ''' <summary>
    ''' The discrepancy detail is filtered only by run and vendor.
    ''' </summary>
    Private Sub ListAggregateDetail_Discrepancy(ByVal args As AggregateDetailArgs)
        Dim list As New CAIRS.Common.Display.Keys.BillingRun.DisplayListInvoiceDiscrepanciesByRun

        'define search
        Dim grp As New Utilities.Search.Group(Utilities.Search.SearchOperator.[AND])
        grp.Items.Add(Me.NewGuidSearch(list.SchemaRef.Fn(Common.Schema.BillingPeriodInvoice.Fields.BillingRunGUID), args.Aggregate.BillingRunGUID))
        grp.Items.Add(Me.NewGuidSearch(list.SchemaRef.Fn(Common.Schema.BillingPeriodInvoice.Fields.VendorGUID), args.Aggregate.VendorGUID))
        Utilities.Search.Helper.MergeSearchToModel(args.ModelState, grp, "SearchController_SearchGroup")

        'List data
        DoList(args.ModelState, list, False)
    End Sub
    ''' <summary>
    ''' System-call aggregates throw before any search is built. Other call records are filtered on
    ''' six keys; unlike charges, vendor is not one of them.
    ''' </summary>
    Private Sub ListAggregateDetail_CallRecord(ByVal args As AggregateDetailArgs)
        Dim billActionType As Unique.DTO.Table.BillingPeriodAggregate.BillingActionType = args.GetBillActionType
        If billActionType = Unique.DTO.Table.BillingPeriodAggregate.BillingActionType.System_Call Then
            Throw New NotImplementedException("List action has not been implemented for system calls.")
        End If

        Dim list As New CAIRS.Common.Display.Keys.BillingRun.DisplayListImportedCallsByRun

        'define search
        Dim grp As New Utilities.Search.Group(Utilities.Search.SearchOperator.[AND])
        grp.Items.Add(Me.NewGuidSearch(list.SchemaRef.Fn(Common.Schema.BillingPeriodImportedCalls.Fields.BillingRunGUID), args.Aggregate.BillingRunGUID))
        grp.Items.Add(Me.NewGuidSearch(list.SchemaRef.Fn(Common.Schema.BillingPeriodImportedCalls.Fields.BillingAccountGUID), args.Aggregate.BillingAccountGUID))
        grp.Items.Add(Me.NewGuidSearch(list.SchemaRef.Fn(Common.Schema.BillingPeriodImportedCalls.Fields.OrganizationGUID), args.Aggregate.OrganizationGUID))
        grp.Items.Add(Me.NewGuidSearch(list.SchemaRef.Fn(Common.Schema.BillingPeriodImportedCalls.Fields.SiteGUID), args.Aggregate.SiteGUID))
        grp.Items.Add(Me.NewGuidSearch(list.SchemaRef.Fn(Common.Schema.BillingPeriodImportedCalls.Fields.TypeOfServiceGUID), args.Aggregate.TypeOfServiceGUID))
        grp.Items.Add(Me.NewGuidSearch(list.SchemaRef.Fn(Common.Schema.BillingPeriodImportedCalls.Fields.CustomerCodeGUID), args.Aggregate.CustomerCodeGUID))
        Utilities.Search.Helper.MergeSearchToModel(args.ModelState, grp, "SearchController_SearchGroup")

        'List data
        DoList(args.ModelState, list, False)
    End Sub

    ''' <summary>
    ''' Builds an equality search on a GUID column, typed as DbType.Guid.
    ''' </summary>
    Private Function NewGuidSearch(fnGuid As String, value As Guid) As Utilities.Search.Item
        Return New Utilities.Search.Item(fnGuid, "=", value, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None)
    End Function
    ''' <summary>
    ''' Nullable variant: with a value, it delegates to the equality overload. Without one, it emits
    ''' "column IS NULL", because "= NULL" never matches in SQL.
    ''' </summary>
    Private Function NewGuidSearch(fnGuid As String, value As Guid?) As Utilities.Search.Item
        If value.HasValue Then Return NewGuidSearch(fnGuid, value.Value)
        Return New Utilities.Search.Item(fnGuid, " IS ", DBNull.Value, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None)
    End Function
    ''' <summary>
    ''' Single-field total: wraps the field in SUM, runs the summary query and takes the first cell
    ''' as a Decimal. That cell becomes 0 when it cannot be converted, for example when SUM over no
    ''' rows returns NULL. The value is stored in "Total_Amount" and also returned.
    ''' </summary>
    Private Function LoadTotalFromSummary(ByVal p_modelState As Utilities.ModelState, ByVal displayItem As Common.Display.Interfaces.DisplayItemBase, ByVal fieldToSubTotal As String) As Decimal
        Dim lstFields As New List(Of CoreBase.Root.DAOCore.DAODataCommand.ISelectField)
        lstFields.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateMatching(fieldToSubTotal, Utilities.SQLAggregateFunction.SUM))

        Dim ds As DataSet = LoadTotalFromSummary(p_modelState, displayItem, lstFields)
        Dim cost As Decimal = GetCostFromFirstDataSetRow(ds, 0)
        p_modelState.HashTable("Total_Amount") = cost
        Return cost
    End Function
    ''' <summary>
    ''' Reads cell 0 of row 0 of the first table. An empty result throws here. In multi-field totals
    ''' this is the first SUM requested.
    ''' </summary>
    Private Function GetCostFromFirstDataSetRow(ByVal ds As DataSet, Optional ByVal columnIndex As Integer = 0) As Decimal
        Dim dr As DataRow = ds.Tables(0).Rows(0)
        Return Utilities.ConvHelper.TryDecimal(dr(0), 0D) 'Cost..is first returned column.
    End Function
    ''' <summary>
    ''' Runs the summary list in a separate ModelState so the query setup does not touch the
    ''' caller's state. Only the free-text search and a combined search group are copied in. The
    ''' group ANDs the display's parent-GUID field, equal to HashTable("GUID"), with any existing
    ''' search group nested inside it. The resulting DataSet is copied back under "DataSet".
    ''' </summary>
    Private Function LoadTotalFromSummary(ByVal p_modelState As Utilities.ModelState, ByVal displayItem As Common.Display.Interfaces.DisplayItemBase, ByVal lstFields As List(Of CoreBase.Root.DAOCore.DAODataCommand.ISelectField)) As DataSet
        Dim search As String = Utilities.StringManip.ObjectToString(p_modelState.HashTable("SearchController_SearchText"))
        Dim param As New Utilities.ModelState(p_modelState.ActionKey)
        If Not String.IsNullOrEmpty(search) Then param.HashTable("SearchController_SearchText") = search
        Dim parentGuid As Guid = Utilities.GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))
        Dim searchG As New Utilities.Search.Group(Utilities.Search.SearchOperator.[AND])
        searchG.Items.Add(New Utilities.Search.Item(displayItem.ParentGUIDFieldName, "=", parentGuid, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None))
        Dim searchDetail As Utilities.Search.Group = CType(p_modelState.HashTable("SearchController_SearchGroup"), Utilities.Search.Group)
        If Not searchDetail Is Nothing Then searchG.Groups.Add(searchDetail)
        param.HashTable("SearchController_SearchGroup") = searchG

        Dim qryMan As CoreBase.Root.DAOCore.IDAOManager = CoreBase.Root.DAOCore.DAOFactory.CreateGeneralDAOManager(Nothing)
        Dim querySql As CoreBase.Root.DAOCore.ICommandBuilder = qryMan.CreateCommandBuilder()
        ' The aggregate select fields are rendered to SQL text and passed as the extra select
        ' fragment of the summary list. The other optional fragments are left empty.
        querySql.AddFieldsForSelectClause(lstFields)
        Dim select_add_field As String = querySql.ToString()
        DoSummaryList(param, displayItem.DisplayKey, String.Empty, select_add_field, String.Empty)

        Dim ds As DataSet = CType(param.HashTable("DataSet"), DataSet)
        p_modelState.HashTable("DataSet") = ds
        Return ds
    End Function

    ''' <summary>
    ''' Shared loader that reads one run by GUID. AggregateDetailArgs and ListWarnings both use it.
    ''' </summary>
    Friend Shared Function LoadBillingRun(ByVal recordGuid As System.Guid) As Unique.DTO.Table.BillingPeriodRun.DTOBasic
        Using cmd As New CoreBase.Root.DAOCore.DAODataCommand.StandardLoadSingle(Of Unique.DTO.Table.BillingPeriodRun.DTOBasic)
            Return cmd.ForceLoadDataByGuid(recordGuid)
        End Using
    End Function
    ''' <summary>
    ''' Lists the run's invoice discrepancies. TotalInvoiceAmount uses this display for runs that
    ''' are not cost transfers.
    ''' </summary>
    Private Sub ListVendorInvoice(ByVal p_modelState As Utilities.ModelState)
        DoList(p_modelState,
            New CAIRS.Common.Display.Keys.BillingRun.DisplayListInvoiceDiscrepanciesByRun, True)
    End Sub
    ''' <summary>
    ''' Chooses the display by run type: cost-transfer runs sum their related cost-transfer
    ''' invoices, and other runs sum their discrepancy list. Both request SUM of
    ''' Discrepancy_Transfer_Amount and then SUM of Total_Invoice_Amount. Only the first sum is
    ''' returned, and the DataSet holding both is left under "DataSet". Unlike the single-field
    ''' total, this path does not write "Total_Amount".
    ''' </summary>
    Private Function TotalInvoiceAmount(ByVal p_modelState As Utilities.ModelState) As Decimal
        Dim parentGuid As Guid = Utilities.GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))
        ' Single loads the run by its GUID. Its BillingRunType then decides which display the
        ' totals use.
        Dim billingRunDto As Unique.DTO.Table.BillingPeriodRun.DTOBasic = CoreBase.Root.DAOCore.DAODataCommand.CommonQuery(Of Unique.DTO.Table.BillingPeriodRun.DTOBasic).Single(parentGuid)

        If billingRunDto.BillingRunType = Unique.DTO.Table.BillingPeriodRun.BillingRunType.CostTransfer Then
            Dim list As New CAIRS.Common.Display.Keys.BillingRun.DisplayListRelatedCostTransferInvoices
            Dim lstFields As New List(Of CoreBase.Root.DAOCore.DAODataCommand.ISelectField)
            lstFields.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateMatching(list.SchemaRef.Fn(Common.Schema.BillingPeriodInvoice.Fields.Discrepancy_Transfer_Amount), Utilities.SQLAggregateFunction.SUM))
            lstFields.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateMatching(list.SchemaRef.Fn(Common.Schema.BillingPeriodInvoice.Fields.Total_Invoice_Amount), Utilities.SQLAggregateFunction.SUM))

            Dim ds As DataSet = LoadTotalFromSummary(p_modelState, list, lstFields)
            Dim cost As Decimal = GetCostFromFirstDataSetRow(ds, 0)

            Return cost

        Else
            Dim list As New CAIRS.Common.Display.Keys.BillingRun.DisplayListInvoiceDiscrepanciesByRun
            Dim lstFields As New List(Of CoreBase.Root.DAOCore.DAODataCommand.ISelectField)
            lstFields.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateMatching(list.SchemaRef.Fn(Common.Schema.BillingPeriodInvoice.Fields.Discrepancy_Transfer_Amount), Utilities.SQLAggregateFunction.SUM))
            lstFields.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateMatching(list.SchemaRef.Fn(Common.Schema.BillingPeriodInvoice.Fields.Total_Invoice_Amount), Utilities.SQLAggregateFunction.SUM))

            Dim ds As DataSet = LoadTotalFromSummary(p_modelState, list, lstFields)
            Dim cost As Decimal = GetCostFromFirstDataSetRow(ds, 0)

            Return cost

        End If

    End Function

    ''' <summary>
    ''' Lists the related cost-transfer invoices, using the same display as the cost-transfer branch
    ''' of TotalInvoiceAmount.
    ''' </summary>
    Private Sub ListCostTransferInvoices(ByVal p_modelState As Utilities.ModelState)
        DoList(p_modelState,
            New CAIRS.Common.Display.Keys.BillingRun.DisplayListRelatedCostTransferInvoices, True)
    End Sub

#Region " Transfers "
    ''' <summary>
    ''' Reads the cost type that the caller stored under the CostType field's name in the state.
    ''' </summary>
    Private Function GetTransferShowValueOption(ByVal p_modelState As Utilities.ModelState) As Unique.DTO.Table.BillingPeriodAggregate.CostType
        Return CType(p_modelState.HashTable(Common.Schema.BillingPeriodAggregate.Fields.CostType.ToString), Unique.DTO.Table.BillingPeriodAggregate.CostType)
    End Function

    ''' <summary>
    ''' Call-record transfers and charge transfers each have their own display. Any other cost type
    ''' throws NotImplementedException.
    ''' </summary>
    Private Sub ListTransfers(ByVal p_modelState As Utilities.ModelState)
        Dim costType As Unique.DTO.Table.BillingPeriodAggregate.CostType = GetTransferShowValueOption(p_modelState)
        Select Case costType
            Case Unique.DTO.Table.BillingPeriodAggregate.CostType.Call_Record
                DoList(p_modelState, New CAIRS.Common.Display.Keys.BillingPeriodCallTransfer.DisplayList, True)
            Case Unique.DTO.Table.BillingPeriodAggregate.CostType.Charge
                DoList(p_modelState, New CAIRS.Common.Display.Keys.BillingPeriodCallChargeTransfer.DisplayList, True)
            Case Else
                ThrowCostTypeNotImplemented(costType)
        End Select
    End Sub
    ''' <summary>
    ''' Always throws, naming the cost type in the message. Callers use it as the final case of
    ''' their Select Case.
    ''' </summary>
    Private Sub ThrowCostTypeNotImplemented(ByVal optionValue As Unique.DTO.Table.BillingPeriodAggregate.CostType)
        Throw New NotImplementedException("Cost Type, " & optionValue.ToString & ", has not been implemented.")
    End Sub
    ''' <summary>
    ''' Sums both the transfer-from and transfer-to totals, in that column order. Because the
    ''' DataSet overload is used, the results are available only through HashTable("DataSet"), not
    ''' "Total_Amount".
    ''' </summary>
    Private Sub TotalTransfers(ByVal p_modelState As Utilities.ModelState)
        Dim costType As Unique.DTO.Table.BillingPeriodAggregate.CostType = GetTransferShowValueOption(p_modelState)
        Select Case costType
            Case Unique.DTO.Table.BillingPeriodAggregate.CostType.Call_Record
                Dim list = New Unique.CAIRS.Common.Display.Keys.BillingPeriodCallTransfer.DisplayList
                Dim lstFields As New List(Of CoreBase.Root.DAOCore.DAODataCommand.ISelectField)
                lstFields.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateMatching(list.SchemaRef.Fn(Common.Schema.View.DynamicBillingCallTransfer.Fields.Transfer_From_Total_Amount), Utilities.SQLAggregateFunction.SUM))
                lstFields.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateMatching(list.SchemaRef.Fn(Common.Schema.View.DynamicBillingCallTransfer.Fields.Transfer_To_Total_Amount), Utilities.SQLAggregateFunction.SUM))
                LoadTotalFromSummary(p_modelState, list, lstFields)
            Case Unique.DTO.Table.BillingPeriodAggregate.CostType.Charge
                Dim list = New Unique.CAIRS.Common.Display.Keys.BillingPeriodCallChargeTransfer.DisplayList
                Dim lstFields As New List(Of CoreBase.Root.DAOCore.DAODataCommand.ISelectField)
                lstFields.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateMatching(list.SchemaRef.Fn(Common.Schema.View.DynamicBillingCallChargeTransfer.Fields.Transfer_From_Total_Amount), Utilities.SQLAggregateFunction.SUM))
                lstFields.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateMatching(list.SchemaRef.Fn(Common.Schema.View.DynamicBillingCallChargeTransfer.Fields.Transfer_To_Total_Amount), Utilities.SQLAggregateFunction.SUM))
                LoadTotalFromSummary(p_modelState, list, lstFields)
            Case Else
                ThrowCostTypeNotImplemented(costType)
        End Select
    End Sub
#End Region

#Region " Imported Calls - Call Records "
    ''' <summary>
    ''' Branches on the billing action type held in the state. Credit, New_Item/IMEI_Change and
    ''' Disconnect each AND an equality filter on BillingActionType with any existing search, list
    ''' the imported calls and localize Call_Date_and_Time. Summary builds a grouped request
    ''' instead. System_Call and any unmatched value throw.
    ''' </summary>
    Private Sub ListImportedCalls(ByVal p_modelState As Utilities.ModelState)
        Dim showOption As Unique.DTO.Table.BillingPeriodAggregate.BillingActionType = GetImportedCallShowValueOption(p_modelState)

        Select Case showOption
            Case Unique.DTO.Table.BillingPeriodAggregate.BillingActionType.Credit
                AddImportedCallsSearch(p_modelState, showOption, Common.Schema.BillingPeriodImportedCalls.Fields.BillingActionType.ToString)
                Dim list As New Unique.CAIRS.Common.Display.Keys.BillingRun.DisplayListImportedCallsByRun
                Me.DoList(p_modelState, list, True)
                Dim modifyTable As DataTable = CType(p_modelState.HashTable("DataSet"), DataSet).Tables(0)
                Dim col As DataColumn
                col = modifyTable.Columns(list.SchemaRef.Fn(Common.Schema.BillingPeriodImportedCalls.Fields.Call_Date_and_Time))
                Common.Display.Properties.ColumnDataFormat(col) = Unique.CoreBase.Binding.ADONet.Properties.DataFormat.LocalizeDateTime

            Case Unique.DTO.Table.BillingPeriodAggregate.BillingActionType.New_Item, Unique.DTO.Table.BillingPeriodAggregate.BillingActionType.IMEI_Change
                AddImportedCallsSearch(p_modelState, showOption, Common.Schema.BillingPeriodImportedCalls.Fields.BillingActionType.ToString)
                Dim list As New Unique.CAIRS.Common.Display.Keys.BillingRun.DisplayListImportedCallsByRun
                Me.DoList(p_modelState, list, True)
                Dim modifyTable As DataTable = CType(p_modelState.HashTable("DataSet"), DataSet).Tables(0)
                Dim col As DataColumn
                col = modifyTable.Columns(list.SchemaRef.Fn(Common.Schema.BillingPeriodImportedCalls.Fields.Call_Date_and_Time))
                Common.Display.Properties.ColumnDataFormat(col) = Unique.CoreBase.Binding.ADONet.Properties.DataFormat.LocalizeDateTime

            ' The Disconnect and Summary labels come from Utilities.CostType while the selector is
            ' a BillingActionType. Select Case compares them by underlying numeric value.
            Case Utilities.CostType.Disconnect
                AddImportedCallsSearch(p_modelState, showOption, Common.Schema.BillingPeriodImportedCalls.Fields.BillingActionType.ToString)
                Dim list As New Unique.CAIRS.Common.Display.Keys.BillingRun.DisplayListImportedCallsByRun
                Me.DoList(p_modelState, list, True)
                Dim modifyTable As DataTable = CType(p_modelState.HashTable("DataSet"), DataSet).Tables(0)
                Dim col As DataColumn
                col = modifyTable.Columns(list.SchemaRef.Fn(Common.Schema.BillingPeriodImportedCalls.Fields.Call_Date_and_Time))
                Common.Display.Properties.ColumnDataFormat(col) = Unique.CoreBase.Binding.ADONet.Properties.DataFormat.LocalizeDateTime

            Case Utilities.CostType.Summary
                AddImportedCallsSearchSummary(p_modelState, Common.Schema.BillingPeriodImportedCalls.Fields.BillingActionType.ToString, True)
                ' Flags the request as a summary. AddImportedCallsSearchSummary has just stored
                ' the settings under Summary_GroupByField and Summary_SelectAddToAggregate. This
                ' branch applies no date formatting.
                p_modelState.HashTable("Summary_IsRequested") = True
                Dim list As New Unique.CAIRS.Common.Display.Keys.BillingRun.DisplayListImportedCallsByRun
                Me.DoList(p_modelState, list, True)
                Dim modifyTable As DataTable = CType(p_modelState.HashTable("DataSet"), DataSet).Tables(0)


            Case Unique.DTO.Table.BillingPeriodAggregate.BillingActionType.System_Call
                Throw New NotImplementedException()
            Case Else
                Throw New NotImplementedException()

        End Select
    End Sub
    ''' <summary>
    ''' Totals the Cost of imported calls under the action-type filter, with one branch per option
    ''' as in ListImportedCalls. In the Summary branch the total uses the equality filter on the
    ''' option's own value, not the two-value filter that the Summary list builds.
    ''' </summary>
    Private Sub TotalCalls(ByVal p_modelState As Utilities.ModelState)
        Dim showOption As Unique.DTO.Table.BillingPeriodAggregate.BillingActionType = GetImportedCallShowValueOption(p_modelState)

        Select Case showOption
            Case Unique.DTO.Table.BillingPeriodAggregate.BillingActionType.Credit
                AddImportedCallsSearch(p_modelState, showOption, Common.Schema.BillingPeriodImportedCalls.Fields.BillingActionType.ToString)
                Dim list As New Unique.CAIRS.Common.Display.Keys.BillingRun.DisplayListImportedCallsByRun
                Dim sumField As String = list.SchemaRef.Fn(Common.Schema.BillingPeriodImportedCalls.Fields.Cost)
                LoadTotalFromSummary(p_modelState, list, sumField)
            Case Unique.DTO.Table.BillingPeriodAggregate.BillingActionType.New_Item, Unique.DTO.Table.BillingPeriodAggregate.BillingActionType.IMEI_Change

                AddImportedCallsSearch(p_modelState, showOption, Common.Schema.BillingPeriodImportedCalls.Fields.BillingActionType.ToString)
                Dim list As New Unique.CAIRS.Common.Display.Keys.BillingRun.DisplayListImportedCallsByRun
                Dim sumField As String = list.SchemaRef.Fn(Common.Schema.BillingPeriodImportedCalls.Fields.Cost)
                LoadTotalFromSummary(p_modelState, list, sumField)
            Case Utilities.CostType.Disconnect
                AddImportedCallsSearch(p_modelState, showOption, Common.Schema.BillingPeriodImportedCalls.Fields.BillingActionType.ToString)
                Dim list As New Unique.CAIRS.Common.Display.Keys.BillingRun.DisplayListImportedCallsByRun
                Dim sumField As String = list.SchemaRef.Fn(Common.Schema.BillingPeriodImportedCalls.Fields.Cost)
                LoadTotalFromSummary(p_modelState, list, sumField)
            Case Utilities.CostType.Summary
                AddImportedCallsSearch(p_modelState, showOption, Common.Schema.BillingPeriodImportedCalls.Fields.BillingActionType.ToString)
                Dim list As New Unique.CAIRS.Common.Display.Keys.BillingRun.DisplayListImportedCallsByRun
                Dim sumField As String = list.SchemaRef.Fn(Common.Schema.BillingPeriodImportedCalls.Fields.Cost)
                LoadTotalFromSummary(p_modelState, list, sumField)

            Case Unique.DTO.Table.BillingPeriodAggregate.BillingActionType.System_Call
                Throw New NotImplementedException()
            Case Else
                Throw New NotImplementedException()
        End Select
    End Sub
    ''' <summary>
    ''' Builds an OR group matching the action-type byte values 2 or 3 and nests any existing search
    ''' group inside it. It then stores the group-by columns and a SUM select fragment. The flag
    ''' chooses the calls columns (Extension first) or the charges columns (ItemNumberorName first).
    ''' </summary>
    Private Sub AddImportedCallsSearchSummary(ByVal p_modelState As Utilities.ModelState, ByVal fnBillingActionType As String, ByVal isImportedCalls As Boolean)
        Dim searchG As New Utilities.Search.Group(Utilities.Search.SearchOperator.[OR])
        searchG.Items.Add(New Unique.Utilities.Search.Item(fnBillingActionType, "=", CByte(2), DbType.Byte, "", Utilities.Search.SimpleSqlFunctionType.None))
        searchG.Items.Add(New Unique.Utilities.Search.Item(fnBillingActionType, "=", CByte(3), DbType.Byte, "", Utilities.Search.SimpleSqlFunctionType.None))

        Dim searchDetail As Utilities.Search.Group = CType(p_modelState.HashTable("SearchController_SearchGroup"), Utilities.Search.Group)
        If Not searchDetail Is Nothing Then searchG.AddGroupToSearch(searchDetail)
        p_modelState.HashTable("SearchController_SearchGroup") = searchG

        Dim summaryGroupField As String = ""
        If isImportedCalls = True Then
            Dim schCalls As New Unique.DTO.Table.BillingPeriodImportedCalls.SchemaName
            ' The group-by setting is a comma-separated list of unqualified column names. Cost and
            ' ForeignCurrencyCost are summed and aliased back to their own names, so the grouped
            ' rows keep the usual column names.
            p_modelState.HashTable("Summary_GroupByField") = schCalls.FnExtension(False) & "," & schCalls.FnAccountNumber(False) & "," & schCalls.FnCustomerCode(False) & "," & schCalls.FnInvoiceNumber(False) & "," & schCalls.FnOrganizationName(False) & "," & schCalls.FnVendorName(False)
            summaryGroupField = "SUM(" & schCalls.FnCost(False) & ") AS " & schCalls.FnCost(False) & "," & "SUM(" & schCalls.FnForeignCurrencyCost(False) & ") AS " & schCalls.FnForeignCurrencyCost(False)
        Else
            Dim schCharges As New Unique.DTO.Table.BillingPeriodImportedCharges.SchemaName
            p_modelState.HashTable("Summary_GroupByField") = schCharges.FnItemNumberorName(False) & "," & schCharges.FnAccountNumber(False) & "," & schCharges.FnCustomerCode(False) & "," & schCharges.FnInvoiceNumber(False) & "," & schCharges.FnOrganizationName(False) & "," & schCharges.FnVendorName(False)
            summaryGroupField = "SUM(" & schCharges.FnCost(False) & ") AS " & schCharges.FnCost(False) & "," & "SUM(" & schCharges.FnForeignCurrencyCost(False) & ") AS " & schCharges.FnForeignCurrencyCost(False)
        End If
        p_modelState.HashTable("Summary_SelectAddToAggregate") = summaryGroupField

    End Sub
    ''' <summary>
    ''' Replaces the state's search group with an AND group holding one action-type equality test,
    ''' with the previous group nested inside it. The enum is converted to Byte for a DbType.Byte
    ''' comparison, so a value outside 0–255 would make CType throw OverflowException.
    ''' </summary>
    Private Sub AddImportedCallsSearch(ByVal p_modelState As Utilities.ModelState,
            ByVal showOption As Unique.DTO.Table.BillingPeriodAggregate.BillingActionType, ByVal fnBillingActionType As String)
        Dim searchG As New Utilities.Search.Group(Utilities.Search.SearchOperator.[AND])
        searchG.Items.Add(New Utilities.Search.Item(fnBillingActionType, "=", CType(showOption, Byte), DbType.Byte, "", Utilities.Search.SimpleSqlFunctionType.None))
        Dim searchDetail As Utilities.Search.Group = CType(p_modelState.HashTable("SearchController_SearchGroup"), Utilities.Search.Group)
        If Not searchDetail Is Nothing Then searchG.AddGroupToSearch(searchDetail)
        p_modelState.HashTable("SearchController_SearchGroup") = searchG
    End Sub
    ''' <summary>
    ''' Reads the billing action type stored under the BillingActionType field's name. The caller
    ''' must supply it for every calls or charges request.
    ''' </summary>
    Private Function GetImportedCallShowValueOption(ByVal p_modelState As Utilities.ModelState) As Unique.DTO.Table.BillingPeriodAggregate.BillingActionType
        Return CType(p_modelState.HashTable(Common.Schema.BillingPeriodAggregate.Fields.BillingActionType.ToString), Unique.DTO.Table.BillingPeriodAggregate.BillingActionType)
    End Function
#End Region

#Region " Imported Calls - Rollup "
    ''' <summary>
    ''' Uses the same branching as ListImportedCalls, but against imported charges and without any
    ''' date formatting. The Summary branch passes False to select the charges group-by columns and
    ''' does not set Summary_IsRequested here.
    ''' </summary>
    Private Sub ListImportedCallCharges(ByVal p_modelState As Utilities.ModelState)
        Dim showOption As Unique.DTO.Table.BillingPeriodAggregate.BillingActionType = GetImportedCallShowValueOption(p_modelState)

        Select Case showOption
            Case Unique.DTO.Table.BillingPeriodAggregate.BillingActionType.Credit
                AddImportedCallsSearch(p_modelState, showOption, Common.Schema.BillingPeriodImportedCharges.Fields.BillingActionType.ToString)
                Dim list As New Unique.CAIRS.Common.Display.Keys.BillingRun.DisplayListImportedCallChargesByRun
                Me.DoList(p_modelState, New Unique.CAIRS.Common.Display.Keys.BillingRun.DisplayListImportedCallChargesByRun, True)

            Case Unique.DTO.Table.BillingPeriodAggregate.BillingActionType.New_Item, Unique.DTO.Table.BillingPeriodAggregate.BillingActionType.IMEI_Change
                AddImportedCallsSearch(p_modelState, showOption, Common.Schema.BillingPeriodImportedCharges.Fields.BillingActionType.ToString)
                Dim list As New Unique.CAIRS.Common.Display.Keys.BillingRun.DisplayListImportedCallChargesByRun
                Me.DoList(p_modelState, New Unique.CAIRS.Common.Display.Keys.BillingRun.DisplayListImportedCallChargesByRun, True)

            Case Utilities.CostType.Disconnect

                AddImportedCallsSearch(p_modelState, showOption, Common.Schema.BillingPeriodImportedCharges.Fields.BillingActionType.ToString)
                Dim list As New Unique.CAIRS.Common.Display.Keys.BillingRun.DisplayListImportedCallChargesByRun
                Me.DoList(p_modelState, New Unique.CAIRS.Common.Display.Keys.BillingRun.DisplayListImportedCallChargesByRun, True)

            Case Utilities.CostType.Summary
                AddImportedCallsSearchSummary(p_modelState, Common.Schema.BillingPeriodImportedCharges.Fields.BillingActionType.ToString, False)

                Dim list As New Unique.CAIRS.Common.Display.Keys.BillingRun.DisplayListImportedCallChargesByRun
                Me.DoList(p_modelState, New Unique.CAIRS.Common.Display.Keys.BillingRun.DisplayListImportedCallChargesByRun, True)


            Case Unique.DTO.Table.BillingPeriodAggregate.BillingActionType.System_Call
                Throw New NotImplementedException()
            Case Else
                Throw New NotImplementedException()
        End Select
    End Sub
    ''' <summary>
    ''' Totals imported charge Cost per option, following TotalCalls. The Summary branch again uses
    ''' the equality filter, and the sum ends up in "Total_Amount".
    ''' </summary>
    Private Sub TotalCallCharges(ByVal p_modelState As Utilities.ModelState)
        Dim showOption As Unique.DTO.Table.BillingPeriodAggregate.BillingActionType = GetImportedCallShowValueOption(p_modelState)

        Select Case showOption
            Case Unique.DTO.Table.BillingPeriodAggregate.BillingActionType.Credit
                AddImportedCallsSearch(p_modelState, showOption, Common.Schema.BillingPeriodImportedCharges.Fields.BillingActionType.ToString)
                Dim list As New Unique.CAIRS.Common.Display.Keys.BillingRun.DisplayListImportedCallChargesByRun
                Dim sumField As String = list.SchemaRef.Fn(Common.Schema.BillingPeriodImportedCharges.Fields.Cost)
                LoadTotalFromSummary(p_modelState, list, sumField)

            Case Unique.DTO.Table.BillingPeriodAggregate.BillingActionType.New_Item, Unique.DTO.Table.BillingPeriodAggregate.BillingActionType.IMEI_Change
                AddImportedCallsSearch(p_modelState, showOption, Common.Schema.BillingPeriodImportedCharges.Fields.BillingActionType.ToString)
                Dim list As New Unique.CAIRS.Common.Display.Keys.BillingRun.DisplayListImportedCallChargesByRun
                Dim sumField As String = list.SchemaRef.Fn(Common.Schema.BillingPeriodImportedCharges.Fields.Cost)
                LoadTotalFromSummary(p_modelState, list, sumField)
            Case Utilities.CostType.Disconnect
                AddImportedCallsSearch(p_modelState, showOption, Common.Schema.BillingPeriodImportedCharges.Fields.BillingActionType.ToString)
                Dim list As New Unique.CAIRS.Common.Display.Keys.BillingRun.DisplayListImportedCallChargesByRun
                Dim sumField As String = list.SchemaRef.Fn(Common.Schema.BillingPeriodImportedCharges.Fields.Cost)
                LoadTotalFromSummary(p_modelState, list, sumField)
            Case Utilities.CostType.Summary
                AddImportedCallsSearch(p_modelState, showOption, Common.Schema.BillingPeriodImportedCharges.Fields.BillingActionType.ToString)
                Dim list As New Unique.CAIRS.Common.Display.Keys.BillingRun.DisplayListImportedCallChargesByRun
                Dim sumField As String = list.SchemaRef.Fn(Common.Schema.BillingPeriodImportedCharges.Fields.Cost)
                LoadTotalFromSummary(p_modelState, list, sumField)

            Case Unique.DTO.Table.BillingPeriodAggregate.BillingActionType.System_Call
                Throw New NotImplementedException()
            Case Else
                Throw New NotImplementedException()
        End Select
    End Sub
#End Region

#Region " CES "
    ''' <summary>
    ''' StartAndMonitorCESProcess receives the process key and the state, and ManageService performs
    ''' the start and monitoring.
    ''' </summary>
    Private Sub ManageCESProcess(ByVal p_modelState As Utilities.ModelState, ByVal processKey As String)
        Dim vmgr As New Common.Helpers.DAOCore.CESServiceManager.StartAndMonitorCESProcess(processKey, p_modelState)
        vmgr.ManageService()
    End Sub
#End Region

    ''' <summary>
    ''' Rolls back one run. The run GUID comes from HashTable("GUID") or, when that is empty, from
    ''' the Original version of the primary row in "DataSet", so edits to the row cannot change
    ''' which run is rolled back. The release date is read only on that DataSet path. When a release
    ''' date is known, import links are cleared before the rollback manager runs.
    ''' </summary>
    Protected Overrides Sub DoDelete(ByVal p_ModelState As Utilities.ModelState)
        '3. Call rollback for the bill.  If AutoReleased bill is rolled back, then additional financial clean up steps must be completed.
        Dim billingPeriodRunGuid As Guid = System.Guid.Empty
        Dim releaseDate As Date? = Nothing
        Dim vendInvGuid As System.Guid = System.Guid.Empty

        billingPeriodRunGuid = Utilities.GuidHelper.ObjectToGuid(p_ModelState.HashTable("GUID"))
        If billingPeriodRunGuid = System.Guid.Empty Then
            If p_ModelState.HashTable.Contains("DataSet") = False Then
                Throw New ApplicationException("Billing period information was not found.")
            End If

            Dim ds As DataSet = CType(p_ModelState.HashTable("DataSet"), DataSet)
            Dim dr As DataRow = Utilities.ADOMod.GetPrimaryRowFromDataSet(ds)
            If dr Is Nothing Then
                Throw New ApplicationException("There are no rows in the provided data.  Billing period information was not found.")
            End If

            ' Reading DataRowVersion.Original requires the row to have an original version. A row
            ' that is newly Added has none, and this read throws.
            billingPeriodRunGuid = Utilities.GuidHelper.ObjectToGuid(dr.Item("GUID", DataRowVersion.Original))
            releaseDate = Utilities.ConvHelper.TryDate(dr.Item("Release_Date", DataRowVersion.Original))
        End If

        If releaseDate.HasValue = True Then
            'We are rolling back an actually released bill and not just the approval of the DB.
            finalizedBillRollback(billingPeriodRunGuid)
        End If

        ' Each rollback gets a new log helper. The manager is disposed when the Using block ends,
        ' even if DoRollback throws.
        Dim serviceLogHelper As New Unique.Framework.CESService.ServiceLogHelper
        Using bgMgr As New Unique.Framework.Billing.Dynamic.Rollback.RollbackBillPeriodManager(serviceLogHelper)
            bgMgr.DoRollback(billingPeriodRunGuid)
        End Using
    End Sub
    ''' <summary>
    ''' Looks up the import file behind the run's invoice through one imported call row. If a file
    ''' is found, VendorMediaImportPrjFileGUID is set to NULL on every call record that points at
    ''' it. Only this UPDATE runs here; no rows are deleted.
    ''' </summary>
    Private Sub finalizedBillRollback(ByVal billingPeriodRunGuid As System.Guid)
        'Get and Delete the related Invoice file and its import project.
        Dim schemaBillRun As New Unique.DTO.Table.BillingPeriodRun.SchemaName
        Dim importCalls As New Unique.DTO.Table.BillingPeriodImportedCalls.SchemaName
        Dim callRecord As New Unique.DTO.Table.CallRecord.SchemaName

        Dim vendImportFileGuid As Guid
        Dim mgr As CoreBase.Root.DAOCore.IDAOManager = CoreBase.Root.DAOCore.DAOFactory.CreateGeneralDAOManager(Nothing)
        Dim billingRunDto As Unique.DTO.Table.BillingPeriodRun.DTOBasic = mgr.ExecutionManager.ForceLoadByGUID(Of Unique.DTO.Table.BillingPeriodRun.DTOBasic)(billingPeriodRunGuid)
        ' The vendor invoice GUID of the loaded run decides which imported call rows are searched.
        Dim invoiceGuid As Guid = Utilities.GuidHelper.ObjectToGuid(billingRunDto.VendorInvoiceGUID)

        Dim cmdBuilder As CoreBase.Root.DAOCore.ICommandBuilder = mgr.CreateCommandBuilder()
        ' TOP 1 returns a single file GUID even if the invoice's calls reference several files, so
        ' only that one file's links are cleared.
        cmdBuilder.AddRawSQLText(String.Format("SELECT TOP 1 {0} FROM {1} ", importCalls.FnVendorImportFileGUID(False), importCalls.TableOrViewName))
        cmdBuilder.AddWhereClause()
        cmdBuilder.AddSQLExpression(importCalls.FnVendorInvoiceGUID(False), "=", invoiceGuid, DbType.Guid)

        Using cmd As System.Data.Common.DbCommand = cmdBuilder.BuildDbCommand(True)
            vendImportFileGuid = Utilities.GuidHelper.ObjectToGuid(mgr.ExecutionManager.ExecuteScalar(cmd))
        End Using


        'Get and delete calls import project.
        If vendImportFileGuid <> System.Guid.Empty Then
            'Doubt: Before deleting ImportCalls , it should set to blank.
            Dim updateCmdBuilder As CoreBase.Root.DAOCore.ICommandBuilder = mgr.CreateCommandBuilder()
            updateCmdBuilder.AddRawSQLText(String.Format("UPDATE {0} SET {1} = NULL ", callRecord.TableOrViewName, callRecord.FnVendorMediaImportPrjFileGUID(False)))
            updateCmdBuilder.AddWhereClause()
            updateCmdBuilder.AddSQLExpression(callRecord.FnVendorMediaImportPrjFileGUID(False), "=", vendImportFileGuid, DbType.Guid)

            Using cmd As System.Data.Common.DbCommand = updateCmdBuilder.BuildDbCommand(True)
                mgr.ExecutionManager.ExecuteNonQuery(cmd)
            End Using
        End If

    End Sub

    ''' <summary>
    ''' Here GUID is a billing period key. Every run whose BillingPeriodGUID matches is loaded, and
    ''' the method throws before changing anything if there are none. Each run is then cleared and
    ''' rolled back in turn. An exception on one run ends the loop, and runs already handled stay
    ''' rolled back.
    ''' </summary>
    Private Sub DoDeleteList(ByVal p_ModelState As Utilities.ModelState)
        '3. Call rollback for the bill.  If AutoReleased bill is rolled back, then additional financial clean up steps must be completed.
        Dim billingPeriodRunGuid As Guid = System.Guid.Empty
        billingPeriodRunGuid = Utilities.GuidHelper.ObjectToGuid(p_ModelState.HashTable("GUID"))

        Dim mgr As CoreBase.Root.DAOCore.IDAOManager = CoreBase.Root.DAOCore.DAOFactory.CreateGeneralDAOManager(Nothing)
        Dim billList As List(Of Unique.DTO.Table.BillingPeriodRun.DTOBasic) =
            mgr.ExecutionManager.SelectByRelatedGUID(Of Unique.DTO.Table.BillingPeriodRun.DTOBasic)(billingPeriodRunGuid, "BillingPeriodGUID")

        If billList.Count = 0 Then Throw New ApplicationException("Could not find any bills to roll back.")

        For Each BillRun As Unique.DTO.Table.BillingPeriodRun.DTOBasic In billList
            ' Only runs with a ReleaseDate get their import links cleared before rollback;
            ' unreleased runs go straight to the rollback manager.
            If BillRun.ReleaseDate.HasValue Then
                'We are rolling back an actually released bill and not just the approval of the DB.
                finalizedBillRollback(BillRun.GUID)
            End If

            Dim serviceLogHelper As New Unique.Framework.CESService.ServiceLogHelper
            Using bgMgr As New Unique.Framework.Billing.Dynamic.Rollback.RollbackBillPeriodManager(serviceLogHelper)
                bgMgr.DoRollback(BillRun.GUID)
            End Using
        Next
    End Sub

    ''' <summary>
    ''' The GUID is used as a BillingPeriod key. Email_Request_Date is set to now and
    ''' Email_Sent_Date is cleared, the BillingPeriodEmail rows for the period are deleted, and the
    ''' "Deliver Bills" process is asked to run now.
    ''' </summary>
    Private Sub SetEmailRequestDateClearLog(ByVal p_ModelState As Utilities.ModelState)
        Dim billingPeriodRunGuid As Guid = Utilities.GuidHelper.ObjectToGuid(p_ModelState.HashTable("GUID"))

        Dim mgr As CoreBase.Root.DAOCore.IDAOManager = CoreBase.Root.DAOCore.DAOFactory.CreateGeneralDAOManager(Nothing)
        Dim cmdBuilder As CoreBase.Root.DAOCore.ICommandBuilder = mgr.CreateCommandBuilder()

        cmdBuilder.AddRawSQLText("UPDATE ")
        cmdBuilder.AddRawSQLText("BillingPeriod")
        cmdBuilder.AddSetClause()
        ' The parameter is typed DbType.Date, a date-only type, so only the calendar date of
        ' Date.Now is stored.
        cmdBuilder.AddSQLExpression("Email_Request_Date", "=",
            Date.Now, DbType.Date)
        cmdBuilder.AddCommaToSQLText()
        cmdBuilder.AddSQLExpression("Email_Sent_Date", "=",
            DBNull.Value, DbType.Date)
        cmdBuilder.AddWhereClause()
        cmdBuilder.AddSQLExpression("GUID", "=", billingPeriodRunGuid, DbType.Guid)

        Using cmd As System.Data.Common.DbCommand = cmdBuilder.BuildDbCommand(True)
            mgr.ExecutionManager.ExecuteNonQuery(cmd)
        End Using

        'clear the log so that it won't stale with old information
        cmdBuilder = mgr.CreateCommandBuilder()
        cmdBuilder.AddRawSQLText("DELETE ")
        cmdBuilder.AddFromClause()
        cmdBuilder.AddRawSQLText("BillingPeriodEmail")
        cmdBuilder.AddWhereClause()
        cmdBuilder.AddSQLExpression("BillingPeriodGUID",
            "=", billingPeriodRunGuid, DbType.Guid)

        Using cmd As System.Data.Common.DbCommand = cmdBuilder.BuildDbCommand(True)
            mgr.ExecutionManager.ExecuteNonQuery(cmd)
        End Using

        ' A failure to schedule the process becomes a warning in the state. The update and delete
        ' above have already run and stay in effect.
        Try
            Dim windowService As New Unique.CAIRS.DAO.WindowService

            windowService.SetServiceRecordToRunProcessNow("Deliver Bills")
        Catch ex As Exception
            AddWarningToModelState(p_ModelState, "Failed to set the Deliver Bills process to run now.")
        End Try
    End Sub

    ''' <summary>
    ''' Counts the period's runs that have no Release_Date and stores the raw scalar under
    ''' "InitialListRecordCount". A count of 0 means every run is released or the period has no
    ''' runs.
    ''' </summary>
    Private Sub CheckBillingPeriodRuns(ByVal p_ModelState As Utilities.ModelState)
        Dim billingPeriodRunGuid As Guid = Utilities.GuidHelper.ObjectToGuid(p_ModelState.HashTable("GUID"))

        Dim mgr As CoreBase.Root.DAOCore.IDAOManager = CoreBase.Root.DAOCore.DAOFactory.CreateGeneralDAOManager(Nothing)
        Dim cmdBuilder As CoreBase.Root.DAOCore.ICommandBuilder = mgr.CreateCommandBuilder()
        Dim BillingPeriodRunSch As New Unique.DTO.Table.BillingPeriodRun.SchemaName

        cmdBuilder.AddRawSQLText($"{vbTab}SELECT COUNT(*) FROM {BillingPeriodRunSch.TableOrViewName()} WHERE ")
        cmdBuilder.AddSQLExpression(BillingPeriodRunSch.FnBillingPeriodGUID(False), "=", billingPeriodRunGuid, DbType.Guid)
        cmdBuilder.AddAndClause()
        ' IS combined with DBNull produces an IS NULL test, which is the only form that matches
        ' missing dates in SQL.
        cmdBuilder.AddSQLExpression(BillingPeriodRunSch.FnReleaseDate(False), " IS ", DBNull.Value, DbType.Date)

        Using cmd As System.Data.Common.DbCommand = cmdBuilder.BuildDbCommand(True)
            p_ModelState.HashTable("InitialListRecordCount") = mgr.ExecutionManager.ExecuteScalar(cmd)
        End Using

    End Sub

    ''' <summary>
    ''' Resets one run for report delivery: GlobalReportProcessDate is cleared, the run's email log
    ''' rows are deleted, and "Custom Report Distribution" is asked to run now. The reset happens
    ''' before scheduling, and a scheduling failure is reported only as a warning.
    ''' </summary>
    Private Sub AttemptGlobalReportDelivery(ByVal p_ModelState As Utilities.ModelState)
        Dim billingPeriodRunGuid As Guid = Utilities.GuidHelper.ObjectToGuid(p_ModelState.HashTable("GUID"))

        Dim mgr As CoreBase.Root.DAOCore.IDAOManager = CoreBase.Root.DAOCore.DAOFactory.CreateGeneralDAOManager(Nothing)
        Dim cmdBuilder As CoreBase.Root.DAOCore.ICommandBuilder = mgr.CreateCommandBuilder()
        Dim BillingPeriodRunSch As New Unique.DTO.Table.BillingPeriodRun.SchemaName

        cmdBuilder.AddUpdateClause()
        cmdBuilder.AddRawSQLText(BillingPeriodRunSch.TableOrViewName())
        cmdBuilder.AddSetClause()
        cmdBuilder.AddSQLExpression(BillingPeriodRunSch.FnGlobalReportProcessDate(False), "=", DBNull.Value, DbType.Date)
        cmdBuilder.AddWhereClause()
        cmdBuilder.AddSQLExpression(BillingPeriodRunSch.FnGUID(False), "=", billingPeriodRunGuid, DbType.Guid)

        Using cmd As System.Data.Common.DbCommand = cmdBuilder.BuildDbCommand(True)
            mgr.ExecutionManager.ExecuteNonQuery(cmd)
        End Using

        DeleteRelatedEmailLog(billingPeriodRunGuid)

        Try
            Dim windowService As New Unique.CAIRS.DAO.WindowService

            windowService.SetServiceRecordToRunProcessNow("Custom Report Distribution")
        Catch ex As Exception
            AddWarningToModelState(p_ModelState, "Failed to set the Custom Report Distribution process to run now.")
        End Try
    End Sub

    ''' <summary>
    ''' Deletes every BillingRunEmail row for the run. When there are none, nothing changes.
    ''' </summary>
    Private Sub DeleteRelatedEmailLog(ByVal billingPeriodRunGUID As Guid)
        Dim mgr As CoreBase.Root.DAOCore.IDAOManager = CoreBase.Root.DAOCore.DAOFactory.CreateGeneralDAOManager(Nothing)
        Dim cmdBuilder As CoreBase.Root.DAOCore.ICommandBuilder = mgr.CreateCommandBuilder
        Dim schEmailLog As New Unique.DTO.Table.BillingRunEmail.SchemaName

        cmdBuilder.AddRawSQLText(" DELETE ")
        cmdBuilder.AddFromClause()
        cmdBuilder.AddRawSQLText(schEmailLog.TableOrViewName)
        cmdBuilder.AddWhereClause()
        cmdBuilder.AddSQLExpression(schEmailLog.FnBillingRunGUID(False), "=", billingPeriodRunGUID, DbType.Guid)

        Using cmd As System.Data.Common.DbCommand = cmdBuilder.BuildDbCommand(True)
            mgr.ExecutionManager.ExecuteNonQuery(cmd)
        End Using
    End Sub

End Class
