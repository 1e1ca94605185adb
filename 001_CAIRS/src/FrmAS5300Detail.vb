' Drives the detail screen for one AS5300 phone record, joining the stored record with live or
' cached set data read from the switch, plus side panels for connectivity, accounting or customer
' codes, equipment and services, and notes. A record load fills the panels, then starts an
' asynchronous switch read whose completion callback binds the set data and wires number-change
' and number-picker handlers. When the form is built from TDM conversion details, associated data
' is fetched first and either replaces the single data row or is merged into it, and it is merged
' again into the switch data when it arrives. Saving validates everything, writes the set through
' the transfer core, then saves each panel in a fixed order and reloads the set from the switch.
' The one-row DataSet held in the model state is the shared record that every step reads and
' writes.
Imports Unique.CAIRS
Imports Unique.CAIRS.UI.SwitchAPI
Imports Unique.CoreBase.Exceptions
Imports Unique.CoreBase.DTO.Transfer
Imports CAIRS.UIHelper
Imports Unique.CoreBase.Root.Interfaces
Imports Unique.CAIRS.Common.Helpers
Imports Unique.Framework
Imports Unique.Utilities
Imports Unique.DTO.Table
Imports Unique.Bindable
Imports Unique.WPFToolKit
Imports Unique.CoreBase.Binding.General
Imports CAIRS.UIHelper.Account
Imports Unique.CAIRS.Common.ExportBase
Imports Unique.SwitchAPI
Imports Unique.SwitchAPI.Foundation.Switch.TdmToVoipConversion
Imports Unique.SwitchAPI.Foundation.Switch
Imports Unique.SwitchAPI.AS5300

