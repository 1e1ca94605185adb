' Edits one cell phone record and coordinates the child panels around it: equipment and services,
' notes, and one of two account panels chosen by the "Use Enhanced Customer Codes" system setting.
' After the base load, the site GUID is read from the main record and passed to the panels before
' they load. A save runs the base save first, then each panel's save in a fixed order, and stops
' at the first failure. Editing the telephone number refreshes the panels, and one shared handler
' gives that number to any panel that is about to load call accounts.
Imports CAIRS.ControlUtilities
Imports CAIRS.ControlUtilities.AMC
Imports CAIRS.ControlUtilities.Export
Imports CAIRS.UIHelper.Account
Imports CAIRS.UIHelper.Note
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.ExportBase
Imports Unique.CAIRS.Common.Helpers
Imports Unique.CAIRS.Common.Helpers.DTOBasic.Billing
Imports Unique.CAIRS.Common.Helpers.Table.CellPhone
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.Binding.General
Imports Unique.DTO.Table.BilledAssignmentAccounts
Imports Unique.Utilities

Public Class FrmCellPhoneDetail

    ''' <summary>
    ''' Set only in LoadDetails_AfterLoad, so reloads started by a number change reuse the site that
    ''' was read at load time.
    ''' </summary>
    Private m_SiteGUID As Guid
    Private m_WorkOrderInfo As WorkOrderInfo

    Public Sub New(ByVal p_WorkOrderInfo As WorkOrderInfo)
        MyBase.New(New CellPhone, Nothing, False)

        ' This call is required by the designer.
        InitializeComponent()

        m_WorkOrderInfo = p_WorkOrderInfo
        ' Points the inherited amcDetails at the main grid, so the fill manager and field reads
        ' below work on this form's record.
        Me.amcDetails = Me.amcCellPhoneMain

        'SystemSetting: Use Enhanced Customer Codes
        If Me.UsingEnhancedCustomerCodes Then
            Me.FormLayoutConfigKey = "CellPhoneEnhanced"
            With Me.UltraDockManager1.PaneFromControl(Me.cellPhoneAccountManagement)
                .Close()
            End With
            AddHandler grdCustomerCode.BeforeLoadCallAccounts, AddressOf BeforeLoadCallAccounts
        Else
            With Me.UltraDockManager1.PaneFromControl(grpCustomerCode)
                .Close()
            End With
            AddHandler cellPhoneAccountManagement.BeforeLoadCallAccounts, AddressOf BeforeLoadCallAccounts
        End If
        Me.FormLayoutVersion = 5
        Me.FormLayoutUltraDockManager = Me.UltraDockManager1

        ' The equipment panel gets the handler in both modes.
        AddHandler cellPhoneEquipment.BeforeLoadCallAccounts, AddressOf BeforeLoadCallAccounts
    End Sub

    Private ReadOnly Property UsingEnhancedCustomerCodes As Boolean
        Get
            ' Queried on every access, with False as the default, so every branch in this form
            ' follows the same mode while the setting is unchanged.
            Return Unique.Framework.SystemSetting.LoadStandard.GetBoolean("Use Enhanced Customer Codes", False)
        End Get
    End Property

    Protected Overrides Function LoadDetails_AfterLoad(ByVal detailRecordGuid As Guid) As Boolean

        ' If the base load fails, no child panel is touched.
        Dim blnRes As Boolean = MyBase.LoadDetails_AfterLoad(detailRecordGuid)
        If blnRes = False Then
            Return False
        End If

        Dim fillMgr As New ControlUtilities.AMC.FillManager(Me.amcDetails)
        fillMgr.AutoFillWorkOrderInfoIfNeeded(Schema.CellPhoneMain.Fields.SiteGUID.ToString, Schema.CellPhoneMain.Fields.OrganizationGUID.ToString, Schema.CellPhoneMain.Fields.WorkOrderNumber.ToString)

        If Me.IsNewRecord Then
            ' Now.Date drops the time part, so a new record starts with today's date at midnight.
            Me.amcDetails.CurrentFieldValue(Schema.CellPhoneMain.Fields.TimeDate.ToString, False, False, False) = Now.Date
        End If

        ' Must run before the Load calls below, because they pass this GUID to the panels.
        m_SiteGUID = Unique.Utilities.GuidHelper.ObjectToGuid(Me.amcDetails.SiteGuidInAMC)

        ' Each Load method checks the setting itself, so only one of the first two calls does any
        ' work.
        Me.LoadAccountManagement()
        Me.LoadCustomerCode()
        Me.LoadEquipmentAndServices()
        Me.LoadNotes()

        Return True
    End Function

    Private Sub LoadEquipmentAndServices()
        Me.cellPhoneEquipment.SetSiteGUID(m_SiteGUID)
        Me.cellPhoneEquipment.LoadData(Nothing)
    End Sub

    Private Sub LoadAccountManagement()
        If UsingEnhancedCustomerCodes = True Then
            Return
        End If

        Me.cellPhoneAccountManagement.AllChargesCaption = "All Charges"
        Me.cellPhoneAccountManagement.IncludeAllChargeTypes = True
        Me.cellPhoneAccountManagement.SetSiteGUID(m_SiteGUID)
        ' The panel loads for the billed assignment held in the model, with every charge type
        ' shown under "All Charges".
        Me.cellPhoneAccountManagement.LoadData(Me.BilledAssignmentGUIDInModel)
    End Sub

    Private Sub LoadCustomerCode()
        If UsingEnhancedCustomerCodes = False Then
            Return
        End If

        Me.grdCustomerCode.LoadDataAsync()
    End Sub


    ''' <summary>
    ''' Only an edit to the telephone number column starts a refresh.
    ''' </summary>
    Private Sub amcCellPhoneMain_GridAfterCellUpdate(e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles amcCellPhoneMain.GridAfterCellUpdate
        If e.Cell.Column.Key = Schema.CellPhoneMain.Fields.Telephone_Number.ToString Then
            Me.ManageDirectoryNumberUpdated()
        End If
    End Sub

    ''' <summary>
    ''' In standard mode, account management and equipment are reloaded with the stored site before
    ''' they are told of the new number. In enhanced mode, only the customer code grid is told.
    ''' Equipment is told in both modes.
    ''' </summary>
    Friend Sub ManageDirectoryNumberUpdated()
        If UsingEnhancedCustomerCodes Then
            Me.grdCustomerCode.DirectoryNumberUpdated()
        Else
            Me.LoadAccountManagement()

            Me.cellPhoneEquipment.SetSiteGUID(m_SiteGUID)
            Me.cellPhoneEquipment.LoadData(Nothing)

            Me.cellPhoneAccountManagement.DirectoryNumberUpdated()
        End If
        Me.cellPhoneEquipment.DirectoryNumberUpdated()
    End Sub

    ''' <summary>
    ''' Shared by every panel that raises the event. It adds one primary listing for the telephone
    ''' number in the first main row. If there is no row or the number is empty, the list is left
    ''' unchanged.
    ''' </summary>
    Private Sub BeforeLoadCallAccounts(sender As Object, e As BeforeLoadCallAccountsEventArgs)
        Dim helper = New Table.CellPhone.Main(Me.DataSetInModel)
        If helper.SetCurrentRowToFirstRow(False) = False Then
            Return
        End If

        If String.IsNullOrEmpty(helper.Values.TelephoneNumber) Then
            Return
        End If

        Dim numberInfo As New CalledNumberAppearanceInfo
        With numberInfo
            .DirectoryNumber = helper.Values.TelephoneNumber
            .IsPrimaryListing = True
        End With
        e.LstNumbersToLoad.Add(numberInfo)
    End Sub

    Private Sub cellPhoneAccountsForCallRecords_AfterAccountManagementTargetCellUpdate(sender As Object, e As TargetCellUpdatedEventArgs) Handles cellPhoneAccountManagement.AfterAccountManagementTargetCellUpdate
        ' Copies an organization change from the call account panel into the main record's
        ' OrganizationGUID.
        Call OrganizationSyncHelper.UpdateOrgGuidFromAccountManagementChange(Me.amcDetails, Schema.CellPhoneMain.Fields.OrganizationGUID.ToString, e, OrganizationSyncHelper.AccountSource.CallAccount)
    End Sub


    Private Sub grdCustomerCode_AfterCustomerCodeTargetCellUpdate(sender As Object, e As TargetCellUpdatedEventArgs) Handles grdCustomerCode.AfterCustomerCodeTargetCellUpdate
        ' Same sync as above, tagged with the customer code source.
        OrganizationSyncHelper.UpdateOrgGuidFromAccountManagementChange(Me.amcDetails, Schema.CellPhoneMain.Fields.OrganizationGUID.ToString, e, OrganizationSyncHelper.AccountSource.CustomerCode)
    End Sub
    Private Sub grdCustomerCode_ProvideRelatedAccountingData(sender As Object, e As BilledAssignmentCustomerCodeManagementControl.RelatedAccountingData) Handles grdCustomerCode.ProvideRelatedAccountingData
        ' Reads site and organization from the grid when the request comes, not from m_SiteGUID,
        ' so unsaved edits are included.
        e.SiteGuid = Unique.Utilities.GuidHelper.ObjectToGuid(Me.amcCellPhoneMain.CurrentFieldValue(NameOf(Schema.CellPhoneMain.Fields.SiteGUID), True, False, False))
        e.OrgGuid = Unique.Utilities.GuidHelper.ObjectToGuid(Me.amcCellPhoneMain.CurrentFieldValue(NameOf(Schema.CellPhoneMain.Fields.OrganizationGUID), True, False, False))
    End Sub

    ''' <summary>
    ''' True if the base record or either of the two active panels has changes. The inactive account
    ''' panel is ignored.
    ''' </summary>
    Public Overrides ReadOnly Property HasChanges As Boolean
        Get
            If MyBase.HasChanges Then
                Return True
            End If

            If UsingEnhancedCustomerCodes Then
                If grdCustomerCode.HasChanges Then Return True
            Else
                If cellPhoneAccountManagement.HasChanges Then Return True
            End If
            If cellPhoneEquipment.HasChanges Then Return True

            Return False
        End Get
    End Property
    Protected Overrides Function SaveDetails_AfterSave() As Boolean
        If MyBase.SaveDetails_AfterSave() = False Then
            Return False
        End If

        ' After the base save the record exists, so notes stop treating it as new.
        NoteHelper.IsNewRecord = False

        ' A failure skips the later saves, but earlier ones stay saved. For example, if the
        ' account save fails, the equipment changes are not saved.
        If SaveAccountManagement() = False Then
            Return False
        End If

        If SaveCustomerCode() = False Then
            Return False
        End If

        If Me.SaveEquipmentAndServices() = False Then
            Return False
        End If

        Return True
    End Function

    Private Function SaveAccountManagement() As Boolean
        ' Returning True when the panel is inactive or unchanged lets the save chain continue.
        If UsingEnhancedCustomerCodes Then Return True

        If cellPhoneAccountManagement.HasChanges = False Then
            Return True
        End If

        Return cellPhoneAccountManagement.SaveData()
    End Function

    Private Function SaveCustomerCode() As Boolean
        If UsingEnhancedCustomerCodes = False Then
            Return True
        End If

        If grdCustomerCode.HasChanges = False Then
            Return True
        End If

        Return grdCustomerCode.SaveData
    End Function

    Private Function SaveEquipmentAndServices() As Boolean
        If Me.cellPhoneEquipment.HasChanges = False Then
            Return True
        End If

        Return Me.cellPhoneEquipment.SaveData()
    End Function

    Private Sub FrmCellPhoneDetail_ParentChanged(sender As Object, e As EventArgs) Handles Me.ParentChanged
        ' TryCast gives Nothing when the parent form is not a FrmGenericEditMain.
        cellPhoneEquipment.FrmMain = TryCast(Me.ParentForm, FrmGenericEditMain)
        cellPhoneAccountManagement.FrmMain = TryCast(Me.ParentForm, FrmGenericEditMain)
    End Sub

    ''' <summary>
    ''' Export order is the base objects, then equipment, then the grid of whichever account panel
    ''' is active.
    ''' </summary>
    Protected Overrides Sub GetExportObjects_AddObjects(ByVal lstExport As System.Collections.Generic.List(Of Unique.CAIRS.Common.ExportBase.ExportableBaseObject))
        MyBase.GetExportObjects_AddObjects(lstExport)

        Call lstExport.Add(New ExportableObject(cellPhoneEquipment.grdEquipmentAndServices, "Equipment and Services"))

        If UsingEnhancedCustomerCodes Then
            Call lstExport.Add(New ExportableObject(grdCustomerCode.grdAccounting, "Customer Code Management"))

        Else
            Call lstExport.Add(New ExportableObject(cellPhoneAccountManagement.grdCallNumberAccountHistory, "Account Management"))
        End If
    End Sub

#Region "Note"

    Private Property NoteHelper As NoteManager
    Private Sub LoadNotes()
        ' Disposes the previous manager first, so reloading the form does not leave an old note
        ' manager alive.
        Unique.Utilities.ObjectHelper.DisposeExistingObject(NoteHelper)
        NoteHelper = New NoteManager(Me.NoteManagerControl1, "CellPhoneMain")
        ' Notes load asynchronously, keyed by the record GUID and whether the record is new.
        NoteHelper.LoadNotesAsync(Me.GuidFieldValue, Me.IsNewRecord)
    End Sub



#End Region 'Note
End Class
