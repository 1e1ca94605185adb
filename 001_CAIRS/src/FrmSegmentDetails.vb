' Edits a circuit segment record in a generic edit-details form, with child panels for facility
' connectivity, equipment and services, notes, and one of two accounting panels. A system setting
' picks between account management and customer codes: the constructor closes the dock pane of the
' unused one and wires the handlers of the other, and every load, save, change check and export
' branches the same way. After the base load, each child panel loads keyed by the segment's billed
' assignment or record GUID. On save, the child panels are saved before the base, and the first
' failure stops the chain. Edits in either accounting panel are passed to OrganizationSyncHelper
' to update the segment's OrganizationGUID field.
Imports Unique
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common
Imports CAIRS.UI.BaseFormInterfaces
Imports CAIRS.ControlUtilities
Imports Unique.CAIRS.Common.Helpers
Imports CAIRS.UIHelper.MessageBox
Imports Unique.CAIRS.DAO
Imports Unique.CoreBase.Types.Binding
Imports Unique.CAIRS.Common.Data
Imports Unique.CAIRS.UIHelper.Note
Imports Unique.Framework
Imports Unique.Framework.SystemSetting
Imports CAIRS.UIHelper
Imports CAIRS.UI
Imports CAIRS.UIHelper.Account
Imports System.Windows
Imports Unique.Utilities
Imports Unique.Base
Imports Unique.CAIRS.Common.ExportBase
Imports Unique.CoreBase

Public Class FrmSegmentDetails
    Inherits FrmGenericEditDetails