Partial Public Class FrmAS5300Detail

    ''' <summary>
    ''' Site of the current set, kept apart from the grid so the account, equipment and
    ''' number-picker panels all get the same value; it is refreshed on switch load, on association
    ''' cleanup and on edits to the site cell.
    ''' </summary>
    Private m_SiteGUID As Guid 'ES-53654 track site value.
    ''' <summary>
    ''' Set only by the work-order constructor; nothing else in this class reads it.
    ''' </summary>
    Private m_WorkOrderInfo As Common.WorkOrderInfo 'ES-56103 Store autofill data from workorders
    ''' <summary>
    ''' Conversion request from a TDM set; while it is not Nothing, load, save, connectivity and
    ''' record-state logic all take their conversion branches, and a successful save clears it.
    ''' </summary>
    Private m_tdmToAs5300Details As TdmToAs5300 'ES-16767 Store the converted TDM to VOIP information i.e.: Assignment and connectivity data
    ''' <summary>
    ''' Raised only while a post-save reload runs, so the after-load step refreshes just the switch
    ''' data and not every panel.
    ''' </summary>
    Private SkipAfterLoad As Boolean
    ''' <summary>
    ''' Association data returned by the transfer core; when present, each switch load completion
    ''' merges it into the bindable set object before display.
    ''' </summary>
    Private m_tdmToAs5300AssociatedData As As5300AssociatedList

    ''' <summary>Gets if the current record is a new switch record that is converting data from the TDM set.</summary>
    Public Overrides ReadOnly Property IsNewRecord As Boolean
        Get
            'DE841 & DE844 is set, if from tdm to voip conversion
            If m_tdmToAs5300Details IsNot Nothing Then
                ' A conversion that targets an existing AS5300 set counts as an existing record,
                ' and any other conversion counts as new, whatever the base class reports.
                Return Not m_tdmToAs5300Details.UpdateExistingSet
            Else
                ' Without conversion details, the base class decides whether the record is new.
                Return MyBase.IsNewRecord
            End If
        End Get
    End Property

    ''' <summary>
    ''' Parameterless construction sets up the form; the two other constructors chain here before
    ''' storing their extra input.
    ''' </summary>
    Public Sub New()
        MyBase.New(New Common.Actions.AS5300Phone, Nothing, False)
        InitializeComponent()
        Me.amcDetails = Me.amcAS5300

        ' Loads run synchronously, so the after-load steps see the loaded DataSet at once.
        Me.ForceLoadSync = True

        ' The setting picks which of the two accounting panels is used: the dock pane for the
        ' other one is closed, and only the kept panel gets the load-accounts and target-cell
        ' handlers.
        If UsingEnhancedCustomerCodes Then
            ' Only the enhanced layout gets its own layout key.
            Me.FormLayoutConfigKey = "AS5300PhoneEnhanced"
            Dim paneToClose = Me.UltraDockManager1.PaneFromControl(Me.grpAccountManagement)
            paneToClose.Close()
            AddHandler grdCustomerCode.BeforeLoadCallAccounts, AddressOf BeforeLoadCallAccounts
            AddHandler grdCustomerCode.AfterCustomerCodeTargetCellUpdate, AddressOf Accounting_AfterTargetCellUpdate
        Else
            Dim paneToClose = Me.UltraDockManager1.PaneFromControl(Me.grpCustomerCode)
            paneToClose.Close()
            AddHandler cntAccountManagement.BeforeLoadCallAccounts, AddressOf BeforeLoadCallAccounts
            AddHandler cntAccountManagement.AfterAccountManagementTargetCellUpdate, AddressOf Accounting_AfterTargetCellUpdate
        End If

        'DE804 - Define the version number of the form and pass the Dock Manager into the Form for layout loading
        Me.FormLayoutVersion = 3
        ' The layout version and dock manager together let the base form restore the saved pane
        ' layout.
        Me.FormLayoutUltraDockManager = Me.UltraDockManager1

        ' The equipment panel always asks this form for the numbers to load, whichever accounting
        ' panel is in use.
        AddHandler cntEquipmentServices.BeforeLoadCallAccounts, AddressOf BeforeLoadCallAccounts

    End Sub

    ''' <summary>
    ''' Read from the system settings each time it is used and false when the setting is absent, so
    ''' a change to the setting affects later calls on the open form.
    ''' </summary>
    Private ReadOnly Property UsingEnhancedCustomerCodes As Boolean
        Get
            Return SystemSetting.LoadStandard.GetBoolean("Use Enhanced Customer Codes", False)
        End Get
    End Property

    ''' <summary>
    ''' Keeps the work-order info after the shared setup has run.
    ''' </summary>
    Public Sub New(p_WorkOrderInfo As Common.WorkOrderInfo)
        Me.New()
        m_WorkOrderInfo = p_WorkOrderInfo
    End Sub

    'ES-16767 - Allow "Set Up New Sip" from TDM MGC.
    Public Sub New(tdmToVoipDetails As TdmToAs5300)
        ' Stores the conversion request; the conversion work itself happens later, in the
        ' after-load step of the record load.
        Me.New()
        m_tdmToAs5300Details = tdmToVoipDetails
    End Sub

    ''' <summary>Give Equipment and Services Info for all call numbers in process</summary>
    ''' <remarks></remarks>
    Private Sub BeforeLoadCallAccounts(ByVal sender As System.Object, ByVal e As BeforeLoadCallAccountsEventArgs)
        ' The switch control holds a new-phone object only for a set being built, and then only
        ' its single directory number is reported.
        Dim newPhone As AS5300.DataTransfer.NewPhone = TryCast(cntSwitchData.DetailItem, AS5300.DataTransfer.NewPhone)

        If newPhone IsNot Nothing Then
            AddNumberToList(e, newPhone.NewDirectory.UserDirectoryNumber.Value)
        Else 'DE 843/848 add all the bulk directory numbers
            ' Otherwise every row of the model DataSet becomes an AS5300 DTO, so each directory
            ' number in a bulk record is reported.
            Dim transfer As New TransferFromDataSet(Of AS5300Phone.DTOBasic)
            Dim lst = transfer.TransferFromDataSet(Me.DataSetInModel)

            For Each dtoAs5300 In lst
                AddNumberToList(e, dtoAs5300.UserDirectoryNumber)
            Next

        End If

    End Sub

    ''' <summary>
    ''' Blank or null numbers are dropped, so a set with no number adds nothing to the load list.
    ''' </summary>
    Private Sub AddNumberToList(ByVal e As BeforeLoadCallAccountsEventArgs, ByVal newNumber As String)
        If String.IsNullOrEmpty(newNumber) Then Exit Sub
        Dim callNumber As New Common.Helpers.DTOBasic.Billing.CalledNumberAppearanceInfo
        callNumber.DirectoryNumber = newNumber
        ' Each number is reported as a primary listing.
        callNumber.IsPrimaryListing = True
        e.LstNumbersToLoad.Add(callNumber)
    End Sub

    ''' <summary>Communicate if an Organization GUID has been sync'ed from Account</summary>
    ''' <remarks></remarks>
    Private Sub Accounting_AfterTargetCellUpdate(sender As Object, e As TargetCellUpdatedEventArgs)
        ' The account source tracks the panel chosen in the constructor, so organization sync
        ' follows the grid that raised the event.
        Dim accountSource As OrganizationSyncHelper.AccountSource

        If UsingEnhancedCustomerCodes Then
            accountSource = OrganizationSyncHelper.AccountSource.CustomerCode
        Else
            accountSource = OrganizationSyncHelper.AccountSource.CallAccount
        End If

        ' The assigned-site field name is taken from the cell-phone schema and passed as the
        ' assignment field to update.
        Dim assignmentFieldName As String = Common.Schema.CellPhoneMain.Fields.AssignedSiteGUID.ToString

        ' The shared helper updates the organization on the detail control from the changed
        ' account cell.
        OrganizationSyncHelper.UpdateOrgGuidFromAccountManagementChange(Me.amcDetails, assignmentFieldName, e, accountSource)
    End Sub

    Private Sub grdCustomerCode_ProvideRelatedAccountingData(sender As Object, e As BilledAssignmentCustomerCodeManagementControl.RelatedAccountingData) Handles grdCustomerCode.ProvideRelatedAccountingData
        ' Site and organization come from the current values on the detail control, so unsaved
        ' edits are included; each becomes a nullable GUID, which is null when no value is set.
        e.SiteGuid = GuidHelper.ObjectToNullableGuid(amcAS5300.CurrentFieldValue("SiteGUID", True, False, False))
        e.OrgGuid = GuidHelper.ObjectToNullableGuid(amcAS5300.CurrentFieldValue("OrganizationGUID", True, False, False))
    End Sub

#Region "Record Load/Save Methods"

    Public Overrides Function LoadDetails(ByVal detailRecordGuid As System.Guid, ByVal parentSearchGuid As System.Guid) As Boolean
        ' Defers fully to the base load; the form-specific steps run in the after-load override.
        Return MyBase.LoadDetails(detailRecordGuid, parentSearchGuid)
    End Function


    ''' <summary>
    ''' Runs after the base has loaded the record, and fills or refreshes every panel in a fixed
    ''' order.
    ''' </summary>
    Protected Overrides Function LoadDetails_AfterLoad(ByVal detailRecordGuid As System.Guid) As Boolean

        ' A failed base step stops everything, so no panel loads against a record that is not
        ' there.
        If Not MyBase.LoadDetails_AfterLoad(detailRecordGuid) Then Return False

        ' A post-save reload needs only fresh switch data; the other panels were saved and stay as
        ' they are.
        If SkipAfterLoad Then
            BeginLoadAPIExistingSet()
            Return True
        End If

        ' Still inside the save-triggered reload, so nothing more is loaded here.
        If m_inReloadAfterSave Then Return True


        ' Conversion order matters: non-switch values, then the associated set replaces or merges
        ' into the row, then drop-downs load for the row that is now on screen.
        If m_tdmToAs5300Details IsNot Nothing Then
            LoadInitialNonSwitchRelatedValuesForTdmToVoip(m_tdmToAs5300Details)
            LoadNewSetForTdmToVoipConversion()
            LoadDropDowns()
            'ES-16767 - Load the template (i.e.: Choose Switch handset type) if the User is not converting and existing AS5300 set.
            If Not m_tdmToAs5300Details.UpdateExistingSet Then
                ' A brand-new converted set needs the switch template for its switch, domain and
                ' type, not an existing set read.
                BeginLoadAPIPhoneTemplate()

            End If

            'DE1154 - Update the MGC flag if the user selected to do a VOIP conversion from TDM.
            HasTdmToVoipChanges = True
        End If

        ' Connectivity loads for every record, converted or not.
        Me.LoadConnectivity()

        'Do not load from switch if the user is converting a TDM set to VOIP and has selected not to update the existing set.
        If m_tdmToAs5300Details Is Nothing OrElse m_tdmToAs5300Details.UpdateExistingSet Then
            ' Starts an asynchronous read whose result lands in the load-completed callback.
            BeginLoadAPIExistingSet()
        End If

        LoadCustomerCode()

        ' A panel that already shows a load exception, such as the conversion notice, is left
        ' unloaded so the notice stays visible.
        If Me.cntAccountManagement.grdCallNumberAccountHistory.LoadException Is Nothing Then
            LoadAccountManagement()
        End If

        If Me.cntEquipmentServices.grdEquipmentAndServices.LoadException Is Nothing Then
            LoadEquipmentAndServices()
        End If

        ' Notes load last, for the record GUID and its new-record state.
        LoadNotes()

        Return True


    End Function

    ''' <summary>Load drop down values in record load.</summary>
    ''' <remarks>ES-16767 - This was used by Library so we had to copy it here to handle loading if a TDM->VOIP conversion was selected.</remarks>
    Private Sub LoadDropDowns()
        'DE8336 need to skip dropdowns present in this form also
        amcDetails.LoadDropDown("SwitchGUID", False)
        ' The second argument is the same for every call; these drop-downs load here because the
        ' conversion path skips the usual drop-down load.
        amcDetails.LoadDropDown("Type", False)
        amcDetails.LoadDropDown("Domain", False)
        amcDetails.LoadDropDown("SiteGUID", False)
        amcDetails.LoadDropDown("OrganizationGUID", False)
    End Sub

    ''' <summary>Load all associated data into the amcDetails.</summary>
    ''' <remarks>ES-14537 - Link in the associated switch set data.</remarks>
    Private Sub LoadNewSetForTdmToVoipConversion()
        ' Any failure here, including the validation exceptions from the cleanup step, is shown on
        ' the switch panel instead of breaking the record load.
        Try
            ' Clearing the template marks switch data as not loaded, so phone change checks report
            ' false until a new load completes.
            LoadedAPITemplate = Nothing

            ' With no argument, the association request is built from the stored conversion
            ' details.
            m_tdmToAs5300AssociatedData = GetAssociatedAs5300Data()

            Dim newDtoVoip As AS5300Phone.DTOBasic = m_tdmToAs5300AssociatedData.As5300Phone

            'ES-16767 - Replace the CAIRS DTO with a whole list of default fields if the User is not converting and existing set.
            If Not m_tdmToAs5300Details.UpdateExistingSet Then
                ' A new set takes the switch chosen for the conversion before it replaces the
                ' on-screen row.
                If newDtoVoip IsNot Nothing Then newDtoVoip.SwitchGUID = m_tdmToAs5300Details.VoipData.SwitchGuid
                ReplaceExistingDtoWithConvertedDtoInModelState(newDtoVoip)
            Else
                ' Updating an existing set merges field by field, using the list of fields that
                ' the association data marks for overwrite in its main group.
                Dim overwriteFields = m_tdmToAs5300AssociatedData.GetOverwriteFieldsByFieldGroupName(Unique.SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.AS5300.GroupNames.Main_.ToString)
                UpdateExistingAs5300PhoneDtoWithAssociatedData(m_tdmToAs5300AssociatedData, overwriteFields)
            End If

            ' Validates the result and records its site; the conversion's switch GUID is applied
            ' again here for both paths.
            CleanupAfterAssociationsHaveBeenSet(newDtoVoip, m_tdmToAs5300Details.VoipData.SwitchGuid)

        Catch ex As Exception
            SetSwitchLoadException(ex)
        End Try
    End Sub

    ''' <summary>Load all associated data into the amcDetails.</summary>
    ''' <remarks>ES-16088 - To AutoFill data from Change order workOrder.</remarks>
    Private Sub LoadNewSetForAutoFill(autoFillDetails As TdmToAs5300)
        ' Same flow as the conversion path but always builds a new set, from auto-fill details
        ' made from an association set.
        Try
            m_tdmToAs5300AssociatedData = GetAssociatedAs5300Data(autoFillDetails)

            Dim newDtoVoip As AS5300Phone.DTOBasic = m_tdmToAs5300AssociatedData.As5300Phone

            If newDtoVoip IsNot Nothing Then newDtoVoip.SwitchGUID = autoFillDetails.VoipData.SwitchGuid
            ReplaceExistingDtoWithConvertedDtoInModelState(newDtoVoip)

            CleanupAfterAssociationsHaveBeenSet(newDtoVoip, autoFillDetails.VoipData.SwitchGuid)

        Catch ex As Exception
            SetSwitchLoadException(ex)
        End Try
    End Sub

    Private Sub CleanupAfterAssociationsHaveBeenSet(dtoAs5300Associated As AS5300Phone.DTOBasic, switchGuidFromAssociations As Guid)
        ' A missing DTO means no AS5300 data came back, and the switch load cannot go on.
        If dtoAs5300Associated Is Nothing Then Throw New ApplicationException("CAIRS AS5300 Data not available.  Unable to load data from switch.")

        dtoAs5300Associated.SwitchGUID = switchGuidFromAssociations
        ' An unset switch GUID still equals the default Guid, so a set with no switch is turned
        ' away with a prompt to pick switch, domain and type.
        If dtoAs5300Associated.SwitchGUID = Nothing Then
            Throw New InformationMessageException("To create a new phone, please first select a switch, domain and type.")
        End If

        ' The site is captured here so the account and equipment panels load for the converted
        ' set's site.
        m_SiteGUID = GuidHelper.ObjectToGuid(dtoAs5300Associated.SiteGUID)

    End Sub

    Private Sub UpdateExistingAs5300PhoneDtoWithAssociatedData(tdmToAs5300Data As As5300AssociatedList, overwriteFields As List(Of String))
        ' The first row of the first table is the record bound to the detail control, so changes
        ' made here show on screen at once.
        Dim setData = DirectCast(m_modelState.HashTable("DataSet"), DataSet)
        Dim rowOnScreen As DataRow = setData.Tables(0).Rows(0) 'Transfer associated data set into the current Data Row -- this is what is binded to the AMC.

        Dim newDtoVoip = tdmToAs5300Data.As5300Phone

        'iterate all fields associated with the DTO so we do not overwrite something with Nothing, but rather the Transform class.
        Dim as5300Schema As New Common.Schema.AS5300Phone
        ' Every database field of the AS5300 schema is visited, and each field's final value comes
        ' from the association list's merge rule.
        For Each fld In as5300Schema.DBFields
            Dim fieldName = fld.PermName
            Dim overwrite = overwriteFields.Contains(fieldName)

            ' Identity, site and switch fields are never overwritten when data is added to an
            ' existing set.
            If IsSwitchRelatedField(fieldName) OrElse IsCairsFieldToSkipOnAddingToExistingSet(fieldName) Then Continue For

            Dim cairsExistingData = rowOnScreen.Item(fieldName)
            Dim cairsDataType = fld.DataType
            ' Properties are looked up with underscores removed, so a field named "A_B" maps to
            ' property "AB".
            Dim classProp = newDtoVoip.GetType().GetProperty(fieldName.Replace("_", ""))
            Dim cairsDataValue As Object = Nothing


            ' A field with no value in the associated DTO is skipped, so an existing value is
            ' never replaced with Nothing.
            If Not classProp.GetValue(newDtoVoip) Is Nothing Then
                Select Case cairsDataType
                    Case GetType(Guid)
                        ' The merge receives the current value, field name, associated value and
                        ' overwrite list as strings; GUID fields are turned back into a Guid
                        ' before being stored.
                        cairsDataValue = GuidHelper.ObjectToGuid(tdmToAs5300Data.GetValue(cairsExistingData.ToString(), fieldName, classProp.GetValue(newDtoVoip).ToString(), overwriteFields))
                    Case Else
                        cairsDataValue = tdmToAs5300Data.GetValue(cairsExistingData.ToString(), fieldName, classProp.GetValue(newDtoVoip).ToString(), overwriteFields)
                End Select
            Else
                Continue For
            End If
            ' The merged value replaces the row cell for this field.
            rowOnScreen.Item(fieldName) = cairsDataValue
        Next

    End Sub

    ''' <summary>
    ''' Auto-fill from an association set: the items and switch GUID are wrapped in a conversion
    ''' request and loaded as a new set.
    ''' </summary>
    Friend Overrides Sub HandleAutoPopNewVoipSetFromAssocationSet(assocItems As AssociationSet, switchGuid As Guid)

        Dim autoPopDetails As New TdmToAs5300
        autoPopDetails.AssocSet = assocItems
        autoPopDetails.VoipData = New VoipInfo()
        autoPopDetails.VoipData.SwitchGuid = switchGuid

        LoadNewSetForAutoFill(autoPopDetails)

    End Sub

    ''' <summary>
    ''' The identity, site and switch fields are the ones kept out of the existing-set merge.
    ''' </summary>
    Private Function IsCairsFieldToSkipOnAddingToExistingSet(fieldName As String) As Boolean
        Select Case fieldName
            Case Common.Schema.AS5300Phone.Fields.GUID.ToString, Common.Schema.AS5300Phone.Fields.SiteGUID.ToString, Common.Schema.AS5300Phone.Fields.SwitchGUID.ToString
                Return True
        End Select
        Return False
    End Function

    ''' <summary>
    ''' Every field name falls through to false.
    ''' </summary>
    Private Function IsSwitchRelatedField(fieldName As String) As Boolean
        Select Case fieldName
        End Select
        Return False
    End Function

    ''' <summary>
    ''' A new row built from the same table schema is filled from the DTO, then the old row is
    ''' removed and the new one added, so the table keeps exactly one row.
    ''' </summary>
    Private Sub ReplaceExistingDtoWithConvertedDtoInModelState(dtoAs5300Associated As AS5300Phone.DTOBasic)
        Dim setData = DirectCast(m_modelState.HashTable("DataSet"), DataSet)
        Dim dao As New TransferFromDataSet(Of AS5300Phone.DTOBasic)
        Dim newRow As DataRow = setData.Tables(0).NewRow()

        'Replace existing dataset row with the converted TDM data rows
        dao.TransferDTOToDataRow(dtoAs5300Associated, newRow)
        setData.Tables(0).Rows.RemoveAt(0)
        setData.Tables(0).Rows.Add(newRow)

        ' Stores the DataSet back under the same model-state key.
        m_modelState.HashTable("DataSet") = setData

    End Sub

    ''' <summary>
    ''' An explicit argument wins over the stored conversion details, which lets auto-fill reuse
    ''' this call.
    ''' </summary>
    Private Function GetAssociatedAs5300Data(Optional as5300Details As TdmToAs5300 = Nothing) As As5300AssociatedList
        Dim mdlSt As New ModelState("AS5300Phone.LIST.GetAssociatedCiscoData")
        If as5300Details IsNot Nothing Then
            mdlSt.HashTable("TdmToVoipData") = as5300Details
        Else
            mdlSt.HashTable("TdmToVoipData") = m_tdmToAs5300Details
        End If

        ' Runs synchronously, so the result is in the model state when the call returns.
        WinController.TransferControl(mdlSt) ' Run tranfer core

        ' The transfer core returns the association list as JSON text under the DTO list key,
        ' which is deserialized here.
        Dim tdmAs5300 As As5300AssociatedList = Newtonsoft.Json.JsonConvert.DeserializeObject(Of As5300AssociatedList)((mdlSt.HashTable("DTOList").ToString()))

        Return tdmAs5300

    End Function

    ''' <summary>
    ''' Works the same way as the row replacement above: the first row is removed and a row filled
    ''' from the DTO is appended.
    ''' </summary>
    Private Sub AddConvertedDtoToModelState(dtoAs5300 As AS5300Phone.DTOBasic)
        Dim setData = DirectCast(m_modelState.HashTable("DataSet"), DataSet)
        Dim dao As New TransferFromDataSet(Of AS5300Phone.DTOBasic)
        Dim newRow As DataRow = setData.Tables(0).NewRow()

        'Replace existing dataset row with the converted data row
        dao.TransferDTOToDataRow(dtoAs5300, newRow)
        setData.Tables(0).Rows.RemoveAt(0)
        setData.Tables(0).Rows.Add(newRow)

        m_modelState.HashTable("DataSet") = setData

    End Sub

#Region "Reload Set After Save"

    ''' <summary>
    ''' True from the start of a post-save reload until the base load finalizes, so the after-load
    ''' step does not repeat panel loads.
    ''' </summary>
    Private m_inReloadAfterSave As Boolean
    ''' <summary>
    ''' Shows a reloading notice on both the switch and detail controls, then reloads the saved set
    ''' by its GUID so the switch data reflects what was committed.
    ''' </summary>
    Private Sub ReloadSetAfterSave()
        m_inReloadAfterSave = True
        Dim infoEx As New InformationMessageException("Reloading from switch...")
        Me.cntSwitchData.LoadException = infoEx
        Me.amcAS5300.LoadException = infoEx

        Dim phoneDto = GetAS5300DTO()

        'Reload AS5300 phone set data from the switch after it has been committed.
        Try
            ' Set in a Try/Finally so the flag is reset even if the reload throws.
            SkipAfterLoad = True
            Me.LoadDetails(phoneDto.GUID)
        Finally
            SkipAfterLoad = False
        End Try

    End Sub

    ''' <summary>
    ''' The reload flag is cleared only after the base finalization has run.
    ''' </summary>
    Protected Overrides Sub FinalizeAfterLoad(ByVal sender As System.Object, ByVal modelLoaded As Unique.Utilities.ModelState)
        MyBase.FinalizeAfterLoad(sender, modelLoaded)
        m_inReloadAfterSave = False
    End Sub
