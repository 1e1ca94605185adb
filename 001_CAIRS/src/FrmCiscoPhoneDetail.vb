' Edits one VoIP phone record. The record's database row is shown in a grid, while the device's
' configuration is fetched from the switch, live or from a cache, and both are saved together with
' connectivity, accounting and equipment data. LoadDetails_AfterLoad either loads an existing set
' or, when a TDM-to-VoIP conversion object was given, first replaces or merges the model's DataSet
' row with converted data and then requests the switch template. Each switch request is an
' asynchronous WinController call carrying a ModelState with the DTO and a cached login. Its
' completion callback stores the result in LoadedAPITemplate, which later decides whether phone
' changes count and are saved. A system setting picks either enhanced customer codes or the older
' account management, and every accounting step branches on it.
Imports System.ComponentModel
Imports System.Windows
Imports Infragistics.Win.UltraWinDock
Imports Infragistics.Win.UltraWinGrid

Partial Public Class FrmCiscoPhoneDetail
    Inherits FrmGenericEditDetails
#Region "Private Data"
    ''' <summary>
    ''' Site of the phone. It is copied from the DTO whenever set data is loaded and from grid edits
    ''' of SiteGUID, and it is handed to the accounting and equipment controls before they load.
    ''' </summary>
    Private m_SiteGUID As Guid
    ''' <summary>
    ''' Each AddHandler made in code registers a matching removal lambda here, so runtime-attached
    ''' handlers can be detached together through this list.
    ''' </summary>
    Private m_frmCleanupMethods As New FormClosingMethodList(Me)
    ''' <summary>
    ''' Conversion input. It is Nothing for normal editing. When set, it changes IsNewRecord, the
    ''' load path in LoadDetails_AfterLoad, connectivity loading and the save model.
    ''' </summary>
    Private m_tdmToCiscoDetails As Unique.SwitchAPI.Foundation.Switch.TdmToVoipConversion.TdmToCisco
    ''' <summary>
    ''' Converted data returned by the server. While it is not Nothing, both completion callbacks
    ''' pass switch summary items through LoadCiscoTableWithTdmData before showing them.
    ''' </summary>
    Private m_tdmToCiscoAssociatedData As Unique.SwitchAPI.Foundation.Switch.TdmToVoipConversion.CiscoAssociatedList
    ''' <summary>
    ''' Created once and then kept, so repeated attempts to activate the site cell do not open
    ''' further notification windows.
    ''' </summary>
    Private m_frmShowError As FrmCoreProgressNotification
    ''' <summary>
    ''' True only while SaveCiscoSet reloads the record after a save. LoadDetails_AfterLoad then
    ''' just reloads the switch data and skips the rest of its steps.
    ''' </summary>
    Private SkipAfterLoad As Boolean
#End Region

    Public Sub New()
        ' The base receives a new action object for this record type. InitializeComponent must run
        ' before amcDetails is pointed at the grid and before any pane or control is touched
        ' below.
        MyBase.New(New Unique.CAIRS.Common.Actions.CiscoPhone, Nothing, False)
        InitializeComponent()
        Me.amcDetails = Me.amcCiscoPhone
        ForceLoadSync = True
        ' Only one accounting pane stays open. The other pane is closed and its control's events
        ' are never hooked, so the two modes never both react to account edits.
        If UsingEnhancedCustomerCodes() Then
            ' The enhanced layout is stored under its own key, so saved layouts for the two pane
            ' arrangements are kept apart.
            FormLayoutConfigKey = "CiscoPhoneEnhanced"
            Dim pane = UltraDockManager1.PaneFromControl(Me.grpAccountManagement)
            pane.Close()
            AddHandler grdCustomerCode.BeforeLoadCallAccounts, AddressOf Me.BeforeLoadCallAccounts
            AddHandler grdCustomerCode.AfterCustomerCodeTargetCellUpdate, AddressOf Accounting_AfterTargetCellUpdate
            ' The removal lambda refers to the same handler methods, so running it undoes exactly
            ' the two AddHandler calls above.
            m_frmCleanupMethods.Add(
                Sub()
                    RemoveHandler grdCustomerCode.BeforeLoadCallAccounts, AddressOf Me.BeforeLoadCallAccounts
                    RemoveHandler grdCustomerCode.AfterCustomerCodeTargetCellUpdate, AddressOf Accounting_AfterTargetCellUpdate
                End Sub)
        Else
            Dim pane = UltraDockManager1.PaneFromControl(Me.grpCustomerCode)
            pane.Close()
            AddHandler cntAccountsForCallRecords.BeforeLoadCallAccounts, AddressOf Me.BeforeLoadCallAccounts
            AddHandler cntAccountsForCallRecords.AfterAccountManagementTargetCellUpdate, AddressOf Accounting_AfterTargetCellUpdate
            m_frmCleanupMethods.Add(
                Sub()
                    RemoveHandler cntAccountsForCallRecords.BeforeLoadCallAccounts, AddressOf Me.BeforeLoadCallAccounts
                    RemoveHandler cntAccountsForCallRecords.AfterAccountManagementTargetCellUpdate, AddressOf Accounting_AfterTargetCellUpdate
                End Sub)
        End If
        Me.FormLayoutVersion = 9
        Me.FormLayoutUltraDockManager = UltraDockManager1

        ' The equipment control is hooked in both modes. It receives the same called-number list
        ' from BeforeLoadCallAccounts as the accounting controls.
        AddHandler cntEquipmentAndServices.BeforeLoadCallAccounts, AddressOf Me.BeforeLoadCallAccounts
        m_frmCleanupMethods.Add(
                Sub()
                    RemoveHandler cntEquipmentAndServices.BeforeLoadCallAccounts, AddressOf Me.BeforeLoadCallAccounts
                End Sub)
    End Sub

    Private ReadOnly Property UsingEnhancedCustomerCodes() As Boolean
        Get
            ' The setting is read on every access and is not cached. False is passed as the
            ' fallback value, so the older account management is used when the setting is absent.
            Return Unique.Framework.SystemSetting.LoadStandard.GetBoolean("Use Enhanced Customer Codes", False)
        End Get
    End Property

    Public Sub New(ByVal tdmToVoipDetails As Unique.SwitchAPI.Foundation.Switch.TdmToVoipConversion.TdmToCisco)
        ' The parameterless constructor runs first, so controls, panes and handlers exist before
        ' the conversion details are stored for LoadDetails_AfterLoad to read.
        MyClass.New()
        m_tdmToCiscoDetails = tdmToVoipDetails
    End Sub

