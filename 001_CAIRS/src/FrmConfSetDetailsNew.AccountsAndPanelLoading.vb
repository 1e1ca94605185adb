' Builds the equipment-and-services and account panels of the set details form, keeps them in step
' with the configured set, and saves them together with connectivity. Each Load method unhooks the
' old control, creates a new one, disposes the panel's current child, adds the new control and
' subscribes its events. For each subscription it also registers a matching RemoveHandler lambda
' in m_frmClosingMethods, so a manual close can detach it. BeforeLoadCallAccounts feeds the
' account controls the numbers on confSet's buttons. confSet_NumberChanged and confSet_PortChanged
' reload those controls and sync connectivity when the set's number or port changes. Each Save
' method returns False as soon as one child save fails.
Option Explicit On
Option Strict On
Imports CAIRS.ControlUtilities
Imports Infragistics.Win.UltraWinGrid
Imports Unique.CAIRS.Common
Imports Unique.Utilities
Imports Unique.CUtil
Imports Infragistics.Win


Partial Public Class FrmConfSetDetailsNew
    Inherits FrmGenericEditDetails

#Region "Fields"
    'Some classes will add delegates that must be removed when the form is manually closed
#End Region

#Region "Connectivity"
    ''' <summary>
    ''' Returns True if there are no connectivity changes or the connectivity was saved
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function SaveConnectivity() As Boolean
        ' Without pending connectivity changes nothing is saved and the method reports success.
        ' The caller can treat False as a failed save.
        If Me.FacilitiesConnectivityControl1.HasChanges Then
            ' This flag is the only argument to SaveDetails. It stays False for a new row, for
            ' original plant types other than Dedicated or Undedicated, and when the compared
            ' values are unchanged.
            Dim rollbackConnectivity As Boolean = False
            'New or updated connectivity
            If Me.FacilitiesConnectivityControl1.amcDetails.DisplayTable.Rows(0).HasVersion(DataRowVersion.Original) Then 'existing
                ' Only a row loaded from existing data has an Original version; a newly added row
                ' has none. For a new row the comparison, the prompt and the SetGUID repair below
                ' are all skipped.
                Dim origDedPlantType As Unique.DTO.Table.CrossConnect.DedicatedPlant = CType(Me.FacilitiesConnectivityControl1.amcDetails.DisplayTable.Rows(0)(Unique.CAIRS.Common.Schema.View.Connectivity.Fields.Dedicated_Plant.ToString, DataRowVersion.Original), Unique.DTO.Table.CrossConnect.DedicatedPlant)
                ' The compare-and-ask step applies only when the original plant type is Dedicated
                ' or Undedicated. The SetGUID repair below still runs for every existing row.
                If origDedPlantType = Unique.DTO.Table.CrossConnect.DedicatedPlant.Dedicated OrElse origDedPlantType = Unique.DTO.Table.CrossConnect.DedicatedPlant.Undedicated Then

                    ' The four values as first loaded, read through DataRowVersion.Original. They
                    ' are compared with the current versions read below.
                    Dim origPortGUID As Guid = GuidHelper.ObjectToGuid(Me.FacilitiesConnectivityControl1.amcDetails.DisplayTable.Rows(0)(Unique.CAIRS.Common.Schema.View.Connectivity.Fields.DedicatedPortGUID.ToString, DataRowVersion.Original))
                    ' SaveConnectivity_GetString turns DBNull into an empty string. A null Co,
                    ' Room or Rack on one side therefore compares equal to an empty string on the
                    ' other.
                    Dim origCo As String = SaveConnectivity_GetString(Me.FacilitiesConnectivityControl1.amcDetails.DisplayTable.Rows(0)(Unique.CAIRS.Common.Schema.View.Connectivity.Fields.Co.ToString, DataRowVersion.Original))
                    Dim origRoom As String = SaveConnectivity_GetString(Me.FacilitiesConnectivityControl1.amcDetails.DisplayTable.Rows(0)(Unique.CAIRS.Common.Schema.View.Connectivity.Fields.Room.ToString, DataRowVersion.Original))
                    Dim origRack As String = SaveConnectivity_GetString(Me.FacilitiesConnectivityControl1.amcDetails.DisplayTable.Rows(0)(Unique.CAIRS.Common.Schema.View.Connectivity.Fields.Rack.ToString, DataRowVersion.Original))

                    ' The same four fields in their current version. Omitting the version argument
                    ' reads DataRowVersion.Default.
                    Dim newPG As Guid = GuidHelper.ObjectToGuid(Me.FacilitiesConnectivityControl1.amcDetails.DisplayTable.Rows(0)(Unique.CAIRS.Common.Schema.View.Connectivity.Fields.DedicatedPortGUID.ToString))
                    Dim newCo As String = SaveConnectivity_GetString(Me.FacilitiesConnectivityControl1.amcDetails.DisplayTable.Rows(0)(Unique.CAIRS.Common.Schema.View.Connectivity.Fields.Co.ToString))
                    Dim newRoom As String = SaveConnectivity_GetString(Me.FacilitiesConnectivityControl1.amcDetails.DisplayTable.Rows(0)(Unique.CAIRS.Common.Schema.View.Connectivity.Fields.Room.ToString))
                    Dim newRack As String = SaveConnectivity_GetString(Me.FacilitiesConnectivityControl1.amcDetails.DisplayTable.Rows(0)(Unique.CAIRS.Common.Schema.View.Connectivity.Fields.Rack.ToString))

                    'This code allows the unchanged values to bypass, if possible, the save connectivity question
                    If origPortGUID = newPG AndAlso origCo = newCo AndAlso origRoom = newRoom AndAlso origRack = newRack Then
                        ' Example: the port GUID, Co, Room and Rack all match. The row is saved as
                        ' an update with no prompt.
                        rollbackConnectivity = False
                    Else
                        ' The message offers No as creating new connectivity, and only that answer
                        ' sets the flag to True. Yes, or any other result, leaves it False.
                        Dim mySelection As DialogResult = DisplayMessage.Show("Changes were made to connectivity. Would you like to just update connectivity information? Select 'No' to create new connectivity.", _
                                            "Update or create new connectivity?", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                        If mySelection = Windows.Forms.DialogResult.No Then
                            rollbackConnectivity = True
                        Else
                            rollbackConnectivity = False
                        End If
                    End If
                End If

                ' setGUID comes from the set's CallNumberListingGUID field. connGUID is the
                ' SetGUID stored on the connectivity row.
                Dim setGUID As Guid = GuidHelper.ObjectToGuid(Me.amcDetails.CurrentFieldValue(Unique.CAIRS.Common.Schema.SetMain.Fields.CallNumberListingGUID.ToString)) 'set guid
                Dim connGUID As Guid = GuidHelper.ObjectToGuid(Me.FacilitiesConnectivityControl1.amcDetails.DisplayTable.Rows(0)(Unique.CAIRS.Common.Schema.View.Connectivity.Fields.SetGUID.ToString)) 'conn guid

                ' The set's value is copied only when the set has a GUID and the connectivity row
                ' has none. For example, a set GUID with an empty row SetGUID gets filled in,
                ' while two empty values are left as they are.
                If setGUID <> Guid.Empty AndAlso connGUID = Guid.Empty Then
                    'This handles a rare condition if someone creates connectivity on a set that possible had the port remove from it, and then re-added the port to the set.
                    Me.FacilitiesConnectivityControl1.amcDetails.DisplayTable.Rows(0)(Unique.CAIRS.Common.Schema.View.Connectivity.Fields.SetGUID.ToString) = Me.amcDetails.CurrentFieldValue(Unique.CAIRS.Common.Schema.SetMain.Fields.CallNumberListingGUID.ToString)
                End If
            End If
            ' The boolean from SaveDetails becomes this method's result.
            Return Me.FacilitiesConnectivityControl1.SaveDetails(rollbackConnectivity)
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' DBNull maps to an empty string. Any other value goes through CStr.
    ''' </summary>
    Private Function SaveConnectivity_GetString(ByVal checkForString As Object) As String
        If IsDBNull(checkForString) Then Return ""
        Return CStr(checkForString)
    End Function

#End Region

#Region "EquipmentOrServices"
    ''' <summary>
    ''' The old control is unhooked before the field is replaced. Without this, a control that is
    ''' about to be disposed would still call BeforeLoadCallAccounts.
    ''' </summary>
    Private Sub LoadEquipmentOrServicesControl()

        If EquipmentOrServicesControl1 IsNot Nothing Then
            RemoveHandler EquipmentOrServicesControl1.BeforeLoadCallAccounts, AddressOf BeforeLoadCallAccounts
        End If

        ' A fresh instance is created on every call. Font, location and size are set first, but
        ' Dock Fill makes it fill the panel once it is added.
        EquipmentOrServicesControl1 = New EquipmentOrServicesControl
        EquipmentOrServicesControl1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        EquipmentOrServicesControl1.Location = New System.Drawing.Point(0, 18)
        EquipmentOrServicesControl1.Name = "EquipmentOrServicesControl1"
        EquipmentOrServicesControl1.Size = New System.Drawing.Size(390, 208)
        EquipmentOrServicesControl1.FrmMain = MdiContainer
        EquipmentOrServicesControl1.Dock = DockStyle.Fill
        EquipmentOrServicesControl1.NumberSelectionVisible = True

        ' The previous control, which is the panel's first child, is disposed before the new one
        ' is added. This leaves one control in the panel.
        DisposePanelChild(Me.eandsPanel)
        Me.eandsPanel.Controls.Add(EquipmentOrServicesControl1)

        'Setup the account control
        AddHandler EquipmentOrServicesControl1.BeforeLoadCallAccounts, AddressOf BeforeLoadCallAccounts

        'Remove the handlers if manually closing the forms
        m_frmClosingMethods.Add(Sub()
                                    ' The lambda reads the field EquipmentOrServicesControl1 when
                                    ' it runs. At close it therefore unhooks whichever control the
                                    ' field holds then. Every reload appends one more lambda to
                                    ' the list.
                                    RemoveHandler EquipmentOrServicesControl1.BeforeLoadCallAccounts, AddressOf BeforeLoadCallAccounts
                                End Sub)

        ' The site GUID is passed in before LoadData, so the load can use it. LoadData is always
        ' called here with Guid.Empty.
        EquipmentOrServicesControl1.SetSiteGUID(m_SiteGUID)
        EquipmentOrServicesControl1.LoadData(Guid.Empty)

    End Sub


    ''' <summary>
    ''' Before the control is first loaded, the field is Nothing and this reports no changes.
    ''' </summary>
    Private Function EquipmentServicesHasChanges() As Boolean
        If EquipmentOrServicesControl1 Is Nothing Then Return False
        Return EquipmentOrServicesControl1.HasChanges
    End Function

    ''' <summary>
    ''' SaveData is called only when there are changes. The result is False only when that save
    ''' fails.
    ''' </summary>
    Friend Function SaveEquipmentServices() As Boolean
        If EquipmentServicesHasChanges() Then
            If EquipmentOrServicesControl1.SaveData() = False Then
                Return False
            End If
        End If
        Return True
    End Function

#End Region

#Region "Account Call Number"

    ''' <summary>
    ''' The system setting is read again on every access and defaults to False. It decides which
    ''' account control is built, reloaded and matched with its account source.
    ''' </summary>
    Private ReadOnly Property UseEnhancedCustomerCodes() As Boolean
        Get
            Return Unique.Framework.SystemSetting.LoadStandard.GetBoolean("Use Enhanced Customer Codes", False)
        End Get
    End Property
    ''' <summary>
    ''' These three checks only test whether the matching control field has been created. They let
    ''' the change handlers skip controls that were never loaded.
    ''' </summary>
    Private ReadOnly Property IsgrdCustomerCodeLoaded() As Boolean
        Get
            Return Not IsNothing(grdCustomerCode)
        End Get
    End Property
    Private ReadOnly Property IsAccountManagementControlLoaded() As Boolean
        Get
            Return Not IsNothing(Me.AccountManagementControl)
        End Get
    End Property
    Private ReadOnly Property IsEquipmentOrServicesControlLoaded() As Boolean
        Get
            Return Not IsNothing(EquipmentOrServicesControl1)
        End Get
    End Property

    ''' <summary>
    ''' Only one account control is built, chosen by UseEnhancedCustomerCodes. Both paths dispose
    ''' the child of acctsForCallsPanel and put the new control there.
    ''' </summary>
    Private Sub LoadAccountManagementForCallNumber()

        If Me.UseEnhancedCustomerCodes Then

            ' All three handlers are unhooked from the previous grid before the field is replaced,
            ' for the same reason as in LoadEquipmentOrServicesControl.
            If grdCustomerCode IsNot Nothing Then
                RemoveHandler Me.grdCustomerCode.BeforeLoadCallAccounts, AddressOf BeforeLoadCallAccounts
                RemoveHandler Me.grdCustomerCode.AfterCustomerCodeTargetCellUpdate, AddressOf AccountingControl_AfterTargetCellUpdate
                RemoveHandler Me.grdCustomerCode.ProvideRelatedAccountingData, AddressOf grdCustomerCode_ProvideRelatedAccountingData
            End If

            ' A new grid replaces the previous one on every call.
            Me.grdCustomerCode = New BilledAssignmentCustomerCodeManagementControl
            Me.grdCustomerCode.Name = "grdCustomerCode"

            ' Shares the font and fill docking with the other account control.
            Me.SetAccountControlProperties(Me.grdCustomerCode)

            'Setup the account control
            AddHandler Me.grdCustomerCode.BeforeLoadCallAccounts, AddressOf BeforeLoadCallAccounts
            AddHandler Me.grdCustomerCode.AfterCustomerCodeTargetCellUpdate, AddressOf AccountingControl_AfterTargetCellUpdate
            AddHandler Me.grdCustomerCode.ProvideRelatedAccountingData, AddressOf grdCustomerCode_ProvideRelatedAccountingData

            'Remove the handlers
            m_frmClosingMethods.Add(Sub() RemoveHandler Me.grdCustomerCode.BeforeLoadCallAccounts, AddressOf BeforeLoadCallAccounts)
            ' Like the first lambda, these read the field Me.grdCustomerCode when the form closes,
            ' not the instance created here.
            m_frmClosingMethods.Add(Sub() RemoveHandler Me.grdCustomerCode.AfterCustomerCodeTargetCellUpdate, AddressOf AccountingControl_AfterTargetCellUpdate)
            m_frmClosingMethods.Add(Sub() RemoveHandler Me.grdCustomerCode.ProvideRelatedAccountingData, AddressOf grdCustomerCode_ProvideRelatedAccountingData)

            ' The previous account control is disposed before the grid takes its place.
            Me.DisposePanelChild(Me.acctsForCallsPanel)
            Me.acctsForCallsPanel.Controls.Add(Me.grdCustomerCode)

            ' The load is started asynchronously and not awaited. The method returns before the
            ' grid's data may have arrived.
            Me.grdCustomerCode.LoadDataAsync()

        Else

            ' Both handlers are unhooked from the previous call-account control before it is
            ' replaced.
            If Me.AccountManagementControl IsNot Nothing Then
                RemoveHandler Me.AccountManagementControl.BeforeLoadCallAccounts, AddressOf BeforeLoadCallAccounts
                RemoveHandler Me.AccountManagementControl.AfterAccountManagementTargetCellUpdate, AddressOf AccountingControl_AfterTargetCellUpdate
            End If

            ' A new call-account control replaces the previous one on every call.
            Me.AccountManagementControl = New AccountManagementForCallNumberControl
            Me.AccountManagementControl.Name = "AccountManagementForCallNumberControl1"
            Me.AccountManagementControl.FrmMain = MdiContainer
            ' SetPrimaryOption(True) is applied before layout and event wiring.
            Me.AccountManagementControl.SetPrimaryOption(True)
            Me.SetAccountControlProperties(Me.AccountManagementControl)

            'Setup the account control
            AddHandler Me.AccountManagementControl.BeforeLoadCallAccounts, AddressOf BeforeLoadCallAccounts
            AddHandler Me.AccountManagementControl.AfterAccountManagementTargetCellUpdate, AddressOf AccountingControl_AfterTargetCellUpdate

            'Remove the handlers
            m_frmClosingMethods.Add(Sub() RemoveHandler Me.AccountManagementControl.BeforeLoadCallAccounts, AddressOf BeforeLoadCallAccounts)
            m_frmClosingMethods.Add(Sub() RemoveHandler Me.AccountManagementControl.AfterAccountManagementTargetCellUpdate, AddressOf AccountingControl_AfterTargetCellUpdate)

            Me.DisposePanelChild(Me.acctsForCallsPanel)
            Me.acctsForCallsPanel.Controls.Add(Me.AccountManagementControl)

            ' The work order, caption, charge-type option and site GUID are set after the control
            ' is in the panel and before LoadData, which follows with the billed assignment GUID
            ' held in the model.
            Me.AccountManagementControl.WorkOrderInfo = amcDetails.WorkOrderInfo
            Me.AccountManagementControl.AllChargesCaption = "All Charges"
            Me.AccountManagementControl.IncludeAllChargeTypes = True
            Me.AccountManagementControl.SetSiteGUID(m_SiteGUID)

            'Load data
            Me.AccountManagementControl.LoadData(Me.BilledAssignmentGUIDInModel)

        End If

    End Sub

    ''' <summary>
    ''' Fills the grid's rule data from the current SiteGUID and OrganizationGUID values in
    ''' amcDetails, converted with GuidHelper.ObjectToGuid.
    ''' </summary>
    Private Sub grdCustomerCode_ProvideRelatedAccountingData(ByVal sender As Object, ByVal e As BilledAssignmentCustomerCodeManagementControl.RelatedAccountingData)
        'Provide related accounting data for rules
        e.SiteGuid = GuidHelper.ObjectToGuid(Me.amcDetails.CurrentFieldValue("SiteGUID"))
        e.OrgGuid = GuidHelper.ObjectToGuid(Me.amcDetails.CurrentFieldValue("OrganizationGUID"))
    End Sub
    ''' <summary>
    ''' Shared by both account controls so either one has the same font and fills its panel.
    ''' </summary>
    Private Sub SetAccountControlProperties(cnt As Control)
        cnt.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cnt.Location = New System.Drawing.Point(0, 18)
        cnt.Size = New System.Drawing.Size(557, 376)
        cnt.Dock = DockStyle.Fill
    End Sub

    ''' <summary>
    ''' Handles BeforeLoadCallAccounts for the equipment control and for whichever account control
    ''' is loaded. It appends one entry to e.LstNumbersToLoad for each qualifying button.
    ''' </summary>
    Private Sub BeforeLoadCallAccounts(ByVal sender As Object, ByVal e As BeforeLoadCallAccountsEventArgs)

        'Loop through call buttons and populate the extra info (other populators can be added as well).
        Dim buttonSchema As New Unique.CAIRS.Common.Schema.View.ConfiguredSetButton
        ' Deleted rows are skipped first, because reading the current value of a deleted DataRow
        ' throws.
        For Each buttonRow As DataRow In Me.confSet.Buttons.Rows
            If buttonRow.RowState = DataRowState.Deleted Then Continue For
            ' The button number and button type, with appp, address the button in the
            ' GetButtonValue calls below.
            Dim btnNum As Integer = CInt(buttonRow.Item(buttonSchema.Fn(Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.Fields.Button_Number)))
            Dim btnType As Unique.DTO.Table.SetTypeButton.ButtonType = CType(buttonRow.Item(buttonSchema.Fn(Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.Fields.Button_Type)), Unique.DTO.Table.SetTypeButton.ButtonType)
            ' Only appearance 0 is used, so secondary appearances of the same button never add a
            ' number twice. The Appearance column holds NumberAppearanceManager's texts (0 on a new button).
            Dim appp As Integer = If(buttonRow.Item(buttonSchema.Fn(Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.Fields.Appearance)).ToString = NumberAppearanceManager.SecondaryAppearance, 1, 0)

            'Skip if secondary appearance greater than 0.
            If appp > 0 Then Continue For

            ' A button is added only when its Blank value is 0. Because appp is always 0 at this
            ' point, the appearance test in IsPrimaryListing always holds. For example, Standard
            ' button 3 with confSet.PrimaryKey 3 is added with IsPrimaryListing True. ButtonNumber
            ' is a Byte, so CType throws OverflowException for numbers outside 0 to 255.
            If CInt(confSet.GetButtonValue(Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.Fields.Blank, btnNum, btnType, appp)) = 0 Then 'Blank not checked

                'Add the extra information:
                e.LstNumbersToLoad.Add(New Unique.CAIRS.Common.Helpers.DTOBasic.Billing.CalledNumberAppearanceInfo With {.NumberPlanListingGuid = GuidHelper.ObjectToGuid(confSet.GetButtonValue(Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.Fields.NumberPlanListingGUID, btnNum, btnType, appp)) _
                                                                                                       , .DirectoryNumber = confSet.GetButtonValueTranslated(Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.Fields.NumberPlanListingGUID, btnNum, btnType, appp) _
                                                                                                       , .ButtonNumber = CType(btnNum, Byte) _
                                                                                                       , .IsPrimaryListing = btnNum = confSet.PrimaryKey AndAlso btnType = Unique.DTO.Table.SetTypeButton.ButtonType.Standard AndAlso appp = 0})
            End If
        Next

    End Sub

    ''' <summary>
    ''' If the set is not a primary-number set, button 0 counts as primary. In every other case the
    ''' button number must equal PrimaryNumberButtonNumber. For example, a non-primary set with
    ''' button 0 gives True, and button 2 with PrimaryNumberButtonNumber 2 gives True.
    ''' </summary>
    Private Function DetermineIfPrimaryListing(ByVal myButton As Unique.CAIRS.Common.Helpers.SetDevice.SetButton.FieldValueClass, ByVal mySet As Unique.CAIRS.Common.Helpers.SetDevice.SetMain.FieldValueClass) As Boolean
        If Not mySet.IsPrimaryNumberSet AndAlso myButton.ButtonNumber = 0 Then Return True
        Return myButton.ButtonNumber = mySet.PrimaryNumberButtonNumber
    End Function
    ''' <summary>
    ''' When the customer code target cell is updated for any row, it can affect Organization Guid
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub AccountingControl_AfterTargetCellUpdate(ByVal sender As Object, ByVal e As Unique.CoreBase.Binding.General.TargetCellUpdatedEventArgs)
        ' The account source is chosen from the same setting that decided which control raised the
        ' event, so the sync helper reads the right kind of account.
        Dim accountSource As UIHelper.Account.OrganizationSyncHelper.AccountSource

        If UseEnhancedCustomerCodes Then
            accountSource = CAIRS.UIHelper.Account.OrganizationSyncHelper.AccountSource.CustomerCode
        Else
            accountSource = CAIRS.UIHelper.Account.OrganizationSyncHelper.AccountSource.CallAccount
        End If

        ' The helper writes the organization GUID into the set's OrganizationGUID field of
        ' amcDetails.
        Dim organizationGuidFieldName As String = Unique.CAIRS.Common.Schema.SetMain.Fields.OrganizationGUID.ToString

        'Updates amcDetails to help with the call account or customer code accounts
        UIHelper.Account.OrganizationSyncHelper.UpdateOrgGuidFromAccountManagementChange(Me.amcDetails, organizationGuidFieldName, e, accountSource)

    End Sub
    ''' <summary>
    ''' Reports no changes while the call-account control has not been created.
    ''' </summary>
    Private Function AccountManagementHasChanges() As Boolean
        If Me.AccountManagementControl Is Nothing Then Return False
        Return Me.AccountManagementControl.HasChanges
    End Function
    ''' <summary>
    ''' Reports no changes while the customer-code grid has not been created.
    ''' </summary>
    Private Function CustomerCodeHasChanges() As Boolean
        If grdCustomerCode Is Nothing Then Return False
        Return grdCustomerCode.HasChanges
    End Function
    ''' <summary>
    ''' The call-account control is saved before the customer-code grid. A failure in the first
    ''' returns False without trying the second.
    ''' </summary>
    Friend Function SaveAccountManagement() As Boolean


        If AccountManagementHasChanges() Then
            If Me.AccountManagementControl.SaveData() = False Then
                Return False
            End If
        End If


        If CustomerCodeHasChanges() Then
            If grdCustomerCode.SaveData() = False Then
                Return False
            End If
        End If

        Return True

    End Function

#End Region


#Region "PanelLoading"
    ''' <summary>
    ''' Only the child at index 0 is disposed. Disposing a WinForms control also removes it from its
    ''' parent's Controls collection. An empty panel is left untouched.
    ''' </summary>
    Private Sub DisposePanelChild(ByVal panel As Panel)
        If panel.Controls.Count > 0 Then
            panel.Controls(0).Dispose()
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Resolves text typed into a number cell. With no number on the device, AddNewCommericalNumber
    ''' is used; otherwise LoadNumberFromDatabase. Both use appearance 0. True means a non-empty
    ''' GUID was found, added to the value lists and written to the cell.
    ''' </summary>
    Private Function HandleInvalidValueEntered_NumberPlanListingGUID(ByVal value As String, ByVal btnNumber As Integer, ByVal btnType As Unique.DTO.Table.SetTypeButton.ButtonType) As Boolean
        Dim newGuid As Guid
        If GuidHelper.IsGuidValueEmpty(confSet.GetDeviceValue(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.NumberPlanListingGuid)) Then
            newGuid = confSet.AddNewCommericalNumber(value, btnNumber, btnType, 0)
        Else
            newGuid = confSet.LoadNumberFromDatabase(value, btnNumber, btnType, 0, True)
        End If
        ' An empty GUID means nothing could be resolved. The value lists and cells are then left
        ' unchanged.
        If newGuid <> Guid.Empty Then
            Me.AddNewNumberToValueList(newGuid, value)
            'Enter the value in the cell...
            If btnNumber = confSet.PrimaryKey AndAlso btnType = Unique.DTO.Table.SetTypeButton.ButtonType.Standard Then
                ' The Standard button whose number equals confSet.PrimaryKey is edited on the main
                ' grid's first row. Every other button is edited in the buttonProps grid.
                Me.amcDetails.TheGrid.Rows(0).Cells(confSet.ConfSetButtonSchema.Fn(Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.Fields.NumberPlanListingGUID)).SetValue(newGuid, True)
            Else
                Me.buttonProps.amcDisplay.TheGrid.Rows(0).Cells(confSet.ConfSetButtonSchema.Fn(Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.Fields.NumberPlanListingGUID)).SetValue(newGuid, True)
            End If
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Sets up the number drop-down on the given display control for one button. The device GUID
    ''' and number GUID stay Guid.Empty when the device value is DBNull.
    ''' </summary>
    Private Sub LoadNumberDropDown(ByVal amc As AddModifyDisplayControl, ByVal btnNumber As Integer)
        'Set the device - this device may be configured or it may not exist
        Dim devGUID As Guid
        If Not (confSet.GetDeviceValue(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.GUID) Is System.DBNull.Value) Then devGUID = CType(confSet.GetDeviceValue(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.GUID), Guid)
        Dim confGUID As Guid
        If Not (confSet.GetDeviceValue(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.NumberPlanListingGuid) Is System.DBNull.Value) Then confGUID = CType(confSet.GetDeviceValue(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.NumberPlanListingGuid), Guid)

        ' The last argument is always False here. confSet decides the list action for btnNumber.
        amc.SetupNumberDropDown(devGUID, confGUID, confSet.GetNumberListAction(btnNumber), False)
        ' Every call adds another subscription, and each has its own removal lambda registered
        ' just below.
        AddHandler amc.NumberDropDown.NumberSelectionChanged, AddressOf amcNumberSelectionChanged

        m_frmClosingMethods.Add(Sub() RemoveHandler amc.NumberDropDown.NumberSelectionChanged, AddressOf amcNumberSelectionChanged)

    End Sub
    ''' <summary>
    ''' The same key and text go to three places: the buttonProps grid's value list, the main grid's
    ''' value list and the drop-down table in confSet.SetRecord. Keeping all three in step lets
    ''' either grid show the text for the new GUID.
    ''' </summary>
    Private Sub AddNewNumberToValueList(ByVal key As Guid, ByVal value As String)
        DirectCast(Me.buttonProps.amcDisplay.TheGrid.DisplayLayout.Bands(0).Columns(confSet.ConfSetButtonSchema.Fn(Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.Fields.NumberPlanListingGUID)).ValueList, ValueList).ValueListItems.Add(key, value)
        DirectCast(Me.amcDetails.TheGrid.DisplayLayout.Bands(0).Columns(confSet.ConfSetButtonSchema.Fn(Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.Fields.NumberPlanListingGUID)).ValueList, ValueList).ValueListItems.Add(key, value)
        confSet.SetRecord.Tables(Displays.DropDownTableName(confSet.ConfSetButtonSchema.Fn(Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.Fields.NumberPlanListingGUID))).Rows.Add(key, value)
    End Sub
    ''' <summary>
    ''' A number picked in the drop-down is added to the value lists, so the grids can display it.
    ''' </summary>
    Private Sub amcNumberSelectionChanged(ByVal s As Object, ByVal e As NumberDropDetailsChangedEventArgs)
        Me.AddNewNumberToValueList(e.NumberGuid, e.Number)
    End Sub

    ''' <summary>
    ''' Reloads only the account control that matches the setting and is loaded, plus the equipment
    ''' control, all with Guid.Empty. It then sets the MDI container's caption to the translated
    ''' number of the primary Standard button at appearance 0.
    ''' </summary>
    Private Sub confSet_NumberChanged(ByVal s As Object, ByVal e As System.EventArgs)
        If UseEnhancedCustomerCodes Then
            If IsgrdCustomerCodeLoaded Then
                grdCustomerCode.LoadData(Guid.Empty)
            End If
        Else
            If IsAccountManagementControlLoaded Then
                Me.AccountManagementControl.LoadData(Guid.Empty)
            End If
        End If

        If IsEquipmentOrServicesControlLoaded Then
            EquipmentOrServicesControl1.LoadData(Guid.Empty)
        End If
        Me.MdiContainer.Text = confSet.GetButtonValueTranslated(Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.Fields.NumberPlanListingGUID, confSet.PrimaryKey, Unique.DTO.Table.SetTypeButton.ButtonType.Standard, 0)
    End Sub
    ''' <summary>
    ''' Looks the typed port up through confSet. Only a non-empty GUID is added to the value lists
    ''' and written to the device's port cell on the main grid.
    ''' </summary>
    Private Function HandleInvalidValueEntered_PortGUID(ByVal value As String) As Boolean
        Dim newGuid As Guid = confSet.LoadPortFromDatabase(value)
        If newGuid <> Guid.Empty Then
            Me.AddNewPortToValueList(newGuid, value)
            'Enter the value in the cell...
            Me.amcDetails.TheGrid.Rows(0).Cells(confSet.ConfSetDeviceSchema.Fn(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.portGUID)).SetValue(newGuid, True)
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Nothing is set up while the control has no ModelState.
    ''' </summary>
    Private Sub LoadPortDropDown(ByVal amc As AddModifyDisplayControl)
        If amc.ModelState Is Nothing Then Exit Sub

        'Set the type code
        Dim ty As Unique.CAIRS.Common.Schema.SetType.CategoryType = confSet.SetTypeForPort

        'Set the device - this device may be configured or it may not exist
        Dim devGUID As Guid
        If Not (confSet.GetDeviceValue(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.GUID) Is System.DBNull.Value) Then devGUID = CType(confSet.GetDeviceValue(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.GUID), Guid)
        Dim confGUID As Guid
        If Not (confSet.GetDeviceValue(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.NumberPlanListingGuid) Is System.DBNull.Value) Then confGUID = CType(confSet.GetDeviceValue(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.NumberPlanListingGuid), Guid)

        ' The set type from confSet.SetTypeForPort is passed with the device GUIDs, which stay
        ' Guid.Empty when DBNull.
        amc.SetupPortDropDown(devGUID, confGUID, ty)
        ' As with the number drop-down, every call adds a subscription along with its own removal
        ' lambda.
        AddHandler amc.PortDropDown.PortSelectionChanged, AddressOf amcPortSelectionChanged

        m_frmClosingMethods.Add(Sub() RemoveHandler amc.PortDropDown.PortSelectionChanged, AddressOf amcPortSelectionChanged)

    End Sub
    ''' <summary>
    ''' Adds the port to the main grid's port value list and to the SetRecord drop-down table named
    ''' after the CalledFaceplateGUID column.
    ''' </summary>
    Private Sub AddNewPortToValueList(ByVal key As Guid, ByVal value As String)
        DirectCast(Me.amcDetails.TheGrid.DisplayLayout.Bands(0).Columns(confSet.ConfSetDeviceSchema.Fn(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.portGUID)).ValueList, ValueList).ValueListItems.Add(key, value)
        confSet.SetRecord.Tables(Displays.DropDownTableName(confSet.ConfSetButtonSchema.Fn(Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.Fields.CalledFaceplateGUID))).Rows.Add(key, value)
    End Sub
    Private Sub amcPortSelectionChanged(ByVal s As Object, ByVal e As PortDropDetailsChangedEventArgs)
        Me.AddNewPortToValueList(e.PortGuid, e.Port)
    End Sub

    ''' <summary>
    ''' Pushes the device's port into the connectivity control, when one exists, and always updates
    ''' the MDI container's port status.
    ''' </summary>
    Private Sub confSet_PortChanged(ByVal s As Object, ByVal e As System.EventArgs)
        Dim portGUID As Object = confSet.GetDeviceValue(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.portGUID)
        If Me.FacilitiesConnectivityControl1 IsNot Nothing Then
            ' With no port, an Undedicated plant type is switched to Dedicated and the user is
            ' told. The connectivity port is then cleared.
            If GuidHelper.IsGuidValueEmpty(portGUID) Then
                Dim dedPlanType As Unique.DTO.Table.CrossConnect.DedicatedPlant = Me.FacilitiesConnectivityControl1.DedicatedPlantType
                If dedPlanType = Unique.DTO.Table.CrossConnect.DedicatedPlant.Undedicated Then
                    DisplayMessage.ShowMessage("No port on set. Dedicated plant type changed from " & Unique.DTO.Table.CrossConnect.DedicatedPlant.Undedicated.ToString & " to " & Unique.DTO.Table.CrossConnect.DedicatedPlant.Dedicated.ToString, MsgBoxStyle.Information, Nothing)
                    Me.FacilitiesConnectivityControl1.DedicatedPlantType = Unique.DTO.Table.CrossConnect.DedicatedPlant.Dedicated
                End If
                Me.FacilitiesConnectivityControl1.PortGuid = Guid.Empty
                ' portGUID is reset so UpdatePortStatus receives Guid.Empty for an empty port
                ' value.
                portGUID = Guid.Empty
            Else
                Me.FacilitiesConnectivityControl1.PortGuid = CType(portGUID, Guid)
            End If
        End If
        ' This runs even when there is no connectivity control.
        Me.MdiContainer.UpdatePortStatus(GuidHelper.ObjectToGuid(portGUID))
    End Sub

#Region "Set Device Identifier"


    ''' <summary>
    ''' Does nothing during initialization. Otherwise it builds "button-number-GUID tail" from the
    ''' primary button text, the number text and the last segment of the set GUID.
    ''' </summary>
    Private Sub UpdateSetDeviceIdentifier(initialize As Boolean)
        If initialize Then Exit Sub

        Dim currentValue As String = StringManip.ObjectToString(Me.amcDetails.CurrentCellValue(Unique.CAIRS.Common.Schema.SetMain.Fields.Set_Device_Identifier.ToString))
        Dim setGuidString As String = GuidFieldValue.ToString
        ' Text after the last dash, in upper case. If there is no dash, LastIndexOf returns -1 and
        ' the whole string is kept.
        Dim setGUIDLastSegement As String = setGuidString.Substring(setGuidString.LastIndexOf("-") + 1).ToUpper

        ' The number cell's display text, not its GUID, is used, with spaces, dashes and colons
        ' removed.
        Dim convertedDate As String = StringManip.ReplaceAll(Me.amcDetails.GridRow.Cells(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.NumberPlanListingGUID.ToString).Text, String.Empty, " ", "-", ":") 'Get the directory number, remove spaces, dashes and colons
        Dim buttonNumber As String = Me.amcDetails.GridRow.Cells(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.Primary_Number_Button.ToString).Text
        ' Example: button text "1", number text "12-34 56" and GUID tail "ABC" give
        ' "1-123456-ABC".
        Dim newValue As String = String.Format("{0}-{1}-{2}", buttonNumber, convertedDate, setGUIDLastSegement)

        ' When the identifier already matches, the cell is not written again.
        If currentValue = newValue Then Exit Sub

        Me.amcDetails.CurrentCellValue(Unique.CAIRS.Common.Schema.SetMain.Fields.Set_Device_Identifier.ToString) = newValue

    End Sub

#End Region

End Class