#Region "Init"
    Private m_WorkOrderInfo As Unique.CAIRS.Common.WorkOrderInfo

    ''' <summary>The site of the segment's circuit (set by its window); the connectivity of a new assignment starts on it.</summary>
    Public Property ParentSiteGUID As Guid

    Public Sub New(ByVal deleteFunction As DeleteRecordDelegate, ByVal p_WorkOrderInfo As Unique.CAIRS.Common.WorkOrderInfo)
        MyBase.New(New Unique.CAIRS.Common.Actions.Segment, deleteFunction, False)
        Me.InitializeComponent()
        ' Later code reads and updates the segment's fields through amcDetails, such as the
        ' organization, the table name and the field sync.
        amcDetails = amcSubFormDetails
        m_WorkOrderInfo = p_WorkOrderInfo
        ' The property reads the setting on every access, so later branches follow its value at
        ' that moment, not only the value read here.
        If UsingEnhancedCustomerCodes Then
            FormLayoutConfigKey = "CircuitSegmentEnhanced"

            Dim dw As Infragistics.Win.UltraWinDock.DockableControlPane = UltraDockManager1.PaneFromControl(cntAccountManagement)
            dw.Close()

            AddHandler grdCustomerCode.BeforeLoadCallAccounts, AddressOf BeforeLoadCallAccounts
            AddHandler grdCustomerCode.AfterCustomerCodeTargetCellUpdate, AddressOf Accounting_AfterTargetCellUpdate
        Else
            Dim dw As Infragistics.Win.UltraWinDock.DockableControlPane = UltraDockManager1.PaneFromControl(grpCustomerCode)
            dw.Close()
            AddHandler cntAccountManagement.AfterAccountManagementTargetCellUpdate, AddressOf Accounting_AfterTargetCellUpdate
        End If

        ' FormLayoutConfigKey is set only in the enhanced branch; otherwise the base class keeps
        ' its own value.
        FormLayoutVersion = 3
        FormLayoutUltraDockManager = UltraDockManager1
    End Sub

    Private ReadOnly Property UsingEnhancedCustomerCodes As Boolean
        Get
            ' A missing setting counts as False, which selects the account management panel.
            Dim en As Boolean = Unique.Framework.SystemSetting.LoadStandard.GetBoolean("Use Enhanced Customer Codes", False)
            Return en
        End Get
    End Property
#End Region

#Region "Existing Account Codes here for reference"

    Private Sub grdCustomerCode_ProvideRelatedAccountingData(sender As Object, e As BilledAssignmentCustomerCodeManagementControl.RelatedAccountingData) Handles grdCustomerCode.ProvideRelatedAccountingData
        ' Gives the customer-code grid the organization currently held in the details control,
        ' which may not be saved yet.
        e.OrgGuid = GuidHelper.ObjectToNullableGuid(amcDetails.CurrentFieldValue("OrganizationGUID", True))
    End Sub

#End Region

#Region "Accounting on Detail Control"

    ''' <summary>
    ''' Adds one pseudo number, "(Segment)", as the primary listing for the segment's billed
    ''' assignment, so the grid loads that assignment's accounts under that label.
    ''' </summary>
    Private Sub BeforeLoadCallAccounts(sender As Object, e As BeforeLoadCallAccountsEventArgs)

        'Change segment primary dirnum to (Segment)
        Dim dir As Unique.CAIRS.Common.Schema.Segment = New Unique.CAIRS.Common.Schema.Segment()
        Dim CalledNumberInfo As New Unique.CAIRS.Common.Helpers.DTOBasic.Billing.CalledNumberAppearanceInfo
        CalledNumberInfo.DirectoryNumber = "(Segment)"

        CalledNumberInfo.BilledAssignmentGUID = BilledAssignmentGUIDInModel

        ' With no billed assignment (Guid.Empty), nothing is added and the list is left as it
        ' came.
        If CalledNumberInfo.BilledAssignmentGUID = Guid.Empty Then Exit Sub

        CalledNumberInfo.ItemType = Unique.DTO.Table.BilledAssignment.ItemType.Circuit_Segment
        CalledNumberInfo.IsPrimaryListing = True
        e.LstNumbersToLoad.Add(CalledNumberInfo)

    End Sub

    'Used by both equipment and services account management and Customer Codes
    Private Sub Accounting_AfterTargetCellUpdate(ByVal sender As Object, ByVal e As Unique.CoreBase.Binding.General.TargetCellUpdatedEventArgs)
        ' The source matches the panel left open by the constructor, so the organization sync
        ' knows which kind of account changed.
        Dim acctSource As OrganizationSyncHelper.AccountSource
        If UsingEnhancedCustomerCodes Then
            acctSource = OrganizationSyncHelper.AccountSource.CustomerCode
        Else
            acctSource = OrganizationSyncHelper.AccountSource.EquipmentAndServiceAccount
        End If

        Dim OrgGuidFldName As String = Unique.CAIRS.Common.Schema.Segment.Fields.OrganizationGUID.ToString
        OrganizationSyncHelper.UpdateOrgGuidFromAccountManagementChange(amcDetails, OrgGuidFldName, e, acctSource)
    End Sub
#End Region

#Region "Details Interface Implementation"

    ''' <summary>
    ''' Builds the form with a plain action set and no delete function or work order, and wires no
    ''' accounting handlers.
    ''' </summary>
    Private Sub New()
        MyBase.New(New Unique.CAIRS.Common.ActionSetBase, Nothing, False)
        Me.InitializeComponent()
    End Sub

#Region "Load / Save / Changed / Export"
    Protected Overrides Function LoadDetails_AfterLoad(ByVal detailRecordGuid As Guid) As Boolean
        ' Child panels load only after the base record load succeeds, because they need its
        ' GuidFieldValue and BilledAssignmentGUIDInModel.
        If Not MyBase.LoadDetails_AfterLoad(detailRecordGuid) Then Return False
        LoadAccountManagement()
        LoadCustomerCode()
        cntEquipmentAndServices.LoadData(BilledAssignmentGUIDInModel)
        LoadNotes()
        LoadConnectivity()
        Return True
    End Function

    Private Sub LoadConnectivity()
        ' ParentSiteGUID must be set before loading, or new connectivity starts from Guid.Empty.
        cntFacilitiesConnectivity.SiteGUIDInitialValue = ParentSiteGUID
        cntFacilitiesConnectivity.amcDetails.WorkOrderAttached = ParentEditForm.WorkOrderAttached
        cntFacilitiesConnectivity.amcDetails.WorkOrderInfo = ParentEditForm.WorkOrderInfo
        ' Loads the assignments whose SegmentGUID equals this record's GUID.
        cntFacilitiesConnectivity.LoadByRecordGuidAsync(GuidFieldValue, Unique.CAIRS.Common.Schema.Assignment.Fields.SegmentGUID, Nothing, Nothing)
    End Sub
    Private Sub cntFacilitiesConnectivity_LoadFacilitiesCompleted(ByVal sender As Object, ByVal e As AfterFacilitiesLoadedEventArgs) Handles cntFacilitiesConnectivity.LoadFacilitiesCompleted
        If Not e.InitialLoad Then
        End If
    End Sub

    Private Sub LoadCustomerCode()
        If Not UsingEnhancedCustomerCodes Then Return
        grdCustomerCode.LoadDataAsync()
    End Sub


    Private Sub LoadAccountManagement()
        If UsingEnhancedCustomerCodes Then Return
        cntAccountManagement.LoadData(BilledAssignmentGUIDInModel)
    End Sub

    Protected Overrides Function SaveDetails_AfterSave() As Boolean
        ' The record exists once the base save has run, so the note manager stops treating it as
        ' new.
        NoteHelper.IsNewRecord = False

        ' Connectivity is saved first; if it fails, nothing after it is saved and the base step is
        ' skipped.
        If Not cntFacilitiesConnectivity.SaveDetails(False) Then Return False
        If Not SaveAccountManagement() Then Return False
        If Not SaveCustomerCode() Then Return False
        If Not SaveEquipmentAndServices() Then Return False
        ' The base step runs only after all four child saves return True.
        Return MyBase.SaveDetails_AfterSave()
    End Function

    Private Function SaveCustomerCode() As Boolean
        If Not UsingEnhancedCustomerCodes Then Return True
        ' An unchanged grid counts as a successful save, so it never blocks the chain.
        If Not grdCustomerCode.HasChanges Then Return True

        Return grdCustomerCode.SaveData()
    End Function

    Private Function SaveAccountManagement() As Boolean
        If UsingEnhancedCustomerCodes Then Return True

        If Not cntAccountManagement.HasChanges Then Return True
        Return cntAccountManagement.SaveData
    End Function

    Private Function SaveEquipmentAndServices() As Boolean
        If Not cntEquipmentAndServices.HasChanges Then Return True
        Return cntEquipmentAndServices.SaveData
    End Function

    Public Overrides ReadOnly Property HasChanges() As Boolean
        Get
            ' Only the accounting panel chosen by the setting is checked; the hidden one is
            ' ignored.
            If cntFacilitiesConnectivity.HasChanges Then Return True

            If UsingEnhancedCustomerCodes Then
                If grdCustomerCode.HasChanges Then Return True
            Else
                If cntAccountManagement.HasChanges Then Return True
            End If

            If cntEquipmentAndServices.HasChanges Then Return True
            Return MyBase.HasChanges
        End Get
    End Property
    'Feb 13 2017
    Protected Overrides Sub GetExportObjects_AddObjects(lstExport As List(Of ExportableBaseObject))
        ' The base objects come first, then the location, the connectivity objects, equipment and
        ' services, and the active accounting grid.
        MyBase.GetExportObjects_AddObjects(lstExport)
        lstExport.Add(New ControlUtilities.Export.ExportableObject(cntFacilitiesConnectivity.amcDetails, "Location"))
        cntFacilitiesConnectivity.GetExportObjects_AddObjects(lstExport)
        lstExport.Add(New ControlUtilities.Export.ExportableObject(Me.cntEquipmentAndServices.grdEquipmentAndServices, "Equipment and Services"))
        If UsingEnhancedCustomerCodes Then
            lstExport.Add(New ControlUtilities.Export.ExportableObject(Me.grdCustomerCode.grdAccounting, "Customer Accounting"))
        Else
            lstExport.Add(New ControlUtilities.Export.ExportableObject(Me.cntAccountManagement.grdEquipmentAndServiceAccountHistory, "Account Management"))
        End If
    End Sub


#End Region
#End Region

    ''' <summary>
    ''' Bound with Handles, so it is attached whatever the setting, and it always reports the
    ''' equipment-and-service account source.
    ''' </summary>
    Private Sub cntAccountManagement_AfterAccountManagementTargetCellUpdate(sender As Object, e As Unique.CoreBase.Binding.General.TargetCellUpdatedEventArgs) Handles cntAccountManagement.AfterAccountManagementTargetCellUpdate
        OrganizationSyncHelper.UpdateOrgGuidFromAccountManagementChange(amcDetails, Unique.CAIRS.Common.Schema.Segment.Fields.OrganizationGUID.ToString, e, OrganizationSyncHelper.AccountSource.EquipmentAndServiceAccount)
    End Sub

#Region "Notes"

    'AF_Segment
    Private Sub FrmSegmentDetails_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ParentChanged
        ' TryCast gives Nothing when the parent form is not a FrmGenericEditMain, so the panels
        ' then get no main form.
        cntEquipmentAndServices.FrmMain = TryCast(Me.ParentForm, FrmGenericEditMain)
        cntAccountManagement.FrmMain = TryCast(Me.ParentForm, FrmGenericEditMain)
    End Sub

#End Region

#Region "Notes"
    Private Property NoteHelper As UIHelper.Note.NoteManager
    Private Sub LoadNotes()
        ' The previous manager is disposed before a new one is built, so reloading does not leave
        ' a second manager bound to the same control.
        Unique.Utilities.ObjectHelper.DisposeExistingObject(NoteHelper)
        NoteHelper = New UIHelper.Note.NoteManager(NoteManagerControl1, amcDetails.TableName)
        ' IsNewRecord is passed at load time and is set to False again after a save.
        NoteHelper.LoadNotesAsync(GuidFieldValue, Me.IsNewRecord)
    End Sub
#End Region

End Class