#Region "Load Details"
    ''' <summary>
    ''' Runs after the base has loaded the record. The order is: conversion row replacement, then
    ''' connectivity, one switch request, then accounting, equipment and notes. A False from the
    ''' base stops everything.
    ''' </summary>
    Protected Overrides Function LoadDetails_AfterLoad(ByVal detailRecordGuid As System.Guid) As Boolean
        If Not MyBase.LoadDetails_AfterLoad(detailRecordGuid) Then Return False
        ' During the reload after a save, only the existing set is fetched again from the switch.
        ' Accounting, connectivity and notes keep their current state.
        If SkipAfterLoad Then
            Me.BeginLoadAPIExistingSet()
            Return True
        End If


        ' Conversion path. Initial values are set, the row is replaced or merged, and the
        ' dropdowns are reloaded for the changed row. A brand-new set then requests its template
        ' from the switch.
        If Not m_tdmToCiscoDetails Is Nothing Then
            Me.LoadInitialNonSwitchRelatedValuesForTdmToVoip(m_tdmToCiscoDetails)
            LoadNewSetForTdmToVoipConversion()
            LoadDropDowns()
            If Not m_tdmToCiscoDetails.UpdateExistingSet Then
                Me.BeginLoadAPIPhoneTemplate()
            End If
            ' The form is marked dirty, so HasChanges is True even before the user edits anything.
            Me.HasTdmToVoipChanges = True
        End If
        Me.LoadConnectivity()
        ' Exactly one switch request is sent. A converted new set gets only the template load
        ' above. A normal record, or a conversion into an existing set, gets the existing-set load
        ' here.
        If m_tdmToCiscoDetails Is Nothing OrElse m_tdmToCiscoDetails.UpdateExistingSet Then
            Me.BeginLoadAPIExistingSet()
        End If
        LoadCustomerCode()
        ' Accounting and equipment are skipped when a LoadException is already on their grids,
        ' such as the messages set by SetAccountingAndEquipmentInformationMessagesForTdmToVoip.
        If cntAccountsForCallRecords.grdCallNumberAccountHistory.LoadException Is Nothing Then
            LoadAccountManagement()
        End If
        If cntEquipmentAndServices.grdEquipmentAndServices.LoadException Is Nothing Then
            LoadEquipmentAndServices()
        End If
        LoadNotes()
        Return True
    End Function

    ''' <summary>
    ''' Called only on the conversion path, after the model row has been replaced or merged, so the
    ''' five lookup lists are reloaded against the new row.
    ''' </summary>
    Private Sub LoadDropDowns()
        amcDetails.LoadDropDown("SwitchGUID", False)
        amcDetails.LoadDropDown("PhoneTemplateGUID", False)
        amcDetails.LoadDropDown("PhoneModelGUID", False)
        amcDetails.LoadDropDown("SiteGUID", False)
        amcDetails.LoadDropDown("OrganizationGUID", False)
    End Sub

#Region "Existing/New Set"

    Private Sub LoadNewSetForTdmToVoipConversion()
        Try
            ' The selection and the loaded template are cleared, so HasChangesCiscoPhone reports
            ' False until switch data arrives again.
            m_selectedItem = Nothing
            Me.LoadedAPITemplate = Nothing
            ' This is a synchronous server call. Its result also drives the later merges in the
            ' completion callbacks.
            m_tdmToCiscoAssociatedData = Me.GetAssociatedCiscoData()
            Dim dto = m_tdmToCiscoAssociatedData.CiscoPhone
            ' A new set has its whole model row replaced by the converted DTO. An existing set
            ' keeps its row, and only values allowed by the Main group's overwrite list are merged
            ' in.
            If Not m_tdmToCiscoDetails.UpdateExistingSet Then
                ReplaceExistingDtoWithConvertedDtoInModelState(dto)
            Else
                Dim OverwriteFields = m_tdmToCiscoAssociatedData.GetOverwriteFieldsByFieldGroupName(Unique.SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.Cisco.GroupNames.Main_.ToString())
                UpdateExistingCiscoPhoneDtoWithAssociatedData(m_tdmToCiscoAssociatedData, OverwriteFields)
            End If
            ' The switch GUID from the conversion input replaces the DTO's own. An empty switch
            ' GUID raises a prompt, which the Catch below shows on the switch panels.
            Me.CleanupAfterAssociationsHaveBeenSet(dto, m_tdmToCiscoDetails.VoipData.SwitchGuid)
        Catch ex1 As Exception
            ' Errors are not rethrown. Both switch controls show the exception and the status
            ' reads as failed, while the rest of the form keeps loading.
            SetSwitchLoadException(ex1)
        End Try
    End Sub

    ''' <summary>
    ''' Works like the new-set branch of LoadNewSetForTdmToVoipConversion, but uses a details object
    ''' built by the caller and leaves m_selectedItem and LoadedAPITemplate untouched.
    ''' </summary>
    Private Sub LoadNewSetForAutoFill(ByVal autoFillDetails As Unique.SwitchAPI.Foundation.Switch.TdmToVoipConversion.TdmToCisco)
        Try
            m_tdmToCiscoAssociatedData = Me.GetAssociatedCiscoData(autoFillDetails)
            Dim dto = m_tdmToCiscoAssociatedData.CiscoPhone
            ReplaceExistingDtoWithConvertedDtoInModelState(dto)
            CleanupAfterAssociationsHaveBeenSet(dto, autoFillDetails.VoipData.SwitchGuid)
        Catch ex As Exception
            SetSwitchLoadException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Precondition for a usable converted set: a DTO must exist and must get a non-empty switch
    ''' GUID. On success the DTO's site becomes the form's site for accounting and equipment.
    ''' </summary>
    Private Sub CleanupAfterAssociationsHaveBeenSet(ByVal dtoCiscoAssociated As Unique.DTO.Table.CiscoPhone.DTOBasic, ByVal switchGuidFromAssociations As Guid)
        If dtoCiscoAssociated Is Nothing Then Throw New ApplicationException("CAIRS Cisco Data not available.  Unable to load data from switch.")
        dtoCiscoAssociated.SwitchGUID = switchGuidFromAssociations
        If dtoCiscoAssociated.SwitchGUID = Guid.Empty Then Throw New Unique.CoreBase.Exceptions.InformationMessageException("To create a new phone, please first select a switch and phone model.")
        m_SiteGUID = Unique.Utilities.GuidHelper.ObjectToGuid(dtoCiscoAssociated.SiteGUID)
    End Sub

    ''' <summary>
    ''' Merges converted values into the existing model row one database field at a time. The row
    ''' object is changed in place, so nothing has to be stored back into the model.
    ''' </summary>
    Private Sub UpdateExistingCiscoPhoneDtoWithAssociatedData(ByVal tdmToVoipData As Unique.SwitchAPI.Foundation.Switch.TdmToVoipConversion.CiscoAssociatedList, ByVal OverwriteFields As List(Of String))
        Dim tdm2VoipData As DataSet = DirectCast(Me.m_modelState.HashTable("DataSet"), DataSet)
        ' The record is assumed to be the first row of the first table in the model's DataSet.
        Dim row As DataRow = tdm2VoipData.Tables(0).Rows(0)
        Dim dtoCiscoPhone As Unique.DTO.Table.CiscoPhone.DTOBasic = tdmToVoipData.CiscoPhone
        Dim cp As New Unique.CAIRS.Common.Schema.CiscoPhone
        For Each field In cp.DBFields
            Dim fieldName = field.PermName
            Dim OverWriteField As Boolean = OverwriteFields.Contains(fieldName)
            ' Switch-side fields, plus the three fields in
            ' IsCairsFieldToSkipOnAddingToExistingSet, always keep the row's current value when
            ' converting into an existing set.
            If Me.IsSwitchRelatedField(fieldName) OrElse Me.IsCairsFieldToSkipOnAddingToExistingSet(fieldName) Then
                Continue For
            End If

            Dim existingValue = row(fieldName)
            Dim propertyType = field.DataType
            ' DTO property names drop the underscores of database field names. For example, field
            ' "Config_Menu_Password" is looked up as property "ConfigMenuPassword".
            Dim propInfo = dtoCiscoPhone.GetType().GetProperty(fieldName.Replace("_", ""))
            Dim valueToSave As Object = Nothing

            ' A converted value of Nothing leaves the existing column untouched, even when the
            ' field is in the overwrite list.
            If propInfo.GetValue(dtoCiscoPhone, Nothing) Is Nothing Then
                Continue For
            Else
                ' GetValue receives the existing text, the converted text and the overwrite list,
                ' and returns the value to keep. Guid columns are converted back from that text
                ' with ObjectToGuid.
                Select Case field.DataType
                    Case GetType(Guid)
                        valueToSave = Unique.Utilities.GuidHelper.ObjectToGuid(tdmToVoipData.GetValue(existingValue.ToString(), fieldName, propInfo.GetValue(dtoCiscoPhone, Nothing).ToString(), OverwriteFields))
                    Case Else
                        valueToSave = tdmToVoipData.GetValue(existingValue.ToString(), fieldName, propInfo.GetValue(dtoCiscoPhone, Nothing).ToString(), OverwriteFields)
                End Select
            End If
            row(fieldName) = valueToSave
        Next

    End Sub

    ''' <summary>
    ''' Builds a minimal conversion object holding only the association set and the chosen switch.
    ''' It has no TDM data, and the object is then used for autofill.
    ''' </summary>
    Friend Overrides Sub HandleAutoPopNewVoipSetFromAssocationSet(ByVal assocItems As Unique.SwitchAPI.Foundation.Switch.TdmToVoipConversion.AssociationSet, ByVal switchGuid As System.Guid)
        Dim ciscoDetails As New Unique.SwitchAPI.Foundation.Switch.TdmToVoipConversion.TdmToCisco
        ciscoDetails.AssocSet = assocItems
        ciscoDetails.VoipData = New Unique.SwitchAPI.Foundation.Switch.TdmToVoipConversion.VoipInfo
        ciscoDetails.VoipData.SwitchGuid = switchGuid
        LoadNewSetForAutoFill(ciscoDetails)
    End Sub

    ''' <summary>
    ''' Switch identity, site and model of an existing set are never overwritten by a conversion
    ''' merge.
    ''' </summary>
    Private Function IsCairsFieldToSkipOnAddingToExistingSet(ByVal fieldName As String) As Boolean
        Select Case fieldName
            Case Unique.CAIRS.Common.Schema.CiscoPhone.Fields.CUCM_GUID.ToString,
                Unique.CAIRS.Common.Schema.CiscoPhone.Fields.SiteGUID.ToString,
                Unique.CAIRS.Common.Schema.CiscoPhone.Fields.PhoneModelGUID.ToString
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Fields whose values belong to the switch configuration rather than to the database row. The
    ''' merge skips them.
    ''' </summary>
    Private Function IsSwitchRelatedField(ByVal fieldName As String) As Boolean
        Select Case fieldName
            Case Unique.CAIRS.Common.Schema.CiscoPhone.Fields.Access_Conversation_Unit.ToString,
            Unique.CAIRS.Common.Schema.CiscoPhone.Fields.Config_Menu_Password.ToString,
            Unique.CAIRS.Common.Schema.CiscoPhone.Fields.Diagnostic_Port.ToString,
            Unique.CAIRS.Common.Schema.CiscoPhone.Fields.DTMF_Removed.ToString,
            Unique.CAIRS.Common.Schema.CiscoPhone.Fields.Extension.ToString,
            Unique.CAIRS.Common.Schema.CiscoPhone.Fields.Interface.ToString,
            Unique.CAIRS.Common.Schema.CiscoPhone.Fields.SelPhoneTemplate.ToString,
            Unique.CAIRS.Common.Schema.CiscoPhone.Fields.SelDeviceSecurityProfile.ToString
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Fills a fresh row from the DTO, removes row 0 and appends the new row. The table must
    ''' already hold a row, because RemoveAt(0) throws on an empty collection.
    ''' </summary>
    Private Sub ReplaceExistingDtoWithConvertedDtoInModelState(ByVal dtoCiscoAssociated As Unique.DTO.Table.CiscoPhone.DTOBasic)
        Dim tdm2VoipData As DataSet = DirectCast(Me.m_modelState.HashTable("DataSet"), DataSet)
        Dim ttdm2VoipD As New Unique.CoreBase.DTO.Transfer.TransferFromDataSet(Of Unique.DTO.Table.CiscoPhone.DTOBasic)
        Dim row As DataRow = tdm2VoipData.Tables(0).NewRow
        ttdm2VoipD.TransferDTOToDataRow(dtoCiscoAssociated, row)
        tdm2VoipData.Tables(0).Rows.RemoveAt(0)
        tdm2VoipData.Tables(0).Rows.Add(row)
        Me.m_modelState.HashTable("DataSet") = tdm2VoipData
    End Sub

    ''' <summary>
    ''' Copies every non-Nothing DTO property, as text, into the grid's current field values. Here
    ''' properties are looked up by the field name unchanged, underscores included.
    ''' </summary>
    Private Sub SetCiscoPhoneFields(ByVal dtoCisco As Unique.DTO.Table.CiscoPhone.DTOBasic)
        Dim cp As New Unique.CAIRS.Common.Schema.CiscoPhone
        For Each field In cp.DBFields
            Dim propInfo = dtoCisco.GetType().GetProperty(field.PermName)
            Dim valueToLoad As Object = Nothing
            If propInfo.GetValue(dtoCisco, Nothing) IsNot Nothing Then
                valueToLoad = propInfo.GetValue(dtoCisco, Nothing).ToString()
            End If
            If Not valueToLoad Is Nothing Then
                amcDetails.CurrentFieldValue(field.PermName, False, False, False) = valueToLoad
            End If
        Next
    End Sub

    ''' <summary>
    ''' The request carries either the given details or, when called without an argument, the form's
    ''' own conversion details. The server returns the associations as a JSON string in "DTOList",
    ''' which Newtonsoft deserializes.
    ''' </summary>
    Private Function GetAssociatedCiscoData(Optional ByVal ciscoDetails As Unique.SwitchAPI.Foundation.Switch.TdmToVoipConversion.TdmToCisco = Nothing) As Unique.SwitchAPI.Foundation.Switch.TdmToVoipConversion.CiscoAssociatedList
        Dim mdl As New Unique.Utilities.ModelState("CiscoPhone.LIST.GetAssociatedCiscoData")
        If Not ciscoDetails Is Nothing Then
            mdl.HashTable("TdmToVoipData") = ciscoDetails
        Else
            mdl.HashTable("TdmToVoipData") = m_tdmToCiscoDetails
        End If
        WinController.TransferControl(mdl)
        Dim ccode As Unique.SwitchAPI.Foundation.Switch.TdmToVoipConversion.CiscoAssociatedList = Newtonsoft.Json.JsonConvert.DeserializeObject(Of Unique.SwitchAPI.Foundation.Switch.TdmToVoipConversion.CiscoAssociatedList)(mdl.HashTable("DTOList").ToString)
        Return ccode
    End Function

