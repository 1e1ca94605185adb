' Shows the billing account history for a set of call numbers in a grid, and lets the user pick
' which number's accounts are displayed. LoadData resets the state and then begins a load. Each
' load raises BeforeLoadCallAccounts, so the host supplies the numbers, their directory info and
' their appearances. The request then goes to a BindAccountManagementByCallNumber for an async
' load. The completion handler merges the returned numbers and may copy accounts from the primary
' number onto a newly added number. It then selects the active number, filters the grid and raises
' AfterLoadCallAccounts. A Nothing m_dictLoadNumbers marks "no load completed since the last
' reset", and several public entry points check it and do nothing until then.
Imports Unique.Utilities
Imports System.Linq
Imports Unique.CAIRS.Common.Helpers.DTOBasic
Imports Unique.CAIRS.Common.Helpers.Table
Imports Generic = System.Collections.Generic
Public Class AccountManagementForCallNumberControl
    Implements IStandardDataForm
    Implements Unique.Utilities.BaseClass.IWaitConfigCustom


#Region "Wait Property"
    ''' <summary>
    ''' When True, TurnOnWait does nothing, but TurnOffWait still always clears the grid's
    ''' indicator.
    ''' </summary>
    Public Property SkipLoadIndicator() As Boolean Implements Unique.Utilities.BaseClass.IWaitConfigCustom.SkipLoadIndicator

    Public Sub TurnOnWait() Implements Unique.Utilities.BaseClass.IWaitConfigCustom.TurnOnWait

        If Me.SkipLoadIndicator Then Exit Sub

        Me.grdCallNumberAccountHistory.TurnOnWait()

    End Sub

    Public Sub TurnOffWait() Implements Unique.Utilities.BaseClass.IWaitConfigCustom.TurnOffWait

        Me.grdCallNumberAccountHistory.TurnOffWait()

    End Sub

#End Region

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        Call Me.InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        '------Replace the Form's Grid with the Form's Grid's Ultragrid
        Me.m_grdCalls = Me.grdCallNumberAccountHistory.UltraGrid


        ' m_grdCalls is assigned before this check, so the designer surface still gets the inner
        ' grid, but it never reads the stored setting.
        If System.ComponentModel.LicenseManager.UsageMode = ComponentModel.LicenseUsageMode.Designtime Then
            Exit Sub
        End If


        ' Restores the persisted "default from primary number" choice before the control is shown.
        Call LoadDefaultFromPrimaryNumberSetting()

        ' The checkbox stays hidden until a host calls SetPrimaryOption, and the number selector
        ' stays disabled until the first load completes and the completion handler enables it.
        Me.chkDefaultFromPrimaryNumber.Visible = False
        Me.grpCallSelectNumber.Enabled = False

    End Sub

    ''' <summary>
    ''' Called directly from the load completion handler, after AfterLoadCallAccounts subscribers
    ''' have run, so the inactive-account filter is reapplied to the freshly loaded rows. An
    ''' Indeterminate check state leaves the current filter untouched.
    ''' </summary>
    Private Sub AccountManagementControl_AfterLoadSetupFilters(ByVal sender As Object, ByVal e As CAIRS.AfterLoadCallAccountsEventArgs)
        Dim theChk = Me.chkIncludeInactiveAccounts
        If theChk.CheckState = CheckState.Checked Then
            Call Me.AccountManagementControl_ShowAllAccounts()
        ElseIf theChk.CheckState = CheckState.Unchecked Then
            Call Me.AccountManagementControl_ShowOnlyActiveAccount()
        End If

    End Sub

    ''' <summary>
    ''' Applies the same filter choice as the post-load path when the user toggles the checkbox.
    ''' </summary>
    Private Sub chkIncludeInactiveAccounts_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIncludeInactiveAccounts.CheckedChanged
        Dim theChk = Me.chkIncludeInactiveAccounts
        If theChk.CheckState = CheckState.Checked Then
            Call Me.AccountManagementControl_ShowAllAccounts()
        ElseIf theChk.CheckState = CheckState.Unchecked Then
            Call Me.AccountManagementControl_ShowOnlyActiveAccount()
        End If
    End Sub

    ''' <summary>
    ''' Replaces any EndDate filter with a single condition comparing equal to Nothing, so only rows
    ''' whose end date is empty stay visible.
    ''' </summary>
    Private Sub AccountManagementControl_ShowOnlyActiveAccount()

        Dim theCol = Me.grdCallNumberAccountHistory.UltraGrid.DisplayLayout.Bands(0).Columns(Unique.CAIRS.Common.Schema.BilledAssignmentAccounts.Fields.EndDate.ToString)

        ' A missing EndDate column leaves the grid unfiltered.
        If Not theCol Is Nothing Then
            With theCol.Band.ColumnFilters.Item(theCol)
                .ClearFilterConditions()

                .FilterConditions.Add(Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, Nothing)

            End With
        End If
    End Sub

    ''' <summary>
    ''' Removes every EndDate condition so that ended and open accounts both show.
    ''' </summary>
    Private Sub AccountManagementControl_ShowAllAccounts()
        Dim theCol = Me.grdCallNumberAccountHistory.UltraGrid.DisplayLayout.Bands(0).Columns(Unique.CAIRS.Common.Schema.BilledAssignmentAccounts.Fields.EndDate.ToString)
        If Not theCol Is Nothing Then
            With theCol.Band.ColumnFilters.Item(theCol)
                .ClearFilterConditions()
            End With
        End If
    End Sub

#Region "Default from Primary Number"

    ''' <summary>
    ''' Storage key shared by the load and save routines, so both read and write the same Boolean.
    ''' </summary>
    Private Const mc_DefaultAccountManagementFromPrimaryNumber As String = "Default Account Management From Primary Number"

    ''' <summary>
    ''' Reads the stored Boolean for the key into the checkbox, and the Using block disposes the
    ''' manager after the single read.
    ''' </summary>
    Private Sub LoadDefaultFromPrimaryNumberSetting()
        Using SimpleSetManager = New CAIRS.ControlUtilities.Storage.SimpleSetting.SimpleSettingManager(Of Boolean)(False)
            Me.chkDefaultFromPrimaryNumber.Checked = SimpleSetManager.LoadSetting(mc_DefaultAccountManagementFromPrimaryNumber)
        End Using
    End Sub

    ''' <summary>
    ''' Writes the checkbox state under the same key that LoadDefaultFromPrimaryNumberSetting reads,
    ''' so the choice survives into the next construction of this control.
    ''' </summary>
    Private Sub chkDefaultFromPrimaryNumber_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        Using SimpleSetManager = New CAIRS.ControlUtilities.Storage.SimpleSetting.SimpleSettingManager(Of Boolean)(False)
            SimpleSetManager.SaveSetting(mc_DefaultAccountManagementFromPrimaryNumber, Me.chkDefaultFromPrimaryNumber.Checked)
        End Using
    End Sub
