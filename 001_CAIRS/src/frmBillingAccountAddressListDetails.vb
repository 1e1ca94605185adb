' Lets a user maintain the addresses linked to one billing account using two grids: the account's
' assigned addresses, and the addresses still available to assign. Context-menu items and
' double-clicks read the AddressGUID of the active row and either send an assign or remove request
' through WinController.TransferControl or hand the GUID to the parent billing-account form. After
' each change the assigned grid is reloaded and the parent's address list is refreshed. The
' account GUID and parent form are fixed in the constructor and are used by every load and every
' request.
Imports Infragistics.Win.UltraWinGrid
Imports Unique
Imports Unique.CAIRS
Imports Unique.CAIRS.Common
Imports Unique.Utilities

Public Class frmBillingAccountAddressListDetails
    Inherits FrmGenericEditDetails


    ''' <summary>
    ''' Key of the billing account being edited, sent as "BillingAccountGUID" with every load and
    ''' every assign or remove request.
    ''' </summary>
    Private m_acctGUID As Guid
    Private m_assignedListLoadAction As String
    Private m_unassignedListLoadAction As String

    ''' <summary>
    ''' Menu for the assigned grid, with the remove and mailing-default items; the menu for the
    ''' available grid holds only the assign item.
    ''' </summary>
    Private m_AssignedCntxMenu As New ContextMenu
    Private m_UnAssignedCntxMenu As New ContextMenu
    Private m_parentForm As FrmBillingAccountMain

    Private m_newAddress As frmAddressEditDetails

    ''' <summary>
    ''' Drives the available-addresses grid and its search control; it is created and loaded once,
    ''' in SetupAccountTree.
    ''' </summary>
    Private WithEvents AccountTreeController As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController

    Public Sub New(ByVal callingForm As FrmBillingAccountMain, ByVal acctGUID As Guid)

        MyBase.New(New ControlUtilities.Generic.UniqueActionSet(New Common.Actions.Address, "Account Addresses"), Nothing, True)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        m_skipRecordLockEnabled = True

        ' store parameters
        m_acctGUID = acctGUID
        m_assignedListLoadAction = "Address.LIST.ASSIGNED"
        m_unassignedListLoadAction = "Address.LIST.UNASSIGNED"
        m_parentForm = callingForm

        ' build context menu
        SetUpContextMenus()
        grdAssignedAddresses.ContextMenu = m_AssignedCntxMenu
        grdAvailableAddresses.ContextMenu = m_UnAssignedCntxMenu

        ' Create a tree controller object for the unassigned address list
        SetupAccountTree(New ControlUtilities.Generic.UniqueActionSet("Address.LIST.UNASSIGNED", Nothing, Nothing, Nothing, Nothing, "Unassigned Addresses"))

    End Sub

    Private Sub SetUpContextMenus()
        'need menuItem objects to put on the context menu
        Dim menuAddAddress As New MenuItem
        Dim menuDefault As New MenuItem

        'set up MenuItem for Add
        menuAddAddress.Text = "Remove from this account"


        'need to add click events for these items to the action/controller framework
        AddHandler menuAddAddress.Click, AddressOf RemoveEntry

        'add the menu items to the context menu
        m_AssignedCntxMenu.MenuItems.Add(menuAddAddress)

        'set up MenuItem for Make Default
        menuDefault.Text = "Use this address for mailing bills"


        'need to add click events for these items to the action/controller framework
        AddHandler menuDefault.Click, AddressOf MakeDefault

        'add the menu items to the context menu
        m_AssignedCntxMenu.MenuItems.Add(menuDefault)


        'set up MenuItem for Add
        Dim menuAddAddressUnassigned As New MenuItem
        menuAddAddressUnassigned.Text = "Assign to this account"


        'need to add click events for these items to the action/controller framework
        AddHandler menuAddAddressUnassigned.Click, AddressOf AssignEntry

        'add the menu items to the context menu
        m_UnAssignedCntxMenu.MenuItems.Add(menuAddAddressUnassigned)

    End Sub

    Public ReadOnly Property CurrentAddressGUID() As Guid
        Get
            Return GetCurrentAddress()
        End Get
    End Property

    Friend Sub ReloadGrids()
        LoadDataGrids()
    End Sub

    ''' <summary>
    ''' Changes nothing in this form: it only passes the selected assigned address to the parent
    ''' form's AssignAddress, and does nothing when no row is active.
    ''' </summary>
    Private Sub MakeDefault(ByVal sender As Object, ByVal e As EventArgs)
        Dim row As UltraGridRow = grdAssignedAddresses.uGrid.ActiveRow
        If row Is Nothing Then Exit Sub

        Dim addressGUID As Guid = GuidHelper.ObjectToGuid(row.Cells(Schema.View.BillingAccountAddressView.Fields.AddressGUID.ToString).Value)


        m_parentForm.AssignAddress(addressGUID)
    End Sub

    Private Sub RemoveEntry(ByVal sender As Object, ByVal e As EventArgs)

        ' Any exception in this block, including one from the parent form calls, is replaced by a
        ' UniqueException with a fixed message, and the original exception is not kept.
        Try
            Dim row As UltraGridRow = grdAssignedAddresses.uGrid.ActiveRow
            If row Is Nothing Then
                DisplayMessage.ShowMessage("Please select an assigned address to remove from the list, Addresses for Account.", MsgBoxStyle.Information, Nothing)
                Exit Sub
            End If

            If DisplayMessage.ShowMessage("Are you sure you want to remove the address from the list?", MsgBoxStyle.YesNo, Nothing) = MsgBoxResult.Yes Then
                Dim addressGUID As Guid = GuidHelper.ObjectToGuid(row.Cells(Schema.View.BillingAccountAddressView.Fields.AddressGUID.ToString).Value)

                Dim m_removeFromAccountState As New ModelState("Address.DELETE.REMOVEFROMACCOUNT")
                m_removeFromAccountState.HashTable.Add("AddressGUID", addressGUID)
                m_removeFromAccountState.HashTable.Add("BillingAccountGUID", m_acctGUID)

                ' The removal is sent first; the parent's default address and address list are
                ' updated only after TransferControl returns.
                WinController.TransferControl(m_removeFromAccountState)

                m_parentForm.RemoveDefaultAddress(addressGUID)
                m_parentForm.RefreshAddressList()
            End If

        Catch ex As Exception
            Throw New UniqueException("DAO Failure to remove address assignment, please contact support.")
        End Try
        ' Also runs when the user answers No, but not after the Exit Sub above. LoadDataGrids
        ' calls RefreshAddressList again, so the parent list is refreshed twice after a removal.
        LoadDataGrids()
    End Sub
    Private Sub AssignEntry(ByVal sender As Object, ByVal e As EventArgs)

        Try
            Dim row As UltraGridRow = grdAvailableAddresses.uGrid.ActiveRow

            If row Is Nothing Then
                DisplayMessage.ShowMessage("Please select an available address to assign to this account.", MsgBoxStyle.Information, Nothing)
                Exit Sub
            End If


            ' Reads the AddressGUID column name from the assigned-view schema, so the
            ' available-address rows must expose a column with that same key.
            Dim addressGUID As Guid = GuidHelper.ObjectToGuid(row.Cells(Schema.View.BillingAccountAddressView.Fields.AddressGUID.ToString).Value)


            Dim m_insertAssignedAddress As New ModelState("Address.INSERT.ASSIGNTOACCOUNT")
            m_insertAssignedAddress.HashTable.Add("AddressGUID", addressGUID)
            m_insertAssignedAddress.HashTable.Add("BillingAccountGUID", m_acctGUID)
            WinController.TransferControl(m_insertAssignedAddress)

            ' After the assignment is stored, the parent may use the new address as its default.
            m_parentForm.FillDefaultAddress(addressGUID)
            m_parentForm.RefreshAddressList()
        Catch ex As Exception
            Throw New UniqueException("DAO Failure to create address assignment, please contact support.")
        End Try
        LoadDataGrids()

    End Sub

    ''' <summary>
    ''' When no assigned row is active, this shows a prompt and returns Guid.Empty, the default
    ''' value of an unset Guid, so callers of CurrentAddressGUID need to check for that value.
    ''' </summary>
    Private Function GetCurrentAddress() As Guid
        Dim addressGUID As Guid
        Dim row As UltraGridRow = grdAssignedAddresses.uGrid.ActiveRow

        If row Is Nothing Then
            DisplayMessage.ShowMessage("Please select an assigned address from the list, Addresses for Account.", MsgBoxStyle.Information, Nothing)
        Else
            Dim assignedaddressGUID As Guid = GuidHelper.ObjectToGuid(row.Cells(Schema.View.BillingAccountAddressView.Fields.AddressGUID.ToString).Value)
            addressGUID = assignedaddressGUID
        End If
        Return addressGUID

    End Function

    Private Sub SetupAccountTree(ByVal actionSet As ControlUtilities.Generic.UniqueActionSet)

        'create the tree controller for the grid
        AccountTreeController = CreateTreeController(Me.grdAvailableAddresses.uGrid, actionSet)

        'create load parameters
        Dim params As New List(Of Utilities.UniqueModelStateItem)
        ' The account GUID is the only load parameter, so the available list is limited to the
        ' current account.
        params.Add(New Utilities.UniqueModelStateItem("BillingAccountGUID", m_acctGUID, DbType.Guid, False))

        'now load the data with
        AccountTreeController.LoadData(params)

        'now wire the search
        Me.srchAvailableAddresses.InitControl(AccountTreeController, False)
    End Sub


    Public Function CreateTreeController(ByVal grid As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal p_actionSet As ControlUtilities.Generic.UniqueActionSet) As ControlUtilities.GridTreeController.UniqueGridTreeController

        'create a new account treecontroller
        Dim treeControl As New ControlUtilities.GridTreeController.UniqueGridTreeController(grid, p_actionSet)
        treeControl.UseSearchOnDemand = True

        ' The caption comes from the action set ("Unassigned Addresses" here) but is hidden on the
        ' next line.
        treeControl.PrimaryBand.BandCaption = p_actionSet.CustomCaption
        treeControl.PrimaryBand.BandCaptionVisible = Infragistics.Win.DefaultableBoolean.False
        Return treeControl
    End Function

    ''' <summary>
    ''' Reloads only the assigned grid; the available grid keeps the data loaded in
    ''' SetupAccountTree. Always returns True.
    ''' </summary>
    Friend Function LoadDataGrids() As Boolean
        LoadAssignedAddresses()
        m_parentForm.RefreshAddressList()
        Return True
    End Function

    Private Sub LoadAssignedAddresses()
        ' The placeholder text stays visible while the synchronous load runs.
        Me.grdAssignedAddresses.ClearGridContents("(no data loaded)", True)

        Dim LoadAddresses As New ModelState(m_assignedListLoadAction)
        LoadAddresses.HashTable.Add("BillingAccountGUID", m_acctGUID)

        ' TransferControl returns whether the load succeeded; on success the grid is bound from
        ' the same ModelState, and the search box is rebound to it on every reload.
        If WinController.TransferControl(LoadAddresses, Me, True) Then
            Me.grdAssignedAddresses.ClearGridContents(String.Empty, True)
            Me.grdAssignedAddresses.InitControl(LoadAddresses, False, True, False)
            Me.srchAssignedAddress.InitControl(Me.grdAssignedAddresses, "", True, False)
        Else
            Me.grdAssignedAddresses.ClearGridContents("(An error occurred while attempting to load data for this list.)", True)
        End If

    End Sub
    
    ''' <summary>
    ''' Shared, so the Address action security group can be obtained without creating the form.
    ''' </summary>
    Public Overloads Shared Function RelatedActions() As Common.Actions.ActionSecurityGroup
        Dim actions As New Common.Actions.ActionSecurityGroup(New Common.Actions.Address)
        Return actions
    End Function

    ''' <summary>
    ''' Opens the address for editing through the parent form; no change is made here and no reload
    ''' follows.
    ''' </summary>
    Private Sub grdAssignedAddresses_DoubleClickRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles grdAssignedAddresses.DoubleClickRow
        Dim row As UltraGridRow = grdAssignedAddresses.uGrid.ActiveRow

        If row Is Nothing Then
            DisplayMessage.ShowMessage("Please select an assigned address to edit.", MsgBoxStyle.Information, Nothing)
        Else
            Dim addressGUID As Guid = GuidHelper.ObjectToGuid(row.Cells(Schema.View.BillingAccountAddressView.Fields.AddressGUID.ToString).Value)
            m_parentForm.EditAddress(addressGUID)
        End If

    End Sub

    ''' <summary>
    ''' Handles the grid's plain DoubleClick event rather than a row event, so the active row can be
    ''' missing; in that case only the prompt is shown.
    ''' </summary>
    Private Sub grdAvailableAddresses_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdAvailableAddresses.DoubleClick

        Dim row As UltraGridRow = grdAvailableAddresses.uGrid.ActiveRow
        If row Is Nothing Then
            DisplayMessage.ShowMessage("Please select an assigned address to add.", MsgBoxStyle.Information, Nothing)
        Else
            Dim addressGUID As Guid = GuidHelper.ObjectToGuid(row.Cells(Schema.View.BillingAccountAddressView.Fields.AddressGUID.ToString).Value)
            ' The parent's AddNewAddress does the adding; this form then reloads its assigned grid
            ' and refreshes the parent list.
            m_parentForm.AddNewAddress(addressGUID)
            LoadDataGrids()
        End If

    End Sub
End Class