#End Region

#Region "Connectivity"
    ''' <summary>
    ''' When a conversion adds the phone to an existing assignment, connectivity is loaded by the
    ''' old TDM set's GUID keyed on SetGUID, with this record's GUID passed as the CiscoSetGUID
    ''' value. After a save, it always loads plainly by this record.
    ''' </summary>
    Private Sub LoadConnectivity(Optional ByVal afterSave As Boolean = False)
        If Not afterSave AndAlso Not m_tdmToCiscoDetails Is Nothing AndAlso m_tdmToCiscoDetails.UpdateAssignmentRecord Then
            Me.cntConnectivity.LoadByRecordGuidAsync(m_tdmToCiscoDetails.TdmData.ConfiguredSetDevice.GUID, Unique.CAIRS.Common.Schema.Assignment.Fields.SetGUID, Me.GuidFieldValue, Unique.CAIRS.Common.Schema.Assignment.Fields.CiscoSetGUID)
        Else
            Me.cntConnectivity.LoadByRecordGuidAsync(Me.GuidFieldValue, Unique.CAIRS.Common.Schema.Assignment.Fields.CiscoSetGUID, Guid.Empty, Nothing)
        End If
    End Sub
#End Region

#Region "Accounting"
    ''' <summary>
    ''' Only in the non-enhanced mode. The site must be set on the control before LoadData, because
    ''' LoadData runs right after.
    ''' </summary>
    Private Sub LoadAccountManagement()
        If UsingEnhancedCustomerCodes() Then
            Return
        End If
        Me.cntAccountsForCallRecords.AllChargesCaption = "All Charges"
        Me.cntAccountsForCallRecords.IncludeAllChargeTypes = True
        cntAccountsForCallRecords.SetSiteGUID(m_SiteGUID)
        Me.cntAccountsForCallRecords.LoadData(Me.BilledAssignmentGUIDInModel)
    End Sub

    ''' <summary>
    ''' Only in the enhanced mode. The grid obtains site and organization through
    ''' ProvideRelatedAccountingData while it loads.
    ''' </summary>
    Private Sub LoadCustomerCode()
        If Not UsingEnhancedCustomerCodes() Then
            Return
        End If
        grdCustomerCode.LoadDataAsync()
    End Sub
#End Region

#Region "Equipment and Services"
    Private Sub LoadEquipmentAndServices()
        ' m_LoadEquipmentAndServicesData is cleared for conversions, so this block is skipped in
        ' that case. Otherwise the site prompt is set first, and then the site and an empty GUID
        ' are handed to the control.
        If m_LoadEquipmentAndServicesData Then
            cntEquipmentAndServices.SetException(New Unique.CoreBase.Exceptions.InformationMessageException("Please select site before proceeding"))
            cntEquipmentAndServices.SetSiteGUID(Me.m_SiteGUID)
            cntEquipmentAndServices.LoadData(Guid.Empty)
        End If
    End Sub
#End Region

#End Region

#Region "Load API Existing Set"

#Region "Public Interface"

    ''' <summary>
    ''' Requests a fresh sync of the saved set. Unlike BeginLoadAPIExistingSet, it does not check
    ''' for empty CUCMGUID or switch GUID, does not send a cache flag and does not clear
    ''' LoadedAPITemplate. Its result comes back through LoadAPIExistingSetCompleted.
    ''' </summary>
    Public Sub SyncThisPhone()
        Try
            ' The user is warned only when switch-side phone data is dirty. Choosing Cancel
            ' abandons the sync.
            If Me.HasChangesCiscoPhone Then
                Dim answer As DialogResult = DisplayMessage.Show("The record has been modified.  Unsaved changes will be lost, are you OK with that?", "Warning", MessageBoxButtons.OKCancel)
                If answer = DialogResult.Cancel Then
                    Exit Sub
                End If
            End If
            Dim dto As Unique.DTO.Table.CiscoPhone.DTOBasic = Unique.SwitchAPI.Cisco.CiscoDTO.GetFirst(Me.DataSetInModel)
            Me.SetSwitchLoadException(New Unique.CoreBase.Exceptions.InformationMessageException("Loading data . . ."))
            UpdatePhoneStatus("Loading Set Data ...")
            Dim mdl As New Unique.Utilities.ModelState("CiscoPhone.SELECT.SinglePhoneSync")
            ' The cached login for this switch is attached to the request.
            ' ManageSwitchLoginFailureIfAny clears it if the request fails.
            FrmSwitchLogin.SetCachedLogin(dto.SwitchGUID, mdl)
            mdl.HashTable("DTOSingle") = dto
            WinController.TransferControlAsync(mdl, AddressOf LoadAPIExistingSetCompleted)
        Catch ex As Exception
            Me.SetSwitchLoadException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Yes saves before reloading, No discards the changes, and Cancel leaves everything as it is.
    ''' shouldLoadFromCache is passed on as an explicit value.
    ''' </summary>
    Public Sub BeginReloadAPIExistingSet(shouldLoadFromCache As Boolean)
        If Me.HasChangesCiscoPhone Then
            Dim answer As DialogResult = DisplayMessage.Show("The record has been modified.  Save changes before reloading?", "Save Changes", MessageBoxButtons.YesNoCancel)
            If answer = DialogResult.Cancel Then
                Exit Sub
            ElseIf answer = DialogResult.Yes Then
                Me.SaveDetails()
            End If
        End If
        Me.BeginLoadAPIExistingSet(shouldLoadFromCache)
    End Sub

