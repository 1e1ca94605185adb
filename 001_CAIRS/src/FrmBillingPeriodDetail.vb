''' <summary>
''' Shows and edits a single billing period record and fills its tabs with grids, custom reports and
''' notes once the record loads. On load the form builds one grid-tree controller per grid and asks
''' it to load rows for the period's GUID. Each search box stays disabled until its grid reports
''' that its data has loaded. Double-clicking a row opens the related billing run or customer code
''' form. Creating a billing run sends an insert request, then watches the follow-up process and
''' reloads the run list when it finishes. Closing the form disposes the summary, funding,
''' insufficient-funds and email-status controllers.
''' </summary>
Public Class FrmBillingPeriodDetail
    Inherits FrmGenericEditDetails

    Public Sub New()
        MyBase.New(New Unique.CAIRS.Common.Actions.BillingPeriod, Nothing, False)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.amcDetails = amcBillingPeriod
        ' amcBillingPeriod is a designer control, so it only exists after InitializeComponent has
        ' run, and amcDetails must be set after that call.
        Me.FormLayoutVersion = 4
        Me.FormLayoutUltraDockManager = UltraDockManager1
        Me.ShouldShowExportSelectForm = True
    End Sub

    Protected Overrides Function LoadDetails_AfterLoad(ByVal detailRecordGuid As System.Guid) As Boolean
        ' The billing run list is loaded with the GUID passed in, while the other loaders read
        ' GuidFieldValue. The base result is returned only after every tab has been started.
        LoadCustomBillingReports()
        LoadBillingRunList(detailRecordGuid)
        LoadBillingSummaryAsync()
        LoadFundingSummaryAsync()
        LoadInsufficientFundsAsync()
        LoadEmailStatusAsync()
        LoadNotes()

        Return MyBase.LoadDetails_AfterLoad(detailRecordGuid)
    End Function

    Protected Overrides Function SaveDetails_AfterSave() As Boolean
        ' Once the record has been saved, the note manager must stop treating it as new, so later
        ' note actions attach to the saved record.
        NoteHelper.IsNewRecord = False
        Return MyBase.SaveDetails_AfterSave
    End Function

    Private Sub FrmBillingPeriodDetail_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' m_treeRun and NoteHelper are not released here; only the four controllers wired with
        ' AddHandler are released.
        DisposeBillingSummary()
        DisposeFundingSummary()
        DisposeInsufficientFunds()
        DisposeEmailStatus()
    End Sub

    Private Property NoteHelper As CAIRS.UIHelper.Note.NoteManager

    Private Sub LoadNotes()
        ' Any earlier note manager is disposed first, so that reloading the record does not leave
        ' two managers bound to NoteManagerControl1.
        Unique.Utilities.ObjectHelper.DisposeExistingObject(NoteHelper)

        NoteHelper = New CAIRS.UIHelper.Note.NoteManager(NoteManagerControl1, amcDetails.TableName)
        ' IsNewRecord is passed so that the note manager can tell an unsaved record apart from one
        ' that has stored notes.
        NoteHelper.LoadNotesAsync(GuidFieldValue, IsNewRecord)
    End Sub

#Region " Insufficient Funds "

    Private m_treeInsufficientFunds As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController

    Private Sub LoadInsufficientFundsAsync()
        ' Releasing the previous controller first keeps a reload from leaving an earlier
        ' controller attached to the same grid with its handlers still live.
        DisposeInsufficientFunds()

        m_treeInsufficientFunds = New CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController(grdInsufficientFunds.uGrid, _
                                                                                                         New CAIRS.ControlUtilities.Generic.UniqueActionSet("BillingRunInsufficientFundsDetails.LIST.ByBillingPeriod", Nothing, Nothing, Nothing, Nothing, "Insufficient Funds"))
        AddHandler m_treeInsufficientFunds.DoubleClickRow, AddressOf InsufficientFunds_DoubleClickRow
        AddHandler m_treeInsufficientFunds.AfterDataLoaded, AddressOf InsufficientFunds_AfterDataLoaded
        m_treeInsufficientFunds.UseSearchOnDemand = True
        m_treeInsufficientFunds.LoadDataAsync(Me.GuidFieldValue)
        ' The search box stays disabled until InsufficientFunds_AfterDataLoaded binds it to the
        ' loaded controller.
        srchInsufficientFunds.Enabled = False
    End Sub

    Private Sub InsufficientFunds_AfterDataLoaded(sender As Object, e As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController.DataLoadedEventArgs)
        ' Binding happens here, not at creation, so the search box is only tied to the controller
        ' after its rows are present.
        srchInsufficientFunds.InitControl(m_treeInsufficientFunds, False)
        srchInsufficientFunds.Enabled = True
    End Sub

    Private Sub InsufficientFunds_DoubleClickRow(sender As Object, e As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController.DoubleClickRowEventArgs)
        Dim schema As New Unique.DTO.View.BillingRunInsufficientFundsDetails.SchemaName
        Dim customerCodeGUID As Guid = Unique.Utilities.GuidHelper.ObjectToGuid(e.RowManager(schema.FnCustomerCodeGUID(False)))

        ' A row without a customer code GUID, which converts to Guid.Empty, is ignored so that no
        ' empty customer form opens.
        If customerCodeGUID = Guid.Empty Then Return

        ' No callback is passed, so this grid is not refreshed when the customer code form closes.
        Dim customerCodeForm As New FrmCustomerCodeEnhancedMain(Nothing, 0L, Nothing)
        customerCodeForm.ShowForm(customerCodeGUID)
    End Sub

    Private Sub DisposeInsufficientFunds()
        If m_treeInsufficientFunds IsNot Nothing Then
            ' The handler is removed only when a controller exists, because RemoveHandler on a
            ' Nothing field would fail.
            RemoveHandler m_treeInsufficientFunds.DoubleClickRow, AddressOf InsufficientFunds_DoubleClickRow
        End If
        Unique.Utilities.ObjectHelper.DestroyObject(m_treeInsufficientFunds)
    End Sub

#End Region

#Region " Email Status "

    Private m_treeEmailStatus As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController

    Private Sub LoadEmailStatusAsync()
        DisposeEmailStatus()

        ' The same lifecycle as the insufficient-funds grid applies, except that no double-click
        ' handler is wired for this grid.
        m_treeEmailStatus = New CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController(grdEmailStatus.uGrid, New CAIRS.ControlUtilities.Generic.UniqueActionSet("BillingPeriod.LIST.EmailStatus", Nothing, Nothing, Nothing, Nothing, "Email Status"))
        AddHandler m_treeEmailStatus.AfterDataLoaded, AddressOf EmailStatus_AfterDataLoaded
        m_treeEmailStatus.UseSearchOnDemand = True
        m_treeEmailStatus.LoadDataAsync(Me.GuidFieldValue)
        srchEmailStatus.Enabled = False
    End Sub

    Private Sub EmailStatus_AfterDataLoaded(sender As Object, e As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController.DataLoadedEventArgs)
        srchEmailStatus.InitControl(m_treeEmailStatus, False)
        srchEmailStatus.Enabled = True
    End Sub

    Private Sub DisposeEmailStatus()
        ' With no DoubleClickRow handler to detach, this only destroys the controller.
        Unique.Utilities.ObjectHelper.DestroyObject(m_treeEmailStatus)
    End Sub

#End Region

#Region " Funding Summary "

    Private m_treeFundingSummary As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController

    Private Sub LoadFundingSummaryAsync()
        DisposeFundingSummary()

        ' The funding summary is keyed by the period GUID and uses the "Funding Summary" caption,
        ' which is also used as its search label.
        m_treeFundingSummary = New CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController(grdFundingSummary.uGrid, New CAIRS.ControlUtilities.Generic.UniqueActionSet("BillingPeriod.LIST.FundingSummary", Nothing, Nothing, Nothing, Nothing, "Funding Summary"))
        AddHandler m_treeFundingSummary.DoubleClickRow, AddressOf FundingSummary_DoubleClickRow
        AddHandler m_treeFundingSummary.AfterDataLoaded, AddressOf FundingSummary_AfterDataLoaded
        m_treeFundingSummary.UseSearchOnDemand = True
        m_treeFundingSummary.LoadDataAsync(Me.GuidFieldValue)
        srchFundingSummary.Enabled = False
    End Sub

    Private Sub FundingSummary_AfterDataLoaded(sender As Object, e As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController.DataLoadedEventArgs)
        srchFundingSummary.InitControl(m_treeFundingSummary, False)
        srchFundingSummary.Enabled = True
    End Sub

    Private Sub FundingSummary_DoubleClickRow(sender As Object, e As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController.DoubleClickRowEventArgs)
        Dim schema As New Unique.DTO.View.BillingPeriodFundingSummary.SchemaName
        Dim customerCodeGUID As Guid = Unique.Utilities.GuidHelper.ObjectToGuid(e.RowManager(schema.FnCustomerCodeGUID(False)))

        ' An empty customer code GUID ends the action with no form opened.
        If customerCodeGUID = Guid.Empty Then Return

        Dim customerCodeForm As New FrmCustomerCodeEnhancedMain(Nothing, 0L, Nothing)
        customerCodeForm.ShowForm(customerCodeGUID)
    End Sub

    Private Sub DisposeFundingSummary()
        If m_treeFundingSummary IsNot Nothing Then
            ' Detaching before destroying keeps a released controller from calling back into this
            ' form.
            RemoveHandler m_treeFundingSummary.DoubleClickRow, AddressOf FundingSummary_DoubleClickRow
        End If
        Unique.Utilities.ObjectHelper.DestroyObject(m_treeFundingSummary)
    End Sub

#End Region

#Region " Billing Run Tab "

    ''' <summary>
    ''' WithEvents means the Handles clause on m_treeRun_DoubleClickRow follows whatever instance is
    ''' assigned here, so reassigning in LoadBillingRunList moves the handler with no AddHandler
    ''' needed.
    ''' </summary>
    Private WithEvents m_treeRun As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController

    Private Sub LoadBillingRunList(ByVal detailRecordGuid As Guid)
        Unique.Utilities.ObjectHelper.DestroyObject(m_treeRun)
        ' This grid is reached through UltraGrid instead of uGrid and gets no caption, and no
        ' search control is bound to it.
        m_treeRun = New CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController(grdBillingRun.UltraGrid, New CAIRS.ControlUtilities.Generic.UniqueActionSet("BillingRun.LIST.ForBillingPeriod", Nothing, Nothing, Nothing, Nothing, Nothing))
        m_treeRun.LoadDataAsync(detailRecordGuid)
    End Sub

    Private Sub m_treeRun_DoubleClickRow(ByVal sender As Object, ByVal e As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController.DoubleClickRowEventArgs) Handles m_treeRun.DoubleClickRow
        Dim runGuid As Guid = Unique.Utilities.GuidHelper.ObjectToGuid(e.RowManager("GUID"))
        ' BillingRunCallback is handed to the run form so that this list reloads after the run is
        ' edited.
        Dim editForm As New FrmBillingRunMain(AddressOf BillingRunCallback, 0L, Nothing)
        editForm.ShowForm(runGuid)
    End Sub

    Private Sub BillingRunCallback()
        ' The callback can arrive after this form has closed, so a disposed form skips the reload.
        If IsDisposed Then Return
        LoadBillingRunList(GuidFieldValue)
    End Sub

    ''' <summary>
    ''' Friend so that other forms in the project can start a run for this period; the period GUID
    ''' goes under the "GUID" key of the insert request.
    ''' </summary>
    Friend Sub CreateBillingRun()
        Dim ms As New Unique.Utilities.ModelState("BillingRun.INSERT")
        ms.HashTable("GUID") = Me.GuidFieldValue
        WinController.TransferControlAsync(ms, AddressOf CreateBillingRunComplete, "Creating billing run")
    End Sub

    Private Sub CreateBillingRunComplete(ByVal sender As Object, ByVal ms As Unique.Utilities.ModelState)
        If IsDisposed Then Return
        ' A failed insert ends here with no monitor started and no reload; any error reporting is
        ' left to the transfer call.
        If ms.Exception IsNot Nothing Then Return

        Dim monitor As New CAIRS.UICore.SingleServiceMonitor
        AddHandler monitor.MonitoringComplete, AddressOf CreateBillingRunMonitoringComplete
        ' The run list is not reloaded right after the insert but only when this monitored process
        ' reports completion, in CreateBillingRunMonitoringComplete.
        monitor.StartAndMonitorCESProcess("BillingRun.INSERT.ManageCESProcess", "Processing Billing and Cost Transfers")
    End Sub

    Private Sub CreateBillingRunMonitoringComplete(ByVal sender As Object, ByVal e As CAIRS.UICore.MonitoringCompleteEventArgs)
        ' Monitoring can outlast the form, so a disposed form skips the reload.
        If IsDisposed Then Return
        LoadBillingRunList(GuidFieldValue)
    End Sub

    Private m_treeBillingSummary As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController

    Private Sub LoadBillingSummaryAsync()
        DisposeBillingSummary()
        m_treeBillingSummary = New CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController(grdBillingSummary.uGrid, New CAIRS.ControlUtilities.Generic.UniqueActionSet("BillingPeriod.LIST.BillingSummary", Nothing, Nothing, Nothing, Nothing, "Billing Summary"))
        AddHandler m_treeBillingSummary.DoubleClickRow, AddressOf BillingSummary_DoubleClickRow
        AddHandler m_treeBillingSummary.AfterDataLoaded, AddressOf BillingSummary_AfterDataLoaded
        m_treeBillingSummary.UseSearchOnDemand = True
        ' The summary is keyed by the period GUID, and its search box is re-enabled in
        ' BillingSummary_AfterDataLoaded.
        m_treeBillingSummary.LoadDataAsync(Me.GuidFieldValue)
        srchBillingSummary.Enabled = False
    End Sub

    Private Sub BillingSummary_AfterDataLoaded(sender As Object, e As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController.DataLoadedEventArgs)
        srchBillingSummary.InitControl(m_treeBillingSummary, False)
        srchBillingSummary.Enabled = True
    End Sub

    Private Sub BillingSummary_DoubleClickRow(sender As Object, e As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController.DoubleClickRowEventArgs)
        Dim runGuid As Guid = Unique.Utilities.GuidHelper.ObjectToGuid(e.RowManager("GUID"))

        ' An empty run GUID means the row has no run to open.
        If runGuid = Guid.Empty Then Return

        ' Unlike the run tab, no callback is passed, so edits made in the opened run do not reload
        ' this summary.
        Dim billingRunForm As New FrmBillingRunMain(Nothing, 0L, Nothing)
        billingRunForm.ShowForm(runGuid)
    End Sub

    Private Sub DisposeBillingSummary()
        If m_treeBillingSummary IsNot Nothing Then
            RemoveHandler m_treeBillingSummary.DoubleClickRow, AddressOf BillingSummary_DoubleClickRow
        End If
        Unique.Utilities.ObjectHelper.DestroyObject(m_treeBillingSummary)
    End Sub

    Private Sub LoadCustomBillingReports()
        Dim reportGroup As String = "BillingPeriodByCustomerCode"
        ' The report control is scoped to the "BillingPeriodByCustomerCode" group and this
        ' record's table. It then gets the record's display table as the primary data for its
        ' reports.
        cntCustomBillingReports.ShowForExternalIntegration(reportGroup, amcDetails.TableName)
        cntCustomBillingReports.ExternalIntegrationPrimaryRecordData = amcDetails.DisplayTable
    End Sub

#End Region

    Protected Overrides Sub GetExportObjects_AddObjects(ByVal lstExport As System.Collections.Generic.List(Of Unique.CAIRS.Common.ExportBase.ExportableBaseObject))
        ' Base exports come first, and this form's objects are appended after them.
        MyBase.GetExportObjects_AddObjects(lstExport)

        'Add the custom billing report grid
        lstExport.Add(cntCustomBillingReports.CreateExportObject)


        'Add the billing summary grid
        lstExport.Add(New CAIRS.ControlUtilities.Export.ExportableObject(m_treeBillingSummary, "Billing Summary"))

        'Add the billing run grid
        lstExport.Add(New CAIRS.ControlUtilities.Export.ExportableObject(m_treeRun, "Billing Run"))

        'Add the notes
        lstExport.Add(NoteHelper.CreateNoteExportObject)
    End Sub

End Class