#End Region


#Region "DataDataFormMethods"


    ''' <summary>
    ''' Reports no changes before the first LoadData has created the binding, or once the control is
    ''' disposed. Otherwise it defers to the binding.
    ''' </summary>
    Public ReadOnly Property HasChanges() As Boolean Implements CAIRS.IStandardDataForm.HasChanges
        Get
            If Me.m_manageGrid Is Nothing Then Return False
            If Me.IsDisposed Then Return False
            Return Me.m_manageGrid.HasChanges
        End Get
    End Property

    ''' <summary>
    ''' Returns True as soon as the async load is started, so a True result does not mean the data
    ''' has arrived.
    ''' </summary>
    Public Function LoadData(ByVal recordGuid As System.Guid) As Boolean Implements CAIRS.IStandardDataForm.LoadData
        Call Me.LoadAccountData(recordGuid)
        Return True
    End Function

    ''' <summary>
    ''' Shows or hides the checkbox that the constructor hides by default.
    ''' </summary>
    Public Function SetPrimaryOption(ByVal showPrimaryOption As Boolean) As Boolean
        Me.chkDefaultFromPrimaryNumber.Visible = showPrimaryOption
    End Function

    ''' <summary>
    ''' Passed to every load as the "Site_GUID" parameter. It stays Guid.Empty until SetSiteGUID is
    ''' called, so set it before LoadData.
    ''' </summary>
    Private m_SiteGUID As Guid = Guid.Empty

    Public Function SetSiteGUID(ByVal siteGUID As System.Guid) As Boolean
        Me.m_SiteGUID = siteGUID
    End Function
    ''' <summary>
    ''' Validation, the server update and the reload all happen inside SaveAccountData.
    ''' </summary>
    Public Function SaveData() As Boolean Implements CAIRS.IStandardDataForm.SaveData
        Return Me.SaveAccountData
    End Function

    ''' <summary>
    ''' The UltraGrid inside grdCallNumberAccountHistory, assigned in the constructor. Filters,
    ''' required-field checks and the context menu all work on it.
    ''' </summary>
    Private WithEvents m_grdCalls As Infragistics.Win.UltraWinGrid.UltraGrid

    ''' <summary>
    ''' Replaced with a new instance on every reset, and the old one is disposed first. Its
    ''' load-completed and cell-update events drive the rest of this control.
    ''' </summary>
    Private WithEvents m_manageGrid As CAIRS.UIHelper.Account.Binding.BindAccountManagementByCallNumber
    ''' <summary>
    ''' Remembered so that a successful save can reload the same assignment from scratch.
    ''' </summary>
    Private m_masterBilledAssignmentGuid As Guid

    ''' <summary>
    ''' Directory info for every number loaded so far. Nothing means no load has completed since the
    ''' last reset.
    ''' </summary>
    Private m_dictLoadNumbers As Generic.Dictionary(Of String, Unique.CAIRS.Common.Helpers.DTOBasic.Billing.CalledNumberDirectoryInfo)
    ''' <summary>
    ''' Appearance entries merged from every BeforeLoadCallAccounts. They map combo text and button
    ''' numbers to numbers, and through DirectoryInfo to billed assignment GUIDs.
    ''' </summary>
    Private m_dictLoadAppearance As Generic.Dictionary(Of String, Unique.CAIRS.Common.Helpers.DTOBasic.Billing.CalledNumberAppearanceInfo)

    ''' <summary>
    ''' Rebuilt after each load, because each load gives the binding a new initial model.
    ''' </summary>
    Private WithEvents m_contextManager As CAIRS.ControlUtilities.WinGridUtility.GridContextMenu.Manager

    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    <System.ComponentModel.Browsable(False)>
    Public Property FillAccountingEntryInfo As CAIRS.UIHelper.Account.Binding.FillFromAccountValues


    Private m_frmMain As UIHelper.AssignedEquipment.IRelatedInfo

    ''' <summary>
    ''' The setter pushes the form to the current binding and keeps exactly one FormClosing
    ''' subscription: it unhooks the old form, and it removes before adding on the new one, so
    ''' assigning the same form twice does not subscribe twice.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    <System.ComponentModel.Browsable(False)>
    Public Property FrmMain As UIHelper.AssignedEquipment.IRelatedInfo
        Set(value As UIHelper.AssignedEquipment.IRelatedInfo)
            Dim oldForm = TryCast(Me.m_frmMain, Form)
            If oldForm IsNot Nothing Then
                RemoveHandler oldForm.FormClosing, AddressOf FrmMainClosingHandler
            End If
            Me.m_frmMain = value
            If Me.m_manageGrid IsNot Nothing Then
                Me.m_manageGrid.FrmMain = Me.m_frmMain
            End If

            Dim tmp = TryCast(Me.m_frmMain, Form)
            If tmp IsNot Nothing Then
                RemoveHandler tmp.FormClosing, AddressOf FrmMainClosingHandler
                AddHandler tmp.FormClosing, AddressOf FrmMainClosingHandler
            End If
        End Set
        Get
            Return Me.m_frmMain
        End Get
    End Property

    ''' <summary>
    ''' Skips the cleanup when an earlier handler has already cancelled the close. Otherwise it
    ''' unhooks itself and clears the form from both this control and the binding, so neither keeps
    ''' a closed form alive.
    ''' </summary>
    Private Sub FrmMainClosingHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
        If e.Cancel Then Exit Sub

        RemoveHandler CType(Me.m_frmMain, Form).FormClosing, AddressOf FrmMainClosingHandler
        Me.m_frmMain = Nothing

        If Me.m_manageGrid IsNot Nothing Then
            Me.m_manageGrid.FrmMain = Me.m_frmMain
        End If

    End Sub


    ''' <summary>
    ''' Subscribers fill the event args with the combo list, the number dictionary and the
    ''' appearance dictionary that LoadAccountData_BeginLoad reads.
    ''' </summary>
    Public Event BeforeLoadCallAccounts(ByVal sender As Object, ByVal e As BeforeLoadCallAccountsEventArgs)
    Public Event AfterLoadCallAccounts(ByVal sender As Object, ByVal e As CAIRS.AfterLoadCallAccountsEventArgs)

    ''' <summary>
    ''' Requests an incremental load without a reset. It is ignored until the first load has
    ''' completed, because only then is m_dictLoadNumbers set.
    ''' </summary>
    Public Sub DirectoryNumberUpdated()
        If m_dictLoadNumbers Is Nothing Then Exit Sub
        Call Me.LoadAccountData_BeginLoad()
    End Sub

    Private Sub LoadAccountData(ByVal billedAssignmentGuid As System.Guid)
        Call Me.LoadAccountData_Reset(billedAssignmentGuid)
        Call Me.LoadAccountData_BeginLoad()
    End Sub

    ''' <summary>
    ''' Reset has to run before BeginLoad. The WorkOrderInfo, caption and charge-type settings are
    ''' copied onto the new binding here, because apart from WorkOrderInfo and FrmMain, later
    ''' property changes are not forwarded to an existing binding.
    ''' </summary>
    Private Sub LoadAccountData_Reset(ByVal billedAssignmentGuid As System.Guid)
        Me.grpCallSelectNumber.Enabled = False

        Me.m_masterBilledAssignmentGuid = billedAssignmentGuid

        Me.m_dictLoadNumbers = Nothing
        Me.m_hsNumbersLoading.Clear()

        ObjectHelper.DisposeExistingObject(Me.m_manageGrid)
        Me.m_manageGrid = New CAIRS.UIHelper.Account.Binding.BindAccountManagementByCallNumber
        Me.m_manageGrid.FrmMain = Me.FrmMain
        Me.m_manageGrid.WorkOrderInfo = Me.WorkOrderInfo
        Me.m_manageGrid.AllChargesCaption = Me.AllChargesCaption
        Me.m_manageGrid.IncludeAllChargeTypes = Me.IncludeAllChargeTypes
        Me.m_manageGrid.DefaultChargeType = Me.DefaultChargeType

    End Sub

    Private m_WorkOrderInfo As Unique.CAIRS.Common.WorkOrderInfo
    ''' <summary>
    ''' Also forwarded to the live binding, so a change applies without a reload.
    ''' </summary>
    Public Property WorkOrderInfo As Unique.CAIRS.Common.WorkOrderInfo
        Set(value As Unique.CAIRS.Common.WorkOrderInfo)
            Me.m_WorkOrderInfo = value
            If Me.m_manageGrid IsNot Nothing Then
                Me.m_manageGrid.WorkOrderInfo = Me.m_WorkOrderInfo
            End If
        End Set
        Get
            Return Me.m_WorkOrderInfo
        End Get
    End Property

    ''' <summary>
    ''' Numbers already sent to the binding whose completion has not come back. Excluding them stops
    ''' a second BeginLoad from requesting the same number twice while the first request is still
    ''' running.
    ''' </summary>
    Private ReadOnly m_hsNumbersLoading As New Generic.HashSet(Of String)
    ''' <summary>
    ''' Decides which numbers actually need loading. Example: if A and B are loaded and the host now
    ''' supplies A, B and C, only C is requested, with isAdditionalNumber True. If C is already
    ''' loading, nothing is requested.
    ''' </summary>
    Private Sub LoadAccountData_BeginLoad()

        Dim eventArgs = New BeforeLoadCallAccountsEventArgs()
        RaiseEvent BeforeLoadCallAccounts(Me, eventArgs)


        ' The combo list is rebuilt from the host on every call, even when no data load follows.
        Me.cboCallNumberSelected.DataSource = eventArgs.LstNumbersToLoad.BuildSortedListByValue


        Dim isAdditionalNumber As Boolean = False
        ' The dictionary is the host's own instance, and it is trimmed to the new keys below
        ' before being passed to the binding.
        Dim dictLoadedNumbers = eventArgs.FillNumberDictionary
        Me.MergeAppearanceDictionary(eventArgs.FillAppearanceDictionary)

        'Figure out Numbers Loaded so far
        Dim hsNumbersAlreadyLoaded As New Generic.HashSet(Of String)
        For Each item In dictLoadedNumbers
            hsNumbersAlreadyLoaded.Add(item.Value.DirectoryNumber)
        Next
        ' Removal goes by directory number for the set and by key for the dictionary. An
        ' incremental load therefore carries only the entries not already held.
        If m_dictLoadNumbers IsNot Nothing Then
            For Each item In m_dictLoadNumbers
                hsNumbersAlreadyLoaded.Remove(item.Value.DirectoryNumber)
                dictLoadedNumbers.Remove(item.Key)
            Next
            isAdditionalNumber = True
        End If

        For Each numberBeingLoaded In Me.m_hsNumbersLoading
            hsNumbersAlreadyLoaded.Remove(numberBeingLoaded)
        Next


        'Set "NumberLoading"
        For Each item In hsNumbersAlreadyLoaded
            ' Each number requested here stays in m_hsNumbersLoading until
            ' AfterLoadCompletedSuccessfully removes it or a reset clears the set.
            Me.m_hsNumbersLoading.Add(item)
        Next


        ' These keys come back on the completion event's ModelState, and the handler reads the
        ' number set and the dictionary by the same names.
        Dim tmpHashTable As New Generic.Dictionary(Of String, Object)
        tmpHashTable.Add("BilledAssignment_ListOfCallNumbers", dictLoadedNumbers)
        tmpHashTable.Add("BilledAssignment_NumbersToLoadHashSet", hsNumbersAlreadyLoaded)
        tmpHashTable.Add("BilledAssignment2_IncludeAllChargeTypes", Me.IncludeAllChargeTypes)
        tmpHashTable.Add("Site_GUID", Unique.Utilities.GuidHelper.ObjectToGuid(Me.m_SiteGUID))

        'Only Load if more than (more so in case where one number is removed from the 3 tabs)
        If hsNumbersAlreadyLoaded.Any Then
            ' The wait indicator is shown only for a full load, so adding a number does not blank
            ' the grid.
            If Not isAdditionalNumber Then Me.TurnOnWait()

            ' When the set is empty no load starts, so the completion handler does not run and the
            ' current selection and filter stay as they are.
            Me.m_manageGrid.InitializeAndLoadAsync(Me.grdCallNumberAccountHistory, New Unique.CAIRS.Common.Actions.BilledAssignmentAccount, tmpHashTable, "BilledAssignmentAccount.LIST.CallNumber", isAdditionalNumber)
        End If

    End Sub

    ''' <summary>
    ''' The first call adopts the passed dictionary instance itself. Later calls drop keys the host
    ''' no longer supplies and add new keys, but keep the existing value objects for surviving keys,
    ''' so DirectoryInfo attached to them by earlier loads is preserved.
    ''' </summary>
    Private Sub MergeAppearanceDictionary(dictNewAppearances As Generic.Dictionary(Of String, Unique.CAIRS.Common.Helpers.DTOBasic.Billing.CalledNumberAppearanceInfo))
        If m_dictLoadAppearance Is Nothing Then
            m_dictLoadAppearance = dictNewAppearances
        Else
            Dim lst As New Generic.List(Of String)
            For Each item In m_dictLoadAppearance
                If dictNewAppearances.ContainsKey(item.Key) Then Continue For
                lst.Add(item.Key)
            Next
            For Each item In lst
                m_dictLoadAppearance.Remove(item)
            Next

            For Each item In dictNewAppearances
                If m_dictLoadAppearance.ContainsKey(item.Key) Then Continue For
                m_dictLoadAppearance.Add(item.Key, item.Value)
            Next

        End If

    End Sub


    Private m_lastSelection As String
    ''' <summary>
    ''' Stores the wanted selection before trying it, so a later SetActiveNumber(forceSet) retries
    ''' the same text.
    ''' </summary>
    Private Function SetActiveNumber(ByVal newSelection As String, Optional ByVal forceSet As Boolean = False) As Boolean
        m_lastSelection = newSelection
        Return Me.SetActiveNumber(forceSet)
    End Function
    ''' <summary>
    ''' Tries the remembered selection first. If no row matches, it falls back to the first combo
    ''' row only when nothing was remembered or forceSet is True, and it returns False otherwise or
    ''' when the combo is empty.
    ''' </summary>
    Private Function SetActiveNumber(Optional ByVal forceSet As Boolean = False) As Boolean

        If Me.SetActiveNumber_DoSet Then
            Return True
        ElseIf Me.cboCallNumberSelected.Rows.Count > 0 Then
            ' In Visual Basic a Nothing string compares equal to String.Empty, so a never-set
            ' selection also takes the first-row fallback.
            If m_lastSelection = String.Empty Then
            ElseIf forceSet Then
            Else
                Exit Function
            End If
            m_lastSelection = Me.cboCallNumberSelected.Rows(0).Cells(0).Text
            Return Me.SetActiveNumber_DoSet
        Else
            Exit Function

        End If
    End Function

    ''' <summary>
    ''' A linear scan of the combo rows for the first cell equal to the remembered text. It returns
    ''' the default False when the text is empty or no row matches.
    ''' </summary>
    Private Function SetActiveNumber_DoSet() As Boolean
        If m_lastSelection <> String.Empty Then

            For Each row As Infragistics.Win.UltraWinGrid.UltraGridRow In Me.cboCallNumberSelected.Rows
                Dim cellText As String = row.Cells(0).Text
                If cellText = m_lastSelection Then
                    Me.cboCallNumberSelected.ActiveRow = row
                    Return True
                End If
            Next

        End If

    End Function

    ''' <summary>
    ''' Runs once per completed async load, whether full or incremental, and is the only place where
    ''' m_dictLoadNumbers gets set.
    ''' </summary>
    Private Sub m_manageGrid_AfterLoadCompletedSuccessfully(sender As System.Object, e As Unique.Utilities.ModelState) Handles m_manageGrid.AfterLoadCompletedSuccessfully


        Me.grpCallSelectNumber.Enabled = True

        Dim displaysObj As New CAIRS.Displays
        displaysObj.SetExtendedProperties(Me.m_manageGrid.PrimaryDataTable.DataSet, Me.m_grdCalls, False, 0, False, Nothing, 0)


        ' Only the numbers of this request leave the in-flight set, so other loads still running
        ' keep theirs.
        Dim hsLoaded = CType(e.HashTable.Item("BilledAssignment_NumbersToLoadHashSet"), Generic.HashSet(Of String))
        For Each item In hsLoaded
            Me.m_hsNumbersLoading.Remove(item)
        Next


        ' Starts as the default pair with a Nothing key, which compares equal to String.Empty, so
        ' the appearance lookup below runs only when AddNewNumberEntries returns a real entry.
        Dim newNumberEntry As New Generic.KeyValuePair(Of String, Unique.CAIRS.Common.Helpers.DTOBasic.Billing.CalledNumberDirectoryInfo)
        Dim dictLoadedNumbers = CType(e.HashTable.Item("BilledAssignment_ListOfCallNumbers"), Generic.Dictionary(Of String, Unique.CAIRS.Common.Helpers.DTOBasic.Billing.CalledNumberDirectoryInfo))

        'dictLoadedNumbers from the cairsaction only load the list of numbers added ("count"=1 if adding 1 new number)
        Call Me.MergeLoadedNumbersWithAppearances(dictLoadedNumbers)
        ' The first completion adopts the returned dictionary. Later ones add only unseen keys.
        If m_dictLoadNumbers Is Nothing Then
            m_dictLoadNumbers = dictLoadedNumbers
        Else
            newNumberEntry = Me.AfterLoadCompletedSuccessfully_AddNewNumberEntries(dictLoadedNumbers)
        End If

        Dim calledNumAppInfo As Unique.CAIRS.Common.Helpers.DTOBasic.Billing.CalledNumberAppearanceInfo = Nothing

        'Attach the Extra stuff into the Grid
        If newNumberEntry.Key <> String.Empty Then
            ' Finds the appearance for a single newly added number, matched by directory number.
            For Each item In Me.m_dictLoadAppearance
                If item.Value.DirectoryNumber = newNumberEntry.Value.DirectoryNumber Then
                    calledNumAppInfo = item.Value
                    Exit For
                End If
            Next
        End If
        Dim isActiveNumberSet As Boolean = False

        ' A newly added number may first get accounts copied from the primary number, and then
        ' becomes the forced selection. Otherwise the previous selection is restored, or the first
        ' row is used.
        If calledNumAppInfo IsNot Nothing Then
            Call Me.AfterLoadCompletedSuccessfully_UpdateAccountsForNewNumberIfNeeded(calledNumAppInfo)
            isActiveNumberSet = Me.SetActiveNumber(calledNumAppInfo.ToString, True)
        Else
            isActiveNumberSet = Me.SetActiveNumber(True)
        End If

        ' The grid filter follows the selected number. When no row could be activated, the filter
        ' is applied here with whatever the combo holds.
        If Not isActiveNumberSet Then
            Call Me.SetFilter()
        End If

        Call ObjectHelper.DisposeExistingObject(m_contextManager)
        ' Built against the binding's current initial model, which changes with each load.
        Me.m_contextManager = New CAIRS.ControlUtilities.WinGridUtility.GridContextMenu.Manager(Me.m_grdCalls, Me.m_manageGrid.ModelInitialLoad)

        Dim afterLoadArgs As New AfterLoadCallAccountsEventArgs
        afterLoadArgs.NumbersLoaded = Me.m_dictLoadNumbers
        ' Subscribers see every number loaded so far, not just this batch. The inactive-account
        ' filter is applied after they return.
        RaiseEvent AfterLoadCallAccounts(Me, afterLoadArgs)
        Me.AccountManagementControl_AfterLoadSetupFilters(Me, afterLoadArgs)

    End Sub

    ''' <summary>
    ''' Copies each loaded number's directory info onto every appearance with the same directory
    ''' number. This must happen before the appearance lookup, the account copy and
    ''' GetSelectedBilledAssignmentGuid, because all of them read DirectoryInfo.
    ''' </summary>
    Private Sub MergeLoadedNumbersWithAppearances(ByVal dictLoadedNumbers As Generic.Dictionary(Of String, Unique.CAIRS.Common.Helpers.DTOBasic.Billing.CalledNumberDirectoryInfo))
        For Each appearance In Me.m_dictLoadAppearance
            For Each loadedNumberEntry In dictLoadedNumbers
                If appearance.Value.DirectoryNumber = loadedNumberEntry.Value.DirectoryNumber Then
                    appearance.Value.DirectoryInfo = loadedNumberEntry.Value
                End If
            Next
        Next
    End Sub

    Public Event AfterAccountManagementTargetCellUpdate(ByVal sender As Object, ByVal e As Unique.CoreBase.Binding.General.TargetCellUpdatedEventArgs)

    ''' <summary>
    ''' Relays the binding's cell updates to hosts of this control.
    ''' </summary>
    Private Sub m_manageGrid_AfterTargetCellUpdate(sender As System.Object, e As Unique.CoreBase.Binding.General.TargetCellUpdatedEventArgs) Handles m_manageGrid.AfterTargetCellUpdate
        RaiseEvent AfterAccountManagementTargetCellUpdate(Me, e)
    End Sub

    Private Sub m_manageGrid_AfterTargetRowInsert(ByVal sender As Object, ByVal e As Unique.CoreBase.Binding.General.TargetRowEventArgs) Handles m_manageGrid.AfterTargetRowInsert
        Dim k As Integer = 1
    End Sub

    ''' <summary>
    ''' Stops the text overload from re-entering itself, for example when activating a row leads
    ''' back into a host call.
    ''' </summary>
    Private m_inSelectedNumberChanged As Boolean

    ''' <summary>
    ''' Selects the first appearance with the given button number, and only if the combo has a row
    ''' showing that appearance's text. It does nothing before the first load completes.
    ''' </summary>
    Public Sub SelectedNumberChanged(ByVal buttonSelected As Integer)
        If m_dictLoadAppearance Is Nothing Then Exit Sub
        If Me.m_manageGrid Is Nothing OrElse Me.m_dictLoadNumbers Is Nothing Then Exit Sub

        For Each item In Me.m_dictLoadAppearance
            If item.Value.ButtonNumber = buttonSelected Then

                For Each row As Infragistics.Win.UltraWinGrid.UltraGridRow In Me.cboCallNumberSelected.Rows
                    If row.Cells(0).Text = item.Value.ToString Then
                        Call Me.SetActiveNumber(item.Value.ToString, True)
                        Exit For
                    End If
                Next

                Exit For
            End If
        Next


    End Sub

    ''' <summary>
    ''' The Finally block also runs when Exit Sub leaves the Try, so the flag is always cleared.
    ''' </summary>
    Public Sub SelectedNumberChanged(ByVal buttonText As String)

        If Me.m_inSelectedNumberChanged Then Exit Sub
        Try
            Me.m_inSelectedNumberChanged = True
            If m_dictLoadAppearance Is Nothing Then
                Exit Sub
            Else
                For Each item In Me.m_dictLoadAppearance
                    If item.Value.DirectoryNumber = buttonText Then

                        For Each row As Infragistics.Win.UltraWinGrid.UltraGridRow In Me.cboCallNumberSelected.Rows
                            If row.Cells(0).Text = item.Value.ToString Then
                                Call Me.SetActiveNumber(item.Value.ToString, True)
                                Exit For
                            End If
                        Next

                        Exit For
                    End If
                Next
            End If
        Finally
            Me.m_inSelectedNumberChanged = False
        End Try
    End Sub