#End Region

    ''' <summary>
    ''' When shouldLoadFromCache is Nothing, the cache key is left out of the request entirely
    ''' rather than being sent as False.
    ''' </summary>
    Private Sub BeginLoadAPIExistingSet(Optional ByVal shouldLoadFromCache As Boolean? = Nothing)
        Try
            m_selectedItem = Nothing
            Me.LoadedAPITemplate = Nothing
            Dim dto As Unique.DTO.Table.CiscoPhone.DTOBasic = Unique.SwitchAPI.Cisco.CiscoDTO.GetFirst(Me.DataSetInModel)
            If dto Is Nothing Then Throw New ApplicationException("CAIRS Cisco Data not available.  Unable to load data from switch.")
            ' Both GUIDs are required. For example, a phone whose CUCMGUID is empty gets the
            ' select-switch-and-model prompt instead of a switch request.
            If dto.CUCMGUID = Guid.Empty OrElse dto.SwitchGUID = Guid.Empty Then Throw New Unique.CoreBase.Exceptions.InformationMessageException("To create a new phone, please first select a switch and phone model.")
            m_SiteGUID = Unique.Utilities.GuidHelper.ObjectToGuid(dto.SiteGUID)
            Me.SetSwitchLoadException(New Unique.CoreBase.Exceptions.InformationMessageException("Loading data . . ."))
            UpdatePhoneStatus("Loading Set Data ...")
            Dim mdl As New Unique.Utilities.ModelState("CiscoPhone.SELECT.LoadAPIExistingSet")
            FrmSwitchLogin.SetCachedLogin(dto.SwitchGUID, mdl)
            mdl.HashTable("DTOSingle") = dto
            ' The cache flag is sent only when a caller chose one. LoadDetails_AfterLoad passes
            ' none.
            If shouldLoadFromCache.HasValue Then mdl.HashTable("SwitchAPICache.LoadFromCache") = shouldLoadFromCache.Value
            WinController.TransferControlAsync(mdl, AddressOf LoadAPIExistingSetCompleted)
        Catch ex As Exception
            Me.SetSwitchLoadException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The last successful switch model state. It is Nothing while loading or after a failure,
    ''' which makes IsAPIDataLoaded, and therefore HasChangesCiscoPhone, False.
    ''' </summary>
    Private Property LoadedAPITemplate As Unique.Utilities.ModelState

    ''' <summary>
    ''' Shared completion for existing-set loads, syncs, template loads and login retries. Every
    ''' step runs in order, and any exception ends on the switch panels.
    ''' </summary>
    Private Sub LoadAPIExistingSetCompleted(ByVal sender As Object, ByVal p_modelState As Unique.Utilities.ModelState)
        Try
            ' The asynchronous reply may arrive after the form has been closed.
            If Me.IsDisposed Then Exit Sub
            ' When the user logs in again, the same request is re-sent with this callback, so the
            ' real result comes back here later.
            If ManageSwitchLoginFailureIfAny(p_modelState) Then Exit Sub
            ' Called on success too, with Nothing. Its error status text is overwritten below once
            ' the load succeeds.
            Me.SetSwitchLoadException(p_modelState.Exception)
            If p_modelState.Exception IsNot Nothing Then Exit Sub
            ' For conversions, TDM data is merged into the summary items by the server before any
            ' control sees them.
            If m_tdmToCiscoAssociatedData IsNot Nothing Then
                Dim ssd As Unique.SwitchAPI.Foundation.MasterSwitchSummaryData = TryCast(p_modelState.HashTable("MasterSwitchSummaryData"), Unique.SwitchAPI.Foundation.MasterSwitchSummaryData)
                Dim tmp = LoadCiscoTableWithTdmData(ssd.Items)
                ssd.Items = tmp
                p_modelState.HashTable("MasterSwitchSummaryData") = ssd
            End If
            cntDeviceSummaryList.Initialize(p_modelState)
            ' Read-only is set before Initialize, so the information control is built in the right
            ' mode.
            CiscoSwitchInformationControl1.IsReadOnly = CheckIfPhoneReadOnly(p_modelState)
            CiscoSwitchInformationControl1.Initialize(p_modelState)
            ' Stored before the cache check, because CheckIfPhoneIsFromCache without an argument
            ' reads LoadedAPITemplate.
            LoadedAPITemplate = p_modelState
            If CheckIfPhoneIsFromCache() Then
                UpdatePhoneFromCacheInUI(p_modelState)
            Else
                UpdatePhoneStatus("Set loaded from CUCM live data")
            End If
        Catch ex As Exception
            Me.SetSwitchLoadException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Synchronous server call. The associations travel as JSON. NewVoipNumber is an empty string
    ''' when no conversion details exist, which is the case for autofill.
    ''' </summary>
    Private Function LoadCiscoTableWithTdmData(ssItems As List(Of Unique.SwitchAPI.Foundation.SwitchSummaryItem)) As List(Of Unique.SwitchAPI.Foundation.SwitchSummaryItem)
        Dim mdl As New Unique.Utilities.ModelState("TdmToVoipConversion.INSERT.InsertAssociatedDataIntoCiscoSet")
        mdl.HashTable("Associations") = Newtonsoft.Json.JsonConvert.SerializeObject(m_tdmToCiscoAssociatedData)
        mdl.HashTable("SwitchSummaryItems") = ssItems
        If Not m_tdmToCiscoDetails Is Nothing Then
            mdl.HashTable("NewVoipNumber") = m_tdmToCiscoDetails.VoipData.NewVoipNumber
        Else
            mdl.HashTable("NewVoipNumber") = String.Empty
        End If
        WinController.TransferControl(mdl)
        ' The server returns the adjusted list under the same key. That list, not the argument, is
        ' returned.
        ssItems = DirectCast(mdl.HashTable("SwitchSummaryItems"), List(Of Unique.SwitchAPI.Foundation.SwitchSummaryItem))
        Return ssItems
    End Function

    ''' <summary>
    ''' Each timestamp is appended only when its value converts to a date.
    ''' </summary>
    Private Sub UpdatePhoneFromCacheInUI(ByVal p_modelState As Unique.Utilities.ModelState)
        Dim fromCacheMessage As String = "Set is loaded from database cache.  Cached data is not editable."
        Dim lastSync = Unique.Utilities.ConvHelper.TryDate(p_modelState.HashTable("Last_Sync_Time"))
        If lastSync IsNot Nothing Then fromCacheMessage &= "  Last Sync Time: " & lastSync.Value.ToString()
        Dim lastCompare = Unique.Utilities.ConvHelper.TryDate(p_modelState.HashTable("Last_Compare_Time"))
        If lastCompare IsNot Nothing Then fromCacheMessage &= "  Last Comparison Time: " & lastCompare.Value.ToString()
        UpdatePhoneStatus(fromCacheMessage)
    End Sub

    ''' <summary>
    ''' Returns True only when the failure is a switch connection error and the user logged in
    ''' again, in which case the request has already been re-sent. Other exceptions reach the end of
    ''' the function, which returns the default False.
    ''' </summary>
    Private Function ManageSwitchLoginFailureIfAny(ByVal p_modelState As Unique.Utilities.ModelState) As Boolean
        If p_modelState.Exception Is Nothing Then Return False
        Dim dto As Unique.DTO.Table.CiscoPhone.DTOBasic = Unique.SwitchAPI.Cisco.CiscoDTO.GetFirst(Me.DataSetInModel)
        ' The cached login is dropped on any exception, so the next request does not reuse
        ' credentials that may be bad.
        FrmSwitchLogin.ClearCachedLogin(dto.SwitchGUID)
        If Unique.CoreBase.Exceptions.SwitchConnectionException.ContainsMatchingType(p_modelState.Exception) Then
            ' The login was cancelled, so False lets the caller show the original exception.
            If Not FrmSwitchLogin.ShowLogin(p_modelState, Me) Then Return False
            ' The exception is cleared, so the re-sent model state is not treated as failed when
            ' it completes.
            p_modelState.Exception = Nothing
            WinController.TransferControlAsync(p_modelState, AddressOf LoadAPIExistingSetCompleted)
            Return True
        End If
    End Function

    Private Sub UpdatePhoneStatus(ByVal text As String)
        Me.UpdateStatusPanelText("PhoneStatus", text)
    End Sub

    ''' <summary>
    ''' Cached data is always read-only. Live data is editable only when the user's privileges allow
    ''' the insert or update action for this record.
    ''' </summary>
    Private Function CheckIfPhoneReadOnly(Optional ByVal p_modelState As Unique.Utilities.ModelState = Nothing) As Boolean
        If CheckIfPhoneIsFromCache(p_modelState) Then Return True

        Return Not Unique.Framework.SystemSetting.Data.ApplicationData.Privileges.ActionAllowed(SavePhoneActionKey)
    End Function

    Private Function CheckIfPhoneIsFromCache(Optional ByVal p_modelState As Unique.Utilities.ModelState = Nothing) As Boolean
        ' With no argument, the last loaded switch state is checked.
        If p_modelState Is Nothing Then p_modelState = Me.LoadedAPITemplate
        Return Unique.SwitchAPI.Foundation.Switch.ModelHelper.IsFromCache(p_modelState)
    End Function

    Private Function SwitchCacheOption() As Unique.DTO.Table.Switch.CacheBehavior
        Return Unique.SwitchAPI.Foundation.Switch.ModelHelper.GetCacheBehavior(Me.LoadedAPITemplate)
    End Function

    ''' <summary>
    ''' The same key drives both the privilege check in CheckIfPhoneReadOnly and the server action
    ''' in SaveCiscoSet, so permission and save always match.
    ''' </summary>
    Private ReadOnly Property SavePhoneActionKey As String
        Get
            If amcCiscoPhone.IsNewRecord Then
                Return "CiscoPhone.INSERT"
            Else
                Return "CiscoPhone.UPDATE"
            End If
        End Get
    End Property

    Private Sub amcCiscoPhone_GridAfterCellUpdate(ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles amcCiscoPhone.GridAfterCellUpdate
        Me.HandleFieldsUpdate(e.Cell.Column.Key, e.Cell.Value)
    End Sub

    ''' <summary>
    ''' Changing the model reloads the template and the association set for the new value. Changing
    ''' the template or security profile reloads the template. Changing the site refreshes
    ''' m_SiteGUID and reloads all three site-dependent sections.
    ''' </summary>
    Private Sub HandleFieldsUpdate(fieldName As String, value As Object)
        Select Case fieldName
            Case Unique.CAIRS.Common.Schema.CiscoPhone.Fields.PhoneModelGUID.ToString
                Me.BeginLoadAPIPhoneTemplate()
                Me.LoadLinkedAssociationSetOnNewVoIPBuild(Unique.Utilities.GuidHelper.ObjectToGuid(value), "CiscoPhone.LIST.GetAssociationItemsBySwitchGuid")
            Case Unique.CAIRS.Common.Schema.CiscoPhone.Fields.SelPhoneTemplate.ToString
                Me.BeginLoadAPIPhoneTemplate()
            Case Unique.CAIRS.Common.Schema.CiscoPhone.Fields.SelDeviceSecurityProfile.ToString
                Me.BeginLoadAPIPhoneTemplate()
            Case Unique.CAIRS.Common.Schema.CiscoPhone.Fields.SiteGUID.ToString
                m_SiteGUID = Unique.Utilities.GuidHelper.ObjectToGuid(value)
                LoadAccountManagement()
                LoadCustomerCode()
                LoadEquipmentAndServices()
        End Select
    End Sub

    Private Sub amcCiscoPhone_GridBeforeCellActivate(sender As Object, e As Infragistics.Win.UltraWinGrid.CancelableCellEventArgs) Handles amcCiscoPhone.GridBeforeCellActivate
        ' Compares the column key with the SiteGUID field name. Once accounting or equipment has
        ' unsaved changes, the site cell cannot be activated.
        If e.Cell.Column.Key = Unique.CAIRS.Common.Schema.CellPhoneMain.Fields.SiteGUID.ToString Then
            If cntEquipmentAndServices.HasChanges OrElse cntAccountsForCallRecords.HasChanges Then
                ' The notification is shown only the first time. Later attempts are still
                ' cancelled, just silently.
                If m_frmShowError Is Nothing Then
                    m_frmShowError = New FrmCoreProgressNotification
                    m_frmShowError.ShowMessage("Cannot edit site after editing 'Account' or 'Equipment/Services'.", "Record must be saved")
                    m_frmShowError.Show()
                End If
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Requests the switch template for the chosen model, template and security profile. Its result
    ''' takes the same completion path as an existing-set load.
    ''' </summary>
    Private Sub BeginLoadAPIPhoneTemplate()
        Try
            Me.LoadedAPITemplate = Nothing
            Dim dto As Unique.DTO.Table.CiscoPhone.DTOBasic = Unique.SwitchAPI.Cisco.CiscoDTO.GetFirst(Me.DataSetInModel)
            If dto Is Nothing Then Throw New ApplicationException("CAIRS Cisco Data not available.  Unable to load data from switch.")
            Dim currentDeviceClass = Unique.DTO.Table.CiscoPhone.Translate.GetDeviceClass(dto)
            ' Template definitions need no template from the switch. LoadedAPITemplate stays
            ' Nothing, so phone changes are not detected for them.
            If currentDeviceClass = Unique.DTO.Table.CiscoPhone.DeviceClass.Cisco_Phone_Template_Definition Then Exit Sub
            If dto.SwitchGUID = Guid.Empty Then Throw New Unique.CoreBase.Exceptions.InformationMessageException("Please select a switch.")
            ' The model is checked before the template, and only the first missing value is
            ' reported.
            If dto.PhoneModelGUID = Guid.Empty Then
                Throw New Unique.CoreBase.Exceptions.InformationMessageException("Please select a phone model.")
            ElseIf dto.PhoneTemplateGUID = Guid.Empty Then
                Throw New Unique.CoreBase.Exceptions.InformationMessageException("Please select a phone template.")
            End If
            Me.SetSwitchLoadException(New Unique.CoreBase.Exceptions.InformationMessageException("Loading template from switch . . ."))
            Dim mdl As New Unique.Utilities.ModelState("CiscoPhone.UPDATE.LoadAPIPhoneTemplate")
            FrmSwitchLogin.SetCachedLogin(dto.SwitchGUID, mdl)
            mdl.HashTable("DTOSingle") = dto
            WinController.TransferControlAsync(mdl, AddressOf LoadAPIExistingSetCompleted)
        Catch ex As Exception
            Me.SetSwitchLoadException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The same exception goes to both switch controls, and the status always shows the failure
    ''' text. Callers that pass a progress message have that text replaced on success.
    ''' </summary>
    Private Sub SetSwitchLoadException(ByVal ex As Exception)
        If Me.IsDisposed Then Exit Sub
        cntDeviceSummaryList.LoadException = ex
        CiscoSwitchInformationControl1.LoadException = ex
        UpdatePhoneStatus("Error: Failed to load set data")
    End Sub

    ''' <summary>
    ''' Copies the called numbers stored under "DTOList" in the form's model into the event's list.
    ''' When nothing is stored there, nothing is added.
    ''' </summary>
    Private Sub BeforeLoadCallAccounts(ByVal sender As Object, ByVal e As CAIRS.BeforeLoadCallAccountsEventArgs)
        Dim lsNums As List(Of Unique.CAIRS.Common.Helpers.DTOBasic.Billing.CalledNumberAppearanceInfo) = Me.ModelState.HashTable("DTOList")
        If lsNums Is Nothing Then Exit Sub
        For Each calledNum In lsNums
            e.LstNumbersToLoad.Add(calledNum)
        Next
    End Sub

    ''' <summary>
    ''' Account edits keep the grid's organization GUID in sync. The account source type follows the
    ''' customer-code setting.
    ''' </summary>
    Private Sub Accounting_AfterTargetCellUpdate(sender As Object, e As Unique.CoreBase.Binding.General.TargetCellUpdatedEventArgs)
        Dim sourceType As UIHelper.Account.OrganizationSyncHelper.AccountSource
        If UsingEnhancedCustomerCodes() Then
            sourceType = UIHelper.Account.OrganizationSyncHelper.AccountSource.CustomerCode
        Else
            sourceType = UIHelper.Account.OrganizationSyncHelper.AccountSource.CallAccount
        End If
        Dim orgGuidFieldName As String = Unique.CAIRS.Common.Schema.CellPhoneMain.Fields.OrganizationGUID.ToString
        UIHelper.Account.OrganizationSyncHelper.UpdateOrgGuidFromAccountManagementChange(Me.amcDetails, orgGuidFieldName, e, sourceType)
    End Sub

    ''' <summary>
    ''' Supplies the grid's current site and organization as nullable GUIDs, so empty cells arrive
    ''' as Nothing.
    ''' </summary>
    Private Sub grdCustomerCode_ProvideRelatedAccountingData(sender As Object, e As BilledAssignmentCustomerCodeManagementControl.RelatedAccountingData) Handles grdCustomerCode.ProvideRelatedAccountingData
        e.SiteGuid = Unique.Utilities.GuidHelper.ObjectToNullableGuid(amcCiscoPhone.CurrentFieldValue("SiteGUID", True, False, False))
        e.OrgGuid = Unique.Utilities.GuidHelper.ObjectToNullableGuid(amcCiscoPhone.CurrentFieldValue("OrganizationGUID", True, False, False))
    End Sub

#End Region

#Region "Form/base overrides"
    ''' <summary>
    ''' Checks stop at the first True: base, accounting or customer codes depending on the mode,
    ''' equipment, connectivity, phone data, then the conversion flag.
    ''' </summary>
    Public Overrides ReadOnly Property HasChanges() As Boolean
        Get
            If MyBase.HasChanges Then Return True
            Dim result As Boolean = False
            If Not result Then
                If Me.UsingEnhancedCustomerCodes Then
                    result = Me.grdCustomerCode.HasChanges()
                Else
                    result = Me.cntAccountsForCallRecords.HasChanges()
                End If
            End If
            If Not result Then result = Me.cntEquipmentAndServices.HasChanges()
            If Not result Then result = Me.cntConnectivity.HasChanges()
            If Not result Then result = Me.HasChangesCiscoPhone
            If Not result Then result = Me.HasTdmToVoipChanges
            Return result
        End Get
    End Property

    ''' <summary>
    ''' Cached or read-only data, or a form with no switch data loaded, never counts as changed. The
    ''' save prompts and the switch save are then skipped.
    ''' </summary>
    Private ReadOnly Property HasChangesCiscoPhone() As Boolean
        Get
            If CheckIfPhoneReadOnly() Then Return False
            If Not IsAPIDataLoaded() Then Return False
            If amcCiscoPhone.HasChanges OrElse cntDeviceSummaryList.HasChanges Then Return True
            Return False
        End Get
    End Property
#End Region

#Region "Save Details"
    ''' <summary>
    ''' Returns True whenever there is nothing to save, so SaveDetails continues to the next step.
    ''' </summary>
    Private Function SaveCustomerCode() As Boolean
        If Not Me.UsingEnhancedCustomerCodes Then Return True
        If Not Me.grdCustomerCode.HasChanges Then Return True
        Return Me.grdCustomerCode.SaveData()
    End Function

    ''' <summary>
    ''' For conversions, both sections are disabled and show a message.
    ''' m_LoadEquipmentAndServicesData is cleared and the grids get LoadExceptions, so
    ''' LoadDetails_AfterLoad and LoadEquipmentAndServices skip loading them.
    ''' </summary>
    Friend Overrides Sub SetAccountingAndEquipmentInformationMessagesForTdmToVoip()
        Me.cntEquipmentAndServices.grdEquipmentAndServices.LoadException = New Unique.CoreBase.Exceptions.InformationMessageException("Equipment information is being converted from a TDM set.  This information will be available after the set is saved and reloaded.")
        Me.cntEquipmentAndServices.Enabled = False
        Me.cntEquipmentAndServices.grdEquipmentAndServices.BringToFront()
        m_LoadEquipmentAndServicesData = False
        cntAccountsForCallRecords.grdCallNumberAccountHistory.LoadException = New Unique.CoreBase.Exceptions.InformationMessageException("Accounting information is being converted from a TDM set.  This information will be available after the set is saved and reloaded.")
        cntAccountsForCallRecords.Enabled = False
        cntAccountsForCallRecords.grdCallNumberAccountHistory.BringToFront()
    End Sub

    Private Function SaveAccountManagement() As Boolean
        ' Accounting converted from a TDM set is saved through the conversion object instead of
        ' the accounting control.
        If Me.SaveTdmToVoipAccounting AndAlso m_tdmToCiscoDetails IsNot Nothing Then
            Return m_tdmToCiscoDetails.SaveVoipAccounting(False)
        Else
            If Me.UsingEnhancedCustomerCodes Then Return True
            If Not Me.cntAccountsForCallRecords.HasChanges Then Return True
            Return Me.cntAccountsForCallRecords.SaveData()
        End If
    End Function

    Private Function SaveEquipmentAndServices() As Boolean
        If Not Me.cntEquipmentAndServices.HasChanges Then Return True
        Return Me.cntEquipmentAndServices.SaveData()
    End Function

    Private Function SaveConnectivity() As Boolean
        If Not Me.cntConnectivity.HasChanges Then Return True
        ' After a successful save, the extra record is cleared and connectivity is reloaded with
        ' afterSave set, so it no longer uses the conversion's TDM set key.
        If Me.cntConnectivity.SaveDetails(False) Then
            Me.cntConnectivity.ClearAdditionalRecord()
            Me.LoadConnectivity(True)
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Order matters: a new record must have phone changes, the active cell is committed before the
    ''' DTO is read, required fields are checked, the save runs synchronously, and then the record
    ''' reloads with SkipAfterLoad set.
    ''' </summary>
    Private Function SaveCiscoSet() As Boolean
        Dim changedPhone As Boolean = Me.HasChangesCiscoPhone
        If amcCiscoPhone.IsNewRecord Then
            If Not changedPhone Then
                Throw New Unique.CoreBase.Exceptions.InformationMessageException("Phone information needs to be updated to add a new phone.")
            End If
        End If
        amcCiscoPhone.UpdateActiveCell()
        If changedPhone Then cntDeviceSummaryList.AllRequiredFieldsHaveValue(True)
        Dim dto As Unique.DTO.Table.CiscoPhone.DTOBasic = Unique.SwitchAPI.Cisco.CiscoDTO.GetFirst(Me.DataSetInModel)
        ' An empty site is saved as Nothing rather than as an all-zero GUID.
        If dto.SiteGUID = Guid.Empty Then
            dto.SiteGUID = Nothing
        End If
        Me.VerifyRequiredFieldsFilledOut(dto)
        Dim mdl As New Unique.Utilities.ModelState(SavePhoneActionKey)
        mdl.HashTable("DTOSingle") = dto
        mdl.HashTable("AssignmentGUID") = Me.ModelState.HashTable("AssignmentGUID")
        If Not m_tdmToCiscoDetails Is Nothing Then
            mdl.HashTable("FromTdmToVoip") = Boolean.TrueString
            mdl.HashTable("AddToExistingAssignmentRecord") = m_tdmToCiscoDetails.UpdateAssignmentRecord
            ' The old assignment is sent only when one was recorded.
            If m_OldAssignmentGuid <> Guid.Empty Then mdl.HashTable("OldAssignment") = m_OldAssignmentGuid
        End If

        If amcDetails.WorkOrderGUID <> Guid.Empty Then
            mdl.HashTable("WorkOrderGUID") = amcDetails.WorkOrderGUID
            mdl.HashTable("WorkOrderNumber") = amcDetails.WorkOrderNumber
        End If

        ' The switch payload and login are added only when phone data changed. Otherwise only the
        ' database row is saved.
        If changedPhone Then
            cntDeviceSummaryList.PopulateInsertUpdateModel(mdl)
            FrmSwitchLogin.SetCachedLogin(dto.SwitchGUID, mdl)
        End If

        WinController.TransferControl(mdl)
        Try
            ' The Finally resets the flag even if the reload throws. Otherwise later loads would
            ' keep skipping most of LoadDetails_AfterLoad.
            SkipAfterLoad = True
            LoadDetails(dto.GUID)
        Finally
            SkipAfterLoad = False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Sections are saved in a fixed order and the sequence stops at the first False. Equipment is
    ''' skipped while conversion accounting is pending. The conversion flags are cleared only after
    ''' every step and the after-save step have run.
    ''' </summary>
    Public Overrides Function SaveDetails(Optional ByVal manageErrorsInternally As Boolean = True, Optional ByVal validateData As Boolean = True) As Boolean
        Try
            NoteHelper.IsNewRecord = False
            If Not Me.SaveCiscoSet() Then Return False
            If Not Me.SaveConnectivity() Then Return False
            If Not Me.SaveAccountManagement() Then Return False
            If Not Me.SaveCustomerCode() Then Return False
            If Not Me.SaveTdmToVoipAccounting Then
                If Not Me.SaveEquipmentAndServices() Then Return False
            End If
            Dim returnVal As Boolean = SaveDetails_AfterSave()
            Me.HasTdmToVoipChanges = False
            Me.SaveTdmToVoipAccounting = False
            Return returnVal
        Catch ex As Exception
            ' With internal handling, the error is shown and False is returned. Otherwise the
            ' exception goes to the caller.
            If manageErrorsInternally = True Then
                DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
                Return False
            Else
                Throw ex
            End If
        End Try
    End Function

    ''' <summary>
    ''' Only the switch is required here. The message names the single missing field.
    ''' </summary>
    Private Sub VerifyRequiredFieldsFilledOut(ByVal dto As Unique.DTO.Table.CiscoPhone.DTOBasic)
        Dim missingFields As String = String.Empty
        Dim currentDeviceClass = Unique.DTO.Table.CiscoPhone.Translate.GetDeviceClass(dto)
        If Unique.Utilities.GuidHelper.IsGuidValueEmpty(dto.SwitchGUID) Then missingFields = "Switch"
        If Not String.IsNullOrEmpty(missingFields) Then
            Throw New Unique.Utilities.UniqueException("the following required field has not been filled out: " & missingFields)
        End If
    End Sub
#End Region

    Private Function IsAPIDataLoaded() As Boolean
        Return LoadedAPITemplate IsNot Nothing
    End Function

    ''' <summary>
    ''' The parent main form is passed to both controls on every reparenting. TryCast gives Nothing
    ''' when the parent is not a FrmGenericEditMain.
    ''' </summary>
    Private Sub FrmCiscoPhoneDetail_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ParentChanged
        Me.cntEquipmentAndServices.FrmMain = TryCast(Me.ParentForm, FrmGenericEditMain)
        Me.cntAccountsForCallRecords.FrmMain = TryCast(Me.ParentForm, FrmGenericEditMain)
    End Sub

    ''' <summary>
    ''' Which accounting grid is exported depends on the same setting that chose which pane stays
    ''' open.
    ''' </summary>
    Protected Overrides Sub GetExportObjects_AddObjects(ByVal lstExport As System.Collections.Generic.List(Of Unique.CAIRS.Common.ExportBase.ExportableBaseObject))
        MyBase.GetExportObjects_AddObjects(lstExport)
        lstExport.Add(New CAIRS.ControlUtilities.Export.ExportableObject(cntConnectivity.amcDetails, "Connectivity"))
        lstExport.Add(New CAIRS.ControlUtilities.Export.ExportableObject(cntConnectivity.uGrid, "Connection Path"))
        lstExport.Add(New CAIRS.ControlUtilities.Export.ExportableObject(cntEquipmentAndServices.grdEquipmentAndServices, "Equipment and Services"))
        If UsingEnhancedCustomerCodes() Then
            lstExport.Add(New CAIRS.ControlUtilities.Export.ExportableObject(grdCustomerCode.grdAccounting, "Customer Code Management"))
        Else
            lstExport.Add(New CAIRS.ControlUtilities.Export.ExportableObject(cntAccountsForCallRecords.grdCallNumberAccountHistory, "Account Management"))
        End If
    End Sub

    Private Sub cntDeviceSummaryList_DeleteItemClicked(sender As Object, e As Unique.CAIRS.UI.SwitchAPI.DeviceSummaryListControl.DeleteItemClickedEventArgs) Handles cntDeviceSummaryList.DeleteItemClicked
        ' Only details that implement IDeletableRecord can be flagged. They are marked deleted
        ' rather than removed, and the information control is refreshed.
        Dim deletableRecord = TryCast(e.SummaryItem.Detail, Unique.Bindable.IDeletableRecord)
        If deletableRecord Is Nothing Then
            DisplayMessage.Show("This record is not deletable.", "Error")
        Else
            deletableRecord.IsDeleted = True
            Me.CiscoSwitchInformationControl1.Initialize(e.SummaryItem)
        End If
    End Sub

#Region "Load Switch Detail"
    ''' <summary>
    ''' Maps a per-request GUID to the summary item waiting for its detail. It is used to match each
    ''' asynchronous reply to its item and to skip duplicate requests.
    ''' </summary>
    Private m_dictPendingLoad As New Dictionary(Of Guid, Unique.SwitchAPI.Foundation.SwitchSummaryItem)
    ''' <summary>
    ''' The item clicked last. The directory number picker and GetActiveNumber read it, and full
    ''' reloads clear it.
    ''' </summary>
    Private m_selectedItem As Unique.SwitchAPI.Foundation.SwitchSummaryItem
    ''' <summary>
    ''' Each directory number object gets the selection handler at most once. Add returns False for
    ''' an object already present.
    ''' </summary>
    Private m_boundDirectoryNumbers As New HashSet(Of Object)

    Private Sub CiscoButtonControl1_SummaryItemClicked(sender As Object, e As Unique.CAIRS.UI.SwitchAPI.DeviceSummaryListControl.SummaryItemClickedEventArgs) Handles cntDeviceSummaryList.SummaryItemClicked
        m_selectedItem = e.SummaryItem
        ' Accounting and equipment are told about the button's value before its detail is loaded
        ' or shown.
        OnLineChanged(e.SummaryItem.ButtonValue)
        ' Details are loaded lazily on the first click. Later clicks reuse the detail stored on
        ' the item.
        If e.SummaryItem.Detail Is Nothing Then
            Me.BeginLoadSwitchSummaryDetail(e.SummaryItem)
        Else
            Me.CiscoSwitchInformationControl1.Initialize(e.SummaryItem)
            Dim boundGuid As Guid = Guid.Empty
            Dim master = TryCast(m_selectedItem.Detail, Unique.SwitchAPI.Cisco.DataTransfer.MasterDirectoryNumber)
            If Not master Is Nothing AndAlso m_boundDirectoryNumbers.Add(master) Then
                AddHandler master.DirectoryNumber.SelectionEvent, AddressOf DirectoryNumberSelectionEventHandler
                m_frmCleanupMethods.Add(
                    Sub()
                        RemoveHandler master.DirectoryNumber.SelectionEvent, AddressOf DirectoryNumberSelectionEventHandler
                    End Sub)
            End If
        End If
    End Sub

    Private Sub OnLineChanged(ByVal lineText As String)
        ' The older account control follows the selected line only in the non-enhanced mode. The
        ' equipment control always does.
        If Not UsingEnhancedCustomerCodes() Then
            Me.cntAccountsForCallRecords.SelectedNumberChanged(lineText)
        End If
        Me.cntEquipmentAndServices.SelectedNumberChanged(lineText)
    End Sub

    ''' <summary>
    ''' Validates the saved DTO before asking the switch for one item's detail. Template definitions
    ''' may lack a model and a template, but every set needs a switch.
    ''' </summary>
    Private Sub BeginLoadSwitchSummaryDetail(ByVal summaryData As Unique.SwitchAPI.Foundation.SwitchSummaryItem)
        Try
            Dim dto As Unique.DTO.Table.CiscoPhone.DTOBasic = Unique.SwitchAPI.Cisco.CiscoDTO.GetFirst(Me.DataSetInModel)
            If dto Is Nothing Then Throw New ApplicationException("CAIRS Cisco Data not available.  Unable to load data from switch.")
            Dim currentDeviceClass = Unique.DTO.Table.CiscoPhone.Translate.GetDeviceClass(dto)
            'Devices that are templates 
            If dto.SwitchGUID = Guid.Empty Then
                Throw New Unique.CoreBase.Exceptions.InformationMessageException("Please select a switch.")
            End If
            If dto.PhoneModelGUID.GetValueOrDefault() = Guid.Empty Then
                If currentDeviceClass <> Unique.DTO.Table.CiscoPhone.DeviceClass.Cisco_Phone_Template_Definition Then
                    Throw New Unique.CoreBase.Exceptions.InformationMessageException("Please select a phone model.")
                End If
            ElseIf dto.PhoneTemplateGUID.GetValueOrDefault() = Guid.Empty AndAlso currentDeviceClass <> Unique.DTO.Table.CiscoPhone.DeviceClass.Cisco_Phone_Template_Definition Then
                'Phone template is undefined here unless the set is actually a template that is being copied. Hence any set other then a template category needs to have a phone template while saving 
                Throw New Unique.CoreBase.Exceptions.InformationMessageException("Please select a phone template.")
            End If
            Me.CiscoSwitchInformationControl1.LoadException = New Unique.CoreBase.Exceptions.InformationMessageException("Loading data from switch . . .")
            ' An item whose request is still pending is not requested again. The loading message
            ' has already been set by then.
            If m_dictPendingLoad.ContainsValue(summaryData) Then Exit Sub
            Dim mdl As New Unique.Utilities.ModelState("CiscoPhone.SELECT.LoadAPIItemDetail")
            FrmSwitchLogin.SetCachedLogin(dto.SwitchGUID, mdl)
            ' A fresh GUID is sent with the request and echoed back, so
            ' LoadSwitchSummaryDetailCompleted can find the item that asked.
            Dim guidLoad As Guid = Guid.NewGuid
            mdl.HashTable("GUID") = guidLoad
            m_dictPendingLoad.Add(guidLoad, summaryData)
            mdl.HashTable("DTOSingle") = dto
            mdl.HashTable("SwitchSummaryItemDetail") = summaryData
            WinController.TransferControlAsync(mdl, AddressOf LoadSwitchSummaryDetailCompleted)
        Catch ex As Exception
            Me.CiscoSwitchInformationControl1.LoadException = ex
        End Try
    End Sub

    ''' <summary>
    ''' Matches the reply to its pending item through the echoed GUID, then stores the detail on
    ''' that item and shows it.
    ''' </summary>
    Private Sub LoadSwitchSummaryDetailCompleted(ByVal sender As Object, ByVal p_modelState As Unique.Utilities.ModelState)
        Try
            Dim guidPending As Guid = Unique.Utilities.GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))
            Dim summaryPending As Unique.SwitchAPI.Foundation.SwitchSummaryItem
            If guidPending <> Guid.Empty Then
                ' A GUID that is not in the dictionary throws KeyNotFoundException, which the
                ' Catch shows on the information control.
                summaryPending = m_dictPendingLoad(guidPending)
                ' The entry is removed before the exception check, so a failed item can be
                ' requested again by clicking it.
                m_dictPendingLoad.Remove(guidPending)
            Else
                If p_modelState.Exception IsNot Nothing Then
                    Me.CiscoSwitchInformationControl1.LoadException = p_modelState.Exception
                    Exit Sub
                Else
                    Me.CiscoSwitchInformationControl1.LoadException = New ApplicationException("Load GUID not available.  Cannot display loaded data.")
                    Exit Sub
                End If
            End If

            If p_modelState.Exception IsNot Nothing Then
                Me.CiscoSwitchInformationControl1.LoadException = p_modelState.Exception
                Exit Sub
            End If
            Me.CiscoSwitchInformationControl1.LoadException = Nothing

            Dim ssDetail = DirectCast(p_modelState.HashTable("SwitchSummaryItemDetail"), Unique.SwitchAPI.Foundation.SwitchSummaryItem)
            ' For conversions, the single detail is wrapped in a list for the server merge, and
            ' the first returned item is used.
            If m_tdmToCiscoAssociatedData IsNot Nothing Then
                Dim tmpList As New List(Of Unique.SwitchAPI.Foundation.SwitchSummaryItem)
                tmpList.Add(ssDetail)
                Dim ssVal = LoadCiscoTableWithTdmData(tmpList)
                ssDetail = ssVal(0)
            End If

            ' The detail is copied onto the item held in the list, not the returned one, so the
            ' next click finds it already loaded.
            summaryPending.Detail = ssDetail.Detail
            Me.CiscoSwitchInformationControl1.Initialize(summaryPending)
            TryBindSelectionEventHandler(summaryPending.Detail)
        Catch ex As Exception
            Me.CiscoSwitchInformationControl1.LoadException = ex
        End Try
    End Sub

    ''' <summary>
    ''' Attaches the directory number picker handler once per master directory number, with a
    ''' matching removal in the cleanup list. Any other detail type is ignored.
    ''' </summary>
    Private Sub TryBindSelectionEventHandler(ByVal detailData As Object)
        Dim master = TryCast(detailData, Unique.SwitchAPI.Cisco.DataTransfer.MasterDirectoryNumber)
        If master Is Nothing Then Exit Sub
        If Not m_boundDirectoryNumbers.Add(master) Then Exit Sub
        AddHandler master.DirectoryNumber.SelectionEvent, AddressOf DirectoryNumberSelectionEventHandler
        m_frmCleanupMethods.Add(
                            Sub()
                                RemoveHandler master.DirectoryNumber.SelectionEvent, AddressOf DirectoryNumberSelectionEventHandler
                            End Sub)
    End Sub

    ''' <summary>
    ''' Opens the picker for the form's current switch and site. The chosen number is written to the
    ''' last clicked item's master, not to the event sender.
    ''' </summary>
    Private Sub DirectoryNumberSelectionEventHandler(sender As Object, e As Unique.Bindable.SelectionRequestedEventArgs)
        Dim switchGuid = Unique.Utilities.GuidHelper.ObjectToGuid(Me("SwitchGUID", True, False))
        Dim siteGuid = Unique.Utilities.GuidHelper.ObjectToGuid(Me("SiteGUID", True, False))
        Dim customData As Unique.Bindable.ISelectCustomData = e.Data
        Dim frm As New Unique.WPFToolKit.FrmDirectoryNumberPicker(switchGuid, siteGuid)
        frm.WindowStartupLocation = WindowStartupLocation.CenterScreen
        frm.ShowDialog()
        ' The number and its listing GUID are applied only when a non-blank number and a non-empty
        ' GUID came back.
        If frm.DialogResult.HasValue AndAlso Trim(frm.SelectedDirectoryNumber) <> String.Empty AndAlso frm.SelectedDirectoryNumberGuid <> Guid.Empty Then
            Dim master = TryCast(m_selectedItem.Detail, Unique.SwitchAPI.Cisco.DataTransfer.MasterDirectoryNumber)
            master.DirectoryNumber.Value = frm.SelectedDirectoryNumber
            master.NumberPlanListingGuid = frm.SelectedDirectoryNumberGuid
        End If
    End Sub
