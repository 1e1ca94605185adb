' A customer code edit form that manages three panels alongside the base record: billing accounts,
' numbers already linked to this customer code, and numbers linked to no code. Loading the record
' starts all three panel loads. Change detection and saving go through the account control and the
' related-numbers grid before the base record. Double-clicking an unassigned row copies it into
' the related-numbers grid as a new row, and this form's GUID is written into that row's child
' model state when it is saved. Two search toggles rebuild and reload the unassigned query, and a
' successful save starts a server-side account sync.
Imports System.Runtime.CompilerServices
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.UICore
Imports Unique.CAIRS.WPF
Imports Unique.CAIRS.ClientFacade
Imports Unique.CoreBase.ActionBase
Imports Unique.CAIRS.Cairs
Imports BilledAssignment = Unique.CAIRS.Common.Schema.BilledAssignment

Public Class FrmCustomerCodeDetail
    Inherits FrmGenericEditDetails


#Region "Construction and Form Management"

    ''' <summary>
    ''' A new BillingCustomerCode action is handed to the generic edit base as the form's basic
    ''' action. amcDetails is assigned only after InitializeComponent, because the designer creates
    ''' amcCustomerCodeDetail there.
    ''' </summary>
    Public Sub New()
        MyBase.New(CType(New Unique.CAIRS.Common.Actions.BillingCustomerCode, IActionBasic), Nothing, False)

        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        amcDetails = amcCustomerCodeDetail
    End Sub

#End Region

#Region "Abstract Form Overrides"
    ''' <summary>
    ''' The three panel loads are only started here. The value this returns comes solely from the
    ''' base implementation, so a panel that fails or is still loading does not change the result.
    ''' </summary>
    Protected Overrides Function LoadDetails_AfterLoad(ByVal detailRecordGuid As Guid) As Boolean
        LoadRelatedAccountsAsync(detailRecordGuid)
        LoadRelatedNumbersAsync(detailRecordGuid)
        LoadUnassignedNumbersAsync()

        Return MyBase.LoadDetails_AfterLoad(detailRecordGuid)
    End Function

    ''' <summary>
    ''' Pending edits in the account control or the related-numbers grid mark the form as changed
    ''' even when the base record itself is unchanged.
    ''' </summary>
    Public Overrides ReadOnly Property HasChanges() As Boolean
        Get
            If HasChangesRelatedAccounts() Then Return True
            If HasChangesRelatedNumbers() Then Return True

            Return MyBase.HasChanges
        End Get
    End Property

    ''' <summary>
    ''' Saves run in a fixed order: accounts, then related numbers, then the base record. The first
    ''' failure returns False at once and skips every later step, including the sync. For example,
    ''' if the related-numbers save fails, the accounts stay saved but the base record is not saved
    ''' and no sync is started.
    ''' </summary>
    Protected Overrides Function SaveDetails_AfterSave() As Boolean
        ' Save the account number data
        If Not SaveDataRelatedAccounts() Then Return False
        If Not SaveDataRelatedNumbers() Then Return False

        ' Save the rest of the record
        If Not MyBase.SaveDetails_AfterSave() Then Return False
        SyncAccountingEntries()
        Return True
    End Function
#End Region

#Region "Billing Assignment Accounts"
    Private Sub LoadRelatedAccountsAsync(ByVal detailRecordGuid As Guid)
        ' The account control is keyed by the BilledAssignment_GUID value held in m_modelState,
        ' not by detailRecordGuid, which this method does not use.
        Dim guidAssignedBillingTarget As Guid = Utilities.GuidHelper.ObjectToGuid(m_modelState.HashTable("BilledAssignment_GUID"))

        AccountManagementControl1.AllChargesCaption = "All Charges"
        AccountManagementControl1.IncludeAllChargeTypes = True
        AccountManagementControl1.LoadData(guidAssignedBillingTarget)
    End Sub

    ''' <summary>
    ''' Used both by HasChanges and by the save path below, so both share one definition of account
    ''' changes.
    ''' </summary>
    Private Function HasChangesRelatedAccounts() As Boolean
        Return Me.AccountManagementControl1.HasChanges
    End Function

    ''' <summary>
    ''' Returns True when nothing changed, so the save chain in SaveDetails_AfterSave continues
    ''' without calling SaveData.
    ''' </summary>
    Private Function SaveDataRelatedAccounts() As Boolean
        If Not HasChangesRelatedAccounts() Then Return True

        Return Me.AccountManagementControl1.SaveData()
    End Function

#End Region

#Region "Related Numbers"
    ''' <summary>
    ''' Declared WithEvents so that the DoubleClickRow and SaveDataAfterCreateChildModelState
    ''' handlers below are attached to whichever controller is currently assigned.
    ''' </summary>
    Private WithEvents m_treeRelatedNumbers As ControlUtilities.GridTreeController.UniqueGridTreeController


    ''' <summary>
    ''' Any previous controller is disposed and cleared before a new one is built on the same grid,
    ''' so a reload does not leave two controllers bound to grdAssignedNameOrNumber.
    ''' </summary>
    Private Sub LoadRelatedNumbersAsync(ByVal detailRecordGuid As Guid)
        ' Create the grid tree
        Utilities.ObjectHelper.DisposeExistingObject(m_treeRelatedNumbers)
        m_treeRelatedNumbers = Nothing

        Dim asModule As New ControlUtilities.Generic. _
                               UniqueActionSet("BillingCustomerCode.LIST.BilledAssignment", Nothing _
                                               , "BillingCustomerCode.INSERT.AssociateBilledAssignment", Nothing _
                                               , "BillingCustomerCode.DELETE.UnassignBilledAssignment", "Related Numbers")
        ' The action set supplies list, insert and delete action names. AllowAddNew.Yes on the
        ' primary band lets AddRow in the unassigned double-click handler create rows here.
        m_treeRelatedNumbers = New ControlUtilities.GridTreeController.UniqueGridTreeController(grdAssignedNameOrNumber.UltraGrid, asModule)
        m_treeRelatedNumbers.PrimaryBand.AllowAddNewOption = Infragistics.Win.UltraWinGrid.AllowAddNew.Yes

        ' Retrieve the data & fill the tree.
        Dim baRelatedNumbers As New BilledAssignment
        Dim sgRelatedNumbers As New Utilities.Search.Group(Utilities.Search.SearchOperator.AND)
        ' Only rows whose CustomerCodeGUID equals the loaded record's GUID are listed. The filter
        ' reaches the controller as the constant model state item "SearchController_SearchGroup".
        sgRelatedNumbers.AddItemToSearch(New Utilities.Search.Item(baRelatedNumbers.Fn(BilledAssignment.Fields.CustomerCodeGUID, False), "=", detailRecordGuid, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None))

        Dim lstModelState As New List(Of Utilities.UniqueModelStateItem)
        lstModelState.Add(Utilities.UniqueModelStateItem.CreateForConstant("SearchController_SearchGroup", sgRelatedNumbers))
        ' The load runs asynchronously. For that reason the unassigned double-click handler checks
        ' IsDataInitialized before it adds rows here.
        m_treeRelatedNumbers.LoadDataAsync(lstModelState)
    End Sub

    Private Function HasChangesRelatedNumbers() As Boolean
        Return Me.m_treeRelatedNumbers.HasChanges
    End Function

    Private Function SaveDataRelatedNumbers() As Boolean
        If Not HasChangesRelatedNumbers() Then Return True

        Return Me.m_treeRelatedNumbers.SaveData()
    End Function

    ''' <summary>
    ''' Opens the equipment detail form for the clicked row's GUID. The new form is disposed here
    ''' only when ShowForm returns False.
    ''' </summary>
    Private Sub m_treeRelatedNumbers_DoubleClickRow(ByVal sender As Object, ByVal e As ControlUtilities.GridTreeController.UniqueGridTreeController.DoubleClickRowEventArgs) Handles m_treeRelatedNumbers.DoubleClickRow
        Dim rowGuid As Guid = CType(e.RowManager.Item("GUID"), Guid)

        Dim doEquipmentDetail As New FrmConfiguredItemAccountEquipmentMain(Nothing, Nothing)
        If Not doEquipmentDetail.ShowForm(rowGuid) Then doEquipmentDetail.Dispose()
    End Sub

    ''' <summary>
    ''' Runs for each child row the controller saves. It writes m_guidDetails into
    ''' Customer_Code_GUID, which is what links rows copied from the unassigned list to this
    ''' customer code.
    ''' </summary>
    Private Sub m_treeRelatedNumbers_SaveDataAfterCreateChildModelState(ByVal sender As Object, ByVal e As Utilities.ModelEventArgs) Handles m_treeRelatedNumbers.SaveDataAfterCreateChildModelState
        e.ModelState.HashTable(BilledAssignment.Fields.Customer_Code_GUID.ToString()) = Me.m_guidDetails
    End Sub
