' Shows one billing run record and fills its tabs with related lists once the base form has loaded
' it: billing-period sub-totals, FB60 or FV50 depending on run type, warnings, invoices, transfers
' for non-accounts-payable runs, call charges, rate summary, notes and email status. Each list is
' a UniqueGridTreeController that is bound to a named list action and loaded asynchronously with
' the record GUID. Most lists also send a separate asynchronous total request, and its reply is
' written to that list's status bar by LoadTotalAmountIntoStatusBar. A BeforeSearch handler sends
' the total request again with the search text, so the total follows the filter. Of the lists,
' only FB60 and FV50 take part in change tracking and saving.
Imports CAIRS.UIHelper
Imports CAIRS.ControlUtilities.GridTreeController
Imports CAIRS.ControlUtilities.AdditionalDataControl.CustomCalculators
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.DTO.Table.BillingPeriodRun
Imports Unique.Utilities
Imports CAIRS.ControlUtilities
Imports CAIRS.ControlUtilities.Generic
Imports Unique.CoreBase
Imports Unique.CoreBase.View.Model
Imports Unique.CoreBase.Root.Interfaces
Imports Unique.Model
Imports CAIRS.ControlUtilities.Export
Imports CAIRS.ControlUtilities.GridColumnComboBox
Imports CAIRS.ControlUtilities.BillingPeriodAggregate
Imports Unique.Utilities.XMLMod
Imports Microsoft.SqlServer.MessageBox
Imports BillingPeriodAggregate = Unique.CAIRS.Common.Schema.BillingPeriodAggregate

''' <summary>
''' The overrides below extend the base edit form's load, save, change-tracking and export steps for
''' billing runs.
''' </summary>
Public Class FrmBillingRunDetail
    Inherits FrmGenericEditDetails

    Public Sub New()
        MyBase.New(New Unique.CAIRS.Common.Actions.BillingRun, Nothing, False)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' The designer-created amcBillingRun becomes amcDetails, so the base form and methods here
        ' such as LoadVendorInvoice and ChangeCallChargeRecordView read the same field container;
        ' this must follow InitializeComponent, which creates the control.
        amcDetails = amcBillingRun
        Me.FormLayoutVersion = 8
        Me.FormLayoutUltraDockManager = Me.UltraDockManager1
        ' The radio-button handlers are attached only after the designer has set up the controls,
        ' so initial designer checks do not trigger a call-charge reload.
        Me.InitForm()
    End Sub
    Private Sub InitForm()
        AddChangeCallChargeRecordViewHandlers()
    End Sub


    ''' <summary>
    ''' The base load runs first; if it fails, no grid is loaded and False is passed back, otherwise
    ''' every tab is started asynchronously and the method returns before any of them finishes.
    ''' </summary>
    Protected Overrides Function LoadDetails_AfterLoad(ByVal detailRecordGuid As System.Guid) As Boolean

        ' The run type is compared as a string against the Accounts_Payable enum name; any other
        ' value, including an empty one, takes the FV50 and transfers path.
        Dim billingRunType As String = amcBillingRun.CurrentFieldValue("Billing_Run_Type")

        If Not MyBase.LoadDetails_AfterLoad(detailRecordGuid) Then
            Return False
        Else
            ' Should load the billing period aggregate grid before the call charges data!
            Me.LoadBillingPeriodAggregate(detailRecordGuid)
            ' Accounts-payable runs load the FB60 list; every other run type loads FV50 instead,
            ' so only one of the two controllers is created for a given record.
            If billingRunType = Unique.DTO.Table.BillingPeriodRun.BillingRunType.Accounts_Payable.ToString Then
                Me.LoadFB60(detailRecordGuid)
            Else
                Me.LoadFV50(detailRecordGuid)
            End If
            Me.LoadWarnings(detailRecordGuid)
            Me.LoadVendorInvoice(detailRecordGuid)
            ' Transfers are requested only for non-accounts-payable runs, matching the panel that
            ' is shown for them below.
            If billingRunType <> Unique.DTO.Table.BillingPeriodRun.BillingRunType.Accounts_Payable.ToString Then
                Me.LoadTransfers(detailRecordGuid)
            End If
            ' The call-charge view depends on which call-charge radio button is checked at this
            ' moment.
            Me.LoadCallCharges(detailRecordGuid)
            Me.LoadRateSummary(detailRecordGuid)
            Me.LoadNotes()
            Me.LoadEmailStatusAsync()

            ' perform a few panel/window visibility actions in the "tab" container.
            Dim l_dockHelper As New CAIRS.ControlUtilities.DockManager.Helper(Me.FormLayoutUltraDockManager)
            ' Panel visibility mirrors the loads above: accounts-payable shows FB60 and hides FV50
            ' and Transfers, and any other type does the reverse.
            If billingRunType = Unique.DTO.Table.BillingPeriodRun.BillingRunType.Accounts_Payable.ToString Then
                l_dockHelper.TogglePanelVisibility(grpFB60, True)
                l_dockHelper.TogglePanelVisibility(grpFV50, False)
                l_dockHelper.TogglePanelVisibility(grpTransfers, False)
            Else
                l_dockHelper.TogglePanelVisibility(grpFB60, False)
                l_dockHelper.TogglePanelVisibility(grpFV50, True)
                l_dockHelper.TogglePanelVisibility(grpTransfers, True)
            End If

            Return True
        End If

    End Function

    ''' <summary>
    ''' Passes the current record GUID and five of the list controllers to the report builder; the
    ''' controllers are passed as they stand, whether or not they have finished loading.
    ''' </summary>
    Friend Sub SelectCustomReport()
        DynamicBillingCustomReportBuilder.BuildReport(Me.GuidFieldValue, m_treeFB60, m_treeFV50, m_treeBillingPeriodAggregate, m_treeRateSummary, m_treeVendorInvoice)
    End Sub