#End Region

#Region "Load Switch Detail"
    ''' <summary>
    ''' Looks up the switch connection asynchronously. The callback builds the admin page address
    ''' from the switch IP and the phone's CUCMGUID.
    ''' </summary>
    Public Sub ViewDetailsInCUCM()
        Dim dto As Unique.DTO.Table.CiscoPhone.DTOBasic = Unique.SwitchAPI.Cisco.CiscoDTO.GetFirst(Me.DataSetInModel)
        Try
            Dim p_modelState = New Unique.Utilities.ModelState("CiscoPhone.SELECT.LoadSwitchConnection")
            p_modelState.HashTable("GUID") = dto.SwitchGUID
            WinController.TransferControlAsync(p_modelState, AddressOf LoadSwitchConnectionForViewDetailsCompleted)
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub

    ''' <summary>
    ''' Same switch lookup as ViewDetailsInCUCM, but the callback opens the phone configuration help
    ''' page instead.
    ''' </summary>
    Public Sub OpenCUCMHelp()
        Dim dto As Unique.DTO.Table.CiscoPhone.DTOBasic = Unique.SwitchAPI.Cisco.CiscoDTO.GetFirst(Me.DataSetInModel)
        Try
            Dim p_modelState = New Unique.Utilities.ModelState("CiscoPhone.SELECT.LoadSwitchConnection")
            p_modelState.HashTable("GUID") = dto.SwitchGUID
            WinController.TransferControlAsync(p_modelState, AddressOf LoadSwitchConnectionForOpenHelpCompleted)
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub

    Private Sub LoadSwitchConnectionForViewDetailsCompleted(ByVal sender As Object, ByVal p_modelState As Unique.Utilities.ModelState)
        Dim ip As String = Unique.Utilities.StringManip.ObjectToString(p_modelState.HashTable("IP_Address"))
        Dim dto As Unique.DTO.Table.CiscoPhone.DTOBasic = Unique.SwitchAPI.Cisco.CiscoDTO.GetFirst(Me.DataSetInModel)
        ' With no IP recorded for the switch, the user gets a message and nothing is opened.
        If String.IsNullOrEmpty(ip) Then
            DisplayMessage.Show("The related CUCM IP address for this phone has not been set in cairs.net")
        Else
            Dim path As String = "https://" + ip + ":8443/ccmadmin/gendeviceEdit.do?key=" + dto.CUCMGUID.ToString()
            OpenBrowser(path)
        End If
    End Sub

    Private Sub LoadSwitchConnectionForOpenHelpCompleted(ByVal sender As Object, ByVal p_modelState As Unique.Utilities.ModelState)
        Dim ip As String = Unique.Utilities.StringManip.ObjectToString(p_modelState.HashTable("IP_Address"))
        Dim dto As Unique.DTO.Table.CiscoPhone.DTOBasic = Unique.SwitchAPI.Cisco.CiscoDTO.GetFirst(Me.DataSetInModel)
        If String.IsNullOrEmpty(ip) Then
            DisplayMessage.Show("The related CUCM IP address for this phone has not been set in cairs.net")
        Else
            Dim path As String = "https://" + ip + ":8443/Help/en_US/ccm/wwhelp/wwhimpl/common/html/frameset.htm?context=ccmcfg&topic=ccm_phoneconfig"
            OpenBrowser(path)
        End If
    End Sub

    Private Sub OpenBrowser(ByVal url As String)
        ' The URL is handed to the shell, which opens it with the default browser.
        Process.Start(url)
    End Sub

