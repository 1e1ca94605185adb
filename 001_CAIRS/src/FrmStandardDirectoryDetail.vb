' Edits one standard directory record together with its tabs: accounting (classic call accounts or
' enhanced customer codes), equipment and services, facilities connectivity, notes, related, Cisco
' and CALTETIX set lists, and a phone book. After the base form loads the record,
' LoadDetails_AfterLoad fills every tab from the record GUID. The record's site GUID is pushed
' into the controls that depend on it. Edits to the directory number or site in the directory grid
' cascade to those controls. Saving runs each tab's save in a fixed order and stops at the first
' failure, and HasChanges combines every tab with the base record.
Imports CAIRS.ControlUtilities.Generic
Imports CAIRS.ControlUtilities.GridTreeController
Imports System.ComponentModel
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.DTO
Imports Unique.CAIRS.Common.Helpers
Imports Unique.CoreBase
Imports Unique.DTO
Imports Unique.DTO.Table
Imports Unique.Utilities
Imports Infragistics.Win.UltraWinGrid

Public Class FrmStandardDirectoryDetail
    Inherits CAIRS.FrmGenericEditDetails

    ''' <summary>
    ''' Builds the form around the StandardDirectory action object and wires the controls before the
    ''' layout settings are fixed. ShowStandardSets is read once here, while the loaders read it
    ''' again on every call.
    ''' </summary>
    Sub New()
        MyBase.New(New Unique.CAIRS.Common.Actions.StandardDirectory, Nothing, False)

        Me.InitializeComponent()

        ' amcDetails must point at the directory control before any init or load call, because
        ' GetSiteGuid, GetOrgGuid, the phone book defaults and the accounting sync all read field
        ' values through it.
        Me.amcDetails = Me.amcDirectory
        InitAccountManagementControl()
        InitEquipmentServiceControl()
        InitRelatedSetControls()

        ' Each tab arrangement gets its own layout key, so layouts saved with standard sets on and
        ' off do not mix. With the sets off, the related and CALTETIX set tabs are hidden.
        Dim showStandardSets = Unique.Framework.SystemSetting.Data.ApplicationData.Settings.ShowStandardSets
        If showStandardSets Then
            Me.FormLayoutConfigKey = "StandardDirectoryWithSet"
        Else
            Me.FormLayoutConfigKey = "StandardDirectoryNoSet"

            CAIRS.ControlUtilities.UltraTabHelper.SetParentTabVisibility(grdRelatedSet, False, False)
            CAIRS.ControlUtilities.UltraTabHelper.SetParentTabVisibility(grdRelatedCaltetixSet, False, False)
        End If
        Me.FormLayoutVersion = 3
        Me.FormLayoutUltraDockManager = UltraDockManager1
    End Sub

#Region " Account Management "

    ''' <summary>
    ''' Only one of the two accounting controls is shown, filling the tab, and the other is hidden.
    ''' The shown control gets the BeforeLoadCallAccounts handler so it loads this record's
    ''' directory number.
    ''' </summary>
    Private Sub InitAccountManagementControl()
        If Me.UsingEnhancedCustomerCodes Then

            Me.cntAccountManagement.Visible = False
            Me.cntCustomerManagement.Dock = DockStyle.Fill
            AddHandler Me.cntCustomerManagement.BeforeLoadCallAccounts, AddressOf BeforeLoadCallAccounts

        Else

            Me.cntCustomerManagement.Visible = False
            Me.cntAccountManagement.Dock = DockStyle.Fill
            AddHandler Me.cntAccountManagement.BeforeLoadCallAccounts, AddressOf BeforeLoadCallAccounts

        End If
    End Sub

    ''' <summary>
    ''' The equipment control raises the same BeforeLoadCallAccounts event, so it receives the same
    ''' primary directory number as the accounting control.
    ''' </summary>
    Private Sub InitEquipmentServiceControl()

        AddHandler Me.cntEquipmentService.BeforeLoadCallAccounts, AddressOf BeforeLoadCallAccounts

    End Sub

    ''' <summary>
    ''' Read from the system settings on every use rather than cached. The default of False selects
    ''' the classic account management control.
    ''' </summary>
    Private ReadOnly Property UsingEnhancedCustomerCodes As Boolean
        Get
            Return Unique.Framework.SystemSetting.LoadStandard.GetBoolean("Use Enhanced Customer Codes", False)
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Loads the assignments whose StandardDirectoryGUID equals this record's GUID into the
    ''' facilities control. The load is started asynchronously.
    ''' </summary>
    Private Sub LoadFacilities()
        If Me.IsDisposed = True Then Exit Sub

        Me.FacilitiesConnectivityControl1.LoadByRecordGuidAsync(Me.GuidFieldValue, Schema.Assignment.Fields.StandardDirectoryGUID, Guid.Empty, Schema.Assignment.Fields.GUID)

    End Sub

    ''' <summary>
    ''' The site is pushed first, so the equipment control has the record's current site before it
    ''' loads.
    ''' </summary>
    Private Sub LoadEquipmentAndServices()

        Me.SetSiteGUID()

        Me.cntEquipmentService.LoadData(Guid.Empty)
    End Sub

    ''' <summary>
    ''' Removing and then re-adding the handlers leaves one subscription per event. This holds even
    ''' though the constructor already added BeforeLoadCallAccounts and this method runs again
    ''' whenever the directory number changes.
    ''' </summary>
    Private Sub LoadAccountManagement()

        Me.ManageEventHandlers_AccountManagement(True, True)

        Me.SetSiteGUID()

        If Me.UsingEnhancedCustomerCodes Then
            Me.cntCustomerManagement.LoadDataAsync()
        Else
            ' The classic control is set to show every charge type, captioned "All Charges",
            ' before it loads by the billed assignment GUID in the model.
            Me.cntAccountManagement.AllChargesCaption = "All Charges"
            Me.cntAccountManagement.IncludeAllChargeTypes = True
            Me.cntAccountManagement.LoadData(BilledAssignmentGUIDInModel)
        End If

    End Sub

    Private Sub RemoveEventHandlers()
        ManageEventHandlers_AccountManagement(False, True)
    End Sub

    ''' <summary>
    ''' Either flag can be set. With both set, the handlers are removed before being added, which
    ''' keeps repeated loads from subscribing twice. Only the control that matches the
    ''' enhanced-codes setting is touched, and only the customer control has
    ''' ProvideRelatedAccountingData.
    ''' </summary>
    Private Sub ManageEventHandlers_AccountManagement(addHandlers As Boolean, removeHandlers As Boolean)
        If Me.UsingEnhancedCustomerCodes Then
            If removeHandlers Then
                RemoveHandler Me.cntCustomerManagement.BeforeLoadCallAccounts, AddressOf BeforeLoadCallAccounts
                RemoveHandler Me.cntCustomerManagement.AfterCustomerCodeTargetCellUpdate, AddressOf AccountingControl_AfterTargetCellUpdate
                RemoveHandler Me.cntCustomerManagement.ProvideRelatedAccountingData, AddressOf grdCustomerCode_ProvideRelatedAccountingData
            End If
            If addHandlers Then
                AddHandler Me.cntCustomerManagement.BeforeLoadCallAccounts, AddressOf BeforeLoadCallAccounts
                AddHandler Me.cntCustomerManagement.AfterCustomerCodeTargetCellUpdate, AddressOf AccountingControl_AfterTargetCellUpdate
                AddHandler Me.cntCustomerManagement.ProvideRelatedAccountingData, AddressOf grdCustomerCode_ProvideRelatedAccountingData
            End If
        Else
            If removeHandlers Then
                RemoveHandler Me.cntAccountManagement.BeforeLoadCallAccounts, AddressOf BeforeLoadCallAccounts
                RemoveHandler Me.cntAccountManagement.AfterAccountManagementTargetCellUpdate, AddressOf AccountingControl_AfterTargetCellUpdate
            End If
            If addHandlers Then
                AddHandler Me.cntAccountManagement.BeforeLoadCallAccounts, AddressOf BeforeLoadCallAccounts
                AddHandler Me.cntAccountManagement.AfterAccountManagementTargetCellUpdate, AddressOf AccountingControl_AfterTargetCellUpdate
            End If
        End If
    End Sub

    ''' <summary>
    ''' Pushes the record's site to the dependent controls. changedByUser is passed only to the
    ''' facilities control and is True when the user edited the SiteGUID cell. The customer-code
    ''' control is not given the site here; it asks for it through ProvideRelatedAccountingData.
    ''' </summary>
    Private Sub SetSiteGUID(Optional ByVal changedByUser As Boolean = False)
        Dim siteGuid = Me.GetSiteGuid

        Me.FacilitiesConnectivityControl1.RelatedSiteChanged(siteGuid, changedByUser)

        Me.cntEquipmentService.SetSiteGUID(siteGuid)

        If Me.UsingEnhancedCustomerCodes = False Then
            Me.cntAccountManagement.SetSiteGUID(siteGuid)
        End If

    End Sub

    ''' <summary>
    ''' Reads the current, possibly unsaved, SiteGUID value from the directory control and converts
    ''' it to a Guid through GuidHelper.
    ''' </summary>
    Private Function GetSiteGuid() As Guid
        Return GuidHelper.ObjectToGuid(Me.amcDetails.CurrentFieldValue(Schema.View.StandardDirectorySingleRecord.Fields.SiteGUID.ToString, True, False, False))
    End Function

    Private Function GetOrgGuid() As Guid
        Return GuidHelper.ObjectToGuid(Me.amcDetails.CurrentFieldValue(Schema.View.StandardDirectorySingleRecord.Fields.OrganizationGUID.ToString, True, False, False))
    End Function

    ''' <summary>
    ''' Answers the customer-code control's request for context by filling in the record's current
    ''' site and organization GUIDs.
    ''' </summary>
    Private Sub grdCustomerCode_ProvideRelatedAccountingData(sender As Object, e As BilledAssignmentCustomerCodeManagementControl.RelatedAccountingData)
        e.SiteGuid = Me.GetSiteGuid
        e.OrgGuid = Me.GetOrgGuid
    End Sub

    ''' <summary>
    ''' When the user changes an account or customer code, the record's organization is synced from
    ''' it. The source type tells the helper which kind of control raised the change.
    ''' </summary>
    Private Sub AccountingControl_AfterTargetCellUpdate(sender As Object, e As Unique.CoreBase.Binding.General.TargetCellUpdatedEventArgs)

        Dim sourceCodeType As CAIRS.UIHelper.Account.OrganizationSyncHelper.AccountSource
        If Me.UsingEnhancedCustomerCodes Then
            sourceCodeType = CAIRS.UIHelper.Account.OrganizationSyncHelper.AccountSource.CustomerCode
        Else
            sourceCodeType = CAIRS.UIHelper.Account.OrganizationSyncHelper.AccountSource.CallAccount
        End If

        Dim orgFieldName = Schema.View.StandardDirectorySingleRecord.Fields.OrganizationGUID.ToString

        CAIRS.UIHelper.Account.OrganizationSyncHelper.UpdateOrgGuidFromAccountManagementChange(Me.amcDetails, orgFieldName, e, sourceCodeType)

    End Sub