#Region "Notes"
    ''' <summary>
    ''' Recreated on every record load; SaveDetails_AfterSave relies on it having been set by
    ''' LoadNotes.
    ''' </summary>
    Private Property NoteHelper As UIHelper.Note.NoteManager

    Private Sub LoadNotes()
        ' The previous manager goes through DisposeExistingObject before a new one is built for
        ' the current table, so each reload starts from a fresh manager.
        ObjectHelper.DisposeExistingObject(NoteHelper)
        NoteHelper = New UIHelper.Note.NoteManager(NoteManagerControl1, amcDetails.TableName)

        NoteHelper.LoadNotesAsync(Me.GuidFieldValue, Me.IsNewRecord)
    End Sub

#End Region

    Protected Overrides Function SaveDetails_AfterSave() As Boolean
        ' Once the record is saved it is no longer new, so the note manager's flag is cleared
        ' before the grid saves run.
        NoteHelper.IsNewRecord = False
        ' FB60 is saved before FV50, and both before the base step; the first one that returns
        ' False stops the chain, and neither the remaining grid save nor the base AfterSave runs.
        If Not SaveFB60() Then Return False
        If Not SaveFV50() Then Return False

        Return MyBase.SaveDetails_AfterSave
    End Function

    ''' <summary>
    ''' Reports unsaved edits in either editable grid before deferring to the base form's own change
    ''' check.
    ''' </summary>
    Public Overrides ReadOnly Property HasChanges As Boolean
        Get
            If FB60HasChanges() Then Return True
            If FV50HasChanges() Then Return True

            Return MyBase.HasChanges
        End Get
    End Property
    ''' <summary>
    ''' Placeholder text shown in a status bar from the moment a total request is sent until its
    ''' reply arrives.
    ''' </summary>
    Private Sub BeforeTotalLoadedForStatusBar(ByVal stbTotal As Infragistics.Win.UltraWinStatusBar.UltraStatusBar)
        stbTotal.Text = "Loading total ..."
    End Sub

    ''' <summary>
    ''' Accepts three reply shapes from a total request: an exception, a single Total_Amount value,
    ''' or a DataSet whose first row holds one value per column; any other reply becomes an error
    ''' message in the status bar.
    ''' </summary>
    Private Sub LoadTotalAmountIntoStatusBar(ByVal stbTotal As Infragistics.Win.UltraWinStatusBar.UltraStatusBar, ByVal p_modelState As Unique.Utilities.ModelState, Optional ByVal totalDisplayName As String = "Total Amount")
        Try
            ' Replies arrive asynchronously and may come after the form has closed, so nothing is
            ' touched once it is disposed.
            If Me.IsDisposed Then Exit Sub

            ' An exception takes precedence over any data the reply also carries.
            If p_modelState.Exception IsNot Nothing Then
                stbTotal.Text = "(Error Loading " & totalDisplayName & ": " & p_modelState.Exception.Message & ")"

            ElseIf p_modelState.HashTable.Contains("Total_Amount") Then
                ' The value goes through ConvHelper.TryDecimal and FormatCurrency; for example,
                ' 1234.5 under a US culture is shown as "Total Amount: $1,234.50".
                Dim totalAmount As Decimal = ConvHelper.TryDecimal(p_modelState.HashTable("Total_Amount"))

                stbTotal.Text = totalDisplayName & ": " & FormatCurrency(totalAmount)

            ElseIf p_modelState.HashTable.Contains("DataSet") Then
                Dim ds As DataSet = CType(p_modelState.HashTable("DataSet"), DataSet)
                ' A missing DataSet, or one without rows, is reported as an error instead of
                ' showing a zero total.
                If Not ADOMod.IsDatasetWithRows(ds) Then
                    stbTotal.Text = "(Error Loading " & totalDisplayName & ": Dataset did not contain the expected total data.)"
                Else
                    Dim dt As DataTable = ds.Tables(0)
                    Dim dr As DataRow = dt.Rows(0)
                    Dim sb As New System.Text.StringBuilder
                    ' Only the first row of the first table is read; each column becomes "caption:
                    ' currency" with underscores removed from the caption, and pairs are joined by
                    ' ", ". Two columns holding 100 and 25.5 therefore give two currency pairs on
                    ' a single line.
                    For Each dc As DataColumn In dt.Columns
                        If sb.Length > 0 Then sb.Append(", ")
                        sb.Append(StringManip.RemoveUnderscoresFromText(dc.Caption))
                        sb.Append(": ")
                        Dim colNum As Decimal = ConvHelper.TryDecimal(dr(dc))
                        sb.Append(FormatCurrency(colNum))
                    Next

                    stbTotal.Text = sb.ToString
                End If
            Else
                stbTotal.Text = "(Error Loading " & totalDisplayName & ": Server did not return the expected total data.)"
            End If
        Catch ex As Exception
            ' Errors raised while formatting are shown in an error form here rather than escaping
            ' from the asynchronous callback.
            DisplayMessage.ShowErrorForm(Nothing, ex, ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub

#Region "FB60"

    ''' <summary>
    ''' Controller for the billing-period sub-totals grid; it is also exposed read-only and handed
    ''' to the custom report and export.
    ''' </summary>
    Private WithEvents m_treeBillingPeriodAggregate As UniqueGridTreeController

    Public ReadOnly Property GetBillingPeriodAggregate As UniqueGridTreeController
        Get
            Return m_treeBillingPeriodAggregate
        End Get
    End Property

    Private Sub LoadBillingPeriodAggregate(ByVal detailRecordGuid As Guid)
        ObjectHelper.DisposeExistingObject(m_treeBillingPeriodAggregate)
        ' Searching stays disabled until AfterDataLoaded runs InitializeSearchAfterLoad for the
        ' new controller.
        srchBillingSummary.Enabled = False

        Dim actionSet As UniqueActionSet = New UniqueActionSet("BillingRun.LIST.SinglePeriodAggregate",,,,, "Billing Period Sub-Totals")

        m_treeBillingPeriodAggregate = New UniqueGridTreeController(grdBillingSummary.UltraGrid, actionSet)
        ' Load-on-demand is switched off for this grid, as it is for FB60 and FV50.
        m_treeBillingPeriodAggregate.UseLoadOnDemand = False

        ' The rows and the total are requested side by side; the empty search text makes the first
        ' total cover the whole unfiltered list.
        m_treeBillingPeriodAggregate.LoadDataAsync(detailRecordGuid)
        BeginLoadBillingPeriodAggregateTotal(String.Empty, detailRecordGuid)
    End Sub

    Private Sub BeginLoadBillingPeriodAggregateTotal(ByVal searchText As String, ByVal detailRecordGuid As Guid)
        BeforeTotalLoadedForStatusBar(stbBillingSummary)

        ' The total request carries the record GUID and, only when searching, the search text
        ' under SearchController_SearchText.
        Dim p_modelState As Unique.Utilities.ModelState = New Unique.Utilities.ModelState("BillingRun.LIST.SinglePeriodAggregate.Total")
        p_modelState.HashTable("GUID") = detailRecordGuid
        ' An empty search adds no key, so a cleared search asks for the same full total as the
        ' initial load.
        If Not String.IsNullOrEmpty(searchText) Then
            p_modelState.HashTable("SearchController_SearchText") = searchText
        End If

        WinController.TransferControlAsync(p_modelState, AddressOf AfterBillingPeriodAggregateTotalLoaded)
    End Sub

    ''' <summary>
    ''' Uses the record now shown on the form rather than a stored argument, so the total is
    ''' recomputed for the current record with the new filter.
    ''' </summary>
    Private Sub BeforeBillingPeriodAggregateSearch(ByVal sender As Object, ByVal e As UniqueGridTreeController.BeforeSearchEventArgs) Handles m_treeBillingPeriodAggregate.BeforeSearch
        BeginLoadBillingPeriodAggregateTotal(e.SearchText, Me.GuidFieldValue)
    End Sub

    Private Sub AfterBillingPeriodAggregateTotalLoaded(ByVal sender As Object, ByVal p_modelState As ModelState)
        LoadTotalAmountIntoStatusBar(stbBillingSummary, p_modelState, "Total Amount")
    End Sub

    Private Sub AfterBillingPeriodAggregateDataLoaded(ByVal sender As Object, ByVal e As UniqueGridTreeController.DataLoadedEventArgs) Handles m_treeBillingPeriodAggregate.AfterDataLoaded
        InitializeSearchAfterLoad(srchBillingSummary, m_treeBillingPeriodAggregate)
    End Sub

    ''' <summary>
    ''' Shared by seven grids to attach their search box once the rows exist; the disposed check
    ''' guards against a load that finishes after the form has closed.
    ''' </summary>
    Private Sub InitializeSearchAfterLoad(ByVal srch As GridSearchControl, ByVal tree As UniqueGridTreeController)
        Try
            If Me.IsDisposed Then Exit Sub

            srch.InitControl(tree, False)
            srch.Enabled = True
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Nothing, ex, ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the aggregate detail form for the GUID column of the double-clicked row.
    ''' </summary>
    Private Sub m_treeBillingPeriodAggregate_DoubleClickRow(ByVal sender As Object, ByVal e As UniqueGridTreeController.DoubleClickRowEventArgs) Handles m_treeBillingPeriodAggregate.DoubleClickRow
        Dim dt As FrmDynamicBillingAggregateMain = New FrmDynamicBillingAggregateMain(Nothing, 0)
        dt.ShowForm(GuidHelper.ObjectToGuid(e.RowManager("GUID")))
    End Sub

    ''' <summary>
    ''' The failure is marked handled so the controller does not report it further, and the
    ''' exception is shown inside the grid control.
    ''' </summary>
    Private Sub BillingPeriodAggregateLoadDataFailed(ByVal sender As Object, ByVal e As UniqueGridTreeController.ErrorEventArgs) Handles m_treeBillingPeriodAggregate.LoadDataFailed
        e.Handled = True
        grdBillingSummary.LoadException = e.Exception
    End Sub


    ''' <summary>
    ''' Controller for the FB60 list; it is created only for accounts-payable runs and is editable,
    ''' unlike most grids here.
    ''' </summary>
    Private WithEvents m_treeFB60 As UniqueGridTreeController
    Private Sub LoadFB60(ByVal detailRecordGuid As Guid)
        ObjectHelper.DisposeExistingObject(m_treeFB60)
        srchFB60.Enabled = False

        ' Uses the FB60ByFunded list action, while its total comes from the separate
        ' BillingRun.LIST.FB60.Total action below.
        Dim actionSet As UniqueActionSet = New UniqueActionSet("BillingRun.LIST.FB60ByFunded",,,,, "FB60")

        m_treeFB60 = New UniqueGridTreeController(grdFB60.UltraGrid, actionSet)
        m_treeFB60.UseLoadOnDemand = False

        m_treeFB60.LoadDataAsync(detailRecordGuid)
        BeginLoadFB60Total(String.Empty, detailRecordGuid)
    End Sub

    Private Sub BeginLoadFB60Total(ByVal searchText As String, ByVal detailRecordGuid As Guid)
        BeforeTotalLoadedForStatusBar(stbFB60)

        Dim p_modelState As Unique.Utilities.ModelState = New Unique.Utilities.ModelState("BillingRun.LIST.FB60.Total")
        p_modelState.HashTable("GUID") = detailRecordGuid
        If Not String.IsNullOrEmpty(searchText) Then
            p_modelState.HashTable("SearchController_SearchText") = searchText
        End If

        WinController.TransferControlAsync(p_modelState, AddressOf AfterFB60TotalLoaded)
    End Sub

    Private Sub BeforeFB60Search(ByVal sender As Object, ByVal e As UniqueGridTreeController.BeforeSearchEventArgs) Handles m_treeFB60.BeforeSearch
        BeginLoadFB60Total(e.SearchText, Me.GuidFieldValue)
    End Sub

    Private Sub AfterFB60TotalLoaded(ByVal sender As Object, ByVal p_modelState As ModelState)
        ' FB60 and FV50 share this status-bar label.
        LoadTotalAmountIntoStatusBar(stbFB60, p_modelState, "Total Pending Account Charges")
    End Sub

    Private Sub AfterFB60DataLoaded(ByVal sender As Object, ByVal e As UniqueGridTreeController.DataLoadedEventArgs) Handles m_treeFB60.AfterDataLoaded
        InitializeSearchAfterLoad(srchFB60, m_treeFB60)
    End Sub

    Private Sub FB60LoadDataFailed(ByVal sender As Object, ByVal e As UniqueGridTreeController.ErrorEventArgs) Handles m_treeFB60.LoadDataFailed
        e.Handled = True
        grdFB60.LoadException = e.Exception
    End Sub

    ''' <summary>
    ''' A controller that was never created (non-accounts-payable runs) or has not finished loading
    ''' counts as unchanged, so HasChanges and saving skip it.
    ''' </summary>
    Private Function FB60HasChanges() As Boolean
        If IsNothing(m_treeFB60) Then
            Return False
        ElseIf Not m_treeFB60.IsDataInitialized Then
            Return False
        Else
            Return m_treeFB60.HasChanges
        End If
    End Function
    ''' <summary>
    ''' Returns True when there is nothing to save, so SaveDetails_AfterSave carries on with FV50
    ''' and the base save.
    ''' </summary>
    Private Function SaveFB60() As Boolean
        If Not FB60HasChanges() Then
            Return True
        Else
            Return m_treeFB60.SaveData
        End If
    End Function

