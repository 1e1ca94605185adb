' Edits one billing fiscal year and lets the user move accounts that have no fiscal year into it.
' Each record load starts three async loads: the account auto-number setting, this year's accounts
' into one grid tree, and the unassigned-account picklist into another. Double-clicking a picklist
' row stores that row and its GUID, then raises UnassignedAccountSelectionFinalized. The form
' handles that event itself: it rejects accounts already listed and otherwise copies the row into
' the year's grid, stamped with this year's GUID. Pending account edits are saved in the
' after-save hook, and HasChanges reports both base-form and account-grid changes.
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema
Imports CAIRS.ControlUtilities
Imports CAIRS.ControlUtilities.Generic
Imports Unique.Utilities.ADOMod
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.Utilities.Search

Public Class FrmFiscalYearDetail
    Inherits FrmGenericEditDetails


    Public Sub New()
        ' The base edit form gets a BillingFiscalYear action object. amcDetails is pointed at the
        ' designer's fiscal-year control, so that assignment must follow InitializeComponent,
        ' which creates the control.
        MyBase.New(New Unique.CAIRS.Common.Actions.BillingFiscalYear, Nothing, False)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.amcDetails = Me.amcFiscalYear

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Raised only by a double-click on the unassigned grid. It is handled inside this form to move
    ''' the chosen account into the fiscal year's list.
    ''' </summary>
    Public Event UnassignedAccountSelectionFinalized(ByVal sender As Object, ByVal e As UnassignedAccountSelectedEventArgs)

    ''' <summary>
    ''' Carries just the chosen account's GUID. The handler reads the full row from
    ''' SelectedUnassignedAccountRow instead.
    ''' </summary>
    Public Class UnassignedAccountSelectedEventArgs
        Inherits EventArgs

        Private m_selectedUnassignedAccountGUID As Guid

        Friend Sub New(ByVal p_selectedUnassignedAccountGUID As Guid)
            Me.m_selectedUnassignedAccountGUID = p_selectedUnassignedAccountGUID
        End Sub

        Public ReadOnly Property SelectedUnassignedAccountGUID() As Guid
            Get
                Return Me.m_selectedUnassignedAccountGUID
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Hidden from the designer and not serialized because it is runtime selection state, written
    ''' only through SetSelectedUnassignedAccountByGridRow.
    ''' </summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property SelectedUnassignedAccountGUID() As Guid
        Get
            Return Me.m_selectedUnassignedAccountGUID
        End Get
        Private Set(ByVal Value As Guid)
            Me.m_selectedUnassignedAccountGUID = Value
        End Set
    End Property

    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property SelectedUnassignedAccountRow() As Infragistics.Win.UltraWinGrid.UltraGridRow
        Get
            Return Me.m_selectedUnassignedAccountRow
        End Get
        Private Set(ByVal Value As Infragistics.Win.UltraWinGrid.UltraGridRow)
            Me.m_selectedUnassignedAccountRow = Value
        End Set
    End Property
    Private m_selectedUnassignedAccountGUID As Guid
    Private m_selectedUnassignedAccountRow As Infragistics.Win.UltraWinGrid.UltraGridRow

    ''' <summary>
    ''' Keeps the GUID and the row in step. A Nothing row clears them to Guid.Empty and Nothing;
    ''' otherwise the GUID is read from the row's BillingAccount GUID cell.
    ''' </summary>
    Private Sub SetSelectedUnassignedAccountByGridRow(ByVal gridRow As Infragistics.Win.UltraWinGrid.UltraGridRow)
        If gridRow Is Nothing Then
            Me.SelectedUnassignedAccountGUID = Guid.Empty
            Me.SelectedUnassignedAccountRow = Nothing
        Else
            Dim siteInfo As New SiteInfoWithPath
            Me.SelectedUnassignedAccountGUID = GuidHelper.ObjectToGuid(gridRow.Cells(Unique.CAIRS.Common.Schema.BillingAccount.Fields.GUID.ToString).Value)
            Me.SelectedUnassignedAccountRow = gridRow
        End If
    End Sub

    ''' <summary>
    ''' The three loads are started in turn but none waits for another. Rows added before the
    ''' auto-number call returns therefore see m_shouldUseAutoNumber as False.
    ''' </summary>
    Protected Overrides Sub LoadDetailsAsync_LoadStarted(ByVal detailRecordValue As Object, ByVal detailRecordStateKey As String)
        MyBase.LoadDetailsAsync_LoadStarted(detailRecordValue, detailRecordStateKey)
        LoadAccountAutoNumberSetting()
        ' detailRecordValue is the fiscal year's key; it is converted to a Guid so the account
        ' list can be filtered by it.
        Dim fiscalYearGuid As Guid = GuidHelper.ObjectToGuid(detailRecordValue)
        LoadAccounts(fiscalYearGuid)
        LoadUnassignedAccounts()

    End Sub