#End Region

#Region "Connectivity"
    'AS#13049 connection path grid always included in from cairs to switch conversion
    Private Sub LoadConnectivity(Optional afterSave As Boolean = False)
        ' During a conversion that updates the assignment record, connectivity is keyed by the TDM
        ' set's configured device through the assignment's set GUID, with this record's GUID
        ' passed too; after a save it always loads by this record's own GUID.
        If Not afterSave AndAlso m_tdmToAs5300Details IsNot Nothing AndAlso m_tdmToAs5300Details.UpdateAssignmentRecord Then
            'Connectivity ALWAYS matches assignment linkage
            cntConnectivity.LoadByRecordGuidAsync(m_tdmToAs5300Details.TdmData.ConfiguredSetDevice.GUID, Common.Schema.Assignment.Fields.SetGUID, Me.GuidFieldValue, Common.Schema.Assignment.Fields.GUID)
        Else
            cntConnectivity.LoadByRecordGuidAsync(Me.GuidFieldValue, Common.Schema.Assignment.Fields.GUID, Guid.Empty, Nothing)
        End If
    End Sub
#End Region

#Region "Accounting Control"

    ''' <summary>
    ''' Used only when enhanced customer codes are off; that grid loads separately.
    ''' </summary>
    Private Sub LoadAccountManagement()
        If UsingEnhancedCustomerCodes Then Return

        Me.cntAccountManagement.AllChargesCaption = "All Charges"
        Me.cntAccountManagement.IncludeAllChargeTypes = True

        'ES-53654 track and assign the site value to child control.
        Me.cntAccountManagement.SetSiteGUID(m_SiteGUID)
        Me.cntAccountManagement.LoadData(BilledAssignmentGUIDInModel)
    End Sub

    Private Sub LoadCustomerCode()
        'EM 3244 - loading the Customer Code Grid only if the feature is turned on, else leave it alone.
        If UsingEnhancedCustomerCodes Then
            grdCustomerCode.LoadDataAsync()
        End If
    End Sub


#End Region

#Region "Equipment Services Details"

    ''' <summary>
    ''' The site is always passed on, but data loads only while the equipment load flag is on; the
    ''' TDM notice setup turns that flag off.
    ''' </summary>
    Private Sub LoadEquipmentAndServices()
        Me.cntEquipmentServices.SetSiteGUID(m_SiteGUID)
        If m_LoadEquipmentAndServicesData Then Me.cntEquipmentServices.LoadData(Guid.Empty)
    End Sub

#End Region

#End Region

#Region "Switch Set Related"

#Region "Refresh Data from Switch"
    ''' <summary>
    ''' Public entry point for a refresh; when the switch panel has unsaved edits the user can
    ''' cancel, save first, or reload and drop the edits.
    ''' </summary>
    Public Sub BeginReloadAPIExistingSet(ByVal shouldLoadFromCache As Boolean)
        If Me.HasChangesAS5300Phone Then
            Dim result = DisplayMessage.Show("The record has been modified.  Save changes before reloading?", "Save Changes", MessageBoxButtons.YesNoCancel)
            If result = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            ElseIf result = Windows.Forms.DialogResult.Yes Then
                'EM-327
                'even if save has issues with connectivity it should not keep on popping up
                SaveDetails()
            End If
        End If

        BeginLoadAPIExistingSet(shouldLoadFromCache)
    End Sub
#End Region
#Region "Switch Set User Interface"

    ''' <summary>
    ''' The cache flag is nullable, so the cache setting is sent only when the caller gives one;
    ''' otherwise the transfer core uses its own default.
    ''' </summary>
    Private Sub BeginLoadAPIExistingSet(Optional ByVal shouldLoadFromCache As Boolean? = Nothing)
        Try
            ' Clearing the template marks switch data as not loaded until the completion callback
            ' stores the new result.
            LoadedAPITemplate = Nothing

            Dim dtoAs As AS5300Phone.DTOBasic = AS5300DTO.GetFirst(DataSetInModel)
            If dtoAs Is Nothing Then Throw New ApplicationException("CAIRS AS5300 Data not available.  Unable to load data from switch.")

            ' A set with no directory number has not been built on the switch yet, so there is
            ' nothing to read.
            If String.IsNullOrEmpty(StringManip.ObjectToString(dtoAs.UserDirectoryNumber).Trim) Then
                Throw New InformationMessageException("To create a new phone, please first select a switch, domain, and type.")
            End If

            'ES-53654 track the site value
            m_SiteGUID = GuidHelper.ObjectToGuid(dtoAs.SiteGUID)

            SetSwitchLoadException(New InformationMessageException("Loading data . . ."))
            UpdatePhoneStatus("Loading Set Data ...")

            Dim mdlSt As New ModelState("AS5300Phone.SELECT.LoadAPIExistingSet")
            ' Reuses any login cached for this switch so the user is not asked again.
            FrmSwitchLogin.SetCachedLogin(dtoAs.SwitchGUID, mdlSt)
            mdlSt.HashTable("DTOSingle") = dtoAs

            If shouldLoadFromCache.HasValue Then
                mdlSt.HashTable("SwitchAPICache.LoadFromCache") = shouldLoadFromCache.Value
            End If

            ' The switch read runs asynchronously; its result, or its error, arrives in the
            ' completion callback.
            WinController.TransferControlAsync(mdlSt, AddressOf LoadAPIExistingSetCompleted)
        Catch ex As Exception
            SetSwitchLoadException(ex)
        End Try
    End Sub

    Private Property LoadedAPITemplate As ModelState
    ''' <summary>
    ''' Shared completion callback for the existing-set read and the new-set template load; it can
    ''' run after the form has closed, hence the disposed check.
    ''' </summary>
    Private Sub LoadAPIExistingSetCompleted(ByVal sender As Object, ByVal p_modelState As Unique.Utilities.ModelState)
        If Me.IsDisposed Then Exit Sub
        Try
            ' A connection failure that leads to a successful login resubmits the request, and
            ' this call then ends because the retry calls back here.
            If ManageSwitchLoginFailureIfAny(p_modelState) Then Exit Sub

            ' The switch panel gets whatever exception came back, possibly none; the status text
            ' is replaced further down when the load succeeded.
            SetSwitchLoadException(p_modelState.Exception)

            If p_modelState.Exception IsNot Nothing Then Exit Try

            ' Association data from a conversion or auto-fill is merged into the switch object
            ' before binding; an existing set merges as an existing phone and every other case as
            ' a new phone.
            If m_tdmToAs5300AssociatedData IsNot Nothing Then
                If m_tdmToAs5300Details IsNot Nothing Then
                    If m_tdmToAs5300Details.UpdateExistingSet Then
                        Dim summary As AS5300.DataTransfer.ExistingPhone = TryCast(p_modelState.HashTable("BindableMasterObject"), AS5300.DataTransfer.ExistingPhone)
                        p_modelState.HashTable("BindableMasterObject") = LoadAs5300TableWithTdmDataExistingPhone(summary)
                    Else
                        Dim summary As AS5300.DataTransfer.NewPhone = TryCast(p_modelState.HashTable("BindableMasterObject"), AS5300.DataTransfer.NewPhone)
                        p_modelState.HashTable("BindableMasterObject") = LoadAs5300TableWithTdmData(summary)
                    End If
                Else
                    Dim newSummary As AS5300.DataTransfer.NewPhone = TryCast(p_modelState.HashTable("BindableMasterObject"), AS5300.DataTransfer.NewPhone)
                    p_modelState.HashTable("BindableMasterObject") = LoadAs5300TableWithTdmData(newSummary)
                End If
            End If

            ' Read-only state is worked out before the control is initialized, so cached or
            ' unauthorized data is never shown as editable.
            Me.cntSwitchData.IsReadOnly = CheckIfPhoneReadOnly(p_modelState)
            Me.cntSwitchData.Initialize(p_modelState)
            ' Storing the result marks the switch data as loaded, which turns on the phone change
            ' checks.
            Me.LoadedAPITemplate = p_modelState

            ' Rebinds the number-change watcher to the new bindable object.
            TryBindNumberChanged(p_modelState)

            If CheckIfPhoneIsFromCache() Then
                UpdatePhoneFromCacheInUI(p_modelState)
            Else
                UpdatePhoneStatus("Set loaded from AS5300 live data")
            End If

            Dim phone = TryCast(p_modelState.HashTable("BindableMasterObject"), AS5300.DataTransfer.NewPhone)

            ' Only a new-phone object has a directory number picker to hook up.
            If phone IsNot Nothing Then
                TryBindSelectionEventHandler()
            End If

        Catch ex As Exception
            SetSwitchLoadException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The association list travels as JSON, and the switch object is passed unchanged for the
    ''' transfer core to fill.
    ''' </summary>
    Private Function BuildInsertAssocDataModelState(summary As Object) As ModelState
        Dim mdlSt As New ModelState("TdmToVoipConversion.INSERT.InsertAssociatedDataIntoAs5300Set")
        mdlSt.HashTable("Associations") = Newtonsoft.Json.JsonConvert.SerializeObject(m_tdmToAs5300AssociatedData)
        mdlSt.HashTable("SwitchSummaryItems") = summary

        Return mdlSt
    End Function

    ''' <summary>
    ''' Runs the merge synchronously and returns the object the transfer core wrote back, or the
    ''' original when nothing came back.
    ''' </summary>
    Private Function LoadAs5300TableWithTdmData(summary As AS5300.DataTransfer.NewPhone) As AS5300.DataTransfer.NewPhone
        Dim mdlSt = BuildInsertAssocDataModelState(summary)

        WinController.TransferControl(mdlSt) ' Run tranfer core

        If mdlSt.HashTable("SwitchSummaryItems") IsNot Nothing Then
            Return DirectCast(mdlSt.HashTable("SwitchSummaryItems"), AS5300.DataTransfer.NewPhone)

        Else
            Return summary
        End If

    End Function

    Private Function LoadAs5300TableWithTdmDataExistingPhone(summary As AS5300.DataTransfer.ExistingPhone) As AS5300.DataTransfer.ExistingPhone
        Dim mdlSt = BuildInsertAssocDataModelState(summary)
        ' The existing-data flag tells the transfer core that the target is an existing set, not a
        ' new one.
        mdlSt.HashTable("ExistingData") = True
        WinController.TransferControl(mdlSt)

        If mdlSt.HashTable("SwitchSummaryItems") IsNot Nothing Then
            Return DirectCast(mdlSt.HashTable("SwitchSummaryItems"), AS5300.DataTransfer.ExistingPhone)
        Else
            Return summary
        End If

    End Function

    ''' <summary>
    ''' Lists whichever cache times are present, for example "...not editable.  Last Sync Time: t1
    ''' Last Comparison Time: t2" when both exist, and neither when both are missing.
    ''' </summary>
    Private Sub UpdatePhoneFromCacheInUI(ByVal p_modelState As ModelState)
        Dim statusText As String = "Set is loaded from database cache.  Cached data is not editable."

        Dim lastSyncTime As Nullable(Of DateTime) = ConvHelper.TryDate(p_modelState.HashTable("Last_Sync_Time"))
        If lastSyncTime IsNot Nothing Then
            statusText &= "  Last Sync Time: " & lastSyncTime.Value.ToString
        End If

        Dim lastComparedTime As Nullable(Of DateTime) = ConvHelper.TryDate(p_modelState.HashTable("Last_Compare_Time"))
        If lastComparedTime IsNot Nothing Then
            statusText &= "  Last Comparison Time: " & lastComparedTime.Value.ToString
        End If

        UpdatePhoneStatus(statusText)
    End Sub

    ''' <summary>
    ''' Any exception clears the cached login for the record's switch; only a switch connection
    ''' error prompts for credentials again.
    ''' </summary>
    Private Function ManageSwitchLoginFailureIfAny(ByVal p_modelState As ModelState) As Boolean
        If p_modelState.Exception Is Nothing Then
            Return False
        Else
            Dim dtoAs As AS5300Phone.DTOBasic = AS5300DTO.GetFirst(DataSetInModel)
            FrmSwitchLogin.ClearCachedLogin(dtoAs.SwitchGUID)

            If SwitchConnectionException.ContainsMatchingType(p_modelState.Exception) Then
                If Not FrmSwitchLogin.ShowLogin(p_modelState, Me) Then
                    ' The user cancelled the login, so the caller goes on to show the original
                    ' exception.
                    Return False
                Else
                    ' The exception is cleared and the same model state is sent again with the
                    ' same callback, so the retry passes through this check once more.
                    p_modelState.Exception = Nothing
                    WinController.TransferControlAsync(p_modelState, AddressOf LoadAPIExistingSetCompleted)
                    Return True
                End If
            End If
        End If

    End Function

    ''' <summary>
    ''' Writes to the status panel slot named for the phone status.
    ''' </summary>
    Private Sub UpdatePhoneStatus(ByVal statusText As String)
        UpdateStatusPanelText("PhoneStatus", statusText)
    End Sub

    ''' <summary>Obtain the value of if a switch set is read only.</summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CheckIfPhoneReadOnly(Optional ByVal p_modelState As ModelState = Nothing) As Boolean
        ' Cached set data is always read-only; live data is editable only if the user may run the
        ' insert or update action for this record.
        If CheckIfPhoneIsFromCache(p_modelState) Then
            Return True
        Else
            Return Not SystemSetting.Data.ApplicationData.Privileges.ActionAllowed(SavePhoneActionKey)
        End If
    End Function

    ''' <summary>Obtain the value of if the switch set is from cache.</summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CheckIfPhoneIsFromCache(Optional ByVal p_modelState As ModelState = Nothing) As Boolean
        ' With no argument, the last loaded switch result is checked; when none is loaded, the
        ' helper decides.
        If p_modelState Is Nothing Then p_modelState = Me.LoadedAPITemplate
        Return ModelHelper.IsFromCache(p_modelState)
    End Function

    ''' <summary>The name of the method to persist the phone set into the switch.</summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private ReadOnly Property SavePhoneActionKey As String
        Get
            ' New records are saved with the insert action and others with the update action; this
            ' key drives both the privilege check and the save request.
            If amcAS5300.IsNewRecord Then
                Return "AS5300Phone.INSERT"
            Else
                Return "AS5300Phone.UPDATE"
            End If
        End Get
    End Property

#End Region

#Region "Number Changed"


    ''' <summary>
    ''' Bindable new-phone object whose directory number is being watched; kept so the handler can
    ''' be detached on the next load.
    ''' </summary>
    Private m_newNumber As AS5300.DataTransfer.NewPhone
    Private m_hasNumberChanged As Boolean

    ''' <summary>
    ''' Detaches the old handler first so reloads do not stack handlers on an object that is no
    ''' longer shown.
    ''' </summary>
    Private Sub TryBindNumberChanged(ByVal p_modelState As ModelState)
        If m_newNumber IsNot Nothing Then
            RemoveHandler m_newNumber.NewDirectory.UserDirectoryNumber.PropertyChanged, AddressOf NumberChanged
        End If

        m_newNumber = TryCast(p_modelState.HashTable("BindableMasterObject"), AS5300.DataTransfer.NewPhone)

        If m_newNumber Is Nothing Then Exit Sub

        AddHandler m_newNumber.NewDirectory.UserDirectoryNumber.PropertyChanged, AddressOf NumberChanged
    End Sub

    Private Sub NumberChanged(sender As Object, e As System.ComponentModel.PropertyChangedEventArgs)
        ManageNumberChanged(False)
    End Sub

    ''' <summary>
    ''' Typing only marks the number dirty; losing focus passes the change on once. For example,
    ''' three keystrokes raise three change events, and leaving the field then causes a single
    ''' update call on each panel.
    ''' </summary>
    Private Sub ManageNumberChanged(ByVal hasLostFocus As Boolean)
        If hasLostFocus Then
            ' The flag is cleared before the panels are told, so a second focus loss without edits
            ' does nothing.
            If m_hasNumberChanged Then
                m_hasNumberChanged = False
                cntAccountManagement.DirectoryNumberUpdated()
                cntEquipmentServices.DirectoryNumberUpdated()
            End If
        Else
            m_hasNumberChanged = True
        End If
    End Sub

    Private Sub cntSwitchData_ElementLostFocus(sender As Object, e As System.Windows.RoutedEventArgs) Handles cntSwitchData.ElementLostFocus
        ManageNumberChanged(True)
    End Sub

    ''' <summary>
    ''' Async callbacks can arrive after the form is closed, hence the disposed guard; every call,
    ''' even with no exception, sets the failed-load status text, which later success text replaces.
    ''' </summary>
    Private Sub SetSwitchLoadException(ex As Exception)
        If Me.IsDisposed Then Exit Sub
        Me.cntSwitchData.LoadException = ex
        UpdatePhoneStatus("Error: Failed to load set data")
    End Sub

