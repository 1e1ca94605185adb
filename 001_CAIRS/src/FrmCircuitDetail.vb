' Edits one circuit record in a detail form built on the generic edit-details base, and
' coordinates several child panels around it: a segments tree with connectivity child rows, an
' accounting panel, an equipment-and-services control and notes. The accounting panel is either
' the customer-code grid or the account-management control, chosen by the "Use Enhanced Customer
' Codes" system setting. After the base class loads a record, the form fills work-order fields,
' rebuilds the segment tree and loads each panel keyed by the billed-assignment GUID. After the
' base saves, each panel is saved in turn, and the first failure stops the rest. HasChanges and
' export cover the same panels, and each branch reads the setting anew through
' UsingEnhancedCustomerCodes.
Imports Unique.CAIRS.UI
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.ExportBase
Imports Unique.CAIRS.Common.Enumerations
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Helpers
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Unique.CoreBase.Binding.General
Imports Unique.CAIRS.DAO
Imports Unique.Utilities


Public Class FrmCircuitDetail
    Inherits FrmGenericEditDetails


    ''' <summary>
    ''' Infragistics tree control to manage subsegments
    ''' </summary>
    ''' <remarks></remarks>
    Private WithEvents m_treeSegments As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController

    ''' <summary>
    ''' Work-order details supplied by the caller and handed unchanged to each segment form built by
    ''' CreateSegmentForm.
    ''' </summary>
    Private m_WorkOrderInfo As Unique.CAIRS.Common.WorkOrderInfo


    ''' <summary>
    ''' The base form receives a new Circuit action set and the caller's delete callback; the
    ''' work-order info is kept for segment forms.
    ''' </summary>
    Public Sub New(ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate, ByVal p_WorkOrderInfo As Unique.CAIRS.Common.WorkOrderInfo)
        MyBase.New(New Unique.CAIRS.Common.Actions.Circuit, deleteFunction, False)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' amcDetails points at the designer's derived sub-form, so field reads, autofill and the
        ' name-change handler all use the same control.
        amcDetails = amcSubFormDerived

        m_WorkOrderInfo = p_WorkOrderInfo

        ' Only one accounting pane stays open. Enhanced mode closes the account-management pane
        ' and wires the customer-code grid's events; otherwise the customer-code group is closed.
        ' Both modes route target-cell updates to Accounting_AfterTargetCellUpdate.
        If UsingEnhancedCustomerCodes Then
            ' The enhanced layout is stored under its own key; the other mode keeps whatever key
            ' the base sets.
            FormLayoutConfigKey = "CircuitMainEnhanced"
            Dim customerCodeEnhanced = UltraDockManager1.PaneFromControl(cntAccountManagement)
            customerCodeEnhanced.Close()
            AddHandler grdCustomerCode.BeforeLoadCallAccounts, AddressOf BeforeLoadCallAccounts
            AddHandler grdCustomerCode.AfterCustomerCodeTargetCellUpdate, AddressOf Accounting_AfterTargetCellUpdate
        Else
            Dim customerCodeEnhanced = UltraDockManager1.PaneFromControl(grpCustomerCode)
            customerCodeEnhanced.Close()
            AddHandler cntAccountManagement.AfterAccountManagementTargetCellUpdate, AddressOf Accounting_AfterTargetCellUpdate
        End If
        FormLayoutVersion = 5
        FormLayoutUltraDockManager = UltraDockManager1
    End Sub

    Private ReadOnly Property UsingEnhancedCustomerCodes() As Boolean
        Get
            ' Read from system settings on every access, with False passed as the default.
            Return Unique.Framework.SystemSetting.LoadStandard.GetBoolean("Use Enhanced Customer Codes", False)
        End Get
    End Property

    ''' <summary>
    ''' Gives the customer-code grid the site and organization GUIDs currently in the circuit's
    ''' fields, converted to nullable GUIDs.
    ''' </summary>
    Private Sub grdCustomerCode_ProvideRelatedAccountingData(sender As Object, e As BilledAssignmentCustomerCodeManagementControl.RelatedAccountingData) Handles grdCustomerCode.ProvideRelatedAccountingData
        e.SiteGuid = GuidHelper.ObjectToNullableGuid(amcDetails.CurrentFieldValue(Circuit.Fields.SiteGUID.ToString))
        e.OrgGuid = GuidHelper.ObjectToNullableGuid(amcDetails.CurrentFieldValue(Circuit.Fields.OrganizationGUID.ToString))
    End Sub

    ''' <summary>
    ''' Adds one primary-listing entry for this circuit to the accounts the customer-code grid will
    ''' load. If the model's billed assignment is Guid.Empty, the list is left untouched.
    ''' </summary>
    Private Sub BeforeLoadCallAccounts(sender As Object, e As BeforeLoadCallAccountsEventArgs)
        Dim item As New Unique.CAIRS.Common.Helpers.DTOBasic.Billing.CalledNumberAppearanceInfo()
        ' The circuit's name is used as the directory number, trimmed.
        item.DirectoryNumber = StringManip.ObjectToString(Me(Circuit.Fields.Circuit_Name.ToString)).Trim()
        item.BilledAssignmentGUID = BilledAssignmentGUIDInModel
        If item.BilledAssignmentGUID = Guid.Empty Then Return

        item.ItemType = Unique.DTO.Table.BilledAssignment.ItemType.Circuit
        item.IsPrimaryListing = True
        e.LstNumbersToLoad.Add(item)
    End Sub


    ''' <summary>
    ''' Runs only after the base save succeeds. Panels are saved in order (accounts, customer codes,
    ''' equipment, notes), and the first False return leaves the later panels unsaved.
    ''' </summary>
    Protected Overloads Overrides Function SaveDetails_AfterSave() As Boolean

        If Not MyBase.SaveDetails_AfterSave Then Return False
        ' Cleared before SaveNotes, so the note manager no longer treats the record as new.
        NoteHelper.IsNewRecord = False

        If Not SaveAccountManagement() Then Return False

        If Not SaveCustomerCode() Then Return False

        If Not SaveEquipmentAndServices() Then Return False

        If Not SaveNotes() Then Return False



        Return True

    End Function

    ''' <summary>
    ''' Applies only in non-enhanced mode. With nothing pending it returns True without saving;
    ''' otherwise it returns the control's own save result.
    ''' </summary>
    Private Function SaveAccountManagement() As Boolean

        If UsingEnhancedCustomerCodes Then
            Return True
        End If

        'Only save the account if changes have been made
        If Not cntAccountManagement.HasChanges Then
            Return True
        End If
        Return cntAccountManagement.SaveData()
    End Function

    ''' <summary>
    ''' Mirror of SaveAccountManagement, active only in enhanced mode.
    ''' </summary>
    Private Function SaveCustomerCode() As Boolean

        If Not UsingEnhancedCustomerCodes Then
            Return True
        End If

        'Only save if changes have been made
        If Not grdCustomerCode.HasChanges Then
            Return True
        End If

        Return grdCustomerCode.SaveData()
    End Function

    ''' <summary>
    ''' Runs in both modes and skips the save when the control reports no changes.
    ''' </summary>
    Private Function SaveEquipmentAndServices() As Boolean

        'Only save the account if changes have been made
        If Not cntEquipmentAndServices.HasChanges Then
            Return True
        End If
        Return cntEquipmentAndServices.SaveData()
    End Function


    Private Function SaveNotes() As Boolean
        Return NoteHelper.SaveNotes()
    End Function


    ''' <summary>
    ''' Once the base load succeeds, work-order fields are filled and every panel is reloaded. Only
    ''' a failed base load makes this return False, because the panel loads return nothing.
    ''' </summary>
    Protected Overloads Overrides Function LoadDetails_AfterLoad(ByVal detailRecordGuid As Guid) As Boolean
        If Not MyBase.LoadDetails_AfterLoad(detailRecordGuid) Then Return False
        ManageAutoFill()

        ReloadSegmentList()

        LoadAccountManagement()


        LoadCustomerCode()


        LoadEquipmentAndServices()

        LoadNotes()
        Return True

    End Function

    Private Sub ManageAutoFill()
        Dim oManager As ControlUtilities.AMC.FillManager
        oManager = New ControlUtilities.AMC.FillManager(amcDetails)
        ' Passes the three work-order field names to FillManager, which fills them from work-order
        ' info when needed.
        oManager.AutoFillWorkOrderInfoIfNeeded(Circuit.Fields.WorkOrderNum.ToString, Circuit.Fields.WorkOrderSubNum.ToString, Circuit.Fields.WorkOrderSuffixNum.ToString)
    End Sub

    Private Sub LoadCustomerCode()
        If Not UsingEnhancedCustomerCodes Then
            Return
        End If

        ' Loads asynchronously, so the grid's data may arrive after LoadDetails_AfterLoad has
        ' returned.
        grdCustomerCode.LoadDataAsync()
    End Sub

    Private Sub LoadAccountManagement()
        If UsingEnhancedCustomerCodes Then
            Return
        End If
        ' Both this and the equipment control are keyed by the billed-assignment GUID in the
        ' model, not the circuit GUID.
        cntAccountManagement.LoadData(BilledAssignmentGUIDInModel)

    End Sub

    Private Sub LoadEquipmentAndServices()
        cntEquipmentAndServices.LoadData(BilledAssignmentGUIDInModel)
    End Sub

#Region "Note Control"
    Private Property NoteHelper As UIHelper.Note.NoteManager
    Private Sub LoadNotes()
        ' The manager from a previous load is disposed before a new one is created for this
        ' record's table.
        ObjectHelper.DisposeExistingObject(NoteHelper)
        Me.NoteHelper = New UIHelper.Note.NoteManager(NoteManagerControl1, amcDetails.TableName)
        ' Loads notes for the current record GUID and passes the new-record flag along.
        Me.NoteHelper.LoadNotesAsync(GuidFieldValue, IsNewRecord)
    End Sub
#End Region

#Region "Segments tree management"

    ''' <summary>
    ''' Double-clicking a connectivity child row opens its parent segment, while a segment row opens
    ''' itself. If ShowForm returns False, the form is disposed.
    ''' </summary>
    Private Sub m_treeSegments_DoubleClickRow(ByVal sender As Object, ByVal e As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController.DoubleClickRowEventArgs) Handles m_treeSegments.DoubleClickRow
        Dim oRowManager As ControlUtilities.GridTreeController.UniqueRowManager
        oRowManager = e.RowManager
        If oRowManager.ParentRowManager IsNot Nothing Then
            oRowManager = oRowManager.ParentRowManager
        End If

        Dim segmentGuid As Guid
        segmentGuid = oRowManager(Segment.Fields.GUID.ToString)


        'Open record forms 
        Dim frmCurrentDetail As Frm_SettingsSegmentMain = CreateSegmentForm()

        If frmCurrentDetail.ShowForm(segmentGuid, GuidFieldValue, Segment.Fields.Name.ToString(), False) = False Then
            frmCurrentDetail.Dispose()
        End If

    End Sub

    Private Function CreateSegmentForm() As Frm_SettingsSegmentMain
        Dim parentSiteGuid As Guid
        ' The circuit's parent site GUID is converted and handed to the segment form.
        parentSiteGuid = GuidHelper.ObjectToGuid(Me(circuit.Fields.ParentSiteGUID.ToString))
        ' ReloadSegmentList is passed as the callback, so the segment form can refresh this tree
        ' after its own changes.
        Dim frmCurrentDetail As New Frm_SettingsSegmentMain(AddressOf Me.ReloadSegmentList, 0, Nothing, m_WorkOrderInfo)
        frmCurrentDetail.ParentSiteGUID = parentSiteGuid
        Return frmCurrentDetail
    End Function

    ''' <summary>
    ''' Opens an add-new segment form linked to this circuit's GUID, disposing it if ShowAddNewForm
    ''' returns False.
    ''' </summary>
    Public Sub NewSegmentRecord()
        'Add the child record to the database
        Dim frmCurrentDetail As Frm_SettingsSegmentMain = CreateSegmentForm()
        If frmCurrentDetail.ShowAddNewForm(Me.GuidFieldValue(), Segment.Fields.Name.ToString) = False Then
            frmCurrentDetail.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the tree from scratch: the old controller is disposed, and a new one is bound to
    ''' the same grid with a Segment.LIST primary band. A Connectivity.LIST child band matches its
    ''' rows to parents through the segment GUID column, and the data for this circuit is then
    ''' loaded.
    ''' </summary>
    Private Sub ReloadSegmentList()
        ' Also called back from segment forms, which may finish after this form has been disposed.
        If Me.IsDisposed Then Return

        If m_treeSegments IsNot Nothing Then
            m_treeSegments.Dispose()
        End If

        'Create our tree
        Me.m_treeSegments = New ControlUtilities.GridTreeController.UniqueGridTreeController(Me.grdSegments.uGrid, New ControlUtilities.Generic.UniqueActionSet("Segment.LIST", Nothing, Nothing, Nothing, Nothing, "Segments"))

        'Add a child band
        Dim childBand As ControlUtilities.GridTreeController.ZenleMexBand
        childBand = Me.m_treeSegments.PrimaryBand.AddChildBand(New ControlUtilities.Generic.UniqueActionSet("Connectivity.LIST", Nothing, Nothing, Nothing, Nothing, "Connectivity"), False)
        childBand.ParentRowSearchColumns.Add(New Unique.Utilities.UniqueModelStateItem(Segment.Fields.GUID.ToString, "GUID"))

        'Load our data
        Me.m_treeSegments.LoadData(Me.GuidFieldValue)

    End Sub

#End Region


    ''' <summary>
    ''' Export order is base objects, segments, equipment and services, the accounting grid active
    ''' in the current mode, then notes.
    ''' </summary>
    Protected Overrides Sub GetExportObjects_AddObjects(ByVal lstExport As List(Of ExportableBaseObject))
        MyBase.GetExportObjects_AddObjects(lstExport)

        lstExport.Add(New ControlUtilities.Export.ExportableObject(Me.m_treeSegments, "Segments"))
        lstExport.Add(New ControlUtilities.Export.ExportableObject(Me.cntEquipmentAndServices.grdEquipmentAndServices, "Equipment and Services"))
        If UsingEnhancedCustomerCodes Then
            lstExport.Add(New ControlUtilities.Export.ExportableObject(Me.grdCustomerCode.grdAccounting, "Customer Accounting"))
        Else
            lstExport.Add(New ControlUtilities.Export.ExportableObject(Me.cntAccountManagement.grdEquipmentAndServiceAccountHistory, "Account Management"))
        End If
        Dim exportObject As ExportableBaseObject
        ' NoteHelper is created in LoadNotes, so export relies on a load having run.
        exportObject = Me.NoteHelper.CreateNoteExportObject()
        lstExport.Add(exportObject)

    End Sub

    ''' <summary>
    ''' True when the base record, the active accounting panel, or equipment and services has
    ''' unsaved changes, checked in that order with later checks skipped once one is found. Notes
    ''' are not consulted.
    ''' </summary>
    Public Overloads Overrides ReadOnly Property HasChanges() As Boolean
        Get
            If MyBase.HasChanges Then Return True
            Dim hasAccountChanges = False

            If Not hasAccountChanges Then
                If UsingEnhancedCustomerCodes Then
                    hasAccountChanges = grdCustomerCode.HasChanges
                Else
                    hasAccountChanges = cntAccountManagement.HasChanges
                End If
            End If

            If Not hasAccountChanges Then
                hasAccountChanges = cntEquipmentAndServices.HasChanges
            End If


            Return hasAccountChanges
        End Get
    End Property

    ''' <summary>
    ''' On each re-parenting, both controls get the new parent form, or Nothing if it is not a
    ''' FrmGenericEditMain, whichever accounting mode is active.
    ''' </summary>
    Private Sub Form_ParentChanged(sender As Object, e As EventArgs) Handles Me.ParentChanged
        cntEquipmentAndServices.FrmMain = TryCast(ParentForm, FrmGenericEditMain)
        cntAccountManagement.FrmMain = TryCast(ParentForm, FrmGenericEditMain)
    End Sub


    ''' <summary>
    ''' Keeps the circuit's organization field in step with an accounting change. The account source
    ''' tells the helper which panel raised the event, chosen by the same setting that decided which
    ''' panel was wired.
    ''' </summary>
    Private Sub Accounting_AfterTargetCellUpdate(sender As Object, e As TargetCellUpdatedEventArgs)
        Dim accountSource As UIHelper.Account.OrganizationSyncHelper.AccountSource

        If UsingEnhancedCustomerCodes Then
            accountSource = UIHelper.Account.OrganizationSyncHelper.AccountSource.CustomerCode
        Else
            accountSource = UIHelper.Account.OrganizationSyncHelper.AccountSource.EquipmentAndServiceAccount
        End If
        Dim circuitOrganizationGUIDFieldName = Circuit.Fields.OrganizationGUID.ToString

        UIHelper.Account.OrganizationSyncHelper.UpdateOrgGuidFromAccountManagementChange(amcDetails, circuitOrganizationGUIDFieldName, e, accountSource)

    End Sub

    ''' <summary>
    ''' Only edits to the circuit name matter. In enhanced mode the customer-code grid is told,
    ''' because BeforeLoadCallAccounts uses the trimmed name as the directory number.
    ''' </summary>
    Private Sub amcSubFormDerived_GridAfterCellUpdate(ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles amcSubFormDerived.GridAfterCellUpdate
        If e.Cell.Column.Key = Circuit.Fields.Circuit_Name.ToString Then

            ManageNameUpdated()

        End If
    End Sub

    Private Sub ManageNameUpdated()
        If UsingEnhancedCustomerCodes Then
            grdCustomerCode.DirectoryNumberUpdated()
        End If
    End Sub


End Class