#Region " Notes "

    ''' <summary>
    ''' The manager is recreated on each load, and the previous one is disposed first so only one
    ''' manager stays attached to the note control.
    ''' </summary>
    Private Property NoteHelper As CAIRS.UIHelper.Note.NoteManager
    Private Sub LoadNotes()
        ObjectHelper.DisposeExistingObject(Me.NoteHelper)
        Me.NoteHelper = New CAIRS.UIHelper.Note.NoteManager(Me.cntNoteManager, Me.amcDetails.TableName)
        ' The manager is told whether the record is new; SaveDetails_AfterSave sets this flag back
        ' to False once the record has been saved.
        Me.NoteHelper.LoadNotesAsync(Me.GuidFieldValue, Me.IsNewRecord)
    End Sub

#End Region

#Region " Related Set "

    ''' <summary>
    ''' Both tabs start hidden. The Cisco and CALTETIX AfterDataLoaded handlers show them again only
    ''' when their list returns rows.
    ''' </summary>
    Private Sub InitRelatedSetControls()

        CAIRS.ControlUtilities.UltraTabHelper.SetParentTabVisibility(grdRelatedCiscoSet, False, False)
        CAIRS.ControlUtilities.UltraTabHelper.SetParentTabVisibility(grdRelatedCaltetixSet, False, False)

    End Sub

    ''' <summary>
    ''' Opens the Cisco phone form for the row's GUID. Non-data rows and rows whose GUID converts to
    ''' Guid.Empty are ignored.
    ''' </summary>
    Private Sub DoubleClickCiscoSet(ByVal e As UniqueGridTreeController.DoubleClickRowEventArgs)

        If e.UltraGridArgs.Row.IsDataRow = False Then Exit Sub

        Dim detailRecordGuid = GuidHelper.ObjectToGuid(e.RowManager("GUID"))
        If detailRecordGuid = Guid.Empty Then Exit Sub

        Dim frm As New FrmCiscoPhoneMain(Nothing, 0L, Nothing)
        frm.ShowForm(detailRecordGuid)

    End Sub

    ''' <summary>
    ''' Uses the same row checks as DoubleClickCiscoSet but opens the standard set form. The related
    ''' and CALTETIX lists use it, and so does the Cisco list when standard sets are on.
    ''' </summary>
    Private Sub DoubleClickRelatedSet(ByVal e As UniqueGridTreeController.DoubleClickRowEventArgs)

        If e.UltraGridArgs.Row.IsDataRow = False Then Exit Sub

        Dim detailRecordGuid = GuidHelper.ObjectToGuid(e.RowManager("GUID"))

        If detailRecordGuid = Guid.Empty Then Exit Sub

        Dim frm As New FrmStandardSetMain(Nothing, 0L, Nothing)
        frm.ShowForm(detailRecordGuid)

    End Sub

