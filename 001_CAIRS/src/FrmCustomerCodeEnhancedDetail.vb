' Edits a billing customer code record on top of the generic edit-details form, driving it with a
' BillingCustomerCode action. After the base form loads a record, it starts five grid tree
' controllers (billing summary, funding, charge summary, insufficient funds, TCO relationship), a
' note manager and a custom billing reports panel, all keyed by the record's GUID. Each grid
' loader tears down its previous controller, wires handlers, then starts an asynchronous load,
' keeping its search box disabled until AfterDataLoaded binds it. Saving writes notes before the
' base after-save step, and closing the form releases the five grid controllers.
Imports Unique.CoreBase
Imports Unique.Utilities
Imports Unique.CAIRS.Common

Public Class FrmCustomerCodeEnhancedDetail
    Inherits FrmGenericEditDetails

#Region "Constructors"
    Public Sub New()
        MyBase.New(New Actions.BillingCustomerCode(), Nothing, False)

        InitializeComponent()

        ' amcDetails can only be pointed at amcCustomerCodeDetail after InitializeComponent has
        ' created that control; later code reads TableName and DisplayTable through amcDetails.
        amcDetails = amcCustomerCodeDetail

        FormLayoutVersion = 12
        FormLayoutUltraDockManager = Me.UltraDockManager1
        ShouldShowExportSelectForm = True

    End Sub
#End Region

#Region "Load Data"
    ''' <summary>
    ''' The loaders only start their work and return, so the form is not blocked while grids fill.
    ''' They depend on GuidFieldValue and IsNewRecord already describing the loaded record. The base
    ''' result is returned unchanged.
    ''' </summary>
    Protected Overrides Function LoadDetails_AfterLoad(ByVal detailRecordGuid As System.Guid) As Boolean
        LoadBillingSummaryAsync()
        LoadFundingAsync()
        LoadChargeSummaryAsync()
        LoadInsufficientFundsAsync()
        LoadNotes()
        LoadTCORelationshipAsync()
        LoadCustomBillingReports()
        Return MyBase.LoadDetails_AfterLoad(detailRecordGuid)
    End Function

    ''' <summary>
    ''' Binds the reports panel to the billing-period-by-customer-code action and hands it the
    ''' display table of the detail control, so it must run after the record is loaded.
    ''' </summary>
    Private Sub LoadCustomBillingReports()
        Dim primaryActionKey As String = "BillingPeriodByCustomerCode"
        Me.cntCustomBillingReports.ShowForExternalIntegration(primaryActionKey, Me.amcDetails.TableName)
        Me.cntCustomBillingReports.ExternalIntegrationPrimaryRecordData = Me.amcDetails.DisplayTable
    End Sub
#End Region

#Region "Notes"
    Private Property NoteHelper As UIHelper.Note.NoteManager

    Private Sub LoadNotes()
        ' Reloading replaces the manager, so any earlier instance is disposed first rather than
        ' left bound to the same note control.
        ObjectHelper.DisposeExistingObject(NoteHelper)

        NoteHelper = New UIHelper.Note.NoteManager(NoteManagerControl1, amcDetails.TableName)

        NoteHelper.LoadNotesAsync(GuidFieldValue, IsNewRecord)
    End Sub
    ''' <summary>
    ''' Depends on LoadNotes having created NoteHelper; if it is still Nothing, this call throws.
    ''' </summary>
    Private Function SaveNotes() As Boolean
        Return NoteHelper.SaveNotes()
    End Function

#End Region

#Region "Save"
    ''' <summary>
    ''' Only the base form's pending changes are reported; unsaved notes are not counted here.
    ''' </summary>
    Public Overrides ReadOnly Property HasChanges() As Boolean
        Get
            Dim changesPending As Boolean = MyBase.HasChanges()

            Return changesPending
        End Get
    End Property

    ''' <summary>
    ''' Notes are saved first; if that fails, the base after-save step is skipped and False is
    ''' returned. True needs both steps to succeed.
    ''' </summary>
    Protected Overrides Function SaveDetails_AfterSave() As Boolean
        If SaveNotes() = False Then
            Return False
        End If

        'Save data
        If MyBase.SaveDetails_AfterSave() = False Then
            Return False
        End If

        Return True
    End Function

#End Region

#Region "Exports"
    ''' <summary>
    ''' Base export objects come first, then the reports panel, billing summary, notes, TCO
    ''' relationship and charge summary. The funding and insufficient-funds grids are not added. The
    ''' controllers and NoteHelper must already exist, which holds once a record has loaded.
    ''' </summary>
    Protected Overrides Sub GetExportObjects_AddObjects(lstExport As System.Collections.Generic.List(Of Unique.CAIRS.Common.ExportBase.ExportableBaseObject))
        MyBase.GetExportObjects_AddObjects(lstExport)

        lstExport.Add(Me.cntCustomBillingReports.CreateExportObject())
        lstExport.Add(New ControlUtilities.Export.ExportableObject(m_treeBillingSummary, "Billing Summary"))
        lstExport.Add(NoteHelper.CreateNoteExportObject())
        lstExport.Add(New ControlUtilities.Export.ExportableObject(m_treeTCORelationship, "TCO Relationship"))
        lstExport.Add(New ControlUtilities.Export.ExportableObject(m_treeChargeSummary, "Charge Summary"))
    End Sub

