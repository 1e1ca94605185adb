' Shows three grids for a billing account: the items already assigned to it, the configured items
' that can be added, and the configured sets. LoadData is the entry point. It records the account
' guid and starts an asynchronous load for each grid, and each grid's DataLoaded handler then
' binds its search control and shows its search options. Double-clicking a row opens an edit form
' or a set-record helper, and their update callback reloads every grid whose data is initialized.
' The two help panels share one persisted expanded setting and stay in step with each other.
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports CAIRS.ControlUtilities.GridTreeController
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.Utilities.Search
Imports CAIRS.ControlUtilities
Imports Unique.CAIRS.Common.ExportBase
Imports Microsoft.SqlServer.MessageBox

Public Class FrmConfiguredItemAccountAssocDetail
    Inherits CAIRSDetailsFormBase
    Implements IStandardDataForm


    ''' <summary>
    ''' The help setup reads designer controls, so it must run after InitializeComponent.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        InitializeAddInformation()

        Me.FormLayoutVersion = 4

        Me.FormLayoutUltraDockManager = Me.UltraDockManager1
    End Sub


#Region "Expand information"
    ''' <summary>
    ''' Pairs a help label with the expandable group box that holds it, so both help panels can be
    ''' handled in one loop.
    ''' </summary>
    Private Class ExpandControlSet
        Public Property LblHelp As Infragistics.Win.Misc.UltraLabel
        Public Property Expander As Infragistics.Win.Misc.UltraExpandableGroupBox
    End Class

    ''' <summary>
    ''' Holds the two help panel pairs built in InitializeAddInformation.
    ''' </summary>
    Private m_lstExpandControlSet As List(Of ExpandControlSet)


    Private Sub InitializeAddInformation()
        m_lstExpandControlSet = New List(Of ExpandControlSet)
        m_lstExpandControlSet.Add(New ExpandControlSet With {.LblHelp = Me.lblHelp, .Expander = Me.expandHelp})
        m_lstExpandControlSet.Add(New ExpandControlSet With {.LblHelp = Me.lblHelpSets, .Expander = Me.expandHelpSets})
        InitializeAddInformation_InitControls()
    End Sub

    Private Sub InitializeAddInformation_InitControls()
        For Each tContr In m_lstExpandControlSet
            ' Both help labels get the same instruction text.
            tContr.LblHelp.Text = "Instructions for adding items:" & vbCrLf &
                "     1)  Search for items to add" & vbCrLf &
                "     2)  Double-click the item in the grid after the search results load (this will open the related record's assigned accounts information" & vbCrLf &
                "     3)  Edit the Assigned Accounts data so that it references the current account." & vbCrLf &
                "     4)  Save the Assigned Account record."
            ' Every expander loads the same setting key, so both panels open in the same expanded
            ' state.
            Using tMgr = New Storage.SimpleSetting.SimpleSettingManager(Of Boolean)(True)
                tContr.Expander.Expanded = tMgr.LoadSetting(mc_HelpExpanded)
            End Using
            ' The handler is attached only after the saved state is applied, so applying it does
            ' not trigger a save.
            AddHandler tContr.Expander.ExpandedStateChanged, AddressOf UpdateInformationExpandedSetting
        Next
    End Sub

    Private Const mc_HelpExpanded As String = "AssociateAccountInformationExpanded"

    ''' <summary>
    ''' Re-entry guard, because setting the other expanders below raises ExpandedStateChanged again;
    ''' without it the handler would recurse and save repeatedly.
    ''' </summary>
    Private m_inExpand As Boolean

    Private Sub UpdateInformationExpandedSetting(sender As Object, e As EventArgs)
        If m_inExpand Then Return
        m_inExpand = True
        Try
            Dim tExp = TryCast(sender, Infragistics.Win.Misc.UltraExpandableGroupBox)
            If tExp Is Nothing Then Return
            Using tMgr = New Storage.SimpleSetting.SimpleSettingManager(Of Boolean)(True)
                tMgr.SaveSetting(mc_HelpExpanded, tExp.Expanded)
            End Using
            ' Copies the new state onto every other expander. The Finally block clears the guard
            ' even if the save throws.
            For Each tContr In m_lstExpandControlSet
                If tContr.Expander Is tExp Then Continue For
                tContr.Expander.Expanded = tExp.Expanded
            Next
        Finally
            m_inExpand = False
        End Try
    End Sub

#End Region

#Region "Treeview assciated account data"

    ''' <summary>
    ''' Controller for the grid of candidate items the user can search and add.
    ''' </summary>
    Private WithEvents m_treeAll As GridTreeController.UniqueGridTreeController
    Private Sub LoadAllRecordsListAsync()


        ' Search options stay hidden until DataLoaded binds the search control to the new
        ' controller.
        srchAdd.ShowSearchOptions = False
        ' The previous controller is disposed before it is replaced, so calling LoadData again
        ' leaves only one controller on the grid.
        ObjectHelper.DisposeExistingObject(m_treeAll)

        m_treeAll = New GridTreeController.UniqueGridTreeController(grdAdd.UltraGrid, New Generic.UniqueActionSet("ConfiguredItemByAccount.LIST", Nothing, Nothing, Nothing, Nothing, Nothing))

        m_treeAll.UseSearchOnDemand = True


        ' The search group holds two not-equal conditions on ItemTypeValue (9 and 8) and is passed
        ' to the controller as model state under the "SearchController_SearchGroup" key.
        Dim tGrp As New Unique.Utilities.Search.Group
        tGrp.AddItemToSearch(New Item(ConfiguredItemByAccount.Fields.ItemTypeValue.ToString(), "<>", CByte(9), System.Data.DbType.Byte))

        tGrp.AddItemToSearch(New Item(ConfiguredItemByAccount.Fields.ItemTypeValue.ToString(), "<>", CByte(8), System.Data.DbType.Byte))

        Dim mc_listModel As New List(Of UniqueModelStateItem)
        mc_listModel.Add(UniqueModelStateItem.CreateForConstant("SearchController_SearchGroup", tGrp))

        m_treeAll.LoadDataAsync(mc_listModel)

    End Sub


    Private Sub m_treeAll_DataLoaded(ByVal sender As Object, ByVal e As GridTreeController.UniqueGridTreeController.DataLoadedEventArgs) Handles m_treeAll.DataLoaded
        srchAdd.InitControl(m_treeAll, False)
        srchAdd.ShowSearchOptions = True
    End Sub


    ''' <summary>
    ''' Rows in this grid and in the assigned grid share the same edit path.
    ''' </summary>
    Private Sub m_treeAll_DoubleClickRow(ByVal sender As Object, ByVal e As GridTreeController.UniqueGridTreeController.DoubleClickRowEventArgs) Handles m_treeAll.DoubleClickRow
        Me.DoubleClickRow(e.RowManager)
    End Sub

    Private WithEvents m_treeSets As GridTreeController.UniqueGridTreeController
    Private Sub LoadSetRecordsListAsync()


        ' If a sets controller exists but its first load has not finished, the method returns, so
        ' the pending load is kept rather than replaced.
        If m_treeSets IsNot Nothing Then
            If Not m_treeSets.IsDataInitialized Then Return
        End If


        srchSets.ShowSearchOptions = False
        ObjectHelper.DisposeExistingObject(m_treeSets)

        m_treeSets = New GridTreeController.UniqueGridTreeController(grdSets.UltraGrid, New Generic.UniqueActionSet("ConfiguredSetsLocation.LIST", Nothing, Nothing, Nothing, Nothing, Nothing))

        m_treeSets.UseSearchOnDemand = True

        ' No search group is passed, so the sets list is not filtered by account.
        m_treeSets.LoadDataAsync()

    End Sub


    Private Sub m_treeSets_DataLoaded(ByVal sender As Object, ByVal e As GridTreeController.UniqueGridTreeController.DataLoadedEventArgs) Handles m_treeSets.DataLoaded
        srchSets.InitControl(m_treeSets, False)
        srchSets.ShowSearchOptions = True
    End Sub


    Private Sub m_treeSets_DoubleClickRow(ByVal sender As Object, ByVal e As GridTreeController.UniqueGridTreeController.DoubleClickRowEventArgs) Handles m_treeSets.DoubleClickRow
        ' Builds the edit helper from the grid row that was double-clicked.
        Dim tEditHelper = New FrmSetManagementList.EditRecordHelper(e.UltraGridArgs.Row)

        ' The account guid and the three charge-allowance flags are copied into the helper only
        ' when the parent form is a FrmGenericEditMain; otherwise the helper is shown without
        ' them.
        Dim tParent = TryCast(Me.ParentForm, FrmGenericEditMain)
        'get information from form assigned account info
        If tParent IsNot Nothing Then

            tEditHelper.InitFillAccountingEntryInfoObject()
            Dim tAcct As New Unique.CAIRS.Common.Schema.BillingAccount
            tEditHelper.FillAccountingEntryInfo.BillingAccountGuid = GuidHelper.ObjectToGuid(tParent.Item(tAcct.Fn(BillingAccount.Fields.GUID)))
            tEditHelper.FillAccountingEntryInfo.IncludeOneTime = CBool(tParent.Item(tAcct.Fn(BillingAccount.Fields.Allow_One_Time_Charges)))
            tEditHelper.FillAccountingEntryInfo.IncludeRecurring = CBool(tParent.Item(tAcct.Fn(BillingAccount.Fields.Allow_Recurring_Charges)))
            tEditHelper.FillAccountingEntryInfo.IncludeCalls = CBool(tParent.Item(tAcct.Fn(BillingAccount.Fields.Allow_Call_Charges)))
        End If


        ' ReloadDataAfterSetChange is handed to the helper as its callback, so a change to a set
        ' refreshes these grids.
        tEditHelper.ShowSetRecordFromSettings(AddressOf Me.ReloadDataAfterSetChange)
    End Sub

    ''' <summary>
    ''' Adapts the parameterless set callback to the shared refresh handler, passing Nothing as the
    ''' sender.
    ''' </summary>
    Private Sub ReloadDataAfterSetChange()
        FrmEditAccount_FormDataUpdated(Nothing)
    End Sub

#End Region

#Region "Treeview related account data"

    ''' <summary>
    ''' Controller for the grid of items assigned to the current account.
    ''' </summary>
    Private WithEvents m_treeRelated As GridTreeController.UniqueGridTreeController

    Private Sub LoadAssociatedAccounts(ByVal accountGuid As Guid)

        srchAssigned.ShowSearchOptions = False
        ObjectHelper.DisposeExistingObject(m_treeRelated)
        m_treeRelated = New GridTreeController.UniqueGridTreeController(grdAssigned.UltraGrid, New Generic.UniqueActionSet("ConfiguredItemByAccount.LIST", Nothing, Nothing, Nothing, Nothing, Nothing))

        'Add a search to load only the records related to the current account
        Dim tGrp As New Unique.Utilities.Search.Group

        ' The single equality condition limits rows to those whose BillingAccountGuid matches the
        ' account passed in.
        tGrp.AddItemToSearch(New Item(ConfiguredItemByAccount.Fields.BillingAccountGuid.ToString(), "=", accountGuid, System.Data.DbType.Guid))

        Dim mc_listModel As New List(Of UniqueModelStateItem)
        mc_listModel.Add(UniqueModelStateItem.CreateForConstant("SearchController_SearchGroup", tGrp))

        m_treeRelated.LoadDataAsync(mc_listModel)

    End Sub

    Private Sub m_treeRelated_DataLoaded(ByVal sender As Object, ByVal e As GridTreeController.UniqueGridTreeController.DataLoadedEventArgs) Handles m_treeRelated.DataLoaded
        srchAssigned.InitControl(m_treeRelated, False)
        srchAssigned.ShowSearchOptions = True
    End Sub

    Private Sub m_treeRelated_DoubleClickRow(ByVal sender As Object, ByVal e As GridTreeController.UniqueGridTreeController.DoubleClickRowEventArgs) Handles m_treeRelated.DoubleClickRow
        Me.DoubleClickRow(e.RowManager)
    End Sub

    ''' <summary>
    ''' Shared edit path: it checks the row, reads its GUID column and opens the equipment form for
    ''' that record.
    ''' </summary>
    Private Sub DoubleClickRow(ByVal rowManager As GridTreeController.UniqueRowManager)
        If rowManager Is Nothing Then
            DisplayMessage.ShowMessage(Me, "Cannot find row reference.  Unable to edit row.", "Failed to edit row", ExceptionMessageBoxSymbol.Error, ExceptionMessageBoxButtons.OK)
            Return
        End If
        Dim guid As Guid = GuidHelper.ObjectToGuid(rowManager("GUID"))
        If guid = Guid.Empty Then
            'it is possible that we are in a non editable "newly created" row.  Notify the user of this fact
            DisplayMessage.Show("Cannot find the record reference for this row.", "Error opening record")
            Return
        End If

        Dim form As New FrmConfiguredItemAccountEquipmentMain(Nothing, Nothing)
        ' Subscribing here means a save in the opened form refreshes this form's grids.
        AddHandler form.FormDataUpdated, AddressOf FrmEditAccount_FormDataUpdated
        form.ShowForm(guid)
    End Sub

    ''' <summary>
    ''' The callback can arrive after this form has closed, hence the disposed check. Only
    ''' controllers whose data is initialized are reloaded, so a grid still on its first load is
    ''' left alone.
    ''' </summary>
    Private Sub FrmEditAccount_FormDataUpdated(sender As Object)
        If Me.IsDisposed Then Return

        If m_treeRelated IsNot Nothing AndAlso m_treeRelated.IsDataInitialized Then
            m_treeRelated.ReloadData()
        End If
        If m_treeAll IsNot Nothing AndAlso m_treeAll.IsDataInitialized Then
            m_treeAll.ReloadData()
        End If
        If m_treeSets IsNot Nothing AndAlso m_treeSets.IsDataInitialized Then
            m_treeSets.ReloadData()
        End If
    End Sub

#End Region

#Region "Implement IStandardDataForm"
    ''' <summary>
    ''' The value is fixed, so refreshing the grids never marks the parent form as changed.
    ''' </summary>
    Public ReadOnly Property HasChanges As Boolean Implements IStandardDataForm.HasChanges
        Get
            'return false to prevent this form from causing the parent to go into "dirty" state when data is updated
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Account guid from the most recent LoadData call.
    ''' </summary>
    Private m_lastAccountGuid As Guid
    ''' <summary>
    ''' Loads the data for this form
    ''' </summary>
    ''' <param name="billingAccountGuid">the account guid to load</param>
    Public Function LoadData(billingAccountGuid As Guid) As Boolean Implements IStandardDataForm.LoadData
        m_lastAccountGuid = billingAccountGuid

        ' Each call starts an asynchronous load and returns at once; the grids fill in when their
        ' DataLoaded events fire.
        LoadAssociatedAccounts(billingAccountGuid)
        LoadAllRecordsListAsync()
        LoadSetRecordsListAsync()
        Return True
    End Function

    ''' <summary>
    ''' Save any changes from this form into the database.
    ''' </summary>
    Public Function SaveData() As Boolean Implements IStandardDataForm.SaveData
        ' Writes nothing and returns True, since edits are made in the forms opened by
        ' double-click.
        Return True
    End Function


#End Region

#Region "Export Overrides"

    ''' <summary>
    ''' Only the assigned-items grid is exported, under the title "Related Items".
    ''' </summary>
    Protected Overrides Sub GetExportObjects_AddObjects(lstExport As List(Of ExportableBaseObject))
        lstExport.Add(New Export.ExportableObject(Me.m_treeRelated, "Related Items"))
    End Sub

#End Region

End Class