#Region " Related Sets "
    Private WithEvents m_treeRelatedSet As UniqueGridTreeController
    ''' <summary>
    ''' Returns early when standard sets are off, so m_treeRelatedSet stays Nothing in that mode,
    ''' and the export checks for that. An earlier controller is destroyed before a new one is
    ''' bound, so a reload leaves one controller on the grid.
    ''' </summary>
    Private Sub LoadRelatedSet()
        If Me.IsDisposed = True Then Exit Sub

        If Unique.Framework.SystemSetting.Data.ApplicationData.Settings.ShowStandardSets = False Then Exit Sub

        ObjectHelper.DestroyObject(Me.m_treeRelatedSet)
        Me.m_treeRelatedSet = New UniqueGridTreeController(grdRelatedSet, New UniqueActionSet("StandardDirectory.LIST.RelatedSet", Nothing, Nothing, Nothing, Nothing, Nothing))
        Me.m_treeRelatedSet.LoadDataAsync(Me.GuidFieldValue)
    End Sub

    ''' <summary>
    ''' Hands the loaded related sets to the facilities location control as alternate assignment
    ''' targets, each keyed by the StandardSetGUID field and the row's GUID.
    ''' </summary>
    Private Sub m_treeRelatedSet_AfterDataLoaded(ByVal sender As Object, ByVal e As UniqueGridTreeController.DataLoadedEventArgs) Handles m_treeRelatedSet.AfterDataLoaded

        Dim items = New List(Of Unique.Framework.Connectivity.Model.ConfiguredItemAssignment)

        Dim detailTable = Me.m_treeRelatedSet.PrimaryDataSet.Tables(0)

        Dim guidsFound = New HashSet(Of Guid)
        For Each dr As DataRow In detailTable.Rows
            ' At most ten sets are offered. With 15 rows loaded, rows 1 to 10 become items, and
            ' the loop exits at the start of row 11.
            If items.Count = 10 Then Exit For

            Dim item = New Unique.Framework.Connectivity.Model.ConfiguredItemAssignment
            item.AssignmentFieldName = "StandardSetGUID"
            item.RecordGuid = GuidHelper.ObjectToGuid(dr.Item("GUID"))

            ' The caption is "Set: " followed by the row's Set_Device_Identifier, which lets the
            ' user tell the sets apart in the location control.
            item.Caption = "Set: " + StringManip.ObjectToString(dr.Item("Set_Device_Identifier"))

            items.Add(item)

        Next

        Me.FacilitiesConnectivityControl1.MultipleLocationSelectControl1.SetAlternateAssignmentList(items)

    End Sub

    Private Sub m_treeRelatedSet_DoubleClickRow(ByVal sender As Object, ByVal e As UniqueGridTreeController.DoubleClickRowEventArgs) Handles m_treeRelatedSet.DoubleClickRow
        DoubleClickRelatedSet(e)
    End Sub

#End Region

#Region " Cisco Set "
    ''' <summary>
    ''' Chooses which list feeds the Cisco grid: the standard-set list when ShowStandardSets is on,
    ''' otherwise the classic Cisco list. Both land in m_treeCiscoSet, so the double-click handler
    ''' repeats the same setting check to open the matching form.
    ''' </summary>
    Private Sub LoadCiscoSet()
        Dim showStandardSets = Unique.Framework.SystemSetting.Data.ApplicationData.Settings.ShowStandardSets
        If showStandardSets Then
            LoadCiscoStandard()
        Else
            LoadCiscoClassic()
        End If
    End Sub
    Private WithEvents m_treeCiscoSet As UniqueGridTreeController
    Private Sub LoadCiscoStandard()
        If Me.IsDisposed = True Then Exit Sub

        ' An earlier Cisco controller is destroyed before the grid gets a new one, as in the other
        ' list loaders.
        ObjectHelper.DestroyObject(Me.m_treeCiscoSet)
        Me.m_treeCiscoSet = New UniqueGridTreeController(grdRelatedCiscoSet, New UniqueActionSet("StandardDirectory.LIST.CiscoSet", Nothing, Nothing, Nothing, Nothing, Nothing))
        Me.m_treeCiscoSet.LoadDataAsync(Me.GuidFieldValue)
    End Sub

    Private Sub LoadCiscoClassic()
        If Me.IsDisposed = True Then Exit Sub

        ObjectHelper.DestroyObject(Me.m_treeCiscoSet)
        Me.m_treeCiscoSet = New UniqueGridTreeController(grdRelatedCiscoSet, New UniqueActionSet("StandardDirectory.LIST.CiscoClassic", Nothing, Nothing, Nothing, Nothing, Nothing))
        Me.m_treeCiscoSet.LoadDataAsync(Me.GuidFieldValue)
    End Sub

    Private Sub m_treeCiscoSet_AfterDataLoaded(ByVal sender As Object, ByVal e As UniqueGridTreeController.DataLoadedEventArgs) Handles m_treeCiscoSet.AfterDataLoaded
        ' The tab appears only when the list has rows, so an empty result keeps it hidden as
        ' InitRelatedSetControls left it.
        CAIRS.ControlUtilities.UltraTabHelper.SetParentTabVisibility(grdRelatedCiscoSet, Me.m_treeCiscoSet.PrimaryBand.RowCount > 0, True)
    End Sub

    Private Sub m_treeCiscoSet_DoubleClickRow(ByVal sender As Object, ByVal e As UniqueGridTreeController.DoubleClickRowEventArgs) Handles m_treeCiscoSet.DoubleClickRow
        Dim showStandardSets = Unique.Framework.SystemSetting.Data.ApplicationData.Settings.ShowStandardSets
        If showStandardSets Then
            DoubleClickRelatedSet(e)
        Else
            DoubleClickCiscoSet(e)
        End If
    End Sub