#Region "TargetRowInsert"
    ''' <summary>
    ''' Adds every key not already held. The new entry is returned only when the batch held exactly
    ''' one entry and it was new. Example: a batch of one new number returns it, while a batch of
    ''' two new numbers adds both and returns the empty default pair.
    ''' </summary>
    Private Function AfterLoadCompletedSuccessfully_AddNewNumberEntries(ByVal dictLoadedNumbers As Generic.Dictionary(Of String, Unique.CAIRS.Common.Helpers.DTOBasic.Billing.CalledNumberDirectoryInfo)) As Generic.KeyValuePair(Of String, Unique.CAIRS.Common.Helpers.DTOBasic.Billing.CalledNumberDirectoryInfo)
        Dim intCount As Integer = dictLoadedNumbers.Count

        For Each newNumberEntry In dictLoadedNumbers
            If Not Me.m_dictLoadNumbers.ContainsKey(newNumberEntry.Key) Then
                Me.m_dictLoadNumbers.Add(newNumberEntry.Key, newNumberEntry.Value)
                If intCount = 1 Then
                    Return newNumberEntry
                End If
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Deletes only rows added in this session whose billed assignment is not among the loaded
    ''' numbers. Unchanged, modified and deleted rows are left alone.
    ''' </summary>
    Private Sub AfterLoadCompletedSuccessfully_RemoveInappropriateAccountEntries()
        Dim attachedAccountCalss As New Unique.CAIRS.Common.Helpers.Table.BilledAssignment.Account(Me.m_manageGrid.PrimaryDataTable)

        Dim lstAttachedAccounts = attachedAccountCalss.GetAllRowValues
        Dim hsNumbers As New Generic.HashSet(Of Guid)
        For Each item In Me.m_dictLoadNumbers
            hsNumbers.Add(item.Value.BilledAssignmentGuid)
        Next

        For Each item In lstAttachedAccounts
            If item.DataRow.RowState = DataRowState.Deleted Then Continue For
            If Not hsNumbers.Contains(item.BilledAssignmentGUID) Then
                If item.DataRow.RowState = DataRowState.Added Then
                    item.DataRow.Delete()
                End If
            End If

        Next

    End Sub

#End Region

    ''' <summary>
    ''' Points the binding at the new number and decides whether to fill accounts for it. Any
    ''' exception goes to the grid's LoadException instead of propagating into the completion
    ''' handler.
    ''' </summary>
    Private Sub AfterLoadCompletedSuccessfully_UpdateAccountsForNewNumberIfNeeded(ByVal newAppearance As Unique.CAIRS.Common.Helpers.DTOBasic.Billing.CalledNumberAppearanceInfo)
        '0. Get Grid Information first
        '   a. Get Last Account End Date
        '   b. If Not ... Exit out
        '   c. Get Primary Number information
        Try
            Me.m_manageGrid.BilledAssignmentGuid = newAppearance.DirectoryInfo.BilledAssignmentGuid

            Dim lastAccountEndDate As Nullable(Of Date) = Nothing

            Dim helpAccount = Me.m_manageGrid.BuildAccountHelperByBilledAssnGuid(newAppearance.DirectoryInfo.BilledAssignmentGuid)
            ' When the number has no account rows at all, lastAccountEndDate stays Nothing and
            ' copied rows keep their own start dates.
            If helpAccount.RowCount > 0 Then
                lastAccountEndDate = Me.GetLastCallAccountEndDate(helpAccount.GetAllRowValues)
                ' The number already has an open-ended account, or none of its rows is a call or
                ' all-charges account, so nothing is copied.
                If Not lastAccountEndDate.HasValue Then Exit Sub
            End If

            ' Copying from the primary number happens only when this call returns False.
            If Not Me.m_manageGrid.ManageAutoFillFromWorkOrderIfNeeded(CAIRS.UIHelper.Account.Binding.BindAccountManagement.AccountAutoFillOption.Always) Then

                Dim helpAccountPrimary As Unique.CAIRS.Common.Helpers.Table.BilledAssignment.Account = Nothing

                ' The primary number's accounts are built only when the checkbox is on and at
                ' least one appearance is marked as the primary listing.
                If Me.chkDefaultFromPrimaryNumber.Checked Then
                    For Each item In Me.m_dictLoadAppearance
                        If item.Value.IsPrimaryListing Then
                            helpAccountPrimary = Me.m_manageGrid.BuildAccountHelperForPrimaryNumber(Me.m_dictLoadAppearance)
                            Exit For
                        End If
                    Next

                End If

                If helpAccountPrimary Is Nothing Then
                    Exit Sub
                ElseIf helpAccountPrimary.RowCount = 0 Then
                    Exit Sub
                Else
                    Me.AddRowsMatchingChargeType(helpAccountPrimary, Unique.DTO.Table.BilledAssignmentAccounts.ChargeType.Call_Charges, lastAccountEndDate)

                End If

            End If


        Catch ex As Exception
            Me.grdCallNumberAccountHistory.LoadException = ex
        End Try

    End Sub


    ''' <summary>
    ''' Looks only at All_Charges and Call_Charges rows. It returns Nothing as soon as one of them
    ''' has no end date, or when there are none, and otherwise returns the latest end date. Example:
    ''' rows ending on the 5th and the 20th give the 20th.
    ''' </summary>
    Private Function GetLastCallAccountEndDate(ByVal lstAccouts As Generic.List(Of Unique.CAIRS.Common.Helpers.Table.BilledAssignment.Account.FieldValueClass)) As Nullable(Of Date)
        Dim maxDate As Nullable(Of Date) = Nothing

        For Each item In lstAccouts
            If item.ChargeType = Unique.DTO.Table.BilledAssignmentAccounts.ChargeType.All_Charges OrElse item.ChargeType = Unique.DTO.Table.BilledAssignmentAccounts.ChargeType.Call_Charges Then
            Else
                Continue For
            End If


            Dim tmpDate = item.BillingEndDate
            If Not tmpDate.HasValue Then Return tmpDate

            If maxDate.HasValue Then
                If tmpDate.Value > maxDate.Value Then
                    maxDate = tmpDate
                End If
            Else
                maxDate = tmpDate
            End If

        Next

        Return maxDate

    End Function

    ''' <summary>
    ''' Copies the source's current CallNumberGeneral accounts to the new number. Accounts ended
    ''' before today and accounts ending on or before lastAccountEndDate are skipped. Returns True if any
    ''' current matching account was seen, even when the end-date check then skipped it.
    ''' </summary>
    Private Function AddRowsMatchingChargeType(ByVal helpAccount As Unique.CAIRS.Common.Helpers.Table.BilledAssignment.Account, ByVal chargeType As Unique.DTO.Table.BilledAssignmentAccounts.ChargeType, lastAccountEndDate As Nullable(Of Date)) As Boolean
        ' Without a target assignment there is nothing to attach copied rows to.
        If Me.m_manageGrid.BilledAssignmentGuid = Guid.Empty Then Return False

        Dim lstAccouts = helpAccount.GetAllRowValues

        Dim isFound As Boolean = False
        For Each item In lstAccouts
            ' Rows already deleted in the source are never copied.
            If item.DataRow.RowState = DataRowState.Deleted Then Continue For
            If Not item.ChargeType = chargeType Then Continue For

            If item.BillingEndDate.HasValue Then
                'Date has ended and should be ignored
                If item.BillingEndDate.Value < Date.Now.Date Then Continue For
            End If

            isFound = True
            Dim tmpDtStart As Date = item.BillingStartDate
            Dim tmpDtend As Nullable(Of Date) = item.BillingEndDate

            ' Copied rows must not overlap the new number's existing history, so the start date
            ' moves past the last end date.
            If lastAccountEndDate.HasValue Then
                If tmpDtend.HasValue Then
                    'TmpDtEnd field contains value = Ended Date
                    'lastAccountEndDate field contains value = Ended Date
                    If tmpDtend.Value <= lastAccountEndDate.Value Then
                        'Last End Date is greater or equal, the row is  totally ignored
                        Continue For
                    End If
                End If

                'what is left...
                'TmpDtEnd field MAY and MAY NOT contain value = ended date.

                If tmpDtStart <= lastAccountEndDate.Value Then
                    ' Example: the last end date is the 10th and the source row starts on the 5th,
                    ' so the copy starts on the 11th.
                    tmpDtStart = DateAdd(DateInterval.Day, 1, lastAccountEndDate.Value)
                End If

            End If


            ' Checked again for every row, so copying stops once work-order autofill takes over.
            If Not Me.m_manageGrid.ManageAutoFillFromWorkOrderIfNeeded(CAIRS.UIHelper.Account.Binding.BindAccountManagement.AccountAutoFillOption.Always) Then

                ' Clears any incomplete pending row before a new row is added.
                Me.m_manageGrid.RemoveIncompletePendingRowIfFound(False)

                Dim newRow = Me.m_manageGrid.AddNewRow
                newRow.Value(helpAccount.SchemaRef.Fn(Unique.CAIRS.Common.Schema.BilledAssignmentAccounts.Fields.BilledAssignmentGUID, False)) = Me.m_manageGrid.BilledAssignmentGuid
                ' The copy is always written as Call_Charges, whatever charge type was used to
                ' pick the source rows.
                newRow.Value(helpAccount.SchemaRef.Fn(Unique.CAIRS.Common.Schema.BilledAssignmentAccounts.Fields.ChargeType, False)) = CByte(Unique.DTO.Table.BilledAssignmentAccounts.ChargeType.Call_Charges)
                newRow.Value(helpAccount.SchemaRef.Fn(Unique.CAIRS.Common.Schema.BilledAssignmentAccounts.Fields.SiteGUID, False)) = item.SiteGUID
                newRow.Value(helpAccount.SchemaRef.Fn(Unique.CAIRS.Common.Schema.BilledAssignmentAccounts.Fields.BillingAccountGUID, False)) = item.BillingAccountGUID
                ' Organization and subscriber are set only when the source has them, so empty
                ' GUIDs are not written.
                If item.OrganizationGUID <> Guid.Empty Then newRow.Value(helpAccount.SchemaRef.Fn(Unique.CAIRS.Common.Schema.BilledAssignmentAccounts.Fields.OrganizationGUID, False)) = item.OrganizationGUID
                If item.SubscriberGUID <> Guid.Empty Then newRow.Value(helpAccount.SchemaRef.Fn(Unique.CAIRS.Common.Schema.BilledAssignmentAccounts.Fields.SubscriberGUID, False)) = item.SubscriberGUID

                newRow.Value(helpAccount.SchemaRef.Fn(Unique.CAIRS.Common.Schema.BilledAssignmentAccounts.Fields.Billing_Start_Date, False)) = tmpDtStart
                If tmpDtend.HasValue Then
                    newRow.Value(helpAccount.SchemaRef.Fn(Unique.CAIRS.Common.Schema.BilledAssignmentAccounts.Fields.Billing_End_Date, False)) = tmpDtend.Value
                End If
                ' Ends the edit on the new row after all its fields are set.
                newRow.ViewRow.EndEdit()
            End If

        Next

        Return isFound

    End Function

    ''' <summary>
    ''' Validation runs only when there are changes. It runs the binding's own checks, then the
    ''' grid's required-field check, which shows its own message, then two more checks that throw.
    ''' Any exception is shown to the user and turned into False.
    ''' </summary>
    Public Function ValidateData() As Boolean
        If HasChanges = False Then Return True


        Try
            Me.m_manageGrid.ValidateData()

            '--Verify Required Fields
            Dim midDataSet As DataSet = Me.m_manageGrid.PrimaryDataTable.DataSet
            Dim dspObj As New Displays

            Dim reqFieldsMissing As Generic.Dictionary(Of String, String) = dspObj.VerifyRequiredFields(midDataSet.Tables(0).DefaultView, Me.m_manageGrid.ModelInitialLoad, Me.m_grdCalls.Rows.Band)
            If reqFieldsMissing.Count > 0 Then
                dspObj.ShowRequiredFieldsMissingError("Accounting entry has not been completely filled out.  Details:  ", reqFieldsMissing)
                Return False
            End If

            Me.m_manageGrid.ThrowErrorIfHasMissingRequiredFields()

            Me.m_manageGrid.ThrowErrorIfHasPendingChanges()

            Return True
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me.FindForm(), ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Saving goes through validation first. With no binding or no completed load, there is nothing
    ''' to send and it reports success.
    ''' </summary>
    Private Function SaveAccountData() As Boolean
        If Not Me.ValidateData() Then Return False
        If Me.m_manageGrid Is Nothing OrElse Me.m_dictLoadNumbers Is Nothing Then Return True


        Dim midDataSet As DataSet = Me.m_manageGrid.PrimaryDataTable.DataSet

        Dim model As New Unique.Utilities.ModelState("BilledAssignmentAccount.UPDATE")
        model.HashTable("DataSet") = midDataSet

        ' After a successful update, everything is reloaded through a full reset, which builds a
        ' new binding and discards the in-flight state.
        If WinController.TransferControl(model, Me.FindForm(), True) Then
            Call Me.LoadAccountData(Me.m_masterBilledAssignmentGuid)
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Any change of the combo text reapplies the grid filter.
    ''' </summary>
    Private Sub cboCallNumberSelected_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCallNumberSelected.TextChanged
        Call Me.SetFilter()
    End Sub

    ''' <summary>
    ''' Does nothing until a load has completed. When no number matches, it filters by Guid.Empty.
    ''' </summary>
    Private Sub SetFilter()
        Dim someString = Me.cboCallNumberSelected.Text
        If Me.m_manageGrid Is Nothing OrElse Me.m_dictLoadNumbers Is Nothing Then Exit Sub


        Dim billedAssignmentGuid As Guid = Me.GetSelectedBilledAssignmentGuid()

        Call Me.m_manageGrid.FilterDisplay(billedAssignmentGuid)

    End Sub

    ''' <summary>
    ''' Compares the active row's first cell with each appearance's Value, while the selection
    ''' routines compare against ToString. It returns Guid.Empty when no row is active or nothing
    ''' matches.
    ''' </summary>
    Private Function GetSelectedBilledAssignmentGuid() As Guid
        Dim rowItem As Infragistics.Win.UltraWinGrid.UltraGridRow
        rowItem = Me.cboCallNumberSelected.ActiveRow

        If rowItem Is Nothing Then Return Guid.Empty

        Dim strNumbers As String
        strNumbers = rowItem.Cells(0).Text

        For Each item In Me.m_dictLoadAppearance
            If item.Value.Value = strNumbers Then
                Return item.Value.DirectoryInfo.BilledAssignmentGuid
            End If
        Next

        Return Guid.Empty
    End Function

#End Region


#Region "AllChargesCaption"
    ''' <summary>
    ''' These settings are copied into the binding only on reset, so changes take effect at the next
    ''' LoadData.
    ''' </summary>
    Public Property AllChargesCaption As String
    Public Property IncludeAllChargeTypes As Boolean
    Public Property DefaultChargeType As Nullable(Of Unique.DTO.Table.BilledAssignmentAccounts.ChargeType)
#End Region
End Class