#End Region

#Region "Events"

#Region "Form Events"
    ''' <summary>
    ''' Each dispose routine unhooks this form's handlers before destroying its controller, so no
    ''' controller is left calling back into a closed form.
    ''' </summary>
    Private Sub FrmCustomerCodeEnhancedDetail_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        DisposeBillingSummary()
        DisposeTCORelationship()
        DisposeFunding()
        DisposeChargeSummary()
        DisposeInsufficientFunds()
    End Sub
#End Region

#Region "Billing Summary"
    ''' <summary>
    ''' Recreated on every load; DisposeBillingSummary must run before the field is replaced so the
    ''' old controller's handlers are removed.
    ''' </summary>
    Private m_treeBillingSummary As ControlUtilities.GridTreeController.UniqueGridTreeController

    Private Sub LoadBillingSummaryAsync()
        DisposeBillingSummary()

        m_treeBillingSummary = New ControlUtilities.GridTreeController.UniqueGridTreeController(Me.grdBillingSummary.uGrid, New ControlUtilities.Generic.UniqueActionSet("BillingCustomerCode.LIST.BillingSummary", Nothing, Nothing, Nothing, Nothing, "Billing Summary"))
        AddHandler m_treeBillingSummary.DoubleClickRow, AddressOf BillingSummary_DoubleClickRow
        AddHandler m_treeBillingSummary.AfterDataLoaded, AddressOf BillingSummary_AfterDataLoaded
        ' Search on demand defers searching to the srchBillingSummary control, which is bound only
        ' once data has arrived.
        m_treeBillingSummary.UseSearchOnDemand = True

        m_treeBillingSummary.LoadDataAsync(Me.GuidFieldValue)
        Me.srchBillingSummary.Enabled = False
    End Sub

    ''' <summary>
    ''' Raised when the asynchronous load finishes; binding the search control here gives it a
    ''' populated tree, and only then is it enabled.
    ''' </summary>
    Private Sub BillingSummary_AfterDataLoaded(ByVal sender As Object, ByVal e As ControlUtilities.GridTreeController.UniqueGridTreeController.DataLoadedEventArgs)
        Me.srchBillingSummary.InitControl(Me.m_treeBillingSummary, False)
        Me.srchBillingSummary.Enabled = True
    End Sub

    Private Sub BillingSummary_DoubleClickRow(ByVal sender As Object, ByVal e As ControlUtilities.GridTreeController.UniqueGridTreeController.DoubleClickRowEventArgs)
        Dim oGuid As Guid

        ' A row whose GUID column cannot be converted yields Guid.Empty and the double-click is
        ' ignored; otherwise the billing run form opens for that GUID.
        oGuid = GuidHelper.ObjectToGuid(e.RowManager("GUID"))

        If oGuid = Guid.Empty Then
            Exit Sub
        End If

        Dim frm As New FrmBillingRunMain(Nothing, 0L, Nothing)
        frm.ShowForm(oGuid)
    End Sub

    ''' <summary>
    ''' RemoveHandler is skipped when no controller exists, but DestroyObject is still reached with
    ''' the field as it stands.
    ''' </summary>
    Private Sub DisposeBillingSummary()
        If Not (m_treeBillingSummary Is Nothing) Then
            RemoveHandler m_treeBillingSummary.DoubleClickRow, AddressOf BillingSummary_DoubleClickRow
            RemoveHandler m_treeBillingSummary.AfterDataLoaded, AddressOf BillingSummary_AfterDataLoaded
        End If

        ObjectHelper.DestroyObject(m_treeBillingSummary)
    End Sub
#End Region