#End Region

#Region " Caltetix Set "
    Private WithEvents m_treeCaltetixSet As UniqueGridTreeController
    Private Sub LoadCaltetixSet()
        If Me.IsDisposed = True Then Exit Sub

        ' Without standard sets, m_treeCaltetixSet is never created and stays Nothing.
        If Unique.Framework.SystemSetting.Data.ApplicationData.Settings.ShowStandardSets = False Then Exit Sub

        ObjectHelper.DestroyObject(Me.m_treeCaltetixSet)
        Me.m_treeCaltetixSet = New UniqueGridTreeController(grdRelatedCaltetixSet, New UniqueActionSet("StandardDirectory.LIST.CaltetixSet", Nothing, Nothing, Nothing, Nothing, Nothing))

        Me.m_treeCaltetixSet.LoadDataAsync(Me.GuidFieldValue)
    End Sub

    Private Sub m_treeCaltetixSet_AfterDataLoaded(ByVal sender As Object, ByVal e As UniqueGridTreeController.DataLoadedEventArgs) Handles m_treeCaltetixSet.AfterDataLoaded
        ' The CALTETIX tab follows the same rule: visible only when its list returned rows.
        CAIRS.ControlUtilities.UltraTabHelper.SetParentTabVisibility(grdRelatedCaltetixSet, Me.m_treeCaltetixSet.PrimaryBand.RowCount > 0, True)
    End Sub

    Private Sub m_treeCaltetixSet_DoubleClickRow(ByVal sender As Object, ByVal e As UniqueGridTreeController.DoubleClickRowEventArgs) Handles m_treeCaltetixSet.DoubleClickRow
        DoubleClickRelatedSet(e)
    End Sub