#End Region

    ''' <summary>
    ''' The clicked item is tried first, then each summary item in list order. The first non-empty
    ''' number wins, and an empty string means none was found.
    ''' </summary>
    Public Function GetActiveNumber() As String
        If Not m_selectedItem Is Nothing Then
            Dim number = TryGetNumberFromDetail(m_selectedItem)
            If Not String.IsNullOrEmpty(number) Then Return number
        End If

        For Each nextSummary In cntDeviceSummaryList.SummaryList.Items
            Dim number = TryGetNumberFromDetail(nextSummary)
            If Not String.IsNullOrEmpty(number) Then Return number
        Next
        Return String.Empty
    End Function

    ''' <summary>
    ''' An item without a detail gives its ButtonValue only for "Line" buttons. A loaded detail
    ''' gives a number only when it is a master directory number whose DirectoryNumberInformation is
    ''' set.
    ''' </summary>
    Private Function TryGetNumberFromDetail(ByVal item As Unique.SwitchAPI.Foundation.SwitchSummaryItem) As String
        If item Is Nothing Then Return String.Empty
        If item.Detail Is Nothing Then
            If item.ButtonType = "Line" Then
                Return item.ButtonValue
            End If
        Else
            Dim master = TryCast(item.Detail, Unique.SwitchAPI.Cisco.DataTransfer.MasterDirectoryNumber)
            If master Is Nothing Then Return String.Empty
            If master.GlobalLineSettings.DirectoryNumberInformation Is Nothing Then Return String.Empty
            Return master.DirectoryNumber.Value
        End If
        Return String.Empty
    End Function

#Region "Detail Control Validation"

    Private Sub cntSwitchData_ElementLostFocus(sender As Object, e As RoutedEventArgs) Handles CiscoSwitchInformationControl1.ElementLostFocus
        ' The editor's DataContext is the section it edits. Each validator below returns at once
        ' unless the section is its own type.
        Dim control As System.Windows.Controls.Control = sender
        Dim section As Object = control.DataContext
        CertificationAuthorityProxyFunctionInformationSection(sender, section)
        ExpansionModuleInformationSection(sender, section)
        LocalLineSettingsSection(sender, section)
        CallWaitingSettingsSection(sender, section)
        SpeedDialSettingsSection(sender, section)
    End Sub

    Private Sub CertificationAuthorityProxyFunctionInformationSection(sender As Object, section As Object)
        Dim conn As Unique.SwitchAPI.Cisco.DataTransfer.CertificationAuthorityProxyFunctionInformation = TryCast(section, Unique.SwitchAPI.Cisco.DataTransfer.CertificationAuthorityProxyFunctionInformation)
        If conn Is Nothing Then Exit Sub
        ' A reference comparison: this acts only when the edited editor is bound to
        ' AuthenticationMode itself.
        If conn.AuthenticationMode Is CType(sender, Unique.WPFToolKit.Adaptive.Editor.IBoundEditor).DataValue Then
            If conn.AuthenticationMode.Value = "By Authentication String" Then
                Using rng As New System.Security.Cryptography.RNGCryptoServiceProvider()
                    Dim randomBytes(3) As Byte
                    rng.GetBytes(randomBytes)
                    ' Four random bytes form a UInt32. Taking it modulo 999999999 and adding
                    ' 1000000000 always gives ten digits. For example, 2000000000 becomes
                    ' 1000000000 + 2 = 1000000002.
                    conn.AuthenticationString.Value = (1000000000L + (BitConverter.ToUInt32(randomBytes, 0) Mod 999999999UI)).ToString()
                End Using
            ElseIf conn.AuthenticationMode.Value = "By Null String" Then
                conn.AuthenticationString.Value = ""
            End If
        End If
    End Sub

    Private Sub ExpansionModuleInformationSection(sender As Object, section As Object)
        Dim conn As Unique.SwitchAPI.Cisco.DataTransfer.ExpansionModuleInformation = TryCast(section, Unique.SwitchAPI.Cisco.DataTransfer.ExpansionModuleInformation)
        If conn Is Nothing Then Exit Sub
        Dim dataField As Object = CType(sender, Unique.WPFToolKit.Adaptive.Editor.IBoundEditor).DataValue
        Dim dataFieldStr As String = dataField.ToString()
        ' Load names may hold only letters, digits, dot, dash and underscore. An invalid value is
        ' cleared after the message.
        If conn.Module1LoadName Is dataField OrElse conn.Module2LoadName Is dataField Then
            Dim expression As New System.Text.RegularExpressions.Regex("^[a-zA-Z0-9-._]*$")
            Dim result As System.Text.RegularExpressions.Match = expression.Match(dataFieldStr)
            If result.Success = False Then
                MsgBox("Allowed characters are alphanumeric (a-zA-Z0-9),period (.),dash (-),underscore (_).")
                If conn.Module1LoadName Is dataField Then
                    conn.Module1LoadName.Value = ""
                Else
                    conn.Module2LoadName.Value = ""
                End If
            End If
        ElseIf conn.Module1 Is dataField Then
            If dataFieldStr = "" Then
                conn.Module1LoadName.Value = ""
                conn.Module2.SetValueAsString("")
                conn.Module2LoadName.Value = ""
            End If
        ElseIf conn.Module2 Is dataField Then
            If dataFieldStr = "" Then
                conn.Module2LoadName.Value = ""
            End If
        End If

    End Sub

    Private Sub LocalLineSettingsSection(sender As Object, section As Object)
        Dim conn As Unique.SwitchAPI.Cisco.DataTransfer.LocalLineSettings = TryCast(section, Unique.SwitchAPI.Cisco.DataTransfer.LocalLineSettings)
        If conn Is Nothing Then Exit Sub
        Dim dataField As Object = CType(sender, Unique.WPFToolKit.Adaptive.Editor.IBoundEditor).DataValue
        Dim dataFieldStr As String = dataField.ToString()
        ' The mask accepts digits, +, *, # and X, for example "91XXX". Any other character empties
        ' the field.
        If conn.e614Mask Is dataField Then
            Dim expression As New System.Text.RegularExpressions.Regex("^[0-9+*#X]*$")
            Dim result As System.Text.RegularExpressions.Match = expression.Match(dataFieldStr)
            If result.Success = False Then
                MsgBox("Allowed characters are numeric (0-9),plus (+),asterisk (*),pound (#),X.")
                conn.e614Mask.Value = ""
            End If
        End If

    End Sub

    Private Sub CallWaitingSettingsSection(sender As Object, section As Object)
        Dim conn As Unique.SwitchAPI.Cisco.DataTransfer.CallWaitingSettings = TryCast(section, Unique.SwitchAPI.Cisco.DataTransfer.CallWaitingSettings)
        If conn Is Nothing Then Exit Sub
        Dim dataField As Object = CType(sender, Unique.WPFToolKit.Adaptive.Editor.IBoundEditor).DataValue
        Dim dataFieldStr As String = dataField.ToString()
        ' Max calls must be digits and is then kept between 1 and 200. For example, "0" becomes
        ' "1" and "250" becomes "200".
        If conn.MaxNumCalls Is dataField Then
            Dim expression As New System.Text.RegularExpressions.Regex("^[0-9]*$")
            Dim result As System.Text.RegularExpressions.Match = expression.Match(dataFieldStr)
            If result.Success = False Then
                MsgBox("Allowed characters are numeric (0-9)")
                conn.MaxNumCalls.Value = ""
            Else
                ' An empty value is allowed, and the range check is skipped for it.
                If conn.MaxNumCalls.Value = "" Then Exit Sub
                If CInt(conn.MaxNumCalls.Value) < 1 Then
                    MsgBox("Value must be between 1-200")
                    conn.MaxNumCalls.Value = "1"
                ElseIf CInt(conn.MaxNumCalls.Value) > 200 Then
                    MsgBox("Value must be between 1-200")
                    conn.MaxNumCalls.Value = "200"
                End If
            End If
        ElseIf conn.BusyTrigger Is dataField Then
            Dim expression As New System.Text.RegularExpressions.Regex("^[0-9]*$")
            Dim result As System.Text.RegularExpressions.Match = expression.Match(dataFieldStr)
            If result.Success = False Then
                MsgBox("Allowed characters are numeric (0-9)")
                conn.BusyTrigger.Value = ""
            Else
                If conn.BusyTrigger.Value = "" Then Exit Sub
                ' The busy trigger may not exceed max calls. For example, max "4" with trigger "6"
                ' sets the trigger to "4".
                If CInt(conn.MaxNumCalls.Value) < CInt(conn.BusyTrigger.Value) Then
                    MsgBox("Must be less than Or equal to Max Calls")
                    conn.BusyTrigger.Value = conn.MaxNumCalls.Value
                End If
            End If

        End If

    End Sub

    Private Sub SpeedDialSettingsSection(sender As Object, section As Object)
        Dim conn As Unique.SwitchAPI.Cisco.DataTransfer.SpeedDialSettings = TryCast(section, Unique.SwitchAPI.Cisco.DataTransfer.SpeedDialSettings)
        If conn Is Nothing Then Exit Sub
        Dim dataField As Object = CType(sender, Unique.WPFToolKit.Adaptive.Editor.IBoundEditor).DataValue
        Dim dataFieldStr As String = dataField.ToString()
        ' The number accepts digits, +, * and #. Whenever the number is edited, labels that are
        ' Nothing become empty strings.
        If conn.Number Is dataField Then
            Dim expression As New System.Text.RegularExpressions.Regex("^[0-9+*#]*$")
            Dim result As System.Text.RegularExpressions.Match = expression.Match(dataFieldStr)
            If result.Success = False Then
                MsgBox("Allowed characters are numeric (0-9),plus (+),asterisk (*),pound (#).")
                conn.Number.Value = ""
            End If
            If IsNothing(conn.Label.Value) Then
                conn.Label.Value = ""
            End If
            If IsNothing(conn.ASCIILabel.Value) Then
                conn.ASCIILabel.Value = ""
            End If
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Dropdown loads get the cached switch login, so switch-backed lists can authenticate. They
    ''' are skipped when no DTO or no switch exists.
    ''' </summary>
    Private Sub amcCiscoPhone_BeforeDropdownLoaded(sender As Object, e As AddModifyDisplayControl.BeforeDropdownLoadedEventArgs) Handles amcCiscoPhone.BeforeDropdownLoaded
        Dim dto As Unique.DTO.Table.CiscoPhone.DTOBasic = Unique.SwitchAPI.Cisco.CiscoDTO.GetFirst(Me.DataSetInModel)
        If dto Is Nothing Then Exit Sub
        If dto.SwitchGUID = Guid.Empty Then
            Exit Sub
        End If
        FrmSwitchLogin.SetCachedLogin(dto.SwitchGUID, e.DropdownLoadModelState)
    End Sub

#Region "loading notes"
    ''' <summary>
    ''' Recreated on every LoadNotes call. SaveDetails sets its IsNewRecord flag before saving.
    ''' </summary>
    Private Property NoteHelper As CAIRS.UIHelper.Note.NoteManager
    Private Sub LoadNotes()
        ' Any previous manager is disposed first, so only one manager drives the notes control.
        Unique.Utilities.ObjectHelper.DisposeExistingObject(NoteHelper)
        NoteHelper = New UIHelper.Note.NoteManager(Me.NoteManagerControl1, amcDetails.TableName)
        NoteHelper.LoadNotesAsync(GuidFieldValue, IsNewRecord)
    End Sub

    Public Overrides ReadOnly Property IsNewRecord As Boolean
        Get
            ' A conversion counts as new unless it adds to an existing set, whatever the base
            ' record state is.
            If Not m_tdmToCiscoDetails Is Nothing Then
                Return Not m_tdmToCiscoDetails.UpdateExistingSet()
            Else
                Return MyBase.IsNewRecord()
            End If
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Detaches the events wired with Handles, this handler included, when the form closes.
    ''' </summary>
    Private Sub FrmCiscoPhoneDetail_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        RemoveHandler grdCustomerCode.ProvideRelatedAccountingData, AddressOf grdCustomerCode_ProvideRelatedAccountingData
        RemoveHandler amcCiscoPhone.GridAfterCellUpdate, AddressOf amcCiscoPhone_GridAfterCellUpdate
        RemoveHandler amcCiscoPhone.GridBeforeCellActivate, AddressOf amcCiscoPhone_GridBeforeCellActivate
        RemoveHandler grdCustomerCode.ProvideRelatedAccountingData, AddressOf grdCustomerCode_ProvideRelatedAccountingData
        RemoveHandler Me.ParentChanged, AddressOf FrmCiscoPhoneDetail_ParentChanged
        RemoveHandler cntDeviceSummaryList.DeleteItemClicked, AddressOf cntDeviceSummaryList_DeleteItemClicked
        RemoveHandler cntDeviceSummaryList.SummaryItemClicked, AddressOf CiscoButtonControl1_SummaryItemClicked
        RemoveHandler CiscoSwitchInformationControl1.ElementLostFocus, AddressOf cntSwitchData_ElementLostFocus
        RemoveHandler amcCiscoPhone.BeforeDropdownLoaded, AddressOf amcCiscoPhone_BeforeDropdownLoaded
        RemoveHandler Me.FormClosed, AddressOf FrmCiscoPhoneDetail_FormClosed
    End Sub

    ''' <summary>
    ''' After disposal, the designer-created panes, docking areas and controls are released by
    ''' setting their fields to Nothing.
    ''' </summary>
    Private Sub FrmCiscoPhoneDetail_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        RemoveHandler Me.Disposed, AddressOf FrmCiscoPhoneDetail_Disposed
        Me.UltraDockManager1 = Nothing
        Me._FrmGenericEditDetailsAutoHideControl = Nothing
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom = Nothing
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop = Nothing
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight = Nothing
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft = Nothing
        Me.cntEquipmentAndServices = Nothing
        Me.cntAccountsForCallRecords = Nothing
        Me.amcCiscoPhone = Nothing
        Me.DockableWindow3 = Nothing
        Me.DockableWindow4 = Nothing
        Me.DockableWindow1 = Nothing
        Me.cntDeviceSummaryList = Nothing
        Me.CiscoSwitchInformationControl1 = Nothing
        Me.grpConnectivity = Nothing
        Me.cntConnectivity = Nothing
        Me.DockableWindow7 = Nothing
        Me.grpAccountManagement = Nothing
        Me.grpEquipmentAndServices = Nothing
        Me.DockableWindow2 = Nothing
        Me.DockableWindow5 = Nothing
        Me.WindowDockingArea7 = Nothing
        Me.WindowDockingArea12 = Nothing
        Me.WindowDockingArea6 = Nothing
        Me.WindowDockingArea4 = Nothing
        Me.WindowDockingArea3 = Nothing
        Me.WindowDockingArea5 = Nothing
        Me.WindowDockingArea10 = Nothing
        Me.WindowDockingArea11 = Nothing
        Me.grpCustomerCode = Nothing
        Me.grdCustomerCode = Nothing
        Me.DockableWindow6 = Nothing
        Me.WindowDockingArea1 = Nothing
    End Sub

End Class