#End Region

#Region "Switch Template load"

    ''' <summary>
    ''' Builds a new set from the switch template, which needs a switch, a domain and a type; the
    ''' first one missing stops the load with a prompt.
    ''' </summary>
    Private Sub BeginLoadAPIPhoneTemplate()
        Try
            LoadedAPITemplate = Nothing

            Dim dtoAs As AS5300Phone.DTOBasic = AS5300DTO.GetFirst(DataSetInModel)
            If dtoAs Is Nothing Then Throw New ApplicationException("CAIRS AS5300 Data not available.  Unable to load data from switch.")

            If dtoAs.SwitchGUID = Nothing Then
                Throw New InformationMessageException("Please select a switch.")
            ElseIf String.IsNullOrEmpty(dtoAs.Domain) OrElse (dtoAs.Domain IsNot Nothing AndAlso String.IsNullOrEmpty(dtoAs.Domain.Trim)) Then
                Throw New InformationMessageException("Please select a domain.")
            ElseIf String.IsNullOrEmpty(dtoAs.Type) OrElse (dtoAs.Type IsNot Nothing AndAlso String.IsNullOrEmpty(dtoAs.Type.Trim)) Then
                Throw New InformationMessageException("Please select a type.")
            End If

            SetSwitchLoadException(New InformationMessageException("Loading template from switch . . ."))

            ' The template request uses the new-set action but completes through the same callback
            ' as the existing-set read.
            Dim mdlSt As New ModelState("AS5300Phone.UPDATE.LoadAPINewSet")

            FrmSwitchLogin.SetCachedLogin(dtoAs.SwitchGUID, mdlSt)

            mdlSt.HashTable("DTOSingle") = dtoAs

            WinController.TransferControlAsync(mdlSt, AddressOf LoadAPIExistingSetCompleted)

        Catch ex As Exception
            SetSwitchLoadException(ex)
        End Try
    End Sub