#End Region

#End Region

#Region " Phone Book "

    Private WithEvents m_treePhoneBook As UniqueGridTreeController
    ''' <summary>
    ''' The phone book is the only list on this form given insert, update and delete actions, and
    ''' its changes are saved with the record through SavePhoneBook.
    ''' </summary>
    Private Sub LoadPhoneBook()
        If Me.IsDisposed = True Then Exit Sub

        ObjectHelper.DestroyObject(Me.m_treePhoneBook)
        Me.m_treePhoneBook = New UniqueGridTreeController(grdPhoneBook, New UniqueActionSet("StandardDirectory.LIST.PhoneBook", String.Empty, "PhoneBookListing.INSERT", "PhoneBookListing.UPDATE", "PhoneBookListing.DELETE", Nothing))
        Me.m_treePhoneBook.LoadDataAsync(Me.GuidFieldValue)
    End Sub

    ''' <summary>
    ''' Fills a new phone book row with defaults taken from the directory record. Any exception
    ''' while filling them is shown in an error form instead of escaping the grid event.
    ''' </summary>
    Private Sub m_treePhoneBook_AfterRowAdded(ByVal sender As Object, ByVal e As UniqueGridTreeController.AfterRowAddedEventArgs) Handles m_treePhoneBook.AfterRowAdded

        Try
            With e.RowManagerForNewRow

                .UpdateFieldIfFound(Schema.PhoneBookListing.Fields.StandardDirectoryGUID.ToString, Me.GuidFieldValue)

                ' The same directory number fills the book name and both display keys, so a new
                ' listing shows the number until the user edits it.
                Dim directoryNumber = Me.amcDetails.CurrentFieldValue(Schema.StandardDirectory.Fields.Standard_Directory_Number.ToString, True, False, False)
                .UpdateFieldIfFound(Schema.PhoneBookListing.Fields.PhoneBookName.ToString, directoryNumber)

                .UpdateFieldIfFound(Schema.PhoneBookListing.Fields.EnsignDisplayKey.ToString, directoryNumber)
                .UpdateFieldIfFound(Schema.PhoneBookListing.Fields.CiscoDisplayKey.ToString, directoryNumber)

                ' New listings start with bold display text off and with alphabetic listing on for
                ' all three displays.
                .UpdateFieldIfFound(Schema.PhoneBookListing.Fields.BoldEnsignDisplayNameText.ToString, False)
                .UpdateFieldIfFound(Schema.PhoneBookListing.Fields.BoldCiscoDisplayNameText.ToString, False)
                .UpdateFieldIfFound(Schema.PhoneBookListing.Fields.BoldCairsDisplayNameText.ToString, False)


                .UpdateFieldIfFound(Schema.PhoneBookListing.Fields.EnsignShowOnAlphabetic.ToString, True)
                .UpdateFieldIfFound(Schema.PhoneBookListing.Fields.CiscoShowOnAlphabetic.ToString, True)
                .UpdateFieldIfFound(Schema.PhoneBookListing.Fields.CairsShowOnAlphabetic.ToString, True)

                ' Orders the new row in steps of ten after the current rows. With 3 rows in the
                ' band, the row gets (3 + 1) * 10 = 40.
                .UpdateFieldIfFound(Schema.PhoneBookListing.Fields.DisplayOrder.ToString, (Me.m_treePhoneBook.PrimaryBand.RowCount + 1) * 10)

                .UpdateFieldIfFound(Schema.PhoneBookListing.Fields.OrganizationGUID.ToString, Me.amcDetails.CurrentFieldValue(Schema.StandardDirectory.Fields.OrganizationGUID.ToString, True, False, False))


                ' Site values come from the facilities control rather than the directory record,
                ' and only after that control's data is initialized. The null-conditional access
                ' keeps a missing control or detail object from throwing.
                If Me.FacilitiesConnectivityControl1?.amcDetails?.DataInitialized = True Then
                    Dim siteID = Me.FacilitiesConnectivityControl1.amcDetails.CurrentFieldValue(Schema.View.Connectivity.Fields.SiteGUID.ToString, True, False, False)

                    ' SiteID receives the raw field value. PhoneBookSiteGUID is set only when that
                    ' value converts to a non-empty Guid, and the dropdown refresh then lets the
                    ' cell's list reflect the new site.
                    .UpdateFieldIfFound(Schema.PhoneBookListing.Fields.SiteID.ToString, siteID)

                    Dim siteGuid = GuidHelper.ObjectToGuid(Me.FacilitiesConnectivityControl1.amcDetails.CurrentFieldValue(Schema.View.Connectivity.Fields.SiteGUID.ToString, True, False, False))
                    If siteGuid <> Guid.Empty Then
                        Dim fieldName = Schema.PhoneBookListing.Fields.PhoneBookSiteGUID.ToString
                        .UpdateFieldIfFound(fieldName, siteGuid)
                        Me.m_treePhoneBook.PrimaryBand.DropdownNeedsRefresh(fieldName, "PhoneBookListing")
                    End If
                End If

                ' Links the listing to the directory's equipment when one is set. The dropdown
                ' refresh keeps the related-entity list in step with the new value.
                Dim relatedTableFieldName = Schema.PhoneBookListing.Fields.RelatedEntityGUID.ToString
                Dim relatedTableValue = GuidHelper.ObjectToGuid(Me.amcDetails.CurrentFieldValue(Schema.StandardDirectory.Fields.EquipmentGUID.ToString, True, False, False))
                If relatedTableValue <> Guid.Empty Then
                    .UpdateFieldIfFound(relatedTableFieldName, relatedTableValue)
                    Me.m_treePhoneBook.PrimaryBand.DropdownNeedsRefresh(relatedTableFieldName, "PhoneBookListing")
                End If

            End With

        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        End Try

    End Sub