#Region "Auto Number Setting"

    ''' <summary>
    ''' m_shouldUseAutoNumber stays False until the setting call succeeds. m_frmProgress is the
    ''' notification window for that call and is destroyed before each new load and when the form
    ''' closes.
    ''' </summary>
    Private m_shouldUseAutoNumber As Boolean
    Private m_frmProgress As FrmCoreProgressNotification
    Private Sub LoadAccountAutoNumberSetting()
        ObjectHelper.DestroyObject(Me.m_frmProgress)
        Dim ms As New ModelState("Maintenance.GetAutoNumberSetting")
        ms.HashTable.Add("AutoNumberType", Unique.DTO.Table.AutoNumberSchema.Component.Official_Account)
        WinController.TransferControlAsync(ms, New Unique.CoreBase.Root.Interfaces.TransferControlAsyncCompleted(AddressOf LoadAccountAutoNumberSettingComplete))
        Me.m_frmProgress = New FrmCoreProgressNotification
        Me.m_frmProgress.ShowProgress("Loading auto number setting for accounts.")

    End Sub

    ''' <summary>
    ''' Returns early if the form or the progress window was disposed while the call ran, for
    ''' example after a close. On an error the message is shown in the progress window and the flag
    ''' keeps its old value. On success the window closes after two seconds, and ReturnValue becomes
    ''' the flag, falling back to False when it cannot be read as a Boolean.
    ''' </summary>
    Private Sub LoadAccountAutoNumberSettingComplete(ByVal sender As Object, ByVal ms As ModelState)
        If Me.IsDisposed OrElse Me.m_frmProgress.IsDisposed Then
            Exit Sub
        End If
        If ms.Exception Is Nothing = False Then
            Me.m_frmProgress.ShowError(ms.Exception, Nothing)
            Exit Sub
        End If
        Me.m_frmProgress.CloseWithDelay(TimeSpan.FromSeconds(2), "Auto-number setting loaded successfully.")

        Me.m_shouldUseAutoNumber = ConvHelper.TryBoolean(ms.HashTable("ReturnValue"), False)
    End Sub

#End Region

#Region "Account Treeview"

    ''' <summary>
    ''' Declared WithEvents so the AfterRowAdded and AfterDataLoaded handlers below stay bound when
    ''' a new controller replaces the old one on reload.
    ''' </summary>
    Private WithEvents m_treeAccounts As ControlUtilities.GridTreeController.UniqueGridTreeController

    ''' <summary>
    ''' Search stays disabled until AfterDataLoaded rebinds it to the new controller. The previous
    ''' controller is destroyed before a new one takes over the same grid.
    ''' </summary>
    Private Sub LoadAccounts(ByVal fiscalYearGuid As Guid)
        Me.srchAccounts.DisableSearch()
        ObjectHelper.DestroyObject(Me.m_treeAccounts)
        Dim ActionSet As New ControlUtilities.Generic.UniqueActionSet(New Unique.CAIRS.Common.Actions.BillingAccount, "Accounts")
        ' Replaces the default list action so the GUID parameter below limits rows to this fiscal
        ' year.
        ActionSet.ListActionKey = "BillingAccount.LIST.ByFiscalYear"
        Me.m_treeAccounts = New GridTreeController.UniqueGridTreeController(Me.grdAccounts.uGrid, ActionSet)

        Dim parameterList As New List(Of UniqueModelStateItem)
        parameterList.Add(UniqueModelStateItem.CreateForConstant("GUID", fiscalYearGuid))
        parameterList.Add(UniqueModelStateItem.CreateForConstant("CustomDropDown", True))

        Me.m_treeAccounts.LoadDataAsync(parameterList)
    End Sub

    ''' <summary>
    ''' Sets defaults on each new account row: the "Automatic By Setting" text when auto-numbering
    ''' is on, this year's GUID, active indicator 1 as a Byte, last activity now, and three date
    ''' flags False. UpdateFieldIfFound skips columns the grid lacks. Any error is shown to the user
    ''' and not rethrown.
    ''' </summary>
    Private Sub m_treeAccounts_AfterRowAdded(ByVal sender As Object, ByVal e As GridTreeController.UniqueGridTreeController.AfterRowAddedEventArgs) Handles m_treeAccounts.AfterRowAdded
        Dim rowManager As GridTreeController.UniqueRowManager = e.rowManagerForNewRow
        Try
            If Me.m_shouldUseAutoNumber = True Then
                rowManager.UpdateFieldIfFound(Unique.CAIRS.Common.Schema.BillingAccount.Fields.Account_Number.ToString, "Automatic By Setting")
            End If
            rowManager.UpdateFieldIfFound(Unique.CAIRS.Common.Schema.BillingAccount.Fields.FiscalYearGUID.ToString, Me.GuidFieldValue)
            rowManager.UpdateFieldIfFound(Unique.CAIRS.Common.Schema.BillingAccount.Fields.AccountActiveIndicator.ToString, CType(1, Byte))
            rowManager.UpdateFieldIfFound(Unique.CAIRS.Common.Schema.BillingAccount.Fields.AccountLastActivityDateTime.ToString, Date.Now)
            rowManager.UpdateFieldIfFound(Unique.CAIRS.Common.Schema.BillingAccount.Fields.NonBillableWorkDate.ToString, False)
            rowManager.UpdateFieldIfFound(Unique.CAIRS.Common.Schema.BillingAccount.Fields.VacationDate.ToString, False)
            rowManager.UpdateFieldIfFound(Unique.CAIRS.Common.Schema.BillingAccount.Fields.DirectSupportDate.ToString, False)
        Catch exc As Exception
            DisplayMessage.ShowErrorForm(Me, exc, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        End Try

    End Sub

    Private Sub m_treeAccounts_AfterDataLoaded(ByVal sender As Object, ByVal e As GridTreeController.UniqueGridTreeController.DataLoadedEventArgs) Handles m_treeAccounts.AfterDataLoaded
        Me.srchAccounts.InitControl(Me.m_treeAccounts, False)
    End Sub

    ''' <summary>
    ''' The account grid is saved first. If that fails, False is returned and the base after-save
    ''' hook does not run.
    ''' </summary>
    Protected Overrides Function SaveDetails_AfterSave() As Boolean
        If Me.SaveAccountChanges = False Then
            Return False
        End If
        Return MyBase.SaveDetails_AfterSave
    End Function

    ''' <summary>
    ''' Returns True without saving when the account grid is unchanged, so a save with no account
    ''' edits never fails here.
    ''' </summary>
    Private Function SaveAccountChanges() As Boolean
        If Me.HasAccountChanges = False Then
            Return True
        End If
        Return Me.m_treeAccounts.SaveData
    End Function
    ''' <summary>
    ''' Returns False before the first load has created the controller, so HasChanges can be read at
    ''' any time.
    ''' </summary>
    Private Function HasAccountChanges() As Boolean
        If Me.m_treeAccounts Is Nothing Then
            Return False
        End If
        Return Me.m_treeAccounts.HasChanges
    End Function

    Private Sub FrmFiscalYearDetail_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ObjectHelper.DestroyObject(Me.m_frmProgress)
    End Sub

    Public Overrides ReadOnly Property HasChanges() As Boolean
        Get
            If MyBase.HasChanges = True Then
                Return True
            End If

            If Me.HasAccountChanges = True Then
                Return True
            End If

            Return False
        End Get
    End Property

#End Region

#Region "Unassigned Treeview"

    Private WithEvents m_treeUnassignedAccounts As GridTreeController.UniqueGridTreeController

    ''' <summary>
    ''' Built from a list action key alone, with no fiscal-year parameter; the rows are narrowed by
    ''' the search group from LoadUnassignedAccountAsync_AddUnassignedKeys.
    ''' </summary>
    Private Sub LoadUnassignedAccounts()
        Me.srchUnassignedAccounts.DisableSearch()
        ObjectHelper.DestroyObject(Me.m_treeUnassignedAccounts)
        Dim ActionSet As New ControlUtilities.Generic.UniqueActionSet("BillingAccount.LIST.UnassignedToFiscalYear", Nothing, Nothing, Nothing, Nothing, "Unassigned Accounts")
        Me.m_treeUnassignedAccounts = New GridTreeController.UniqueGridTreeController(Me.grdUnassignedAccounts.uGrid, ActionSet)
        Dim parameterList As List(Of UniqueModelStateItem) = Me.LoadUnassignedAccountAsync_AddUnassignedKeys
        Me.m_treeUnassignedAccounts.LoadDataAsync(parameterList)
    End Sub

    Private Function LoadUnassignedAccountAsync_AddUnassignedKeys() As List(Of UniqueModelStateItem)
        ' Restrict the search terms to those where the FiscalYearGUID is nothing in order to give us a picklist of accounts that we can add to this fiscal year
        Dim searchGroup As New Group(SearchOperator.And)
        ' Compares FiscalYearGUID IS DBNull, which is SQL's IS NULL test, inside one And group
        ' passed under the key SearchController_SearchGroup.
        searchGroup.AddItemToSearch(New Item("FiscalYearGUID", " IS ", System.DBNull.Value, DbType.Guid, "", SimpleSqlFunctionType.None))
        Dim parameterList As New List(Of UniqueModelStateItem)
        parameterList.Add(UniqueModelStateItem.CreateForConstant("SearchController_SearchGroup", searchGroup))
        Return parameterList
    End Function

    Private Sub m_treeUnassignedAccounts_AfterDataLoaded(ByVal sender As Object, ByVal e As GridTreeController.UniqueGridTreeController.DataLoadedEventArgs) Handles m_treeUnassignedAccounts.AfterDataLoaded
        Me.srchUnassignedAccounts.InitControl(Me.m_treeUnassignedAccounts, False)
    End Sub

    ''' <summary>
    ''' A double-click both records the selection and raises the event, so the event's GUID always
    ''' matches SelectedUnassignedAccountRow.
    ''' </summary>
    Private Sub grdUnassignedAccounts_DoubleClickRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles grdUnassignedAccounts.DoubleClickRow
        Me.SetSelectedUnassignedAccountByGridRow(e.Row)
        RaiseEvent UnassignedAccountSelectionFinalized(Me, New UnassignedAccountSelectedEventArgs(Me.SelectedUnassignedAccountGUID))
    End Sub

#End Region

#Region "Transfers"

    ''' <summary>
    ''' Builds a GUID-keyed dictionary from the year's grid data. Rows added but not yet saved are
    ''' included, so the same account cannot be added twice before a save.
    ''' </summary>
    Private Sub AccountSelectionSelectionManager_UnassignedAccountSelectionFinalized(ByVal sender As Object, ByVal e As UnassignedAccountSelectedEventArgs) Handles Me.UnassignedAccountSelectionFinalized
        Dim selectedExistingAccountListByGUID As Dictionary(Of Guid, DataRow) = Me.GetSelectedExistingAccountListByGUID
        If selectedExistingAccountListByGUID.ContainsKey(e.SelectedUnassignedAccountGUID) = True Then
            DisplayMessage.Show("The selected account has already been added to the list.", "Account Already Selected", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Exit Sub
        End If
        Me.AddUnassignedAccountToSelectedExistingList()
    End Sub

    ''' <summary>
    ''' Copies each column of the picklist row by key into a new row, and columns the accounts grid
    ''' lacks are skipped. AcceptChanges marks the copied values as unchanged before FiscalYearGUID
    ''' is set, so the fiscal-year assignment is the change left to save.
    ''' </summary>
    Private Sub AddUnassignedAccountToSelectedExistingList()
        Dim uRow As GridTreeController.UniqueRowManager = Me.m_treeAccounts.AddRow
        Dim sourceRow As Infragistics.Win.UltraWinGrid.UltraGridRow = Me.SelectedUnassignedAccountRow
        'copy fields from source row
        For Each fld As Infragistics.Win.UltraWinGrid.UltraGridColumn In sourceRow.Band.Columns
            uRow.UpdateFieldIfFound(fld.Key.ToString, sourceRow.Cells(fld.Key.ToString).Value)
        Next
        'finalize the add
        uRow.FinalizeAdd(True)
        uRow.RelatedDataRow.AcceptChanges()
        uRow.UpdateFieldIfFound("FiscalYearGUID", Me.GuidFieldValue)
    End Sub

    ''' <summary>
    ''' Reads table 0 of the accounts controller's dataset and keys its rows by the BillingAccount
    ''' GUID column.
    ''' </summary>
    Private Function GetSelectedExistingAccountListByGUID() As Dictionary(Of Guid, DataRow)
        Dim dt As DataTable = Me.m_treeAccounts.PrimaryDataSet.Tables(0)
        Return ADOMod.TransferDataTableToDictionary(dt, Unique.CAIRS.Common.Schema.BillingAccount.Fields.GUID.ToString)
    End Function

#End Region

End Class