#End Region

#End Region

#Region "UI Events"

    ''' <summary>
    ''' Created on the first blocked site edit and never reset here, so later blocked edits are
    ''' cancelled without showing the notice again.
    ''' </summary>
    Private m_frmShowError As FrmCoreProgressNotification

    Private Sub amcAS5300_GridAfterCellUpdate(ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles amcAS5300.GridAfterCellUpdate
        ' Changing the switch, domain or type reloads the template; a new site reloads the
        ' site-based panels.
        Select Case e.Cell.Column.Key
            Case Common.Schema.AS5300Phone.Fields.SwitchGUID.ToString
                BeginLoadAPIPhoneTemplate()

                'ES-27036 NOM Info
                LoadLinkedAssociationSetOnNewVoIPBuild(GuidHelper.ObjectToGuid(e.Cell.Value), "AS5300Phone.LIST.GetAssociationItemsBySwitchGuid")

            Case Common.Schema.AS5300Phone.Fields.Domain.ToString, Common.Schema.AS5300Phone.Fields.Type.ToString
                BeginLoadAPIPhoneTemplate()
                'ES-53654 passing siteGUID for loading
            Case Common.Schema.AS5300Phone.Fields.SiteGUID.ToString
                ' The new site is stored first because each of the three panel loads below reads
                ' it.
                m_SiteGUID = GuidHelper.ObjectToGuid(e.Cell.Value)
                LoadAccountManagement()

                'EM 3244- Loading the site information for the grid.
                LoadCustomerCode()

                LoadEquipmentAndServices()

        End Select
    End Sub

    Private Sub amcAS5300_GridBeforeCellActivate(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.CancelableCellEventArgs) Handles amcAS5300.GridBeforeCellActivate
        Select Case e.Cell.Column.Key
            Case Common.Schema.AS5300Phone.Fields.SiteGUID.ToString
                ' The site cannot change while the account, equipment or customer code grids hold
                ' unsaved edits, because those edits belong to the current site.
                If cntEquipmentServices.HasChanges OrElse cntAccountManagement.HasChanges OrElse grdCustomerCode.HasChanges Then
                    If m_frmShowError Is Nothing Then
                        m_frmShowError = New FrmCoreProgressNotification
                        m_frmShowError.ShowMessage("Cannot edit site after editing 'Account' or 'Equipment/Services'.", "Record must be saved")
                        m_frmShowError.Show()
                    End If
                    ' Cancelling the activation keeps the cell from entering edit mode.
                    e.Cancel = True
                End If
        End Select
    End Sub
#End Region

#Region "Has Changes"

    ''' <summary>
    ''' Any one source of change makes the form dirty; the checks stop at the first one found, with
    ''' the base class first and the conversion flag last.
    ''' </summary>
    Public Overrides ReadOnly Property HasChanges As Boolean
        Get
            If MyBase.HasChanges Then Return True

            Dim returnValue = False

            If returnValue = False Then
                ' Only the accounting panel in use for this setting is checked.
                If UsingEnhancedCustomerCodes Then
                    returnValue = grdCustomerCode.HasChanges
                Else
                    returnValue = cntAccountManagement.HasChanges
                End If
            End If

            If returnValue = False Then returnValue = cntEquipmentServices.HasChanges

            If returnValue = False Then returnValue = cntConnectivity.HasChanges

            If returnValue = False Then returnValue = Me.HasChangesAS5300Phone

            'DE1154 - Check for MGC flag.
            If returnValue = False Then returnValue = Me.HasTdmToVoipChanges

            Return returnValue
        End Get
    End Property

    ''' <summary>
    ''' Read-only or not-yet-loaded switch data never counts as changed, so a cached set cannot set
    ''' off a save prompt.
    ''' </summary>
    Private ReadOnly Property HasChangesAS5300Phone As Boolean
        Get
            If CheckIfPhoneReadOnly() Then Return False
            If Not IsAPIDataLoaded() Then Return False

            Return cntSwitchData.HasChanges
        End Get
    End Property
#End Region

#Region "Save Deleted Set"

    ''' <summary>
    ''' When several required fields are empty, the last check wins, so Switch is reported before
    ''' Type and Type before Domain.
    ''' </summary>
    Private Sub VerifyDTORequiredFieldsFilledOut(ByVal dto As AS5300Phone.DTOBasic)
        Dim empty = String.Empty
        If String.IsNullOrEmpty(dto.Domain) Then
            empty = "Domain"
        End If
        If String.IsNullOrEmpty(dto.Type) Then
            empty = "Type"
        End If
        If GuidHelper.IsGuidValueEmpty(dto.SwitchGUID) Then
            empty = "Switch"
        End If
        If Not String.IsNullOrEmpty(empty) Then
            Throw New UniqueException("the following required field has not been filled out: " & empty)
        End If
    End Sub

    ''' <summary>
    ''' Switch data counts as loaded once a completion callback has stored its result.
    ''' </summary>
    Private Function IsAPIDataLoaded() As Boolean
        Return LoadedAPITemplate IsNot Nothing
    End Function

#End Region

#Region "Save"

    ''' <summary>
    ''' The set check throws instead of returning false; the other checks return false so the save
    ''' stops quietly.
    ''' </summary>
    Private Function ValidateAllData() As Boolean
        ValidateAS5300Set()

        ' Connectivity is validated only when its control does not skip the active record.
        If Not cntConnectivity.ShouldSkipActiveRecord Then
            'DE1154 - Use Non - Null fields and userNonNullCheck key
            If Not cntConnectivity.amcDetails.ValidateAMCData(True, "Some required fields have not been filled out.  Please fill out all required fields before proceeding.") Then
                Return False
            End If
        End If

        If Not cntAccountManagement.ValidateData Then Return False
        If Not cntEquipmentServices.ValidateData Then Return False

        Return True
    End Function

    ''' <summary>
    ''' Saves in a fixed order, set first and then connectivity, accounts, customer codes, and
    ''' equipment, and stops at the first part that fails.
    ''' </summary>
    Public Overrides Function SaveDetails(Optional ByVal manageErrorsInternally As Boolean = True, Optional ByVal validateData As Boolean = True) As Boolean
        Try
            Me.NoteHelper.IsNewRecord = False
            If Not ValidateAllData() Then Return False
            If Not SaveAS5300Set() Then Return False
            If Not SaveConnectivity() Then Return False
            If Not SaveAccountManagement() Then Return False
            If Not SaveCustomerCode() Then Return False
            ' Equipment and services are saved only when the TDM-to-VoIP accounting flag is off.
            If Not SaveTdmToVoipAccounting() Then
                If Not SaveEquipmentAndServices() Then Return False
            End If

            ' Conversion state is cleared only after the base after-save step, so a failure before
            ' this point leaves the conversion in place.
            Dim returnValue = SaveDetails_AfterSave()

            '5 - Reset ES-16767 params.
            HasTdmToVoipChanges = False
            SaveTdmToVoipAccounting = False
            m_tdmToAs5300AssociatedData = Nothing
            m_tdmToAs5300Details = Nothing

            Return returnValue

        Catch ex As Exception
            ' With internal handling errors are shown and false is returned; otherwise they are
            ' rethrown to the caller.
            If manageErrorsInternally Then
                DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
                Return False
            Else
                Throw
            End If
        End Try
    End Function

    Public Overrides Function NewRecord(ByVal parentSearchGuid As Guid) As Boolean
        ' Defers fully to the base class.
        Return MyBase.NewRecord(parentSearchGuid)

    End Function

#Region "AS5300 Set"

    Private Sub ValidateAS5300Set()
        ' Commits a pending cell edit so the DTO read next includes it.
        amcAS5300.UpdateActiveCell()

        Dim phoneDto = GetAS5300DTO()

        ValidateAS5300Set(phoneDto)
    End Sub

    Private Sub ValidateAS5300Set(ByVal dtoAS5300 As AS5300Phone.DTOBasic)

        ' Switch data is validated only when it has changes; the required CAIRS fields are always
        ' checked.
        If Me.HasChangesAS5300Phone Then cntSwitchData.ValidateData(True)
        VerifyDTORequiredFieldsFilledOut(dtoAS5300)

    End Sub

    Private Function GetAS5300DTO() As AS5300Phone.DTOBasic
        Return AS5300DTO.GetFirst(DataSetInModel)
    End Function

    ''' <param name="reloadAfterSave">For the context of this form, always reload on save.</param>
    Private Function SaveAS5300Set(Optional ByVal reloadAfterSave As Boolean = True) As Boolean
        ' Change state is read once up front, because the save and reload below change it.
        Dim phoneHasChanges = Me.HasChangesAS5300Phone
        If Not phoneHasChanges Then
            ' A new record cannot be saved without switch data to insert.
            If amcAS5300.IsNewRecord Then
                Throw New InformationMessageException("Phone information needs to be updated to add a new phone.")
            End If
        End If

        Dim phoneDto = GetAS5300DTO()

        'REF #4392
        If phoneDto.SiteGUID = Guid.Empty Then
            phoneDto.SiteGUID = Nothing
        End If

        ValidateAS5300Set(phoneDto)

        'ES-16767 - Alternatively, if the user is converting a TDM set to a VOIP set, pass a flag and conversion DTO to the transfer core.
        Dim insertUpdateMdlSt As ModelState = New ModelState(SavePhoneActionKey)
        insertUpdateMdlSt.HashTable("DTOSingle") = phoneDto
        ' The assignment GUID is copied across from the form's own model state.
        insertUpdateMdlSt.HashTable("AssignmentGUID") = ModelState.HashTable("AssignmentGUID")
        ' A conversion save tells the transfer core whether to attach to the existing assignment
        ' record and, when one is known, which assignment the set came from.
        If Not m_tdmToAs5300Details Is Nothing Then
            insertUpdateMdlSt.HashTable("FromTdmToVoip") = Boolean.TrueString
            insertUpdateMdlSt.HashTable("AddToExistingAssignmentRecord") = m_tdmToAs5300Details.UpdateAssignmentRecord
            If Not m_OldAssignmentGuid = Guid.Empty Then
                insertUpdateMdlSt.HashTable("OldAssignment") = m_OldAssignmentGuid
            End If
        End If

        'ES-51929
        If amcDetails.WorkOrderGUID <> Guid.Empty Then
            insertUpdateMdlSt.HashTable("WorkOrderGUID") = amcDetails.WorkOrderGUID
            insertUpdateMdlSt.HashTable("WorkOrderNumber") = amcDetails.WorkOrderNumber
        End If

        ' Switch fields and a cached login are added only when the switch data changed; otherwise
        ' only the CAIRS record is written.
        If phoneHasChanges Then
            Me.cntSwitchData.PopulateInsertUpdateModel(insertUpdateMdlSt)
            FrmSwitchLogin.SetCachedLogin(phoneDto.SwitchGUID, insertUpdateMdlSt)
        End If

        ' Runs synchronously, so the reload below reads what was just committed.
        WinController.TransferControl(insertUpdateMdlSt) ' Run tranfer core

        If reloadAfterSave Then
            Me.ReloadSetAfterSave()
        End If

        Return True
    End Function

#End Region


#Region "Customer Code Grid -EM 3244"
    ''' <summary>
    ''' With the setting off, or with no edits, there is nothing to save, which counts as success.
    ''' </summary>
    Private Function SaveCustomerCode() As Boolean
        If Not UsingEnhancedCustomerCodes Then Return True
        If Not grdCustomerCode.HasChanges Then Return True

        Return grdCustomerCode.SaveData()

    End Function
#End Region

#Region "Account Management"

    ''' <summary>ES-16767 - Set empty grid values to account and equip/svc in the event of a TDM to VOIP conversion.</summary>
    ''' <remarks></remarks>
    Friend Overrides Sub SetAccountingAndEquipmentInformationMessagesForTdmToVoip()
        ' The converted accounting and equipment data exist only after save and reload, so both
        ' panels are disabled and show a notice, and the equipment load flag is turned off.
        Me.cntAccountManagement.grdCallNumberAccountHistory.LoadException = New InformationMessageException("Accounting information is being converted from a TDM set.  This information will be available after the set is saved and reloaded.")
        Me.cntAccountManagement.Enabled = False
        Me.cntAccountManagement.grdCallNumberAccountHistory.BringToFront()
        Me.cntEquipmentServices.grdEquipmentAndServices.LoadException = New InformationMessageException("Equipment information is being converted from a TDM set.  This information will be available after the set is saved and reloaded.")
        Me.cntEquipmentServices.Enabled = False
        m_LoadEquipmentAndServicesData = False
        Me.cntEquipmentServices.grdEquipmentAndServices.BringToFront()

    End Sub

    ''' <summary>
    ''' A TDM conversion saves its VoIP accounting through the conversion details and skips the
    ''' panel save.
    ''' </summary>
    Private Function SaveAccountManagement() As Boolean
        If SaveTdmToVoipAccounting() AndAlso m_tdmToAs5300Details IsNot Nothing Then
            Return m_tdmToAs5300Details.SaveVoipAccounting(False)
        End If

        If UsingEnhancedCustomerCodes Then Return True

        If cntAccountManagement.HasChanges Then
            Return cntAccountManagement.SaveData()
        Else
            Return True
        End If

    End Function

#End Region

#Region "Equipment and Service"

    ''' <summary>
    ''' No edits means success without a save call.
    ''' </summary>
    Private Function SaveEquipmentAndServices() As Boolean
        If cntEquipmentServices.HasChanges Then
            Return cntEquipmentServices.SaveData()
        Else
            Return True
        End If
    End Function

#End Region

#Region "Connecting Path Info"

    ''' <summary>
    ''' After a successful save the extra record is cleared and connectivity reloads by this
    ''' record's own GUID.
    ''' </summary>
    Private Function SaveConnectivity() As Boolean
        If Not cntConnectivity.HasChanges Then Return True

        If cntConnectivity.SaveDetails(False) Then
            cntConnectivity.ClearAdditionalRecord()
            LoadConnectivity(True)
            Return True
        Else
            Return False
        End If
    End Function

#End Region

#End Region

#Region "Controls Changes"
    Private Sub FrmAS5300Detail_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ParentChanged
        ' Both panels get the hosting main form, or Nothing when the parent is of another type.
        Me.cntEquipmentServices.FrmMain = TryCast(Me.ParentForm, FrmGenericEditMain)
        Me.cntAccountManagement.FrmMain = TryCast(Me.ParentForm, FrmGenericEditMain)
    End Sub
#End Region

#Region "Export Data"

    ''' <summary>
    ''' Adds connectivity details, the connection path, equipment and services, and the accounting
    ''' grid in use for the current setting to the export list.
    ''' </summary>
    Protected Overrides Sub GetExportObjects_AddObjects(ByVal lstExport As System.Collections.Generic.List(Of Common.ExportBase.ExportableBaseObject))
        MyBase.GetExportObjects_AddObjects(lstExport)

        lstExport.Add(New ControlUtilities.Export.ExportableObject(Me.cntConnectivity.amcDetails, "Connectivity"))
        lstExport.Add(New ControlUtilities.Export.ExportableObject(Me.cntConnectivity.uGrid, "Connection Path"))
        lstExport.Add(New ControlUtilities.Export.ExportableObject(Me.cntEquipmentServices.grdEquipmentAndServices, "Equipment and Services"))

        If UsingEnhancedCustomerCodes Then
            lstExport.Add(New ControlUtilities.Export.ExportableObject(Me.grdCustomerCode.grdAccounting, "Customer Code Management"))
        Else
            lstExport.Add(New ControlUtilities.Export.ExportableObject(Me.cntAccountManagement.grdCallNumberAccountHistory, "Account Management"))
        End If

    End Sub

#End Region

#Region "Dropdown"

    ''' <summary>
    ''' Drop-downs that read from the switch reuse its cached login; nothing is added until a switch
    ''' has been chosen.
    ''' </summary>
    Private Sub amcAS5300_BeforeDropdownLoaded(ByVal sender As Object, ByVal e As AddModifyDisplayControl.BeforeDropdownLoadedEventArgs) Handles amcAS5300.BeforeDropdownLoaded
        Dim dtoAs As AS5300Phone.DTOBasic = AS5300DTO.GetFirst(DataSetInModel)
        If dtoAs Is Nothing Then Exit Sub

        If dtoAs.SwitchGUID = Nothing Then Exit Sub

        FrmSwitchLogin.SetCachedLogin(dtoAs.SwitchGUID, e.DropdownLoadModelState)
    End Sub

#End Region
#Region "Directory Number Selection Handler"
    ''' <summary>
    ''' Called only after the number watcher has bound a new-phone object, so the directory child
    ''' comes from that object.
    ''' </summary>
    Private Sub TryBindSelectionEventHandler()

        Dim dirNum = m_newNumber.NewDirectory

        If dirNum Is Nothing Then Exit Sub

        AddHandler dirNum.UserDirectoryNumber.SelectionEvent, AddressOf DirectoryNumberSelectionEventHandler
    End Sub
    ''' <summary>
    ''' Opens a modal picker scoped to the current switch and site; a blank number or empty GUID
    ''' leaves everything unchanged.
    ''' </summary>
    Private Sub DirectoryNumberSelectionEventHandler(sender As Object, e As SelectionRequestedEventArgs)
        Dim switchGuid As Guid = GuidHelper.ObjectToGuid(Me("SwitchGUID", True, False))
        Dim selectedData As ISelectCustomData = e.Data
        Dim pickerForm = New FrmDirectoryNumberPicker(switchGuid, m_SiteGUID)
        pickerForm.WindowStartupLocation = Windows.WindowStartupLocation.CenterScreen
        pickerForm.ShowDialog()
        If pickerForm.DialogResult.HasValue Then
            If Trim(pickerForm.SelectedDirectoryNumber) = String.Empty OrElse pickerForm.SelectedDirectoryNumberGuid = Guid.Empty Then
                Exit Sub
            End If

            Dim newDirectory As AS5300.DataTransfer.Child.NewDirectory = m_newNumber.NewDirectory
            ' The chosen number goes into the bindable switch object and its listing GUID into
            ' both that object and the on-screen row, so the UI and the saved record agree.
            newDirectory.UserDirectoryNumber.Value = pickerForm.SelectedDirectoryNumber
            newDirectory.NumberPlanListingGuid = pickerForm.SelectedDirectoryNumberGuid

            Dim model As DataSet = DirectCast(Me.m_modelState.HashTable("DataSet"), DataSet)
            Dim currentRow As DataRow = model.Tables(0).Rows(0)
            currentRow("NumberPlanListingGuid") = pickerForm.SelectedDirectoryNumberGuid
        End If
    End Sub
#End Region

#Region "Notes"

    Private Property NoteHelper As Note.NoteManager

    ''' <summary>
    ''' Any previous note manager is disposed before a new one is made for each load, so only one is
    ''' tied to the notes control.
    ''' </summary>
    Private Sub LoadNotes()

        ObjectHelper.DisposeExistingObject(NoteHelper)

        NoteHelper = New Note.NoteManager(Me.NoteManagerControl1, Me.amcDetails.TableName)
        NoteHelper.LoadNotesAsync(Me.GuidFieldValue, IsNewRecord)

    End Sub

#End Region
End Class
