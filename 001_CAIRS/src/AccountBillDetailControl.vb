' Shows a billing account's bill history in a Windows Forms user control. LoadData asks the
' controller for the account's billed-history rows, fills a billing-period combo with one item per
' row and a funding-year combo with each distinct fiscal year, and loads the account balance
' summary. Choosing a period builds an in-memory bill summary table from that row's amounts, then
' loads whichever detail tab is showing; each tab owns a grid tree controller that is disposed and
' rebuilt on every load. m_dataLoaded keeps combo and tab events idle until LoadData finishes, and
' m_selectedBillHistory must be set before any bill-level tab, export or report can run.
Option Explicit On

Imports Infragistics.Win.UltraWinTabControl
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.Utilities
Imports Unique.Utilities.BaseClass


Public Class AccountBillDetailControl
    Implements IWaitConfigUI

    ''' <summary>
    ''' Always True, so the wait-configuration UI passes over this control.
    ''' </summary>
    Public ReadOnly Property SkipControl() As Boolean Implements IWaitConfigUI.SkipControl
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Account whose bills are shown. It is set only after the controller call in LoadData
    ''' succeeds, and the balance summary and funding grids search by it.
    ''' </summary>
    Private m_accountGuid As Guid

    ''' <summary>
    ''' One tree controller per grid. Each loader disposes its field's old controller before
    ''' assigning a new one, so each grid holds at most one live controller.
    ''' </summary>
    Private m_treeSummary As ControlUtilities.GridTreeController.UniqueGridTreeController
    Private m_treeOneTime As ControlUtilities.GridTreeController.UniqueGridTreeController
    Private m_treeRecurring As ControlUtilities.GridTreeController.UniqueGridTreeController
    Private m_treeCallSummary As ControlUtilities.GridTreeController.UniqueGridTreeController
    Private m_treePayments As ControlUtilities.GridTreeController.UniqueGridTreeController
    Private m_treeAdjustments As ControlUtilities.GridTreeController.UniqueGridTreeController
    Private m_treeNumberCircuitSummary As ControlUtilities.GridTreeController.UniqueGridTreeController

    ''' <summary>
    ''' Stays False until LoadData has filled both combos. The combo and tab handlers test it, so
    ''' selection changes made while the combos are being built load nothing.
    ''' </summary>
    Private m_dataLoaded As Boolean

    ''' <summary>
    ''' Passed as the "AccountType" search constant on every load. It also picks captions, which
    ''' summary rows are kept and which report category is offered.
    ''' </summary>
    Private m_accountType As BillingAccount.Account_Type

    Private m_treeFunding As ControlUtilities.GridTreeController.UniqueGridTreeController

    ''' <summary>
    ''' The bill picked in the billing-period combo, or Nothing while the placeholder is selected.
    ''' Every bill-level loader and export checks it first.
    ''' </summary>
    Private m_selectedBillHistory As BillHistoryComboItem

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' The detail tabs start disabled and the summary tab is forced to the front, because every
        ' other tab needs a selected bill. m_dataLoaded is still False here, so the tab change
        ' this causes loads nothing.
        EnableReportSummaryControls(False)

        Dim appearanceTable = Infragistics.Win.Office2007ColorTable.Colors
        lblBillSummaryCaption.Appearance.ForeColor = appearanceTable.ButtonForeColor

        lblBillSummaryCaption.Font = Displays.ApplyStandardFont(11, FontStyle.Bold)

        Displays.ApplyStandardFont(lblShowBilledDate.Appearance.FontData)

        cboBillingPeriod.Font = Displays.ApplyStandardFont(8, FontStyle.Regular)
        cboFunding.Font = Displays.ApplyStandardFont(8, FontStyle.Regular)

        ' Each view selector gets the view list of its summary tree. The tree's SimpleListKey
        ' marks the flat-list view, which the loaders handle apart from the grouped views.
        Dim calls = New Helper.Accounting.SummaryTree.CallRecordSummaryTree()
        viewCalls.InitializeViewList(calls.CreateViewList(), calls.SimpleListKey)

        Dim OneTimeCharges = New Helper.Accounting.SummaryTree.OneTimeChargesSummaryTree()
        viewOneTime.InitializeViewList(OneTimeCharges.CreateViewValueList(), OneTimeCharges.SimpleListKey)

        Dim RecurringCharges = New Helper.Accounting.SummaryTree.RecurringChargesSummaryTree()
        viewRecurring.InitializeViewList(RecurringCharges.CreateViewValueList(), RecurringCharges.SimpleListKey)

    End Sub

    ''' <summary>
    ''' Wraps one billed-history row so it can sit in the billing-period combo. The combo shows
    ''' ToString, and the loaders read the bill's GUID and amounts through the indexer.
    ''' </summary>
    Private Class BillHistoryComboItem
        Private m_drBillHistory As DataRow
        Public Sub New(ByVal drBillHistory As DataRow)
            m_drBillHistory = drBillHistory
        End Sub
        Public Overrides Function ToString() As String
            ' Shows the bill's range as "from to", e.g. two dates joined by " to ", with the time
            ' parts dropped by .Date.
            Return CDate(Me(BilledHistory.Fields.Bill_From_Date)).Date.ToString & " to " & CDate(Me(BilledHistory.Fields.Bill_To_Date)).Date.ToString
        End Function
        Public ReadOnly Property GuidFieldValue() As Guid
            Get
                Return CType(Me(BilledHistory.Fields.GUID), Guid)
            End Get
        End Property
        ''' <summary>
        ''' Default indexer. It reads the row column whose name matches the enum member's name, so
        ''' the enum names must match the dataset's column names.
        ''' </summary>
        Default Public ReadOnly Property FieldValue(ByVal whichField As BilledHistory.Fields) As Object
            Get
                Return m_drBillHistory(whichField.ToString)
            End Get
        End Property
        ''' <summary>
        ''' Returns Nothing for a DBNull column and the stored Decimal otherwise; a non-null value
        ''' that isn't a Decimal makes the conversion fail.
        ''' </summary>
        Public ReadOnly Property AdditionalValue(ByVal whichField As PortalBalanceCombined.AdditionalFields) As Nullable(Of Decimal)
            Get
                Dim objTemp As Object = m_drBillHistory(whichField.ToString)
                Dim nullableDecimal As Nullable(Of Decimal) = Nothing
                If objTemp Is System.DBNull.Value Then
                    Return nullableDecimal
                Else
                    Return CType(objTemp, Decimal)
                End If
            End Get
        End Property
        Friend ReadOnly Property RelatedDataRow() As DataRow
            Get
                Return m_drBillHistory
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Loads the bill history for one account into the combos and returns False if the controller
    ''' call fails. In that case m_accountGuid and the combos are left unchanged, although
    ''' m_accountType has already been replaced.
    ''' </summary>
    Public Function LoadData(ByVal accountGuid As System.Guid, ByVal accountType As BillingAccount.Account_Type) As Boolean

        m_accountType = accountType

        Dim ms As New ModelState("BillExecution.LIST")
        ms.HashTable("GUID") = accountGuid
        ms.HashTable("AccountType") = m_accountType
        Dim dsCurrentAccounts As DataSet

        ' The controller fills ms.HashTable("DataSet") with the billed-history rows; nothing below
        ' runs if the transfer fails.
        If Not WinController.TransferControl(ms, Me.ParentForm, True) Then Return False

        m_accountGuid = accountGuid

        cboBillingPeriod.Items.Clear()
        ' Index 0 of each combo is a placeholder string, so real entries start at index 1. On a
        ' reload m_dataLoaded is already True, so selecting the placeholder also clears the
        ' previous bill summary through the combo handler.
        cboBillingPeriod.SelectedIndex = cboBillingPeriod.Items.Add("(Select billing period)")
        cboFunding.Items.Clear()
        cboFunding.SelectedIndex = cboFunding.Items.Add("(Select funding year)")

        dsCurrentAccounts = CType(ms.HashTable("DataSet"), DataSet)

        Dim comboItem As BillHistoryComboItem
        Dim SelectedFiscalYear As String
        For Each dr As DataRow In dsCurrentAccounts.Tables(0).Rows
            comboItem = New BillHistoryComboItem(dr)
            SelectedFiscalYear = FundingFiscalYear(dr)
            ' Adds each fiscal year only once, while every row gets its own billing-period item.
            ' Rows from 2023, 2023 and 2024, for example, give two funding-year entries and three
            ' periods.
            If cboFunding.FindStringExact(SelectedFiscalYear) < 0 Then cboFunding.Items.Add(SelectedFiscalYear)
            cboBillingPeriod.Items.Add(comboItem)
        Next

        LoadBalanceSummary()

        ' Set before the selections below so their SelectedIndexChanged events really load the
        ' first bill and the first funding year.
        m_dataLoaded = True

        If cboBillingPeriod.Items.Count > 1 Then cboBillingPeriod.SelectedIndex = 1

        If cboFunding.Items.Count > 1 Then cboFunding.SelectedIndex = 1

        ' Funding-provider accounts relabel the payment tab and caption as funding; other account
        ' types keep the designer text.
        If m_accountType = BillingAccount.Account_Type.FundingProviders Then

            tabCtrlBillingInfo.TabPages("tabPayment").Text = "Funding Information"
            lblPaymentCaption.Text = "Funding"
            Me.UltraTabControl1.Tabs("Payments").Text = "F&unding"
        End If

        Return True

    End Function


    ''' <summary>
    ''' The account-level balance summary searches by the account GUID rather than a bill GUID, so
    ''' it doesn't depend on the selected period. LoadSelectedTab rebuilds it only when no
    ''' controller exists yet.
    ''' </summary>
    Private Sub LoadBalanceSummary()

        DisposeTreeController(m_treeSummary)
        m_treeSummary = New ControlUtilities.GridTreeController.UniqueGridTreeController(grdSummary.UltraGrid, New ControlUtilities.Generic.UniqueActionSet("PortalRunningBalance.LIST", Nothing, Nothing, Nothing, Nothing, Nothing))

        LoadCurrentSummaryInTree(m_treeSummary, srchSummary, m_accountGuid, "Account Balance Summary")

    End Sub

    Private Function PendingPayments() As Decimal
        Dim ms As New ModelState("BillingAccountFunding.LIST")
        ms.HashTable.Add("GUID", m_accountGuid)

        WinController.TransferControl(ms)
        Dim oneConversion As New BillingAccountFunding()

        Dim TempTotal As Decimal = 0
        Dim ds As DataSet = CType(ms.HashTable("DataSet"), DataSet)

        Dim fieldPaidThrough As String = oneConversion.Fn(BillingAccountFunding.Fields.endDate)
        Dim fieldAmount As String = oneConversion.Fn(BillingAccountFunding.Fields.Net_Payment)

        If ADOMod.IsDatasetWithTable(ds) Then
            For Each dr As DataRow In ds.Tables(0).Rows
                If dr(fieldPaidThrough) Is System.DBNull.Value Then
                    TempTotal += CType(dr(fieldAmount), Decimal)
                End If
            Next

        End If

        Return TempTotal

    End Function


    ''' <summary>
    ''' Loads the one-time charges grid for the selected bill in the view chosen in viewOneTime. The
    ''' flat-list view searches by the bill GUID through LoadCurrentSummaryInTree. Any grouped view
    ''' builds a parent and child tree in which both the top-level search and the first child band's
    ''' parent-row search carry the bill GUID.
    ''' </summary>
    Private Sub LoadOneTimeCharges()

        If m_selectedBillHistory Is Nothing Then
            DisplayMessage.ShowMessage("There is currently no bill selected.", MsgBoxStyle.Information, Nothing)
            Exit Sub
        End If

        DisposeTreeController(m_treeOneTime)
        Dim CallViewSelected As String = viewOneTime.Value.ToString

        Dim OneTimeChargesSummaryTree = New Helper.Accounting.SummaryTree.OneTimeChargesSummaryTree()

        Dim bandBySearch As Infragistics.Win.UltraWinGrid.UltraGridBand = Nothing
        Dim bandByParent As Infragistics.Win.UltraWinGrid.UltraGridBand = Nothing

        If CallViewSelected = OneTimeChargesSummaryTree.SimpleListKey Then

            m_treeOneTime = New ControlUtilities.GridTreeController.UniqueGridTreeController(grdOneTime.UltraGrid, New ControlUtilities.Generic.UniqueActionSet(OneTimeChargesSummaryTree.ActionKeyList, Nothing, Nothing, Nothing, Nothing, Nothing))
            If LoadCurrentSummaryInTree(m_treeOneTime, srchOneTime, m_selectedBillHistory.GuidFieldValue, OneTimeChargesSummaryTree.DetailCaption) Then bandByParent = grdOneTime.uGrid.DisplayLayout.Bands(0)

        Else

            m_treeOneTime = OneTimeChargesSummaryTree.CreateTreeController(CallViewSelected, grdOneTime)

            Dim CallTreeSearchList As New List(Of UniqueModelStateItem)
            ' The summary tree adds the grouping columns for the chosen view to the top-level
            ' search, and the bill GUID is appended after them.
            OneTimeChargesSummaryTree.TreeControllerSearch(CallViewSelected, False, CallTreeSearchList, Nothing)
            CallTreeSearchList.Add(New UniqueModelStateItem("GUID", m_selectedBillHistory.GuidFieldValue, DbType.Guid, False))

            ' The first child band's parent-row search columns get the bill GUID plus the view's
            ' grouping columns. Without the GUID, expanding a group would fetch rows from every
            ' bill. The created controller must have at least one child band.
            Dim parentSearchList As List(Of UniqueModelStateItem) = m_treeOneTime.PrimaryBand.ChildBandList(0).ParentRowSearchColumns
            parentSearchList.Add(New UniqueModelStateItem("GUID", m_selectedBillHistory.GuidFieldValue, DbType.Guid, False))

            OneTimeChargesSummaryTree.TreeControllerSearch(CallViewSelected, True, parentSearchList, Nothing)
            ' Tells the primary band to search through its child band, and LoadData then runs with
            ' the top-level list.
            m_treeOneTime.PrimaryBand.SearchByChildBand = True
            If LoadCurrentSummaryInTree_AfterLoad(m_treeOneTime.LoadData(CallTreeSearchList), m_treeOneTime, srchOneTime, OneTimeChargesSummaryTree.DetailCaption) Then

                bandBySearch = grdOneTime.uGrid.DisplayLayout.Bands(0) 'NOTE: This should be based on the view type; assumes parent/child for now
                If grdOneTime.uGrid.DisplayLayout.Bands.Count > 1 Then bandByParent = grdOneTime.uGrid.DisplayLayout.Bands(1)
            End If

        End If


    End Sub

    ''' <summary>
    ''' Same steps as LoadOneTimeCharges, using the recurring-charges summary tree, its view
    ''' selector, grid and search box.
    ''' </summary>
    Private Sub LoadRecurringCharges()

        If m_selectedBillHistory Is Nothing Then
            DisplayMessage.ShowMessage("There is currently no bill selected.", MsgBoxStyle.Information, Nothing)
            Exit Sub
        End If

        DisposeTreeController(m_treeRecurring)
        Dim CallViewSelected As String = viewRecurring.Value.ToString

        Dim RecurringChargesSummaryTree = New Helper.Accounting.SummaryTree.RecurringChargesSummaryTree()

        Dim bandBySearch As Infragistics.Win.UltraWinGrid.UltraGridBand = Nothing
        Dim bandByParent As Infragistics.Win.UltraWinGrid.UltraGridBand = Nothing

        If CallViewSelected = RecurringChargesSummaryTree.SimpleListKey Then

            m_treeRecurring = New ControlUtilities.GridTreeController.UniqueGridTreeController(grdRecurring.UltraGrid, New ControlUtilities.Generic.UniqueActionSet(RecurringChargesSummaryTree.ActionKeyList, Nothing, Nothing, Nothing, Nothing, Nothing))
            If LoadCurrentSummaryInTree(m_treeRecurring, srchRecurring, m_selectedBillHistory.GuidFieldValue, RecurringChargesSummaryTree.DetailCaption) Then bandByParent = grdRecurring.uGrid.DisplayLayout.Bands(0)

        Else

            m_treeRecurring = RecurringChargesSummaryTree.CreateTreeController(CallViewSelected, grdRecurring)

            Dim CallTreeSearchList As New List(Of UniqueModelStateItem)
            RecurringChargesSummaryTree.TreeControllerSearch(CallViewSelected, False, CallTreeSearchList, Nothing)
            CallTreeSearchList.Add(New UniqueModelStateItem("GUID", m_selectedBillHistory.GuidFieldValue, DbType.Guid, False))

            Dim parentSearchList As List(Of UniqueModelStateItem) = m_treeRecurring.PrimaryBand.ChildBandList(0).ParentRowSearchColumns
            parentSearchList.Add(New UniqueModelStateItem("GUID", m_selectedBillHistory.GuidFieldValue, DbType.Guid, False))

            RecurringChargesSummaryTree.TreeControllerSearch(CallViewSelected, True, parentSearchList, Nothing)
            m_treeRecurring.PrimaryBand.SearchByChildBand = True
            If LoadCurrentSummaryInTree_AfterLoad(m_treeRecurring.LoadData(CallTreeSearchList), m_treeRecurring, srchRecurring, RecurringChargesSummaryTree.DetailCaption) Then

                bandBySearch = grdRecurring.uGrid.DisplayLayout.Bands(0) 'NOTE: This should be based on the view type; assumes parent/child for now
                If grdRecurring.uGrid.DisplayLayout.Bands.Count > 1 Then bandByParent = grdRecurring.uGrid.DisplayLayout.Bands(1)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Loads the call records for the selected bill in the view chosen in viewCalls.
    ''' useSearchOnDemand is True when the tab is viewed and False when loading for export. After
    ''' loading, call time and minutes columns are given display formats.
    ''' </summary>
    Private Sub LoadCallSummary(ByVal useSearchOnDemand As Boolean)

        If m_selectedBillHistory Is Nothing Then
            DisplayMessage.ShowMessage("There is currently no bill selected.", MsgBoxStyle.Information, Nothing)
            Exit Sub
        End If

        DisposeTreeController(m_treeCallSummary)
        Dim CallViewSelected As String = viewCalls.Value.ToString


        Dim bandBySearch As Infragistics.Win.UltraWinGrid.UltraGridBand = Nothing
        Dim bandByParent As Infragistics.Win.UltraWinGrid.UltraGridBand = Nothing

        ' Both call actions are scoped by billed history, so the GUID added to the searches below
        ' must be a billed-history GUID, not an account GUID.
        Dim CallRecordSummaryTree = New Helper.Accounting.SummaryTree.CallRecordSummaryTree("ActiveCalls.LIST.ByBilledHistory", "ActiveCalls.LIST.ByBilledHistory.Summary")

        If CallViewSelected = CallRecordSummaryTree.SimpleListKey Then

            m_treeCallSummary = New ControlUtilities.GridTreeController.UniqueGridTreeController(grdCallSummary.UltraGrid, New ControlUtilities.Generic.UniqueActionSet(CallRecordSummaryTree.ActionKeyList, Nothing, Nothing, Nothing, Nothing, Nothing))
            m_treeCallSummary.UseSearchOnDemand = useSearchOnDemand
            If LoadCurrentSummaryInTree(m_treeCallSummary, srchCallSummary, m_selectedBillHistory.GuidFieldValue, CallRecordSummaryTree.DetailCaption) Then bandByParent = grdCallSummary.uGrid.DisplayLayout.Bands(0)

        Else

            m_treeCallSummary = CallRecordSummaryTree.CreateTreeController(CallViewSelected, grdCallSummary)
            m_treeCallSummary.UseSearchOnDemand = useSearchOnDemand
            Dim CallTreeSearchList As New List(Of UniqueModelStateItem)

            CallRecordSummaryTree.TreeControllerSearch(CallViewSelected, False, CallTreeSearchList, Nothing)
            CallTreeSearchList.Add(New UniqueModelStateItem("GUID", m_selectedBillHistory.GuidFieldValue, DbType.Guid, False))

            Dim parentSearchList As List(Of UniqueModelStateItem) = m_treeCallSummary.PrimaryBand.ChildBandList(0).ParentRowSearchColumns
            parentSearchList.Add(New UniqueModelStateItem("GUID", m_selectedBillHistory.GuidFieldValue, DbType.Guid, False))

            CallRecordSummaryTree.TreeControllerSearch(CallViewSelected, True, parentSearchList, Nothing)
            m_treeCallSummary.PrimaryBand.SearchByChildBand = True
            If LoadCurrentSummaryInTree_AfterLoad(m_treeCallSummary.LoadData(CallTreeSearchList), m_treeCallSummary, srchCallSummary, CallRecordSummaryTree.DetailCaption) Then

                bandBySearch = grdCallSummary.uGrid.DisplayLayout.Bands(0) 'NOTE: This should be based on the view type; assumes parent/child for now
                If grdCallSummary.uGrid.DisplayLayout.Bands.Count > 1 Then bandByParent = grdCallSummary.uGrid.DisplayLayout.Bands(1)
            End If

        End If

        ' Formatting is skipped when the load produced no band or a band without columns. This
        ' happens on a failed load, where bandByParent stays Nothing.
        If bandBySearch IsNot Nothing AndAlso bandBySearch.Columns.Count = 0 Then Exit Sub
        If bandByParent Is Nothing OrElse bandByParent.Columns.Count = 0 Then Exit Sub

        Dim TimeFieldName As String = Unique.CAIRS.Common.Schema.View.CallRecordList.Fields.Call_Time.ToString
        ' "t" is the .NET short-time format and "n" the number format with group separators. Both
        ' are applied only if the column is present in this view.
        If bandByParent.Columns.Exists(TimeFieldName) Then bandByParent.Columns(TimeFieldName).Format = "t"

        Dim RunFieldName As String = Unique.CAIRS.Common.Schema.View.CallRecordList.Fields.Minutes.ToString
        If bandByParent.Columns.Exists(RunFieldName) Then bandByParent.Columns(RunFieldName).Format = "n"

    End Sub

    ''' <summary>
    ''' Payments and funding come from the same action, scoped to the selected bill; only the
    ''' search-box caption depends on the account type.
    ''' </summary>
    Private Sub LoadPayments()

        If m_selectedBillHistory Is Nothing Then
            DisplayMessage.ShowMessage("There is currently no bill selected.", MsgBoxStyle.Information, Nothing)
            Exit Sub
        End If

        DisposeTreeController(m_treePayments)
        m_treePayments = New ControlUtilities.GridTreeController.UniqueGridTreeController(grdPayments.UltraGrid, New ControlUtilities.Generic.UniqueActionSet("BillingAccountFunding.LIST.ForBill", Nothing, Nothing, Nothing, Nothing, Nothing))

        If m_accountType = BillingAccount.Account_Type.FundingProviders Then
            LoadCurrentSummaryInTree(m_treePayments, srchPayments, m_selectedBillHistory.GuidFieldValue, "Applied Funding")
        Else
            LoadCurrentSummaryInTree(m_treePayments, srchPayments, m_selectedBillHistory.GuidFieldValue, "Applied Payments")
        End If

    End Sub


    Private Sub LoadAdjustments()

        If m_selectedBillHistory Is Nothing Then
            DisplayMessage.ShowMessage("There is currently no bill selected.", MsgBoxStyle.Information, Nothing)
            Exit Sub
        End If

        DisposeTreeController(m_treeAdjustments)
        m_treeAdjustments = New ControlUtilities.GridTreeController.UniqueGridTreeController(grdAdjustments.UltraGrid, New ControlUtilities.Generic.UniqueActionSet("BillingAccountAdjustment.LIST.ByBill", Nothing, Nothing, Nothing, Nothing, Nothing))

        LoadCurrentSummaryInTree(m_treeAdjustments, srchAdjustments, m_selectedBillHistory.GuidFieldValue, "Applied Adjustments")

    End Sub

    ''' <summary>
    ''' Builds a tree whose top level summarizes the selected bill by number or circuit, with three
    ''' child bands under each row: one-time charges, recurring charges and calls. Each child band
    ''' is matched to its parent row by the parent's billed-history GUID, passed as "GUID", plus the
    ''' item number or name column added by TreeHelper.
    ''' </summary>
    Private Sub LoadNumberCircuitSummary()

        If m_selectedBillHistory Is Nothing Then
            DisplayMessage.ShowMessage("There is currently no bill selected.", MsgBoxStyle.Information, Nothing)
            Exit Sub
        End If

        DisposeTreeController(m_treeNumberCircuitSummary)

        Dim ViewStruc As View.BilledHistoryCombinedCostByExtensionSummary = New View.BilledHistoryCombinedCostByExtensionSummary
        ' Helper built with empty keys, used here only for its TreeControllerSearch that adds the
        ' item-number matching column to each child band.
        Dim TreeHelper As New ControlUtilities.GridTreeController.SummaryTreeHelper(String.Empty, String.Empty)

        m_treeNumberCircuitSummary = New ControlUtilities.GridTreeController.UniqueGridTreeController(grdNumberCircuitSummary.UltraGrid, New ControlUtilities.Generic.UniqueActionSet("BillExecution.LIST.BillInfoByNumberOrCircuit", Nothing, Nothing, Nothing, Nothing, Nothing))
        m_treeNumberCircuitSummary.PrimaryBand.BandCaption = "Summary by Number / Circuit"

        Dim HelperGroup As ControlUtilities.GridTreeController.ZenleMexBand
        HelperGroup = m_treeNumberCircuitSummary.PrimaryBand.AddChildBand(New ControlUtilities.Generic.UniqueActionSet("PortalChargesOneTime.LIST", Nothing, Nothing, Nothing, Nothing, "One-time charges"), False)
        HelperGroup.ParentRowSearchColumns.Add(New UniqueModelStateItem(ViewStruc.Fn(View.BilledHistoryCombinedCostByExtensionSummary.Fields.BilledHistoryGUID, False), "GUID"))
        TreeHelper.TreeControllerSearch(ViewStruc.Fn(View.BilledHistoryCombinedCostByExtensionSummary.Fields.Item_Number_or_Name, False), True, HelperGroup.ParentRowSearchColumns, Nothing)
        HelperGroup.BandCaption = "One-Time charges"
        HelperGroup.BandCaptionVisible = Infragistics.Win.DefaultableBoolean.True


        HelperGroup = m_treeNumberCircuitSummary.PrimaryBand.AddChildBand(New ControlUtilities.Generic.UniqueActionSet("PortalChargesRecurring.LIST", Nothing, Nothing, Nothing, Nothing, "Recurring charges"), False)
        HelperGroup.ParentRowSearchColumns.Add(New UniqueModelStateItem(ViewStruc.Fn(View.BilledHistoryCombinedCostByExtensionSummary.Fields.BilledHistoryGUID, False), "GUID"))
        TreeHelper.TreeControllerSearch(ViewStruc.Fn(View.BilledHistoryCombinedCostByExtensionSummary.Fields.Item_Number_or_Name, False), True, HelperGroup.ParentRowSearchColumns, Nothing)
        HelperGroup.BandCaption = "Recurring charges"
        HelperGroup.BandCaptionVisible = Infragistics.Win.DefaultableBoolean.True

        HelperGroup = m_treeNumberCircuitSummary.PrimaryBand.AddChildBand(New ControlUtilities.Generic.UniqueActionSet("ActiveCalls.LIST.ByBilledHistory", Nothing, Nothing, Nothing, Nothing, "Calls"), False)
        HelperGroup.ParentRowSearchColumns.Add(New UniqueModelStateItem(ViewStruc.Fn(View.BilledHistoryCombinedCostByExtensionSummary.Fields.BilledHistoryGUID, False), "GUID"))
        ' The calls band also passes the call record GUID field name to TreeControllerSearch,
        ' which the other two bands leave as Nothing.
        TreeHelper.TreeControllerSearch(ViewStruc.Fn(View.BilledHistoryCombinedCostByExtensionSummary.Fields.Item_Number_or_Name, False), True, HelperGroup.ParentRowSearchColumns, CallRecordList.Fields.GUID.ToString)
        HelperGroup.BandCaption = "Calls"
        HelperGroup.BandCaptionVisible = Infragistics.Win.DefaultableBoolean.True

        ' Only the top level is loaded now, searched by the bill GUID and account type; the child
        ' bands search through the parent-row columns set above.
        LoadCurrentSummaryInTree(m_treeNumberCircuitSummary, srchNumberCircuitSummary, m_selectedBillHistory.GuidFieldValue, "Number / Circuit Summary")

        ' HelperGroup now refers to the last band added, the calls band, so only call columns get
        ' formats. The step is skipped when that band has no grid band or no columns.
        If HelperGroup.GridBand Is Nothing OrElse HelperGroup.GridBand.Columns.Count = 0 Then Exit Sub

        Dim TimeFieldName As String = Unique.CAIRS.Common.Schema.View.CallRecordList.Fields.Call_Time.ToString
        If HelperGroup.GridBand.Columns.Exists(TimeFieldName) Then HelperGroup.GridBand.Columns(TimeFieldName).Format = "t"

        Dim RunFieldName As String = Unique.CAIRS.Common.Schema.View.CallRecordList.Fields.Minutes.ToString
        If HelperGroup.GridBand.Columns.Exists(RunFieldName) Then HelperGroup.GridBand.Columns(RunFieldName).Format = "n"

    End Sub

    ''' <summary>
    ''' Search by one record GUID plus the current account type, both as constants; the caption
    ''' labels the search box.
    ''' </summary>
    Private Function LoadCurrentSummaryInTree(ByVal treeController As ControlUtilities.GridTreeController.UniqueGridTreeController, ByVal srch As GridSearchControl, ByVal recordGuid As Guid, ByVal searchBoxCaption As String) As Boolean
        Dim customSearchList As New List(Of UniqueModelStateItem)
        customSearchList.Add(UniqueModelStateItem.CreateForConstant("GUID", recordGuid))
        customSearchList.Add(UniqueModelStateItem.CreateForConstant("AccountType", m_accountType))
        Return LoadCurrentSummaryInTree(treeController, srch, customSearchList, searchBoxCaption)
    End Function

    Private Function LoadCurrentSummaryInTree(ByVal treeController As ControlUtilities.GridTreeController.UniqueGridTreeController, ByVal srch As GridSearchControl, ByVal customSearch As List(Of UniqueModelStateItem), ByVal searchBoxCaption As String) As Boolean
        ' Runs the tree controller's load and passes its success flag on, so callers that build
        ' their own search lists share the same search-box handling.
        Return LoadCurrentSummaryInTree_AfterLoad(treeController.LoadData(customSearch), treeController, srch, searchBoxCaption)
    End Function

    ''' <summary>
    ''' On success the search box is bound to the loaded tree under the given caption. On failure it
    ''' is bound to no grid and its banner reads, for example, "(Applied Adjustments not
    ''' available)". Returns the load result so callers can skip band formatting.
    ''' </summary>
    Private Function LoadCurrentSummaryInTree_AfterLoad(ByVal loadSuccessful As Boolean, ByVal treeController As ControlUtilities.GridTreeController.UniqueGridTreeController, ByVal srch As GridSearchControl, ByVal searchBoxCaption As String) As Boolean
        If loadSuccessful Then
            srch.BannerLabelText = searchBoxCaption
            srch.InitControl(treeController, False)
            Return True
        Else
            srch.BannerLabelText = "(" & searchBoxCaption & " not available)"
            srch.InitControl(CType(Nothing, GridControl), "", False, True)
            Return False
        End If
    End Function

    ''' <summary>
    ''' Accepts Nothing, so loaders can call it before their controller has ever been created.
    ''' </summary>
    Private Sub DisposeTreeController(ByVal treeController As ControlUtilities.GridTreeController.UniqueGridTreeController)
        If treeController Is Nothing Then Exit Sub
        treeController.Dispose()
    End Sub

    ''' <summary>
    ''' The call summary tab is disabled through its Tab object, the others through their pages.
    ''' Disabling also selects the summary tab, so no disabled tab stays in front.
    ''' </summary>
    Private Sub EnableReportSummaryControls(ByVal doEnable As Boolean)
        Me.pageCallSummary.Tab.Enabled = doEnable
        Me.pageOneTime.Enabled = doEnable
        Me.pageRecurring.Enabled = doEnable
        Me.pagePaymentsApplied.Enabled = doEnable
        Me.pageAdjustments.Enabled = doEnable
        Me.pageNumberCircuitSummary.Enabled = doEnable
        If Not doEnable Then Me.UltraTabControl1.SelectedTab = Me.pageSummary.Tab
    End Sub

    ''' <summary>
    ''' Treats DBNull as 0, so a bill with a missing amount still yields a number in every sum of
    ''' LoadBillingSummary.
    ''' </summary>
    Private Function ConvertNullableDecimal(ByVal valueToConvert As Object) As Decimal
        If valueToConvert Is DBNull.Value Then
            Return 0
        Else
            Return CType(valueToConvert, Decimal)
        End If
    End Function

    Private Sub cboBillingPeriod_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboBillingPeriod.SelectedIndexChanged
        LoadBillingSummary()
    End Sub

    ''' <summary>
    ''' Rebuilds the bill summary grid for the selected period. The placeholder clears the grid,
    ''' disables the detail tabs and drops the selected bill. A real bill fills an in-memory table
    ''' with current-bill, applied-credits and total-due rows, enables the tabs and loads the tab in
    ''' front.
    ''' </summary>
    Private Sub LoadBillingSummary()

        If Not m_dataLoaded Then Exit Sub

        Dim objTemp As Object = cboBillingPeriod.SelectedItem

        If Not TypeOf (objTemp) Is BillHistoryComboItem Then
            EnableReportSummaryControls(False)
            lblShowBilledDate.Text = String.Empty
            Call grdCurrentBillTotals.ClearGridContents("(no data loaded)", True)
            m_selectedBillHistory = Nothing

        Else
            grdCurrentBillTotals.ClearGridContents("", True)

            Dim billSummaryData As New InMemory.BillSummaryData()

            ' The summary table is built from the BillSummaryData schema; the current-bill row
            ' uses the account's own type, while the credits and totals rows are always added as
            ' funding-provider rows.
            Dim ds As DataSet = Schema.Utility.GetDatasetFromSchema(billSummaryData, True, False)
            Dim dt As DataTable = ds.Tables(0)
            billSummaryData.SetTableExtendedProperties(dt, m_accountType)

            Dim drCurrentCharges As DataRow = billSummaryData.AddRowToTable(dt, InMemory.BillSummaryData.ChargeCategory.CurrentBill, m_accountType)

            Dim drAppliedCredits As DataRow = billSummaryData.AddRowToTable(dt, InMemory.BillSummaryData.ChargeCategory.CreditsApplied, BillingAccount.Account_Type.FundingProviders)
            Dim drTotals As DataRow = billSummaryData.AddRowToTable(dt, InMemory.BillSummaryData.ChargeCategory.TotalDue, BillingAccount.Account_Type.FundingProviders)

            ' The bill is stored before LoadSelectedTab below, which depends on it.
            m_selectedBillHistory = CType(objTemp, BillHistoryComboItem)

            lblShowBilledDate.Text = m_selectedBillHistory.FieldValue(BilledHistory.Fields.Billed_Date).ToString()

            Dim AccountBalance = ConvertNullableDecimal(m_selectedBillHistory.FieldValue(BilledHistory.Fields.AdjustedCurrentBalance))
            Dim OutstandingBalance = ConvertNullableDecimal(m_selectedBillHistory.FieldValue(BilledHistory.Fields.AmountNotPaid))

            Dim FieldPastDue As String = billSummaryData.Fn(InMemory.BillSummaryData.Fields.TotalPastDue, False)

            Dim TotalPastDue = ConvertNullableDecimal(m_selectedBillHistory.FieldValue(BilledHistory.Fields.PastDueNotPaid))

            ' The previous balance and past due go only to the current-bill and totals rows; the
            ' credits row has no value for them.
            drCurrentCharges(billSummaryData.Fn(InMemory.BillSummaryData.Fields.Previous_Balance, False)) = AccountBalance
            drCurrentCharges(FieldPastDue) = TotalPastDue

            drTotals(billSummaryData.Fn(InMemory.BillSummaryData.Fields.Previous_Balance, False)) = AccountBalance
            drTotals(FieldPastDue) = TotalPastDue

            drCurrentCharges(billSummaryData.Fn(InMemory.BillSummaryData.Fields.PreviousBalanceNotPaid, False)) = OutstandingBalance
            drTotals(billSummaryData.Fn(InMemory.BillSummaryData.Fields.PreviousBalanceNotPaid, False)) = OutstandingBalance


            Dim FieldTax As String = billSummaryData.Fn(InMemory.BillSummaryData.Fields.Taxes, False)

            Dim OneTimeChargesTax = ConvertNullableDecimal(m_selectedBillHistory.FieldValue(BilledHistory.Fields.OneTimeChargesTax))
            Dim RecurringChargesTax = ConvertNullableDecimal(m_selectedBillHistory.FieldValue(BilledHistory.Fields.RecurringChargesTax))

            ' The current-bill row shows the one-time charges tax and the credits row the
            ' recurring charges tax; the totals row adds the two, e.g. 5 + 3 = 8.
            drCurrentCharges(FieldTax) = OneTimeChargesTax
            drAppliedCredits(FieldTax) = RecurringChargesTax
            drTotals(FieldTax) = OneTimeChargesTax + RecurringChargesTax

            Dim FieldOneTimeCharges As String = billSummaryData.Fn(InMemory.BillSummaryData.Fields.One_Time_Charges, False)

            Dim OneTimeChargesCurrent = ConvertNullableDecimal(m_selectedBillHistory.FieldValue(BilledHistory.Fields.Total_OneTime_Charge))
            Dim OneTimeChargesNotPaid = ConvertNullableDecimal(m_selectedBillHistory.FieldValue(BilledHistory.Fields.OneTimeNotPaid))

            ' Each charge column follows the same pattern: current amount in the first row, unpaid
            ' amount in the second and their sum in totals, e.g. 100 current and 20 unpaid give
            ' 120.
            drCurrentCharges(FieldOneTimeCharges) = OneTimeChargesCurrent
            drAppliedCredits(FieldOneTimeCharges) = OneTimeChargesNotPaid
            drTotals(FieldOneTimeCharges) = OneTimeChargesCurrent + OneTimeChargesNotPaid

            Dim FieldRecurringCharges As String = billSummaryData.Fn(InMemory.BillSummaryData.Fields.Recurring_Charges, False)

            Dim RecurringChargesCurrent = ConvertNullableDecimal(m_selectedBillHistory.FieldValue(BilledHistory.Fields.Total_Recurring_Charge))
            Dim RecurringChargesNotPaid = ConvertNullableDecimal(m_selectedBillHistory.FieldValue(BilledHistory.Fields.RecurringNotPaid))

            drCurrentCharges(FieldRecurringCharges) = RecurringChargesCurrent
            drAppliedCredits(FieldRecurringCharges) = RecurringChargesNotPaid
            drTotals(FieldRecurringCharges) = RecurringChargesCurrent + RecurringChargesNotPaid

            Dim FieldCurrentCharges As String = billSummaryData.Fn(InMemory.BillSummaryData.Fields.Current_Charges, False)

            ' Current charges add one-time tax and both current amounts, e.g. 5 + 100 + 50 = 155.
            ' The unpaid side adds recurring tax and both unpaid amounts, e.g. 3 + 20 + 10 = 33,
            ' and totals show 188.
            Dim CurrentCharges = OneTimeChargesTax + OneTimeChargesCurrent + RecurringChargesCurrent
            Dim CurrentNotPaid = RecurringChargesTax + OneTimeChargesNotPaid + RecurringChargesNotPaid

            drCurrentCharges(FieldCurrentCharges) = CurrentCharges
            drAppliedCredits(FieldCurrentCharges) = CurrentNotPaid
            drTotals(FieldCurrentCharges) = CurrentCharges + CurrentNotPaid

            Dim FieldTotalAmountDue As String = billSummaryData.Fn(InMemory.BillSummaryData.Fields.TotalAmountDue, False)
            ' With current charges 155, past due 20, adjusted balance 300 and amount not paid 80,
            ' the total due is 155 + 20 + 300 - 80 = 395; the credits row shows 33 and totals 395
            ' + 33 = 428.
            Dim TotalAmountDue = CurrentCharges + TotalPastDue + AccountBalance - OutstandingBalance
            Dim AppliedCreditsNotPaid = CurrentNotPaid

            drCurrentCharges(FieldTotalAmountDue) = TotalAmountDue
            drAppliedCredits(FieldTotalAmountDue) = AppliedCreditsNotPaid
            drTotals(FieldTotalAmountDue) = TotalAmountDue + AppliedCreditsNotPaid

            ' Carrier accounts keep only the first row. Removing index 2 before index 1 keeps the
            ' second removal pointing at the row that was at index 1. Other account types keep all
            ' three rows and label the not-paid column "Funding".
            If m_accountType = BillingAccount.Account_Type.Carrier Then
                dt.Rows.RemoveAt(2)
                dt.Rows.RemoveAt(1)
            Else
                dt.Columns(InMemory.BillSummaryData.Fields.PreviousBalanceNotPaid.ToString).Caption = "Funding"
            End If

            grdCurrentBillTotals.InitControl(ds, False, 0, True)
            EnableReportSummaryControls(True)
            LoadSelectedTab()
        End If

    End Sub

    ''' <summary>
    ''' Selects the billing period whose bill GUID matches and returns True, which loads that bill
    ''' through the combo's change event. The placeholder string is skipped, and False is returned
    ''' when no bill matches.
    ''' </summary>
    Friend Function SelectBillByGuid(ByVal billedHistoryGuid As Guid) As Boolean
        Dim foundHistory As BillHistoryComboItem

        For Each oneBill As Object In cboBillingPeriod.Items
            If TypeOf (oneBill) Is BillHistoryComboItem Then
                foundHistory = CType(oneBill, BillHistoryComboItem)
                If foundHistory.GuidFieldValue = billedHistoryGuid Then
                    cboBillingPeriod.SelectedItem = foundHistory
                    Return True
                End If
            End If
        Next

        Return False
    End Function

    ''' <summary>
    ''' Loads only the tab in front, so a bill's details are fetched when a tab is first shown and
    ''' again on every later visit. The account summary is the exception: it is kept once built,
    ''' since it doesn't change with the bill.
    ''' </summary>
    Private Sub LoadSelectedTab()
        Dim objActiveTab As UltraTab = UltraTabControl1.SelectedTab

        If objActiveTab Is Me.pageSummary.Tab Then
            If m_treeSummary IsNot Nothing Then Exit Sub
            LoadBalanceSummary()

        ElseIf objActiveTab Is Me.pageOneTime.Tab Then
            LoadOneTimeCharges()

        ElseIf objActiveTab Is Me.pageRecurring.Tab Then
            LoadRecurringCharges()

        ElseIf objActiveTab Is Me.pageCallSummary.Tab Then
            LoadCallSummary(True)

        ElseIf objActiveTab Is Me.pagePaymentsApplied.Tab Then
            LoadPayments()

        ElseIf objActiveTab Is Me.pageAdjustments.Tab Then
            LoadAdjustments()

        ElseIf objActiveTab Is Me.pageNumberCircuitSummary.Tab Then
            LoadNumberCircuitSummary()

        Else
            ' Reached only for a tab not matched above.
            DisplayMessage.ShowMessage("Failed to load related details.", MsgBoxStyle.Information, Nothing)
        End If

    End Sub

    ''' <summary>
    ''' Tab changes load nothing until LoadData has run, so the summary tab forced by the
    ''' constructor fetches nothing.
    ''' </summary>
    Private Sub UltraTabControl1_SelectedTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs) Handles UltraTabControl1.SelectedTabChanged
        If Not m_dataLoaded Then Exit Sub
        LoadSelectedTab()
    End Sub

    Private Sub cboFunding_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFunding.SelectedIndexChanged
        ' The funding combo holds only strings, the placeholder and fiscal years, so CStr of the
        ' selected item is the year text.
        Dim SelectedFiscalYear As String = CStr(cboFunding.Items(cboFunding.SelectedIndex))
        If SelectedFiscalYear = "(Select funding year)" Then
            grdFunding.ClearGridContents("(no data loaded)", True)
        Else
            LoadFunding(SelectedFiscalYear)
        End If
    End Sub

    ''' <summary>
    ''' Loads account payments and funding for one fiscal year, searching by the account GUID,
    ''' account type and the year text from the combo.
    ''' </summary>
    Private Sub LoadFunding(ByVal fiscalYear As String)
        If Not m_dataLoaded Then Exit Sub
        grdFunding.ClearGridContents("(no data loaded)", True)

        grdFunding.ClearGridContents("", True)

        DisposeTreeController(m_treeFunding)
        m_treeFunding = New ControlUtilities.GridTreeController.UniqueGridTreeController(grdFunding.UltraGrid, New ControlUtilities.Generic.UniqueActionSet("PortalRunningBalance.LIST.Payment", Nothing, Nothing, Nothing, Nothing, Nothing))
        LoadPaymentFundingInTree(m_treeFunding, srchSummary, m_accountGuid, fiscalYear, "Payment/Funding Infomation")
    End Sub

    ''' <summary>
    ''' Like the GUID overload of LoadCurrentSummaryInTree, with a "FiscalYear" constant added to
    ''' the search.
    ''' </summary>
    Private Function LoadPaymentFundingInTree(ByVal treeController As ControlUtilities.GridTreeController.UniqueGridTreeController, ByVal srch As GridSearchControl, ByVal recordGuid As Guid, ByVal fiscalYear As String, ByVal searchBoxCaption As String) As Boolean
        Dim customSearchList As New List(Of UniqueModelStateItem)
        customSearchList.Add(UniqueModelStateItem.CreateForConstant("GUID", recordGuid))
        customSearchList.Add(UniqueModelStateItem.CreateForConstant("AccountType", m_accountType))
        customSearchList.Add(UniqueModelStateItem.CreateForConstant("FiscalYear", fiscalYear))
        Return LoadCurrentSummaryInTree(treeController, srch, customSearchList, searchBoxCaption)
    End Function

    ''' <summary>
    ''' Returns the row's fiscal year column as text, in the form shown and compared in the funding
    ''' combo.
    ''' </summary>
    Private Function FundingFiscalYear(ByVal dr As DataRow) As String
        'Define the string to be placed into the combo-box
        Dim PairItem As String
        Dim oneConversion As New BilledHistory()

        PairItem = dr(oneConversion.Fn(BilledHistory.Fields.Fiscal_Year, False)).ToString

        Return PairItem
    End Function


    ''' <summary>
    ''' Asks the controller to render the selected bill as a PDF in the page orientation the user
    ''' picks, then opens the returned file name and bytes. Nothing happens after a failed transfer.
    ''' </summary>
    Friend Sub ExportSelectedBillPDF()

        If m_selectedBillHistory Is Nothing Then
            DisplayMessage.ShowMessage("Please select a bill to export.", MsgBoxStyle.Information, Nothing)
        Else
            Dim exporter = New ControlUtilities.Export.ExportManager("Billing Report", ExportBase.UniqueExportBase.ExportOption.None)
            Dim isLandscape As Boolean = exporter.ChoosePageOrientation()
            Dim billedHistoryGuid As Guid = m_selectedBillHistory.GuidFieldValue

            Dim ms As New Unique.Utilities.ModelState("BillExecution.LIST.GetReportAsPDF")
            ms.HashTable("GUID") = billedHistoryGuid
            ms.HashTable("IsLandscape") = isLandscape

            If Not WinController.TransferControl(ms, Me.FindForm, True) Then Exit Sub

            Dim PDFFileName As String = ms.HashTable("BillExecution_PDFFileName").ToString
            Dim PDFByteArray() As Byte = CType(ms.HashTable("BillExecution_PDFBytes"), Byte())

            Call FileAttachmentControl.OpenFileAttachment(PDFFileName, PDFByteArray, Me.FindForm())
        End If

    End Sub

    ''' <summary>
    ''' Lets the user pick a report template for the account's report category, then has the
    ''' controller render the selected bill with that template and orientation. The PDF is opened
    ''' the same way as in ExportSelectedBillPDF. Cancelling the dialog stops before any request.
    ''' </summary>
    Friend Sub ExportAlternateBill(ByVal p_accountType As BillingAccount.Account_Type)

        If m_selectedBillHistory Is Nothing Then
            DisplayMessage.ShowMessage("Please select a bill to export.", MsgBoxStyle.Information, Nothing)
        Else
            Dim dlgAlternateReport As New FrmAlternateReportSelectionDialog()
            If dlgAlternateReport.ShowDialog(GetBillingReportTypeByAccountType(p_accountType), Me.FindForm) <> DialogResult.OK Then Exit Sub

            Dim exporter = New ControlUtilities.Export.ExportManager("Billing Report", ExportBase.UniqueExportBase.ExportOption.None)
            Dim isLandscape As Boolean = exporter.ChoosePageOrientation()

            Dim TemplateGuid As Guid = dlgAlternateReport.TemplateGUID
            Dim billedHistoryGuid As Guid = m_selectedBillHistory.GuidFieldValue

            Dim ms As New Unique.Utilities.ModelState("BillingReportConfiguration.LIST.GenerateReportBytes")
            ms.HashTable("GUID") = billedHistoryGuid
            ms.HashTable("Report_ReportTemplateGuid") = TemplateGuid
            ms.HashTable("IsLandscape") = isLandscape

            If Not WinController.TransferControl(ms, Me.FindForm, True) Then Exit Sub

            Dim PDFFileName As String = ms.HashTable("BillExecution_PDFFileName").ToString
            Dim PDFByteArray() As Byte = CType(ms.HashTable("BillExecution_PDFBytes"), Byte())

            Call FileAttachmentControl.OpenFileAttachment(PDFFileName, PDFByteArray, Me.FindForm())
        End If

    End Sub

    ''' <summary>
    ''' Maps account type to report category. Any account type other than funding provider or
    ''' carrier throws, so ExportAlternateBill fails for those types before the dialog opens.
    ''' </summary>
    Private Function GetBillingReportTypeByAccountType(ByVal accountType As BillingAccount.Account_Type) As ReportConfigurationMain.SystemCategory
        Select Case accountType
            Case BillingAccount.Account_Type.FundingProviders
                Return ReportConfigurationMain.SystemCategory.FundingProviderBilling
            Case BillingAccount.Account_Type.Carrier
                Return ReportConfigurationMain.SystemCategory.CarrierBilling
            Case Else
                Throw New Unique.CoreBase.Exceptions.EnumNotImplementedException(accountType.ToString)
        End Select
    End Function


    ''' <summary>
    ''' Adds the selected bill's data to an export list, or nothing when no bill is selected.
    ''' </summary>
    Friend Sub GetExportObjects_AddObjects(ByVal lstExport As List(Of ExportBase.ExportableBaseObject))
        If m_selectedBillHistory Is Nothing Then Exit Sub

        ' Every bill-level loader runs first, so each tree holds the selected bill's data even if
        ' its tab was never opened; calls are loaded with search-on-demand off for the export.
        Call LoadOneTimeCharges()
        Call LoadRecurringCharges()
        Call LoadCallSummary(False)
        Call LoadPayments()
        Call LoadAdjustments()
        Call LoadNumberCircuitSummary()

        ' Clone copies only the table's schema, so the new table holds just the selected bill's
        ' row. AcceptChanges marks that row unchanged before export.
        Dim dtSelectedSummary As DataTable = m_selectedBillHistory.RelatedDataRow.Table.Clone
        dtSelectedSummary.Rows.Add(m_selectedBillHistory.RelatedDataRow.ItemArray)

        If m_accountType = BillingAccount.Account_Type.FundingProviders Then
            dtSelectedSummary.Columns(InMemory.BillSummaryData.Fields.Previous_Balance.ToString).Caption = "Reimbursable Previous Balance"
        End If
        dtSelectedSummary.AcceptChanges()

        lstExport.Add(New ExportBase.DatasetExportObject(dtSelectedSummary, "Bill Summary", UICore.CoreSettingsManager.GetLocalCurrencySymbol()))

        ' The number or circuit summary is exported from the tree's top-level table only, without
        ' its child bands, while the other trees are exported through their controllers.
        Dim dgSelectedNumberCircuitSummary = New Unique.CAIRS.Common.ExportBase.DatasetExportObject(m_treeNumberCircuitSummary.PrimaryDataSet.Tables(0), "Number / Circuit Summary", UICore.CoreSettingsManager.GetLocalCurrencySymbol())
        lstExport.Add(dgSelectedNumberCircuitSummary)
        lstExport.Add(New ControlUtilities.Export.ExportableObject(m_treeOneTime, "One-time charges"))
        lstExport.Add(New ControlUtilities.Export.ExportableObject(m_treeRecurring, "Recurring charges"))
        lstExport.Add(New ControlUtilities.Export.ExportableObject(m_treeCallSummary, "Call Summary"))

        If m_accountType = BillingAccount.Account_Type.FundingProviders Then
            lstExport.Add(New ControlUtilities.Export.ExportableObject(m_treePayments, "Funding"))
        Else
            lstExport.Add(New ControlUtilities.Export.ExportableObject(m_treePayments, "Payments"))
        End If

        lstExport.Add(New ControlUtilities.Export.ExportableObject(m_treeAdjustments, "Adjustments"))

    End Sub

    ''' <summary>
    ''' The view selectors do nothing while no bill is selected, so changing a view then shows no
    ''' "no bill selected" message.
    ''' </summary>
    Private Sub viewCalls_ViewSelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs, ByVal newText As String, ByVal newValue As Object) Handles viewCalls.ViewSelectionChanged
        If m_selectedBillHistory Is Nothing Then Exit Sub
        LoadCallSummary(True)
    End Sub

    Private Sub viewOneTime_ViewSelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs, ByVal newText As String, ByVal newValue As Object) Handles viewOneTime.ViewSelectionChanged
        If m_selectedBillHistory Is Nothing Then Exit Sub
        LoadOneTimeCharges()
    End Sub

    Private Sub viewRecurring_ViewSelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs, ByVal newText As String, ByVal newValue As Object) Handles viewRecurring.ViewSelectionChanged
        If m_selectedBillHistory Is Nothing Then Exit Sub
        LoadRecurringCharges()
    End Sub

End Class