#End Region

#Region "FV50"

    ''' <summary>
    ''' Controller for the FV50 list; it mirrors FB60 but is created only for runs that are not
    ''' accounts-payable.
    ''' </summary>
    Private WithEvents m_treeFV50 As UniqueGridTreeController
    Private Sub LoadFV50(ByVal detailRecordGuid As Guid)
        ObjectHelper.DisposeExistingObject(m_treeFV50)
        srchFV50.Enabled = False

        Dim actionSet As UniqueActionSet = New UniqueActionSet("BillingRun.LIST.FV50ByFunded",,,,, "FV50")

        m_treeFV50 = New UniqueGridTreeController(grdFV50.UltraGrid, actionSet)
        m_treeFV50.UseLoadOnDemand = False

        m_treeFV50.LoadDataAsync(detailRecordGuid)
        BeginLoadFV50Total(String.Empty, detailRecordGuid)
    End Sub

    Private Sub BeginLoadFV50Total(ByVal searchText As String, ByVal detailRecordGuid As Guid)
        BeforeTotalLoadedForStatusBar(stbFV50)

        Dim p_modelState As Unique.Utilities.ModelState = New Unique.Utilities.ModelState("BillingRun.LIST.FV50.Total")
        p_modelState.HashTable("GUID") = detailRecordGuid
        If Not String.IsNullOrEmpty(searchText) Then
            p_modelState.HashTable("SearchController_SearchText") = searchText
        End If

        WinController.TransferControlAsync(p_modelState, AddressOf AfterFV50TotalLoaded)
    End Sub

    Private Sub BeforeFV50Search(ByVal sender As Object, ByVal e As UniqueGridTreeController.BeforeSearchEventArgs) Handles m_treeFV50.BeforeSearch
        BeginLoadFV50Total(e.SearchText, Me.GuidFieldValue)
    End Sub

    Private Sub AfterFV50TotalLoaded(ByVal sender As Object, ByVal p_modelState As ModelState)
        LoadTotalAmountIntoStatusBar(stbFV50, p_modelState, "Total Pending Account Charges")
    End Sub

    Private Sub AfterFV50DataLoaded(ByVal sender As Object, ByVal e As UniqueGridTreeController.DataLoadedEventArgs) Handles m_treeFV50.AfterDataLoaded
        InitializeSearchAfterLoad(srchFV50, m_treeFV50)
    End Sub

    Private Sub FV50LoadDataFailed(ByVal sender As Object, ByVal e As UniqueGridTreeController.ErrorEventArgs) Handles m_treeFV50.LoadDataFailed
        e.Handled = True
        grdFV50.LoadException = e.Exception
    End Sub
    ''' <summary>
    ''' Same rule as FB60HasChanges: no controller or unfinished data means no changes.
    ''' </summary>
    Private Function FV50HasChanges() As Boolean
        If IsNothing(m_treeFV50) Then
            Return False
        ElseIf Not m_treeFV50.IsDataInitialized Then
            Return False
        Else
            Return m_treeFV50.HasChanges
        End If
    End Function

    ''' <summary>
    ''' Returns True when nothing is pending, so the base save still runs.
    ''' </summary>
    Private Function SaveFV50() As Boolean
        If Not FV50HasChanges() Then
            Return True
        Else
            Return m_treeFV50.SaveData
        End If
    End Function