#Region "TCO Relationship"
    Private m_treeTCORelationship As ControlUtilities.GridTreeController.UniqueGridTreeController

    ''' <summary>
    ''' Only double-click is wired here; this grid has no search control, so no AfterDataLoaded
    ''' handler is needed.
    ''' </summary>
    Private Sub LoadTCORelationshipAsync()
        DisposeTCORelationship()

        m_treeTCORelationship = New ControlUtilities.GridTreeController.UniqueGridTreeController(Me.grdTCORelationship.uGrid, New ControlUtilities.Generic.UniqueActionSet("BillingCustomerCode.LIST.TCORelationship", Nothing, Nothing, Nothing, Nothing, "Billing Summary"))
        AddHandler m_treeTCORelationship.DoubleClickRow, AddressOf TCORelationship_DoubleClickRow
        m_treeTCORelationship.LoadDataAsync(Me.GuidFieldValue)
    End Sub

    Private Sub TCORelationship_DoubleClickRow(ByVal sender As Object, ByVal e As ControlUtilities.GridTreeController.UniqueGridTreeController.DoubleClickRowEventArgs)
        Dim oGuid As Guid

        ' A row may carry either a TCO relationship GUID or a subscriber relationship GUID. The
        ' TCO GUID wins and opens the subscriber form; failing that, the subscriber relationship
        ' GUID opens the subscriber manager form; with neither, the user is told and nothing
        ' opens.
        oGuid = GuidHelper.ObjectToGuid(e.RowManager(Schema.View.CustomerCodeTCORelationship.Fields.TCORelationshipGUID.ToString))
        If oGuid <> Guid.Empty Then
            Dim frm As New FrmSubscriberMain(Nothing, 0L, Nothing)
            frm.ShowForm(oGuid)
        Else
            oGuid = GuidHelper.ObjectToGuid(e.RowManager(Schema.View.CustomerCodeTCORelationship.Fields.SubscriberRelationshipGUID.ToString))

            If oGuid = Guid.Empty Then
                DisplayMessage.Show("TCO or Subscriber relationship could not be found.  Unable to load related record.")
                Exit Sub
            End If

            Dim frmSubscriberManager As New FrmSubscriberManagerMain(Nothing, 0L, Nothing)
            frmSubscriberManager.ShowForm(oGuid)
        End If
    End Sub

    ''' <summary>
    ''' Same teardown as billing summary, with the single double-click handler to remove.
    ''' </summary>
    Private Sub DisposeTCORelationship()
        If Not (Me.m_treeTCORelationship Is Nothing) Then
            RemoveHandler Me.m_treeTCORelationship.DoubleClickRow, AddressOf TCORelationship_DoubleClickRow
        End If

        ObjectHelper.DestroyObject(Me.m_treeTCORelationship)
    End Sub
#End Region

#Region "Funding"
    Private m_treeFunding As ControlUtilities.GridTreeController.UniqueGridTreeController

    ''' <summary>
    ''' Follows the billing summary pattern: rebuild the controller, wire double-click and
    ''' load-complete handlers, start loading by the record GUID, and keep srchFunding disabled
    ''' until data arrives.
    ''' </summary>
    Private Sub LoadFundingAsync()
        DisposeFunding()

        m_treeFunding = New ControlUtilities.GridTreeController.UniqueGridTreeController(Me.grdFunding.uGrid, New ControlUtilities.Generic.UniqueActionSet("BillingCustomerCode.LIST.ListAccountFundingInfoEnhancedByCustomerCode", Nothing, Nothing, Nothing, Nothing, "Funding"))
        AddHandler m_treeFunding.DoubleClickRow, AddressOf Funding_DoubleClickRow
        AddHandler m_treeFunding.AfterDataLoaded, AddressOf Funding_AfterDataLoaded
        m_treeFunding.UseSearchOnDemand = True

        m_treeFunding.LoadDataAsync(Me.GuidFieldValue)
        Me.srchFunding.Enabled = False
    End Sub

    Private Sub Funding_AfterDataLoaded(ByVal sender As Object, ByVal e As ControlUtilities.GridTreeController.UniqueGridTreeController.DataLoadedEventArgs)
        Me.srchFunding.InitControl(Me.m_treeFunding, False)
        Me.srchFunding.Enabled = True
    End Sub

    Private Sub Funding_DoubleClickRow(ByVal sender As Object, ByVal e As ControlUtilities.GridTreeController.UniqueGridTreeController.DoubleClickRowEventArgs)
        Dim oGuid As Guid

        ' Funding rows are resolved through BillingProgramGuid; rows lacking one are ignored,
        ' others open the funded program form.
        oGuid = GuidHelper.ObjectToGuid(e.RowManager(Schema.View.CustomerCodeFunding.Fields.BillingProgramGuid.ToString))

        If oGuid = Guid.Empty Then
            Exit Sub
        End If

        Dim frm As New FrmBillingFundedProgramMain(Nothing, 0L, Nothing)
        frm.ShowForm(oGuid)

    End Sub

    Private Sub DisposeFunding()
        If Not (m_treeFunding Is Nothing) Then
            RemoveHandler m_treeFunding.DoubleClickRow, AddressOf Funding_DoubleClickRow
            RemoveHandler m_treeFunding.AfterDataLoaded, AddressOf Funding_AfterDataLoaded
        End If

        ObjectHelper.DestroyObject(m_treeFunding)
    End Sub