#End Region

#Region " Data "

#Region " Directory "
    ''' <summary>
    ''' Reacts to edits in the directory grid. A number change cascades to captions and dependent
    ''' controls, a site change re-pushes the site flagged as a user change, and organization edits
    ''' trigger nothing here.
    ''' </summary>
    Private Sub amcDirectory_GridAfterCellUpdate(e As CellEventArgs) Handles amcDirectory.GridAfterCellUpdate
        Dim fieldName = e.Cell.Column.Key
        If fieldName = Schema.View.StandardDirectorySingleRecord.Fields.StandardDirectoryNumber.ToString Then
            Me.ManageDirectoryNumberUpdated()
        ElseIf fieldName = Schema.View.StandardDirectorySingleRecord.Fields.SiteGUID.ToString Then
            Me.SetSiteGUID(True)
        ElseIf fieldName = Schema.View.StandardDirectorySingleRecord.Fields.OrganizationGUID.ToString Then
            ' Organizations cannot be changed in Account Management.
            ' They can only be changed through the organization sync mechanism
        End If
    End Sub

    ''' <summary>
    ''' In the classic path, the account control is reloaded and the equipment control is re-sited
    ''' and reloaded before both are told the new number. In the enhanced path, the customer-code
    ''' control handles the change itself. The equipment control is notified in both paths.
    ''' </summary>
    Friend Sub ManageDirectoryNumberUpdated()
        ' If the number changes, the captions must change for other tabs too and the initialized tabs must be refreshed
        UpdateFacilitiesPrimaryCaption()

        If Me.UsingEnhancedCustomerCodes Then
            Me.cntCustomerManagement.DirectoryNumberUpdated()
        Else
            Me.LoadAccountManagement()

            Me.SetSiteGUID()
            Me.cntEquipmentService.LoadData(Guid.Empty)

            Me.cntAccountManagement.DirectoryNumberUpdated()
        End If

        Me.cntEquipmentService.DirectoryNumberUpdated()
    End Sub

    ''' <summary>
    ''' The facilities caption follows the directory number. It is set when an existing record loads
    ''' and again on each number edit.
    ''' </summary>
    Private Sub UpdateFacilitiesPrimaryCaption()
        Me.FacilitiesConnectivityControl1.PrimaryCaption = StringManip.ObjectToString(Me.amcDetails.CurrentFieldValue(Schema.View.StandardDirectorySingleRecord.Fields.StandardDirectoryNumber.ToString, True, False, False))
    End Sub