#End Region

#Region "Warnings"

    ''' <summary>
    ''' Holds the list exactly as received; it is Nothing while a load is pending or when the last
    ''' load failed.
    ''' </summary>
    Private LstLoadedWarnings As List(Of GoodBadItemModel)
    Private Sub LoadWarnings(detailRecordGuid As Guid)
        LstLoadedWarnings = Nothing
        ' An information message is shown in the warning list as a loading placeholder until the
        ' reply replaces it.
        lstWarning.LoadException = New Unique.CoreBase.Exceptions.InformationMessageException("Loading data, please wait . . .")

        Dim p_modelState As Unique.Utilities.ModelState = New Unique.Utilities.ModelState("BillingRun.LIST.Warnings")
        p_modelState.HashTable("GUID") = detailRecordGuid

        WinController.TransferControlAsync(p_modelState, AddressOf LoadWarningsCompleted)
    End Sub

    Private Sub LoadWarningsCompleted(ByVal sender As Object, ByVal modelWarning As ModelState)
        Try
            If Me.IsDisposed Then Exit Sub

            If modelWarning.Exception Is Nothing Then
                lstWarning.LoadException = Nothing

                ' Each received item is wrapped in a new GoodBadItemModel built from it for
                ' display, while the received list itself is kept in LstLoadedWarnings.
                Dim listAccountIssueModels As List(Of GoodBadItemModel) = CType(modelWarning.HashTable("DTOList"), List(Of GoodBadItemModel))
                Dim lstGoodBadItems As List(Of GoodBadItemModel) = New List(Of GoodBadItemModel)
                For Each issueModel As GoodBadItemModel In listAccountIssueModels
                    lstGoodBadItems.Add(New GoodBadItemModel(issueModel))
                Next
                lstWarning.DataSource = lstGoodBadItems
                LstLoadedWarnings = listAccountIssueModels

            Else
                ' A failed load leaves LstLoadedWarnings as Nothing and shows the exception in the
                ' list control.
                lstWarning.LoadException = modelWarning.Exception
            End If
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Nothing, ex, ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub

