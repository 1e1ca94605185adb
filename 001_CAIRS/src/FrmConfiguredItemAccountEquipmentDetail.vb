' Shows one billed assignment's detail and, based on its stored item type and the "Use Enhanced
' Customer Codes" system setting, either loads or closes the account, equipment/services,
' call-account and customer-code panes. LoadDetails_AfterLoad reads the item type, asks the Use*
' helpers which panes apply, closes the rest, and sets a layout key so each combination keeps its
' own saved arrangement. HasChanges and SaveDetails_AfterSave check the same four child controls,
' and saving stops at the first child that fails, before the base save runs. Two
' BeforeLoadCallAccounts handlers supply the directory numbers to load: the customer-code grid's
' handler reads the dataset, and the calls control's handler reads the current field.
Imports Unique.CAIRS.DAO.Billing
Imports Unique.DTO.Table.BilledAssignment
Imports BT = Unique.DTO.Table.BilledAssignment

Public Class FrmConfiguredItemAccountEquipmentDetail

    Public Sub New(ByVal accountType As Unique.CAIRS.Common.Schema.BillingAccount.Account_Type?)
        MyBase.New(CType(New Unique.CAIRS.Common.Actions.ConfiguredItemByAccount(), Unique.CoreBase.ActionBase.IActionBasic), Nothing, False)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        amcDetails = amcConfiguredItem

    End Sub

    Protected Overrides Function LoadDetails_AfterLoad(ByVal detailRecordGuid As System.Guid) As Boolean
        ' The stored Item_Type value goes through a Byte into the enum, and every branch below
        ' keys on this one value.
        Dim enteredItemType As BT.ItemType = CType(CByte(Me.CurrentFieldValue(Unique.CAIRS.Common.Schema.BilledAssignment.Fields.Item_Type.ToString, True, False)), BT.ItemType)

        ' With enhanced customer codes on, UseAccountManagement returns False, so the information
        ' message is shown instead.
        If (UseAccountManagement(enteredItemType)) Then
            ' Call items use the calls-specific control with every charge type included; all other
            ' types use AccountManagementControl1.
            If enteredItemType = BT.ItemType.Call Then
                cntAccountsForCalls.AllChargesCaption = "All Charges"
                cntAccountsForCalls.IncludeAllChargeTypes = True
                cntAccountsForCalls.LoadData(GuidFieldValue)
            Else
                AccountManagementControl1.LoadData(GuidFieldValue)
            End If
        Else
            AccountManagementControl1.SetException(New Unique.CoreBase.Exceptions.InformationMessageException("Accounting Entries are not used for this related item type"))
        End If

        If UseEquipmentAndServices(enteredItemType) Then
            EquipmentOrServicesControl1.LoadData(GuidFieldValue)
        Else
            EquipmentOrServicesControl1.SetException(New Unique.CoreBase.Exceptions.InformationMessageException("Equipment and Services are not used for this related item type"))
        End If

        ' On the enhanced path both account panes close whatever the type, and only the
        ' customer-code grid may remain.
        If UsingEnhancedCustomerCodes Then

            HideAccountsForEquipment()
            HideAccountsForCalls()

            If UseCustomerCodeByType(enteredItemType) Then
                ' Removing before adding keeps one subscription when the record is reloaded on the
                ' same form, so the number is not queued twice.
                RemoveHandler grdCustomerCode.BeforeLoadCallAccounts, AddressOf BeforeLoadCallAccounts
                AddHandler grdCustomerCode.BeforeLoadCallAccounts, AddressOf BeforeLoadCallAccounts
                grdCustomerCode.LoadDataAsync()
            Else
                HideEnhancedCustomerCode()
            End If

        Else
            HideEnhancedCustomerCode()

            ' On the non-enhanced path only the account pane that matches the item type stays
            ' open.
            If enteredItemType = BT.ItemType.Call Then
                HideAccountsForEquipment()
            Else
                HideAccountsForCalls()
            End If

            If enteredItemType = BT.ItemType.ServiceOrFeature Then
                ' ActivateOnly lets service or feature item codes be focused and copied but not
                ' edited.
                amcDetails.GridRow.Band.Columns(Unique.CAIRS.Common.Schema.BilledAssignment.Fields.ItemCode.ToString).CellActivation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
            End If

        End If

        Me.FormLayoutVersion = 4
        ' The key joins the enum name and the setting, for example "CallTrue", so each type and
        ' mode pair saves a separate dock layout.
        Me.FormLayoutConfigKey = enteredItemType.ToString & UsingEnhancedCustomerCodes.ToString
        Me.FormLayoutUltraDockManager = Me.UltraDockManager1

        Return MyBase.LoadDetails_AfterLoad(detailRecordGuid)
    End Function

    Private Sub BeforeLoadCallAccounts(ByVal sender As Object, ByVal e As BeforeLoadCallAccountsEventArgs)

        ' Only the first row of the model dataset is used as the billed assignment.
        Dim billedAssignData As BT.DTOBasic = Unique.CoreBase.DTO.Transfer.From.DataSet(Of BT.DTOBasic)(DataSetInModel).FirstOrDefault()

        ' Without a number nothing is queued, so this handler requests no call accounts.
        If String.IsNullOrEmpty(billedAssignData.ItemNumberorName) Then
            Exit Sub
        End If

        Dim calledNumberInfo As New Unique.CAIRS.Common.Helpers.DTOBasic.Billing.CalledNumberAppearanceInfo
        calledNumberInfo.DirectoryNumber = billedAssignData.ItemNumberorName
        calledNumberInfo.ItemType = CType(billedAssignData.ItemType.Value, BT.ItemType)
        calledNumberInfo.BilledAssignmentGUID = Me.GuidFieldValue
        calledNumberInfo.IsPrimaryListing = True  'Technically we can't tell how what kind of listing this is b/c our billed assignment does not have a listingType property yet. 
        'Leaving it as True at this point does not make a difference for this release. 
        e.LstNumbersToLoad.Add(calledNumberInfo)

    End Sub

    Private ReadOnly Property UsingEnhancedCustomerCodes() As Boolean
        Get
            ' The setting is read on every access and counts as False when it is absent.
            Return Unique.Framework.SystemSetting.LoadStandard.GetBoolean("Use Enhanced Customer Codes", False)
        End Get
    End Property

    Private Sub HideEnhancedCustomerCode()
        ' Each Hide helper closes a pane only when its control is registered with the dock
        ' manager.
        If UltraDockManager1.ControlPanes.Contains(grpCustomerCode) Then
            UltraDockManager1.ControlPanes.Item(grpCustomerCode).Close()
        End If
    End Sub

    Private Sub HideAccountsForEquipment()
        If UltraDockManager1.ControlPanes.Contains(AccountManagementControl1) Then
            UltraDockManager1.ControlPanes.Item(AccountManagementControl1).Close()
        End If
    End Sub

    Private Sub HideAccountsForCalls()
        If UltraDockManager1.ControlPanes.Contains(cntAccountsForCalls) Then
            UltraDockManager1.ControlPanes.Item(cntAccountsForCalls).Close()
        End If
    End Sub

    Private Function UseEquipmentAndServices(ByVal itemType As BT.ItemType) As Boolean

        ' The two legacy configured-item types and package imports have no equipment or services;
        ' every other type does.
        If itemType = BT.ItemType.LegacyConfiguredItemFromCircuit Then
            Return False
        ElseIf itemType = BT.ItemType.LegacyConfiguredItemFromOrgStruct Then
            Return False
        ElseIf itemType = BT.ItemType.PackageFromPackageImport Then
            Return False
        End If

        Return True
    End Function

    Private Function UseAccountManagement(ByVal itemType As BT.ItemType) As Boolean
        ' Enhanced customer codes replace account management entirely.
        If Me.UsingEnhancedCustomerCodes Then
            Return False
        End If
        Return New Unique.CAIRS.Common.Schema.BilledAssignment().ItemTypeHasAccountManagement(itemType)
    End Function

    Private Function UseCustomerCodeByType(ByVal itemType As BT.ItemType) As Boolean
        If Not (Me.UsingEnhancedCustomerCodes) Then
            Return False
        End If

        ' This check also disables the grid as a side effect, so such types show a read-only
        ' customer-code grid, while other types are decided by CheckCustCodeByItemType.
        If Unique.Framework.Billing.Dynamic.CustomerCodeItemTypes.AllowAssocEditingFromBilledAssignment(itemType) Then
            grdCustomerCode.Enabled = False
            Return True
        End If

        Return Unique.Framework.Billing.Dynamic.CustomerCodeItemTypes.CheckCustCodeByItemType(itemType)
    End Function

    Public Overrides ReadOnly Property HasChanges() As Boolean
        Get
            ' The form counts as changed when any of the five sources reports changes; the grid is
            ' consulted only when the other four report none.
            If Not (MyBase.HasChanges) AndAlso Not (AccountManagementControl1.HasChanges) AndAlso Not (EquipmentOrServicesControl1.HasChanges) AndAlso Not (cntAccountsForCalls.HasChanges) Then
                Return grdCustomerCode.HasChanges
            End If
            Return True
        End Get
    End Property

    Protected Overrides Function SaveDetails_AfterSave() As Boolean

        ' Children save in a fixed order, and the first failure returns False, so later children
        ' and the base save are skipped while earlier saves are not undone here.
        If AccountManagementControl1.HasChanges Then
            If Not (AccountManagementControl1.SaveData) Then
                Return False
            End If
        End If

        If EquipmentOrServicesControl1.HasChanges Then
            If Not (EquipmentOrServicesControl1.SaveData) Then
                Return False
            End If
        End If

        If cntAccountsForCalls.HasChanges Then
            If Not (cntAccountsForCalls.SaveData) Then
                Return False
            End If
        End If

        If Me.grdCustomerCode.HasChanges Then
            If Not (Me.grdCustomerCode.SaveData) Then
                Return False
            End If
        End If

        ' The base save runs only after every changed child has saved.
        Return MyBase.SaveDetails_AfterSave()

    End Function

    ''' <summary>
    ''' This handler serves the non-enhanced path and reads the Item_Number_or_Name field. The enhanced path uses
    ''' ItemNumberorName instead.
    ''' </summary>
    Private Sub cntAccountsForCalls_BeforeLoadCallAccounts(ByVal sender As Object, ByVal e As BeforeLoadCallAccountsEventArgs) Handles cntAccountsForCalls.BeforeLoadCallAccounts
        ' Unlike the enhanced handler, this one sets only the number and the primary-listing flag,
        ' and reads the number from the current field value.
        Dim dirnum As String = CStr(Me.CurrentFieldValue(Unique.CAIRS.Common.Schema.BilledAssignment.Fields.Item_Number_or_Name.ToString, True, False))
        e.LstNumbersToLoad.Add(New Unique.CAIRS.Common.Helpers.DTOBasic.Billing.CalledNumberAppearanceInfo() With _
                               {.DirectoryNumber = dirnum, _
                                .IsPrimaryListing = True})
    End Sub


End Class