#End Region

#Region " Accounting "

    ''' <summary>
    ''' Shared handler for both accounting controls and the equipment control. It adds this
    ''' directory's number as the primary listing to the numbers they load, and adds nothing for a
    ''' record with an empty GUID or no number.
    ''' </summary>
    Private Sub BeforeLoadCallAccounts(sender As Object, e As BeforeLoadCallAccountsEventArgs)
        ' Converts the form's model data set to basic directory DTOs and takes the first one, the
        ' record being edited.
        Dim directoryDto = Unique.CoreBase.DTO.Transfer.From.DataSet(Of Unique.DTO.Table.StandardDirectory.DTOBasic)(Me.DataSetInModel).FirstOrDefault

        If directoryDto.GUID = Guid.Empty Then Exit Sub
        If String.IsNullOrEmpty(directoryDto.StandardDirectoryNumber) Then Exit Sub

        Dim ni = New Unique.CAIRS.Common.Helpers.DTOBasic.Billing.CalledNumberAppearanceInfo
        ni.DirectoryNumber = directoryDto.StandardDirectoryNumber
        ni.IsPrimaryListing = True

        e.LstNumbersToLoad.Add(ni)
    End Sub

#End Region

    ''' <summary>
    ''' Runs only if the base load succeeded. A new record shows a placeholder number because the
    ''' number plan assigns it; an existing record sets the facilities caption instead. Accounting
    ''' and equipment load first, and several later loaders only start asynchronous loads.
    ''' </summary>
    Protected Overrides Function LoadDetails_AfterLoad(detailRecordGuid As System.Guid) As Boolean
        If MyBase.LoadDetails_AfterLoad(detailRecordGuid) = False Then Return False
        If Me.IsNewRecord Then
            Me.amcDetails.CurrentFieldValue(Schema.StandardDirectory.Fields.Standard_Directory_Number.ToString, False, False, False) = "(Automatic by Number Plan)"
        Else
            UpdateFacilitiesPrimaryCaption()
        End If

        LoadAccountManagement()
        LoadEquipmentAndServices()

        LoadNotes()
        LoadFacilities()
        LoadRelatedSet()
        LoadCiscoSet()
        LoadCaltetixSet()
        LoadPhoneBook()

        Return True


    End Function