#End Region

#Region "Vendor Invoice"

    Private WithEvents m_treeVendorInvoice As UniqueGridTreeController

    Private Sub LoadVendorInvoice(ByVal detailRecordGuid As Guid)
        ObjectHelper.DisposeExistingObject(m_treeVendorInvoice)
        srchVendorInvoice.Enabled = False

        ' Whether the run has a billing period name decides which invoice list is shown in this
        ' grid.
        Dim billingPeriodName As String = StringManip.ObjectToString(amcDetails.CurrentFieldValue(BillingRunMenuListView.Fields.Billing_Period_Name.ToString))

        Dim actionSet As UniqueActionSet

        ' With a period name, vendor invoices are loaded together with a status-bar total.
        If Not String.IsNullOrEmpty(billingPeriodName) Then
            actionSet = New UniqueActionSet("BillingRun.LIST.VendorInvoice",,,,, "Vendor Invoice")
            m_treeVendorInvoice = New UniqueGridTreeController(grdVendorInvoice.UltraGrid, actionSet)
            m_treeVendorInvoice.UseSearchOnDemand = True

            m_treeVendorInvoice.LoadDataAsync(detailRecordGuid)

            BeginLoadVendorInvoiceTotal(String.Empty, detailRecordGuid)
        Else
            ' Without a period name, related cost-transfer invoices are loaded on demand and no
            ' total is requested at load time.
            actionSet = New UniqueActionSet("BillingRun.LIST.CostTransferInvoices",,,,, "Related Invoices")
            m_treeVendorInvoice = New UniqueGridTreeController(grdVendorInvoice.UltraGrid, actionSet)
            m_treeVendorInvoice.UseSearchOnDemand = True
            m_treeVendorInvoice.UseLoadOnDemand = True

            m_treeVendorInvoice.LoadDataAsync(detailRecordGuid)
        End If

    End Sub

    Private Sub BeginLoadVendorInvoiceTotal(ByVal searchText As String, ByVal detailRecordGuid As Guid)
        BeforeTotalLoadedForStatusBar(stbVendorInvoice)

        Dim p_modelState As Unique.Utilities.ModelState = New Unique.Utilities.ModelState("BillingRun.LIST.VendorInvoice.Total")
        p_modelState.HashTable("GUID") = detailRecordGuid
        If Not String.IsNullOrEmpty(searchText) Then
            p_modelState.HashTable("SearchController_SearchText") = searchText
        End If

        WinController.TransferControlAsync(p_modelState, AddressOf AfterVendorInvoiceTotalLoaded)
    End Sub

    Private Sub BeforeVendorInvoiceSearch(ByVal sender As Object, ByVal e As UniqueGridTreeController.BeforeSearchEventArgs) Handles m_treeVendorInvoice.BeforeSearch
        BeginLoadVendorInvoiceTotal(e.SearchText, Me.GuidFieldValue)
    End Sub

    Private Sub AfterVendorInvoiceTotalLoaded(ByVal sender As Object, ByVal p_modelState As ModelState)
        LoadTotalAmountIntoStatusBar(stbVendorInvoice, p_modelState, "Total Invoice Amounts")
    End Sub

    Private Sub AfterVendorInvoiceLoaded(ByVal sender As Object, ByVal e As UniqueGridTreeController.DataLoadedEventArgs) Handles m_treeVendorInvoice.AfterDataLoaded
        InitializeSearchAfterLoad(srchVendorInvoice, m_treeVendorInvoice)
    End Sub

    Private Sub VendorInvoiceLoadDataFailed(ByVal sender As Object, ByVal e As UniqueGridTreeController.ErrorEventArgs) Handles m_treeVendorInvoice.LoadDataFailed
        e.Handled = True
        grdVendorInvoice.LoadException = e.Exception
    End Sub

    ''' <summary>
    ''' Opens the billed vendor invoice form for the GUID column of the double-clicked row.
    ''' </summary>
    Private Sub m_treeVendorInvoice_DoubleClickRow(ByVal sender As Object, ByVal e As UniqueGridTreeController.DoubleClickRowEventArgs) Handles m_treeVendorInvoice.DoubleClickRow
        Dim billedInvoiceGuid As Guid = GuidHelper.ObjectToGuid(e.RowManager("GUID"))

        Dim dt As FrmVendorInvoiceBilledMain = New FrmVendorInvoiceBilledMain(Nothing, 0, Nothing)
        dt.ShowForm(billedInvoiceGuid)
    End Sub

#End Region
    
#Region "Transfers"

    ''' <summary>
    ''' Always returns Both; the grid sort key, the load parameters and the total request all take
    ''' it from here, so rows and total use the same calculation.
    ''' </summary>
    Private Function GetTransferShowValueOption() As BillingPeriodAggregate.TransfersActualEffectiveOption
        Return BillingPeriodAggregate.TransfersActualEffectiveOption.Both
    End Function

    Private WithEvents m_treeTransfers As UniqueGridTreeController
    Private Sub LoadTransfers(ByVal detailRecordGuid As Guid)
        ObjectHelper.DisposeExistingObject(m_treeTransfers)
        srchTransfers.Enabled = False

        Dim actionSet As UniqueActionSet = New UniqueActionSet("BillingRun.LIST.Transfers",,,,, "Transfers")

        m_treeTransfers = New UniqueGridTreeController(grdTransfers.UltraGrid, actionSet)
        m_treeTransfers.UseSearchOnDemand = True

        ' The sort sub-key is the option's enum name, here "Both".
        m_treeTransfers.SortSubKey = GetTransferShowValueOption().ToString

        ' Instead of a bare GUID, the load receives constant state items: the record GUID plus the
        ' Calculation_Logic option.
        Dim lstStates As New List(Of UniqueModelStateItem)
        lstStates.Add(UniqueModelStateItem.CreateForConstant("GUID", detailRecordGuid))
        lstStates.Add(UniqueModelStateItem.CreateForConstant(Unique.CAIRS.Common.Schema.BillingPeriodAggregate.Fields.Calculation_Logic.ToString, GetTransferShowValueOption))
        m_treeTransfers.LoadDataAsync(lstStates)

        BeginLoadTransfersTotal(String.Empty, detailRecordGuid)
    End Sub

    Private Sub BeginLoadTransfersTotal(ByVal searchText As String, ByVal detailRecordGuid As Guid)
        BeforeTotalLoadedForStatusBar(stbTransfers)

        Dim p_modelState As Unique.Utilities.ModelState = New Unique.Utilities.ModelState("BillingRun.LIST.Transfers.Total")
        p_modelState.HashTable("GUID") = detailRecordGuid
        If Not String.IsNullOrEmpty(searchText) Then
            p_modelState.HashTable("SearchController_SearchText") = searchText
        End If
        ' The total request carries the same Calculation_Logic value as the row load, so the
        ' status bar matches the grid.
        p_modelState.HashTable(Unique.CAIRS.Common.Schema.BillingPeriodAggregate.Fields.Calculation_Logic.ToString) = GetTransferShowValueOption()

        WinController.TransferControlAsync(p_modelState, AddressOf AfterTransfersTotalLoaded)
    End Sub

    Private Sub BeforeTransfersSearch(ByVal sender As Object, ByVal e As UniqueGridTreeController.BeforeSearchEventArgs) Handles m_treeTransfers.BeforeSearch
        BeginLoadTransfersTotal(e.SearchText, Me.GuidFieldValue)
    End Sub

    Private Sub AfterTransfersTotalLoaded(ByVal sender As Object, ByVal p_modelState As ModelState)
        LoadTotalAmountIntoStatusBar(stbTransfers, p_modelState, "Total Cost")
    End Sub

    Private Sub AfterTransfersDataLoaded(ByVal sender As Object, ByVal e As UniqueGridTreeController.DataLoadedEventArgs) Handles m_treeTransfers.AfterDataLoaded
        InitializeSearchAfterLoad(srchTransfers, m_treeTransfers)
    End Sub

    Private Sub TransfersLoadDataFailed(ByVal sender As Object, ByVal e As UniqueGridTreeController.ErrorEventArgs) Handles m_treeTransfers.LoadDataFailed
        e.Handled = True
        grdTransfers.LoadException = e.Exception
    End Sub


#End Region

#Region "Call Charges"
    ''' <summary>
    ''' All four call-charge view buttons share one handler, which reloads the grid for whichever
    ''' option is now checked.
    ''' </summary>
    Private Sub AddChangeCallChargeRecordViewHandlers()
        AddHandler optCallChargeImported.CheckedChanged, AddressOf ChangeCallChargeRecordView
        AddHandler optCallChargeTransferred.CheckedChanged, AddressOf ChangeCallChargeRecordView
        AddHandler optCallChargeRefunded.CheckedChanged, AddressOf ChangeCallChargeRecordView
        AddHandler optCallChargeSummary.CheckedChanged, AddressOf ChangeCallChargeRecordView
    End Sub
    ''' <summary>
    ''' CheckedChanged fires on both the button that is cleared and the one that is checked, so only
    ''' the checked one reloads; one switch causes one reload, not two.
    ''' </summary>
    Private Sub ChangeCallChargeRecordView(sender As Object, e As EventArgs)
        Dim rdo As RadioButton = CType(sender, RadioButton)
        If Not rdo.Checked Then Exit Sub
        ' Changing the option before a record has been loaded does nothing, because there is no
        ' GUID yet to load for.
        If Not amcDetails.DataInitialized Then Exit Sub
        Me.LoadCallCharges(Me.GuidFieldValue)
    End Sub

    Private WithEvents m_treeImportedCharges As UniqueGridTreeController
    ''' <summary>
    ''' Rebuilt from scratch on each record load and on each view switch, using the option that is
    ''' checked at that moment.
    ''' </summary>
    Private Sub LoadCallCharges(ByVal detailRecordGuid As Guid)
        ObjectHelper.DisposeExistingObject(m_treeImportedCharges)
        srchCallCharges.Enabled = False

        Dim actionSet As UniqueActionSet = New UniqueActionSet("BillingRun.LIST.CallCharges",,,,, "Imported Charges")

        m_treeImportedCharges = New UniqueGridTreeController(grdCallCharges.UltraGrid, actionSet)
        m_treeImportedCharges.UseSearchOnDemand = True

        ' The sort sub-key follows the chosen option's name, for example "Transferred".
        m_treeImportedCharges.SortSubKey = GetCallChargeShowValueOption.ToString

        Dim lstStates As New List(Of UniqueModelStateItem)
        lstStates.Add(UniqueModelStateItem.CreateForConstant("GUID", detailRecordGuid))
        ' The chosen view is sent as the CallcostLogic parameter along with the record GUID.
        lstStates.Add(UniqueModelStateItem.CreateForConstant(Unique.CAIRS.Common.Schema.BillingPeriodAggregate.Fields.CallcostLogic.ToString, GetCallChargeShowValueOption))
        m_treeImportedCharges.LoadDataAsync(lstStates)

        BeginLoadCallChargesTotal(String.Empty, detailRecordGuid)
    End Sub

    Private Sub BeginLoadCallChargesTotal(ByVal searchText As String, ByVal detailRecordGuid As Guid)
        BeforeTotalLoadedForStatusBar(stbCallCharges)

        Dim p_modelState As Unique.Utilities.ModelState = New Unique.Utilities.ModelState("BillingRun.LIST.CallCharges.Total")
        p_modelState.HashTable("GUID") = detailRecordGuid
        If Not String.IsNullOrEmpty(searchText) Then
            p_modelState.HashTable("SearchController_SearchText") = searchText
        End If
        ' The total is filtered by the same CallcostLogic option as the rows, so switching views
        ' changes both.
        p_modelState.HashTable(Unique.CAIRS.Common.Schema.BillingPeriodAggregate.Fields.CallcostLogic.ToString) = GetCallChargeShowValueOption()

        WinController.TransferControlAsync(p_modelState, AddressOf AfterCallChargesTotalLoaded)
    End Sub

    Private Sub BeforeCallChargesSearch(ByVal sender As Object, ByVal e As UniqueGridTreeController.BeforeSearchEventArgs) Handles m_treeImportedCharges.BeforeSearch
        BeginLoadCallChargesTotal(e.SearchText, Me.GuidFieldValue)
    End Sub

    Private Sub AfterCallChargesTotalLoaded(ByVal sender As Object, ByVal p_modelState As ModelState)
        LoadTotalAmountIntoStatusBar(stbCallCharges, p_modelState, "Total Cost")
    End Sub

    ''' <summary>
    ''' Select Case True returns the first checked button in this order; when none is checked,
    ''' Imported is used. For example, a checked Refunded button gives TransferredRefunded.
    ''' </summary>
    Private Function GetCallChargeShowValueOption() As BillingPeriodAggregate.CallCostOption
        Select Case True
            Case optCallChargeImported.Checked
                Return BillingPeriodAggregate.CallCostOption.Imported
            Case optCallChargeTransferred.Checked
                Return BillingPeriodAggregate.CallCostOption.Transferred
            Case optCallChargeRefunded.Checked
                Return BillingPeriodAggregate.CallCostOption.TransferredRefunded
            Case optCallChargeSummary.Checked
                Return BillingPeriodAggregate.CallCostOption.Summary
            Case Else
                Return BillingPeriodAggregate.CallCostOption.Imported
        End Select
    End Function

    Private Sub AfterCallChargesDataLoaded(ByVal sender As Object, ByVal e As UniqueGridTreeController.DataLoadedEventArgs) Handles m_treeImportedCharges.AfterDataLoaded
        InitializeSearchAfterLoad(srchCallCharges, m_treeImportedCharges)
    End Sub

    Private Sub CallChargesLoadDataFailed(ByVal sender As Object, ByVal e As UniqueGridTreeController.ErrorEventArgs) Handles m_treeImportedCharges.LoadDataFailed
        e.Handled = True
        grdCallCharges.LoadException = e.Exception
    End Sub
#End Region

#Region "Rate Summary"

    Private WithEvents m_treeRateSummary As UniqueGridTreeController

    ''' <summary>
    ''' Unlike the other lists, no total is requested, so this grid has no status-bar update.
    ''' </summary>
    Private Sub LoadRateSummary(ByVal detailRecordGuid As Guid)
        ObjectHelper.DisposeExistingObject(m_treeRateSummary)
        srchRateSummary.Enabled = False

        Dim actionSet As UniqueActionSet = New UniqueActionSet("BillingRun.LIST.BillingRunRateSummary",,,,, "Invoice Discrepancies")

        m_treeRateSummary = New UniqueGridTreeController(grdRateSummary.UltraGrid, actionSet)

        m_treeRateSummary.LoadDataAsync(detailRecordGuid)
    End Sub

    Private Sub AfterRateSummaryLoaded(ByVal sender As Object, ByVal e As UniqueGridTreeController.DataLoadedEventArgs) Handles m_treeRateSummary.AfterDataLoaded
        InitializeSearchAfterLoad(srchRateSummary, m_treeRateSummary)
    End Sub

    Private Sub RateSummaryLoadDataFailed(ByVal sender As Object, ByVal e As UniqueGridTreeController.ErrorEventArgs) Handles m_treeRateSummary.LoadDataFailed
        e.Handled = True
        grdRateSummary.LoadException = e.Exception
    End Sub