#End Region

#Region "Unassigned Numbers"
    Private WithEvents m_treeUnassignedNumbers As ControlUtilities.GridTreeController.UniqueGridTreeController
    ''' <summary>
    ''' Holds the GUIDs of unassigned rows already copied into the related grid. It is recreated on
    ''' every reload of the unassigned list.
    ''' </summary>
    Private m_hsAdded As HashSet(Of Guid)

    ''' <summary>
    ''' This rebuilds the controller and its query from scratch each time. It runs from
    ''' LoadDetails_AfterLoad and from both search toggles.
    ''' </summary>
    Private Sub LoadUnassignedNumbersAsync()
        ' Create the grid tree
        m_hsAdded = New HashSet(Of Guid)
        Utilities.ObjectHelper.DisposeExistingObject(m_treeUnassignedNumbers)
        m_treeUnassignedNumbers = Nothing

        Dim asModule As New ControlUtilities.Generic. _
                               UniqueActionSet("BillingCustomerCode.LIST.BilledAssignment", Nothing, Nothing, Nothing, Nothing, "Unassigned Numbers")
        m_treeUnassignedNumbers = New ControlUtilities.GridTreeController.UniqueGridTreeController(grdUnassignedNumber.UltraGrid, asModule)

        ' Retrieve the data & fill the tree.
        Dim baByCustomerCode As New BilledAssignment
        Dim sgByCustomerCode As New Utilities.Search.Group(Utilities.Search.SearchOperator.AND)

        ' A row counts as unassigned when its CustomerCodeGUID is null.
        sgByCustomerCode.AddItemToSearch(Utilities.Search.Item.NewIsNullSearch(baByCustomerCode.Fn(BilledAssignment.Fields.CustomerCodeGUID, False), True))

        Dim lstModelState As List(Of Utilities.UniqueModelStateItem)
        ' With the toggle off, only Building rows match. With it on, an OR subgroup of eleven item
        ' types is ANDed with the other filters. For example, a Floor row with a null
        ' CustomerCodeGUID and no Delete_Date matches only when the toggle is on.
        If Not ShouldSearchAllItemTypes Then
            sgByCustomerCode.AddItemToSearch(New Utilities.Search.Item(baByCustomerCode.Fn(BilledAssignment.Fields.Item_Type, False), "=", CType(ePhone.Building, Byte), DbType.Byte, "", Utilities.Search.SimpleSqlFunctionType.None))
        Else
            Dim sgPhoneTypes As New Utilities.Search.Group(Utilities.Search.SearchOperator.OR)

            sgPhoneTypes.AddItemToSearch(New Utilities.Search.Item(baByCustomerCode.Fn(BilledAssignment.Fields.Item_Type, False), "=", CType(ePhone.Building, Byte), DbType.Byte, "", Utilities.Search.SimpleSqlFunctionType.None))
            sgPhoneTypes.AddItemToSearch(New Utilities.Search.Item(baByCustomerCode.Fn(BilledAssignment.Fields.Item_Type, False), "=", CType(ePhone.Director, Byte), DbType.Byte, "", Utilities.Search.SimpleSqlFunctionType.None))
            sgPhoneTypes.AddItemToSearch(New Utilities.Search.Item(baByCustomerCode.Fn(BilledAssignment.Fields.Item_Type, False), "=", CType(ePhone.Equipment, Byte), DbType.Byte, "", Utilities.Search.SimpleSqlFunctionType.None))
            sgPhoneTypes.AddItemToSearch(New Utilities.Search.Item(baByCustomerCode.Fn(BilledAssignment.Fields.Item_Type, False), "=", CType(ePhone.Floor, Byte), DbType.Byte, "", Utilities.Search.SimpleSqlFunctionType.None))
            sgPhoneTypes.AddItemToSearch(New Utilities.Search.Item(baByCustomerCode.Fn(BilledAssignment.Fields.Item_Type, False), "=", CType(ePhone.Hallway, Byte), DbType.Byte, "", Utilities.Search.SimpleSqlFunctionType.None))
            sgPhoneTypes.AddItemToSearch(New Utilities.Search.Item(baByCustomerCode.Fn(BilledAssignment.Fields.Item_Type, False), "=", CType(ePhone.Mailstop, Byte), DbType.Byte, "", Utilities.Search.SimpleSqlFunctionType.None))
            sgPhoneTypes.AddItemToSearch(New Utilities.Search.Item(baByCustomerCode.Fn(BilledAssignment.Fields.Item_Type, False), "=", CType(ePhone.Nameplate, Byte), DbType.Byte, "", Utilities.Search.SimpleSqlFunctionType.None))
            sgPhoneTypes.AddItemToSearch(New Utilities.Search.Item(baByCustomerCode.Fn(BilledAssignment.Fields.Item_Type, False), "=", CType(ePhone.TP, Byte), DbType.Byte, "", Utilities.Search.SimpleSqlFunctionType.None))
            sgPhoneTypes.AddItemToSearch(New Utilities.Search.Item(baByCustomerCode.Fn(BilledAssignment.Fields.Item_Type, False), "=", CType(ePhone.Topographical, Byte), DbType.Byte, "", Utilities.Search.SimpleSqlFunctionType.None))
            sgPhoneTypes.AddItemToSearch(New Utilities.Search.Item(baByCustomerCode.Fn(BilledAssignment.Fields.Item_Type, False), "=", CType(ePhone.Wing, Byte), DbType.Byte, "", Utilities.Search.SimpleSqlFunctionType.None))
            sgPhoneTypes.AddItemToSearch(New Utilities.Search.Item(baByCustomerCode.Fn(BilledAssignment.Fields.Item_Type, False), "=", CType(ePhone.WorkZone, Byte), DbType.Byte, "", Utilities.Search.SimpleSqlFunctionType.None))

            sgByCustomerCode.AddGroupToSearch(sgPhoneTypes)
        End If

        ' Rows with a Delete_Date are hidden unless deleted items are requested.
        If Not ShouldSearchIncludeDeletedItems Then
            sgByCustomerCode.AddItemToSearch(Utilities.Search.Item.NewIsNullSearch(baByCustomerCode.Fn(BilledAssignment.Fields.Delete_Date, False), True))
        End If

        ' The search control stays disabled until AfterDataLoaded binds it to the controller that
        ' was just created.
        srchAvailable.Enabled = False

        lstModelState = New List(Of Utilities.UniqueModelStateItem)
        lstModelState.Add(Utilities.UniqueModelStateItem.CreateForConstant("SearchController_SearchGroup", sgByCustomerCode))
        m_treeUnassignedNumbers.LoadDataAsync(lstModelState)
    End Sub

    ''' <summary>
    ''' Setting either toggle immediately reloads the unassigned list, which also resets m_hsAdded.
    ''' </summary>
    Private Property ShouldSearchAllItemTypes As Boolean
    Friend Sub UpdateSearchShowAllItemTypes(ByVal isChecked As Boolean)
        ShouldSearchAllItemTypes = isChecked
        LoadUnassignedNumbersAsync()
    End Sub

    Private Property ShouldSearchIncludeDeletedItems As Boolean
    Friend Sub UpdateSearchIncludeDeletedItems(ByVal isChecked As Boolean)
        ShouldSearchIncludeDeletedItems = isChecked
        LoadUnassignedNumbersAsync()
    End Sub

    Private Sub m_treeUnassignedNumbers_AfterDataLoaded(ByVal sender As Object, ByVal e As ControlUtilities.GridTreeController.UniqueGridTreeController.DataLoadedEventArgs) Handles m_treeUnassignedNumbers.AfterDataLoaded
        srchAvailable.Enabled = True
        ' Binding happens again after every load, because each reload replaces
        ' m_treeUnassignedNumbers with a new controller.
        srchAvailable.InitControl(m_treeUnassignedNumbers, False)
    End Sub

    Private Sub m_treeUnassignedNumbers_DoubleClickRow(ByVal sender As Object, ByVal e As ControlUtilities.GridTreeController.UniqueGridTreeController.DoubleClickRowEventArgs) Handles m_treeUnassignedNumbers.DoubleClickRow
        ' AddRow below targets the related-numbers grid, so copying is refused until that grid's
        ' asynchronous load has finished.
        If Not m_treeRelatedNumbers.IsDataInitialized Then
            DisplayMessage.Show("The related numbers data is not loaded.  This data must load before associating unassigned numbers.")
            Return
        End If

        Dim drFromGrid As DataRow = e.RowManager.RelatedDataRow
        Dim guidFromGrid As Guid = Utilities.GuidHelper.ObjectToGuid(drFromGrid("GUID"))

        ' HashSet.Add returns False for a GUID already present, so double-clicking the same row a
        ' second time shows a message instead of adding it again.
        If Not m_hsAdded.Add(guidFromGrid) Then
            DisplayMessage.Show("This item has already been added.", "Duplicate record")
            Return
        End If

        Dim rmNew As ControlUtilities.GridTreeController.UniqueRowManager = m_treeRelatedNumbers.AddRow()

        ' Each source column value is passed to the new row by column name.
        For Each col As DataColumn In drFromGrid.Table.Columns
            rmNew.UpdateFieldIfFound(col.ColumnName, e.RowManager.RelatedDataRow(col))
        Next

        rmNew.FinalizeAdd(True)
    End Sub

#End Region

#Region "Miscellaneous"
    ''' <summary>
    ''' Sends this record's GuidFieldValue as model state "GUID" and starts the sync process under a
    ''' monitor. Within this form it runs only after all three saves in SaveDetails_AfterSave have
    ''' succeeded.
    ''' </summary>
    Friend Sub SyncAccountingEntries()
        Dim ssmSyncAccount As New UICore.SingleServiceMonitor()
        ssmSyncAccount.AddModelStateItem(Utilities.UniqueModelStateItem.CreateForConstant("GUID", GuidFieldValue))
        ssmSyncAccount.StartAndMonitorCESProcess("BillingCustomerCode.SELECT.SyncAccounts", "Sync Accounts to Customer Code")
    End Sub
#End Region
End Class