#End Region

    ''' <summary>
    ''' Runs after the record itself is saved. The tabs are saved in a fixed order, and the base
    ''' post-save step runs only when every tab saved.
    ''' </summary>
    Protected Overrides Function SaveDetails_AfterSave() As Boolean
        Me.NoteHelper.IsNewRecord = False

        If SaveAccountManagement() = False Then Return False
        If SaveEquipmentAndServices() = False Then Return False
        If SaveFacilities() = False Then Return False
        If SavePhoneBook() = False Then Return False

        Return MyBase.SaveDetails_AfterSave()
    End Function

    ''' <summary>
    ''' Skips the save when nothing changed; otherwise it saves whichever accounting control the
    ''' enhanced-codes setting makes active.
    ''' </summary>
    Private Function SaveAccountManagement() As Boolean
        If HasChangesForAccounting() = False Then Return True

        If Me.UsingEnhancedCustomerCodes Then
            Return Me.cntCustomerManagement.SaveData()
        Else
            Return Me.cntAccountManagement.SaveData()
        End If

    End Function

    Private Function SaveEquipmentAndServices() As Boolean
        If Me.HasChangesEquipmentAndServices = False Then Return True

        Return Me.cntEquipmentService.SaveData()
    End Function

    ''' <summary>
    ''' Unlike the other tabs, facilities are saved without a change check. HasChangesFacilities is
    ''' used only by HasChanges.
    ''' </summary>
    Private Function SaveFacilities() As Boolean
        Return Me.FacilitiesConnectivityControl1.SaveDetails(False)
    End Function

    Private Function SavePhoneBook() As Boolean
        If Me.HasChangesPhoneBook = False Then Return True

        Return Me.m_treePhoneBook.SaveData()
    End Function

    Private Function HasChangesForAccounting() As Boolean
        If Me.UsingEnhancedCustomerCodes Then
            Return Me.cntCustomerManagement.HasChanges
        Else
            Return Me.cntAccountManagement.HasChanges
        End If

    End Function

    Private ReadOnly Property HasChangesEquipmentAndServices As Boolean
        Get
            Return Me.cntEquipmentService.HasChanges
        End Get
    End Property

    Private ReadOnly Property HasChangesFacilities As Boolean
        Get
            Return Me.FacilitiesConnectivityControl1.HasChanges
        End Get
    End Property

    ''' <summary>
    ''' The controller is Nothing before the first load, and that case counts as unchanged.
    ''' </summary>
    Private ReadOnly Property HasChangesPhoneBook As Boolean
        Get
            If Me.m_treePhoneBook Is Nothing Then Return False

            Return Me.m_treePhoneBook.HasChanges
        End Get
    End Property

    ''' <summary>
    ''' Checks each tab in turn and returns True at the first one with pending changes, then falls
    ''' back to the base record's own state.
    ''' </summary>
    Public Overrides ReadOnly Property HasChanges As Boolean
        Get
            If HasChangesForAccounting() Then Return True

            If HasChangesEquipmentAndServices() Then Return True

            If HasChangesFacilities() Then Return True
            If HasChangesPhoneBook() Then Return True

            Return MyBase.HasChanges
        End Get
    End Property

    ''' <summary>
    ''' Exports base objects, facilities, the active accounting grid, equipment, notes and the phone
    ''' book. The set lists follow under their own conditions.
    ''' </summary>
    Protected Overrides Sub GetExportObjects_AddObjects(lstExport As List(Of Unique.CAIRS.Common.ExportBase.ExportableBaseObject))
        MyBase.GetExportObjects_AddObjects(lstExport)

        Me.FacilitiesConnectivityControl1.GetExportObjects_AddObjects(lstExport)

        If Me.UsingEnhancedCustomerCodes Then
            lstExport.Add(New CAIRS.ControlUtilities.Export.ExportableObject(Me.cntCustomerManagement.grdAccounting, "Accounting"))
        Else
            lstExport.Add(New CAIRS.ControlUtilities.Export.ExportableObject(Me.cntAccountManagement.grdCallNumberAccountHistory, "Accounting"))
        End If

        lstExport.Add(New CAIRS.ControlUtilities.Export.ExportableObject(Me.cntEquipmentService.grdEquipmentAndServices, "Equipment and Services"))

        lstExport.Add(Me.NoteHelper.CreateNoteExportObject)

        lstExport.Add(New CAIRS.ControlUtilities.Export.ExportableObject(Me.m_treePhoneBook, "Phone Book"))

        ' Cisco and CALTETIX lists are exported only when loaded with rows, matching when their tabs
        ' are visible.
        If Me.m_treeCiscoSet.IsDataInitialized AndAlso Me.m_treeCiscoSet.PrimaryBand.RowCount > 0 Then
            lstExport.Add(New CAIRS.ControlUtilities.Export.ExportableObject(Me.m_treeCiscoSet, "Cisco Sets"))
        End If

        If Me.m_treeCaltetixSet IsNot Nothing AndAlso Me.m_treeCaltetixSet.IsDataInitialized AndAlso Me.m_treeCaltetixSet.PrimaryBand.RowCount > 0 Then
            lstExport.Add(New CAIRS.ControlUtilities.Export.ExportableObject(Me.m_treeCaltetixSet, "CALTETIX Sets"))
        End If

        ' The related sets are exported whenever the list was created, that is whenever standard
        ' sets were on during load, even when it is empty.
        If Me.m_treeRelatedSet IsNot Nothing Then
            lstExport.Add(New CAIRS.ControlUtilities.Export.ExportableObject(Me.m_treeRelatedSet, "Related Sets"))
        End If

    End Sub
    ''' <summary>
    ''' Runs each time the form is re-parented and gives both child controls the hosting main form.
    ''' TryCast leaves them Nothing when the parent form is not a FrmGenericEditMain.
    ''' </summary>
    Private Sub FrmStandardDirectoryDetail_ParentChanged(sender As Object, e As EventArgs) Handles Me.ParentChanged
        Me.cntAccountManagement.FrmMain = TryCast(Me.ParentForm, FrmGenericEditMain)
        Me.cntEquipmentService.FrmMain = TryCast(Me.ParentForm, FrmGenericEditMain)
    End Sub

End Class