#End Region

#Region "Email Status"
    ''' <summary>
    ''' Not declared WithEvents; its AfterDataLoaded handler is attached with AddHandler on each
    ''' load instead.
    ''' </summary>
    Dim m_treeEmailStatus As UniqueGridTreeController

    Private Sub LoadEmailStatusAsync()
        ' The previous controller is handed to DestroyObject before a new one replaces it.
        DisposeEmailStatus()

        m_treeEmailStatus = New UniqueGridTreeController(grdEmailStatus.uGrid, New UniqueActionSet("BillingRun.LIST.EmailStatus",,,,, "Email Status"))

        AddHandler m_treeEmailStatus.AfterDataLoaded, AddressOf EmailStatus_AfterDataLoaded
        m_treeEmailStatus.UseSearchOnDemand = True
        m_treeEmailStatus.LoadDataAsync(Me.GuidFieldValue)

        ' The search box is disabled after the load has started and is re-enabled by
        ' EmailStatus_AfterDataLoaded.
        srchEmailStatus.Enabled = False
    End Sub

    ''' <summary>
    ''' Attaches the email-status search to the loaded controller, without the disposed check and
    ''' error handling that InitializeSearchAfterLoad applies to the other grids.
    ''' </summary>
    Private Sub EmailStatus_AfterDataLoaded(sender As Object, e As UniqueGridTreeController.DataLoadedEventArgs)
        srchEmailStatus.InitControl(m_treeEmailStatus, False)
        srchEmailStatus.Enabled = True
    End Sub

    Private Sub DisposeEmailStatus()
        ObjectHelper.DestroyObject(m_treeEmailStatus)
    End Sub

