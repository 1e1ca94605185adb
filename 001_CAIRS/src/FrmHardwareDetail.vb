' Hardware detail edit form built on the generic edit-details base. At construction a system
' setting picks one of two account panes: the enhanced customer-code grid or the original account
' management control. The other dock pane is closed and the chosen control's events are wired.
' After the base load it fills work order info, then loads the active account pane, equipment and
' services, and notes, keyed by the model's billed assignment GUID. Change tracking, saving and
' exporting check the same setting, so only the active pane takes part. Saves run base, account
' data, then equipment and services, stopping at the first failure.
Imports Unique.DTO.Table
Imports Unique.Utilities
Imports Unique.Utilities.ObjectHelper
Imports Unique.CAIRS.Common

Public Class FrmHardwareDetail
    Inherits FrmGenericEditDetails

    Private m_WorkOrderInfo As WorkOrderInfo

    ''' <summary>
    ''' Chains to the private constructor first, so designer setup, pane selection and handler
    ''' wiring are done before the work order info is stored.
    ''' </summary>
    Public Sub New(ByVal p_WorkOrderInfo As WorkOrderInfo)
        'Just added as an extra so we can pass the WOInfo into it.
        Me.New()

        m_WorkOrderInfo = p_WorkOrderInfo
    End Sub

    Private Sub New()
        MyBase.New(New Unique.CAIRS.Common.Actions.Hardware, Nothing, False)
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Points the base class's detail control at the hardware control, so CurrentFieldValue,
        ' FillManager and TableName calls below all act on the hardware record.
        amcDetails = amcHardware

        ' In enhanced mode the form uses its own layout config key, so its dock layout is kept
        ' apart from the original mode's layout.
        If UsingEnhancedCustomerCodes Then
            'use enhanced customer codes
            Me.FormLayoutConfigKey = "HardwareEnhanced"

            Dim pane As Infragistics.Win.UltraWinDock.DockableControlPane = UltraDockManager1.PaneFromControl(grpAccountManagement)
            ' Closing the pane that holds the account management group leaves only the
            ' customer-code pane visible.
            pane.Close()

            ' Both modes route target-cell updates to the same handler, which picks the account
            ' source from the setting.
            AddHandler grdCustomerCode.BeforeLoadCallAccounts, AddressOf BeforeLoadCallAccounts
            AddHandler grdCustomerCode.AfterCustomerCodeTargetCellUpdate, AddressOf Accounting_AfterTargetCellUpdate
        Else
            'using original account management
            Dim pane As Infragistics.Win.UltraWinDock.DockableControlPane = UltraDockManager1.PaneFromControl(grpCustomerCode)
            pane.Close()

            AddHandler AccountManagementControl1.AfterAccountManagementTargetCellUpdate, AddressOf Accounting_AfterTargetCellUpdate
        End If

        FormLayoutVersion = 3
        Me.FormLayoutUltraDockManager = UltraDockManager1
    End Sub

    ''' <summary>
    ''' Read fresh on every access; defaults to False when the setting is absent, which selects the
    ''' original account management.
    ''' </summary>
    Private ReadOnly Property UsingEnhancedCustomerCodes() As Boolean
        Get
            Return Unique.Framework.SystemSetting.LoadStandard.GetBoolean("Use Enhanced Customer Codes", False)
        End Get
    End Property

    Private Sub amcHardware_GridAfterCellUpdate(ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles amcHardware.GridAfterCellUpdate
        ' Only directory number edits are forwarded; other column updates are ignored here.
        If e.Cell.Column.Key = Schema.Hardware.Fields.DirectoryNumber.ToString Then
            'manage the name updated
            ManageNameUpdated()
        End If
    End Sub

    Private Sub ManageNameUpdated()
        ' In original mode nothing happens, because only the customer-code grid exposes a
        ' directory number hook.
        If UsingEnhancedCustomerCodes Then
            'use enhanced customer codes
            grdCustomerCode.DirectoryNumberUpdated()
        End If
    End Sub

    Private Sub grdCustomerCode_ProvideRelatedAccountingData(ByVal sender As Object, ByVal e As BilledAssignmentCustomerCodeManagementControl.RelatedAccountingData) Handles grdCustomerCode.ProvideRelatedAccountingData
        ' Supplies the hardware record's current organization to the customer-code grid, converted
        ' to a nullable GUID.
        e.OrgGuid = GuidHelper.ObjectToNullableGuid(amcDetails.CurrentFieldValue("OrganizationGUID", True, False, False))
    End Sub

    ''' <summary>
    ''' Adds a single primary-listing entry for this hardware's directory number to the grid's load
    ''' list.
    ''' </summary>
    Private Sub BeforeLoadCallAccounts(ByVal sender As Object, ByVal e As BeforeLoadCallAccountsEventArgs)
        Dim hw As New Schema.Hardware
        Dim item As New Unique.CAIRS.Common.Helpers.DTOBasic.Billing.CalledNumberAppearanceInfo

        ' Fn resolves the field name for the indexer; the value is converted to a string and
        ' trimmed, so " 5551234 " is looked up as "5551234".
        item.DirectoryNumber = StringManip.ObjectToString(Me(hw.Fn(Schema.Hardware.Fields.DirectoryNumber, False), True, False)).Trim
        item.BilledAssignmentGUID = Me.BilledAssignmentGUIDInModel

        ' With no billed assignment yet (Guid.Empty), nothing is added and the grid loads no call
        ' accounts for this hardware.
        If item.BilledAssignmentGUID <> Guid.Empty Then
            item.ItemType = Unique.DTO.Table.BilledAssignment.ItemType.Hardware
            item.IsPrimaryListing = True
            e.LstNumbersToLoad.Add(item)
        End If
    End Sub

    ''' <summary>
    ''' Tells the sync helper which kind of account changed, so it can update the hardware record's
    ''' Organization field to match.
    ''' </summary>
    Private Sub Accounting_AfterTargetCellUpdate(ByVal sender As Object, ByVal e As Unique.CoreBase.Binding.General.TargetCellUpdatedEventArgs)
        Dim sourceOfAccount As CAIRS.UIHelper.Account.OrganizationSyncHelper.AccountSource
        If UsingEnhancedCustomerCodes Then
            'use enhanced customer codes
            sourceOfAccount = CAIRS.UIHelper.Account.OrganizationSyncHelper.AccountSource.CustomerCode
        Else
            'using original account management
            sourceOfAccount = CAIRS.UIHelper.Account.OrganizationSyncHelper.AccountSource.EquipmentAndServiceAccount
        End If

        Dim datafield As String
        datafield = Schema.Hardware.Fields.Organization.ToString

        CAIRS.UIHelper.Account.OrganizationSyncHelper.UpdateOrgGuidFromAccountManagementChange(Me.amcDetails, datafield, e, sourceOfAccount)
    End Sub

    Protected Overrides Function LoadDetails_AfterLoad(ByVal detailRecordGuid As Guid) As Boolean

        ' A failed base load stops here, before any child control is loaded.
        If MyBase.LoadDetails_AfterLoad(detailRecordGuid) = False Then Return False

        'This is needed to resolve a difference betweeen old saves being in the BAL (stub assignment) tables,
        'while new saves are in tab files.
        Dim fillmanager As New CAIRS.ControlUtilities.AMC.FillManager(amcDetails)
        ' Runs after the base load, so amcDetails already holds the record whose Organization
        ' field may be filled.
        fillmanager.AutoFillWorkOrderInfoIfNeeded(String.Empty, Schema.Hardware.Fields.Organization.ToString, String.Empty)

        ' Each loader returns early when its mode is inactive, so both can be called
        ' unconditionally.
        LoadAccountManagement()
        LoadCustomerCode()
        'Load all Equipment and Services
        EquipmentOrServicesControl1.LoadData(Me.BilledAssignmentGUIDInModel)
        'load notes
        LoadNotes()

        Return True

    End Function

    Private Sub LoadCustomerCode()
        If UsingEnhancedCustomerCodes = False Then Return

        'Load All customer codes related to this location
        grdCustomerCode.LoadDataAsync()
    End Sub

    Private Sub LoadAccountManagement()
        If UsingEnhancedCustomerCodes Then Return

        AccountManagementControl1.LoadData(Me.BilledAssignmentGUIDInModel)
    End Sub

    Public Overrides ReadOnly Property HasChanges() As Boolean
        Get
            ' Base changes short-circuit; otherwise only the active account pane's changes count,
            ' then equipment and services.
            If MyBase.HasChanges Then Return True

            Dim returnValue As Boolean = False

            If returnValue = False Then
                If UsingEnhancedCustomerCodes Then
                    'use enhanced customer codes
                    returnValue = grdCustomerCode.HasChanges
                Else
                    'using original account management
                    returnValue = AccountManagementControl1.HasChanges
                End If
            End If

            If returnValue = False Then returnValue = EquipmentOrServicesControl1.HasChanges

            Return returnValue
        End Get
    End Property

    Protected Overrides Function SaveDetails_AfterSave() As Boolean
        ' Cleared before any save step runs, so the note manager treats the record as existing
        ' even if a later step fails.
        NoteHelper.IsNewRecord = False

        ' Base save runs first; each following step is skipped once an earlier one returns False.
        If MyBase.SaveDetails_AfterSave() = False Then Return False
        If SaveAccountsForEquipmentAndServices() = False Then Return False
        If SaveCustomerCode() = False Then Return False
        If SaveEquipmentAndServices() = False Then Return False

        Return True
    End Function

    Private Function SaveCustomerCode() As Boolean
        'Save The customer codes
        If Not UsingEnhancedCustomerCodes Then Return True

        ' An unchanged grid counts as a successful save without calling SaveData.
        If Not grdCustomerCode.HasChanges Then Return True

        Return grdCustomerCode.SaveData
    End Function

    Private Function SaveAccountsForEquipmentAndServices() As Boolean
        If UsingEnhancedCustomerCodes Then Return True

        ' In original mode an unchanged control is likewise reported as saved.
        If AccountManagementControl1.HasChanges = False Then Return True

        Return AccountManagementControl1.SaveData
    End Function

    Private Function SaveEquipmentAndServices() As Boolean
        If EquipmentOrServicesControl1.HasChanges = False Then Return True

        Return EquipmentOrServicesControl1.SaveData
    End Function

    Private Sub FrmHardwareDetail_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ParentChanged
        ' TryCast gives Nothing when the new parent form is not a FrmGenericEditMain, and that
        ' Nothing is assigned to both controls.
        EquipmentOrServicesControl1.FrmMain = TryCast(Me.ParentForm, FrmGenericEditMain)
        AccountManagementControl1.FrmMain = TryCast(Me.ParentForm, FrmGenericEditMain)
    End Sub

    Protected Overrides Sub GetExportObjects_AddObjects(ByVal lstExport As System.Collections.Generic.List(Of Unique.CAIRS.Common.ExportBase.ExportableBaseObject))
        MyBase.GetExportObjects_AddObjects(lstExport)

        ' Equipment and services are always exported; the account grid added next depends on the
        ' active mode.
        lstExport.Add(New CAIRS.ControlUtilities.Export.ExportableObject(EquipmentOrServicesControl1.grdEquipmentAndServices, "Equipment and Services"))

        If UsingEnhancedCustomerCodes Then
            lstExport.Add(New CAIRS.ControlUtilities.Export.ExportableObject(grdCustomerCode.grdAccounting, "Customer Accounting"))
        Else
            'using original account management
            lstExport.Add(New CAIRS.ControlUtilities.Export.ExportableObject(AccountManagementControl1.grdEquipmentAndServiceAccountHistory, "Account Management"))
        End If
    End Sub

#Region " Note Management "

    ''' <summary>
    ''' Holds the note manager for the currently loaded record; LoadNotes replaces it on each load.
    ''' </summary>
    Private Property NoteHelper() As CAIRS.UIHelper.Note.NoteManager

    ''' <summary>
    ''' Disposes any previous manager before creating a new one, so repeated loads don't leave
    ''' managers attached to the same note control.
    ''' </summary>
    Private Sub LoadNotes()
        'Clear out old note helper (if exists)
        DisposeExistingObject(Me.NoteHelper)

        'Create new Note Helper (this is the same every time, kind of an odd implementation).
        Me.NoteHelper = New CAIRS.UIHelper.Note.NoteManager(Me.NoteManagerControl1, Me.amcDetails.TableName)

        'Load existing Notes for (if notes exist for this record)
        Me.NoteHelper.LoadNotesAsync(Me.GuidFieldValue, Me.IsNewRecord)
    End Sub


#End Region

End Class