#End Region

#Region "Charge Summary"
    Private m_treeChargeSummary As ControlUtilities.GridTreeController.UniqueGridTreeController

    ''' <summary>
    ''' No double-click handler is attached, so charge summary rows open no other form; only the
    ''' search control is tied to load completion.
    ''' </summary>
    Private Sub LoadChargeSummaryAsync()
        DisposeChargeSummary()

        m_treeChargeSummary = New ControlUtilities.GridTreeController.UniqueGridTreeController(Me.grdChargeSummary.uGrid, New ControlUtilities.Generic.UniqueActionSet("BillingPeriodNumberAggregate.LIST.ByCustomerCode", Nothing, Nothing, Nothing, Nothing, "Charge Summary"))
        AddHandler m_treeChargeSummary.AfterDataLoaded, AddressOf ChargeSummary_AfterDataLoaded
        m_treeChargeSummary.UseSearchOnDemand = True

        m_treeChargeSummary.LoadDataAsync(Me.GuidFieldValue)
        Me.srchChargeSummary.Enabled = False
    End Sub

    Private Sub ChargeSummary_AfterDataLoaded(ByVal sender As Object, ByVal e As ControlUtilities.GridTreeController.UniqueGridTreeController.DataLoadedEventArgs)
        Me.srchChargeSummary.InitControl(Me.m_treeChargeSummary, False)
        Me.srchChargeSummary.Enabled = True
    End Sub

    ''' <summary>
    ''' Only AfterDataLoaded was added for this grid, so that is the one handler removed before the
    ''' controller is destroyed.
    ''' </summary>
    Private Sub DisposeChargeSummary()
        If Me.m_treeChargeSummary IsNot Nothing Then
            RemoveHandler Me.m_treeChargeSummary.AfterDataLoaded, AddressOf ChargeSummary_AfterDataLoaded
        End If

        ObjectHelper.DestroyObject(m_treeChargeSummary)
    End Sub
#End Region

#Region "Insufficient Funds"
    Private m_treeInsufficientFunds As ControlUtilities.GridTreeController.UniqueGridTreeController

    ''' <summary>
    ''' Same shape as the charge summary loader: search binding waits for load completion and rows
    ''' do not open other forms.
    ''' </summary>
    Private Sub LoadInsufficientFundsAsync()
        DisposeInsufficientFunds()

        m_treeInsufficientFunds = New ControlUtilities.GridTreeController.UniqueGridTreeController(Me.grdInsufficientFunds.uGrid, New ControlUtilities.Generic.UniqueActionSet("BillingRunInsufficientFundsDetails.LIST.ByCustomerCode", Nothing, Nothing, Nothing, Nothing, "Insufficient Funds"))
        AddHandler m_treeInsufficientFunds.AfterDataLoaded, AddressOf InsufficientFunds_AfterDataLoaded
        m_treeInsufficientFunds.UseSearchOnDemand = True

        m_treeInsufficientFunds.LoadDataAsync(Me.GuidFieldValue)
        Me.srchInsufficientFunds.Enabled = False
    End Sub

    Private Sub InsufficientFunds_AfterDataLoaded(ByVal sender As Object, ByVal e As ControlUtilities.GridTreeController.UniqueGridTreeController.DataLoadedEventArgs)
        Me.srchInsufficientFunds.InitControl(Me.m_treeInsufficientFunds, False)
        Me.srchInsufficientFunds.Enabled = True
    End Sub

    ''' <summary>
    ''' Mirrors DisposeChargeSummary for the insufficient-funds controller; called both before a
    ''' reload and when the form closes.
    ''' </summary>
    Private Sub DisposeInsufficientFunds()
        If Me.m_treeInsufficientFunds IsNot Nothing Then
            RemoveHandler Me.m_treeInsufficientFunds.AfterDataLoaded, AddressOf InsufficientFunds_AfterDataLoaded
        End If
        ObjectHelper.DestroyObject(m_treeInsufficientFunds)
    End Sub

#End Region

#End Region


End Class