#End Region

#Region "Export"
    ''' <summary>
    ''' The base form's exportable objects are added first, then the eight list controllers in a
    ''' fixed order with their export labels.
    ''' </summary>
    Protected Overrides Sub GetExportObjects_AddObjects(lstExport As List(Of Unique.CAIRS.Common.ExportBase.ExportableBaseObject))
        'this dictates whether the "export selection" control should be shown before export happens.
        ShouldShowExportSelectForm = True

        MyBase.GetExportObjects_AddObjects(lstExport)

        lstExport.Add(New CAIRS.ControlUtilities.Export.ExportableObject(m_treeBillingPeriodAggregate, "Billing Period Data"))
        lstExport.Add(New CAIRS.ControlUtilities.Export.ExportableObject(m_treeFB60, "FB60"))
        lstExport.Add(New CAIRS.ControlUtilities.Export.ExportableObject(m_treeFV50, "FV50"))
        lstExport.Add(New CAIRS.ControlUtilities.Export.ExportableObject(m_treeRateSummary, "Rate Summary"))
        lstExport.Add(New CAIRS.ControlUtilities.Export.ExportableObject(m_treeVendorInvoice, "Invoice"))
        lstExport.Add(New CAIRS.ControlUtilities.Export.ExportableObject(m_treeImportedCharges, "Imported Charges"))
        lstExport.Add(New CAIRS.ControlUtilities.Export.ExportableObject(m_treeTransfers, "Transfers"))

        lstExport.Add(New CAIRS.ControlUtilities.Export.ExportableObject(m_treeEmailStatus, "Email Status"))
    End Sub

#End Region
End Class
