' Shows the equipment and services assigned to a record in a grid, loads them asynchronously
' through an EquipmentBindingManager, filters them with a combo and two check boxes, and saves
' edits as one multi-action model state. LoadData replaces the manager and starts a load whose
' arguments carry the record GUID. When call-number selection is visible, the arguments also carry
' the numbers gathered from BeforeLoadCallAccounts, less those already loaded or still loading.
' When the load completes, a handler re-enables number selection, rebuilds cost footers, column
' styles and the context menu, picks the active call number, re-applies the filter and raises
' AfterLoadCallAccounts. These steps share state: m_dictLoadNumbers, m_dictLoadAppearance,
' m_hsNumbersLoading, m_lastSelection and m_updateExistingData.
Imports Unique.Utilities
Imports Unique.Utilities.BaseClass
Imports Unique.CAIRS.Common.Helpers.DTOBasic
Imports Unique.CAIRS.Common.Helpers.DTOBasic.Facade
Imports Unique.CoreBase

Public Class EquipmentOrServicesControl
    Implements IStandardDataForm, IWaitConfigCustom

    Public Property SkipLoadIndicator As Boolean Implements IWaitConfigCustom.SkipLoadIndicator

    ''' <summary>
    ''' SkipLoadIndicator suppresses only turning the indicator on; TurnOffWait always reaches the
    ''' grid, so an indicator shown earlier can still be cleared.
    ''' </summary>
    Public Sub TurnOnWait() Implements IWaitConfigCustom.TurnOnWait
        If Me.SkipLoadIndicator Then
            Return
        End If
        Me.grdEquipmentAndServices.TurnOnWait()
    End Sub

    Public Sub TurnOffWait() Implements IWaitConfigCustom.TurnOffWait
        Me.grdEquipmentAndServices.TurnOffWait()
    End Sub

    ''' <summary>
    ''' The inner UltraGrid is cached in the WithEvents field so the Notes button handler attaches.
    ''' The number-selection group stays disabled until the first load completes.
    ''' </summary>
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        m_grdEquipment = grdEquipmentAndServices.UltraGrid
        InitCboFilterOptions()
        grpCallSelectNumber.Enabled = False
    End Sub

    ''' <summary>
    ''' Selects the first show-option, so the options list is assumed to have at least one row.
    ''' </summary>
    Private Sub InitCboFilterOptions()
        cboFilterForRows.DataSource = UIHelper.AssignedEquipment.EquipmentFilteredDataSet.ListShowOptions()
        cboFilterForRows.SelectedRow = cboFilterForRows.Rows(0)
    End Sub


    ''' <summary>
    ''' Reports False once the control is disposed, and also while no manager is bound (see
    ''' EquipmentHasChanges).
    ''' </summary>
    Public ReadOnly Property HasChanges() As Boolean Implements IStandardDataForm.HasChanges
        Get
            If Me.IsDisposed Then Return False
            Return EquipmentHasChanges()
        End Get
    End Property

    ''' <summary>
    ''' The stored site GUID is sent to the load only when number selection is visible.
    ''' </summary>
    Public Function SetSiteGUID(ByVal siteGUID As System.Guid) As Boolean
        m_SiteGUID = siteGUID
    End Function

    Private m_SiteGUID As System.Guid = System.Guid.Empty
    Private WithEvents m_grdEquipment As Infragistics.Win.UltraWinGrid.UltraGrid
    Private WithEvents m_manageGrid As UIHelper.AssignedEquipment.EquipmentBindingManager
    Private WithEvents m_contextManager As ControlUtilities.WinGridUtility.GridContextMenu.Manager

    Private m_frmMain As UIHelper.AssignedEquipment.IRelatedInfo

    ''' <summary>
    ''' Returns True as soon as the asynchronous load is started; completion is handled in
    ''' m_manageGrid_AfterLoadCompletedSuccessfully.
    ''' </summary>
    Public Function LoadData(ByVal recordGuid As System.Guid) As Boolean Implements IStandardDataForm.LoadData
        ResetBeforeLoad()
        LoadEquipmentList(recordGuid)
        Return True
    End Function
    Public Function SaveData() As Boolean Implements IStandardDataForm.SaveData
        Return SaveEquipmentData()
    End Function
    Public Sub SetException(ByVal ex As Exception)
        Me.grdEquipmentAndServices.LoadException = ex
    End Sub

    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    <System.ComponentModel.Browsable(False)> _
    Public Property FrmMain() As UIHelper.AssignedEquipment.IRelatedInfo
        Get
            Return m_frmMain
        End Get
        Set(ByVal value As UIHelper.AssignedEquipment.IRelatedInfo)
            ' A manager that already exists gets the new form at once; ResetBeforeLoad copies it
            ' into every manager created later.
            m_frmMain = value
            If m_manageGrid IsNot Nothing Then
                m_manageGrid.FrmMain = m_frmMain
            End If
            Dim frm = TryCast(m_frmMain, Form)
            ' Only a real Form is watched for closing, so the references can be released when it
            ' goes away.
            If frm IsNot Nothing Then
                AddHandler frm.FormClosing, AddressOf Me.FrmMainClosingHandler
            End If
        End Set
    End Property

    ''' <summary>
    ''' Does nothing if another handler cancelled the close; otherwise it unsubscribes itself and
    ''' drops both references to the form.
    ''' </summary>
    Private Sub FrmMainClosingHandler(ByVal sender As Object, ByVal e As FormClosingEventArgs)
        If e.Cancel Then Return
        RemoveHandler CType(m_frmMain, Form).FormClosing, AddressOf Me.FrmMainClosingHandler
        m_frmMain = Nothing
        If m_manageGrid IsNot Nothing Then
            m_manageGrid.FrmMain = Nothing
        End If
    End Sub

    Private m_NumberSelectionVisible As Boolean? = Nothing
    ''' <summary>
    ''' Directory numbers requested by loads that have not completed yet, so overlapping loads do
    ''' not ask for the same number twice. Entries leave when their load completes or on
    ''' ResetBeforeLoad.
    ''' </summary>
    Private ReadOnly m_hsNumbersLoading As HashSet(Of String) = New HashSet(Of String)
    Public Property NumberSelectionVisible() As Boolean
        Get
            ' Visibility is read from the label only on the first get; after that the cached value
            ' wins.
            If Not m_NumberSelectionVisible.HasValue Then m_NumberSelectionVisible = Me.lblSelectCallNumber.Visible
            Return m_NumberSelectionVisible.Value
        End Get
        Set(ByVal value As Boolean)
            ' The label and combo are shown or hidden together; the enclosing group's Enabled
            ' state is managed by the load cycle instead.
            m_NumberSelectionVisible = value
            Me.lblSelectCallNumber.Visible = value
            Me.cboCallNumberSelected.Visible = value
        End Set
    End Property

    ''' <summary>
    ''' Appearance entries survive resets and are merged on each numbered load. m_dictLoadNumbers is
    ''' Nothing until a numbered load completes after a reset, and that Nothing is what makes the
    ''' next load a full one.
    ''' </summary>
    Private m_dictLoadAppearance As Dictionary(Of String, Billing.CalledNumberAppearanceInfo)
    Private m_dictLoadNumbers As Dictionary(Of String, Billing.CalledNumberDirectoryInfo)
    ''' <summary>
    ''' True when a numbered load only adds to data already in the grid; it is passed to
    ''' InitializeAndLoadAsync and stops the wait indicator from appearing.
    ''' </summary>
    Private m_updateExistingData As Boolean
    Private m_listActionKey As String

    Public Event BeforeLoadCallAccounts(ByVal sender As Object, ByVal e As BeforeLoadCallAccountsEventArgs)

    Private Class BeforeLoadEquipmentArgs
        Public DictNumbers As Dictionary(Of String, Billing.CalledNumberDirectoryInfo)
        Public HsNumbersToLoad As HashSet(Of String)
    End Class


    ''' <summary>
    ''' Returns Nothing when number selection is hidden. Example: the event supplies directory
    ''' numbers A, B and C, A's key is already in m_dictLoadNumbers, and B is still loading. The
    ''' result's hash set is then {C}, while DictNumbers drops A's key but keeps B's, because
    ''' in-flight numbers are removed only from the hash set.
    ''' </summary>
    Private Function ManageBeforeLoadCallAccounts() As BeforeLoadEquipmentArgs
        Dim result As BeforeLoadEquipmentArgs = Nothing

        ' Reset on every call; it becomes True only when earlier loaded numbers exist.
        m_updateExistingData = False

        Dim isDynamic As Boolean
        Dim factory As New Unique.CAIRS.Common.SysSettings.ValueHelper.OfficialBillingSystem
        ' ShowDynamicMenus chooses the Dynamic variant of each list action key below.
        If factory.ShowDynamicMenus Then
            isDynamic = True
        Else
            isDynamic = False
        End If

        If Me.NumberSelectionVisible Then
            result = New BeforeLoadEquipmentArgs
            If isDynamic Then
                m_listActionKey = "EquipmentServiceAssignedItem.LIST.DynamicByNumber"
            Else
                m_listActionKey = "EquipmentServiceAssignedItem.LIST.ByNumber"
            End If

            Dim numberArg As New BeforeLoadCallAccountsEventArgs
            ' Subscribers fill LstNumbersToLoad. The combo is bound to the full sorted list before
            ' any filtering, so it lists every number, not only the new ones.
            RaiseEvent BeforeLoadCallAccounts(Me, numberArg)
            Me.cboCallNumberSelected.DataSource = numberArg.LstNumbersToLoad.BuildSortedListByValue

            result.DictNumbers = numberArg.FillNumberDictionary()
            MergeAppearanceDictionary(numberArg.FillAppearanceDictionary())

            result.HsNumbersToLoad = New HashSet(Of String)
            For Each kvp In result.DictNumbers
                result.HsNumbersToLoad.Add(kvp.Value.DirectoryNumber)
            Next

            ' Drops numbers that are already loaded so the load only adds what is missing, and
            ' marks it as an update of existing data.
            If m_dictLoadNumbers IsNot Nothing Then
                For Each kvp In m_dictLoadNumbers
                    result.HsNumbersToLoad.Remove(kvp.Value.DirectoryNumber)
                    result.DictNumbers.Remove(kvp.Key)
                Next
                m_updateExistingData = True
            End If

            ' Order matters: in-flight numbers are removed before the remaining ones are marked as
            ' loading. Reversed, every number would be removed and nothing requested.
            For Each s In m_hsNumbersLoading
                result.HsNumbersToLoad.Remove(s)
            Next
            For Each s In result.HsNumbersToLoad
                m_hsNumbersLoading.Add(s)
            Next


        Else
            If isDynamic Then
                m_listActionKey = "EquipmentServiceAssignedItem.LIST.Dynamic"
            Else
                m_listActionKey = "EquipmentServiceAssignedItem.LIST"
            End If
        End If
        Return result
    End Function

    ''' <summary>
    ''' The first call adopts the new dictionary as it is. Later calls keep existing entry objects,
    ''' so DirectoryInfo attached earlier survives. Example: existing {X, Y} merged with new {Y, Z}
    ''' gives {old Y, new Z}. Keys to drop are collected first because a Dictionary cannot be
    ''' changed while it is enumerated.
    ''' </summary>
    Private Sub MergeAppearanceDictionary(ByVal dictNewAppearances As Dictionary(Of String, Billing.CalledNumberAppearanceInfo))
        If m_dictLoadAppearance Is Nothing Then
            m_dictLoadAppearance = dictNewAppearances
            Return
        End If

        Dim lstRemove = New List(Of String)
        For Each kvpExisting As KeyValuePair(Of String, Billing.CalledNumberAppearanceInfo) In m_dictLoadAppearance
            If Not dictNewAppearances.ContainsKey(kvpExisting.Key) Then
                lstRemove.Add(kvpExisting.Key)
            End If
        Next

        For Each key In lstRemove
            m_dictLoadAppearance.Remove(key)
        Next

        For Each kvp In dictNewAppearances
            If Not m_dictLoadAppearance.ContainsKey(kvp.Key) Then
                m_dictLoadAppearance.Add(kvp.Key, kvp.Value)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Reloads only after a numbered load has completed. Because no reset happens here,
    ''' m_dictLoadNumbers is kept and the reload is incremental.
    ''' </summary>
    Public Sub DirectoryNumberUpdated()
        If m_dictLoadNumbers Is Nothing Then Return
        If m_manageGrid Is Nothing Then Return
        LoadEquipmentList(m_recordGuid)
    End Sub

    Private Sub LoadEquipmentList(ByVal recordGuid As System.Guid)
        ' The record GUID is kept for later reloads and as the filter fallback in
        ' GetSelectedBilledAssignmentGuid.
        m_recordGuid = recordGuid

        Dim lastArgs = ManageBeforeLoadCallAccounts()

        Dim dictArgs = New Dictionary(Of String, Object)
        dictArgs.Add("GUID", m_recordGuid)
        If lastArgs IsNot Nothing Then
            ' These key strings are read back from the completed ModelState's HashTable in
            ' AfterLoadCompleted_ManageNumbers, so both places must use the same names.
            dictArgs.Add("BilledAssignment_ListOfCallNumbers", lastArgs.DictNumbers)
            dictArgs.Add("BilledAssignment_NumbersToLoadHashSet", lastArgs.HsNumbersToLoad)
            dictArgs.Add("Site_GUID", m_SiteGUID)
        Else
            ' This branch needs a manager to exist, which ResetBeforeLoad guarantees for LoadData.
            m_manageGrid.BilledAssignmentGuid = m_recordGuid
        End If
        ' An incremental load leaves the number group enabled and shows no wait indicator, so the
        ' grid stays usable while numbers are added.
        If Not m_updateExistingData Then
            Me.grpCallSelectNumber.Enabled = False
            TurnOnWait()
        End If
        m_manageGrid.InitializeAndLoadAsync(Me.grdEquipmentAndServices, New Unique.CAIRS.Common.Actions.EquipmentServiceAssignedItem, _
                                            dictArgs, m_listActionKey, m_updateExistingData)
    End Sub

    ''' <summary>
    ''' Forgets the loaded and in-flight numbers and swaps in a fresh manager, so the next load is a
    ''' full one. The appearance dictionary and m_lastSelection are kept.
    ''' </summary>
    Private Sub ResetBeforeLoad()
        m_dictLoadNumbers = Nothing
        m_hsNumbersLoading.Clear()

        DisposeManageGrid()
        m_manageGrid = New CAIRS.UIHelper.AssignedEquipment.EquipmentBindingManager(Guid.Empty)
        m_manageGrid.FrmMain = Me.FrmMain
    End Sub

    ''' <summary>
    ''' Setting the WithEvents field to Nothing also detaches this control's handlers from the old
    ''' manager.
    ''' </summary>
    Private Sub DisposeManageGrid()
        ObjectHelper.DisposeExistingObject(m_manageGrid)
        m_manageGrid = Nothing
    End Sub

    Public Class AfterLoadCallAccountsEventArgs
        Inherits EventArgs
        Public Property NumbersLoaded As Dictionary(Of String, Billing.CalledNumberDirectoryInfo)
    End Class

    Public Event AfterLoadCallAccounts(ByVal sender As Object, ByVal e As AfterLoadCallAccountsEventArgs)

    ''' <summary>
    ''' Runs after each successful load, full or incremental. If the grid band is already disposed
    ''' it returns early, skipping column styling and the AfterLoadCallAccounts event.
    ''' </summary>
    Private Sub m_manageGrid_AfterLoadCompletedSuccessfully(ByVal sender As Object, ByVal e As ModelState) Handles m_manageGrid.AfterLoadCompletedSuccessfully
        Me.grpCallSelectNumber.Enabled = True

        TurnOffWait()

        Dim display As New Displays
        display.SetExtendedProperties(Me.m_manageGrid.PrimaryDataTable.DataSet, m_grdEquipment, False, 0, False, Nothing, 0)

        If NumberSelectionVisible Then
            AfterLoadCompleted_ManageNumbers(e)
        Else
            SetFilter()
        End If

        ' The context menu is rebuilt each time because it is constructed with this load's
        ' ModelInitialLoad.
        ObjectHelper.DisposeExistingObject(m_contextManager)
        m_contextManager = New ControlUtilities.WinGridUtility.GridContextMenu.Manager(m_grdEquipment, m_manageGrid.ModelInitialLoad)

        '   set summary footer for the cost columns & text align right
        Dim fields = New Unique.CAIRS.Common.Schema.View.EquipmentServiceItemAssignedList
        Dim primaryBand = Me.grdEquipmentAndServices.uGrid.Rows.Band
        If primaryBand.Disposed Then Return
        ' Summaries are cleared before being re-added so repeated loads do not stack duplicate
        ' footers.
        primaryBand.Summaries.Clear()
        primaryBand.SummaryFooterCaption = String.Empty

        ' Each of the four cost columns gets a Sum footer if it exists in the band; absent columns
        ' are skipped inside AddCostSummary.
        Me.AddCostSummary(primaryBand, fields.FnAdditional(Unique.CAIRS.Common.Schema.View.EquipmentServiceItemAssignedList.AdditionalFields.Recurring_Cost))
        Me.AddCostSummary(primaryBand, fields.FnAdditional(Unique.CAIRS.Common.Schema.View.EquipmentServiceItemAssignedList.AdditionalFields.One_Time_Cost))
        Me.AddCostSummary(primaryBand, fields.FnAdditional(Unique.CAIRS.Common.Schema.View.EquipmentServiceItemAssignedList.AdditionalFields.ProratedCost))
        Me.AddCostSummary(primaryBand, fields.FnAdditional(Unique.CAIRS.Common.Schema.View.EquipmentServiceItemAssignedList.AdditionalFields.Total_Recurring_Cost))

        Dim uColPriority = TryGetColumn(primaryBand, fields.Fn(Unique.CAIRS.Common.Schema.EquipmentServiceAssignedItem.Fields.Priority, False))
        If uColPriority IsNot Nothing Then
            uColPriority.CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
        End If

        ' Notes is shown as an always-visible button cell; a click opens the text editor in
        ' m_grdEquipment_ClickCellButton.
        Dim uColNotes = TryGetColumn(primaryBand, fields.Fn(Unique.CAIRS.Common.Schema.EquipmentServiceAssignedItem.Fields.Notes, False))
        If uColNotes IsNot Nothing Then
            uColNotes.Style = Infragistics.Win.UltraWinGrid.ColumnStyle.Button
            uColNotes.CellActivation = Infragistics.Win.UltraWinGrid.Activation.AllowEdit
            uColNotes.ButtonDisplayStyle = Infragistics.Win.UltraWinGrid.ButtonDisplayStyle.Always
        End If

        If Me.NumberSelectionVisible Then
            Dim cAfterArgs = New AfterLoadCallAccountsEventArgs
            ' Subscribers receive the cumulative dictionary of every loaded number, not just the
            ' numbers from this load.
            cAfterArgs.NumbersLoaded = m_dictLoadNumbers
            RaiseEvent AfterLoadCallAccounts(Me, cAfterArgs)
        End If
    End Sub

    ''' <summary>
    ''' Returns Nothing when the band has no column with that key, so callers can style optional
    ''' columns.
    ''' </summary>
    Private Function TryGetColumn(ByVal primaryBand As Infragistics.Win.UltraWinGrid.UltraGridBand, ByVal columnKey As String) As Infragistics.Win.UltraWinGrid.UltraGridColumn
        If Not primaryBand.Columns.Exists(columnKey) Then Return Nothing
        Return primaryBand.Columns(columnKey)
    End Function
    Private Sub AddCostSummary(ByVal primaryBand As Infragistics.Win.UltraWinGrid.UltraGridBand, ByVal columnKey As String)
        If primaryBand.Disposed Then Return
        Dim uCol = TryGetColumn(primaryBand, columnKey)

        If uCol Is Nothing Then Return

        ' The summary key is "summary" plus the column key. {0:c} formats the sum as currency in
        ' the current culture.
        Dim sSettings = primaryBand.Summaries.Add("summary" & columnKey, Infragistics.Win.UltraWinGrid.SummaryType.Sum, uCol, Infragistics.Win.UltraWinGrid.SummaryPosition.UseSummaryPositionColumn)
        sSettings.DisplayFormat = "{0:c}"
        uCol.CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
        sSettings.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
    End Sub


    ''' <summary>
    ''' Does nothing until a manager is bound. The filter receives the row option text, both check
    ''' box states and the billed-assignment GUID of the selected number.
    ''' </summary>
    Private Sub SetFilter()
        If Not Me.IsBound Then Return

        Dim lastBilledAssignmentGuid As System.Guid = GetSelectedBilledAssignmentGuid()

        Me.m_manageGrid.FilterDisplay(Me.cboFilterForRows.Text, Me.chkEquipment.Checked, Me.chkServices.Checked, lastBilledAssignmentGuid)
    End Sub

    Private ReadOnly Property IsBound() As Boolean
        Get
            If m_manageGrid Is Nothing Then Return False
            Return m_manageGrid.IsBound
        End Get
    End Property

    Private Function SaveEquipmentData() As Boolean
        ' An unbound control and an empty change set both count as a successful save.
        If Not IsBound Then Return True
        If Not Me.ValidateData Then Return False
        '  now handle any changes

        Dim modelState As ModelState = ControlUtilities.WinGridUtility.UltraGridHelper. _
            CreateMultiActionSaveModelStateForChanges(Me.m_manageGrid.PrimaryDataTable.DataSet, m_grdEquipment, New Unique.CAIRS.Common.Actions.EquipmentServiceAssignedItem, m_manageGrid.ModelInitialLoad)
        If modelState Is Nothing Then Return True

        ' BeforeSaveData and AfterLoadData bracket the transfer whether it succeeds or not; only
        ' success triggers a full reset and reload.
        grdEquipmentAndServices.BeforeSaveData()

        Dim bResult As Boolean = False
        If WinController.TransferControl(modelState, Me.FindForm(), True) Then
            bResult = True
            ResetBeforeLoad()
            LoadEquipmentList(m_recordGuid)
        End If
        grdEquipmentAndServices.AfterLoadData()

        Return bResult
    End Function

    ''' <summary>
    ''' Skipped when there are no changes. The manager signals missing required fields or pending
    ''' edits by throwing, and the message is shown in an error form before returning False.
    ''' </summary>
    Public Function ValidateData() As Boolean
        If Not Me.HasChanges Then Return True
        Try
            Me.m_manageGrid.ThrowErrorIfHasMissingRequiredFields()
            Me.m_manageGrid.ThrowErrorIfHasPendingChanges()
            Return True
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me.FindForm(), ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
            Return False
        End Try
    End Function

    Private Function EquipmentHasChanges() As Boolean
        If Not IsBound Then Return False
        Return Me.m_manageGrid.HasChanges
    End Function

    Private m_recordGuid As System.Guid

    Private Sub cboFilterForRows_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFilterForRows.TextChanged
        Me.SetFilter()
    End Sub
    Private Sub chkEquipment_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEquipment.CheckedChanged
        Me.SetFilter()
    End Sub
    Private Sub chkServices_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkServices.CheckedChanged
        Me.SetFilter()
    End Sub

    ''' <summary>
    ''' Deletion is cancelled by default and allowed only when the user picks permanent removal,
    ''' which also suppresses the second prompt. The option texts compared below must match those
    ''' passed to ShowSelectOption exactly.
    ''' </summary>
    Private Sub m_contextManager_BeforeDeleteSelectedRows(ByVal sender As Object, ByVal e As CAIRS.ControlUtilities.WinGridUtility.GridContextMenu.BeforeDeleteSelectedRowsEventArgs) Handles m_contextManager.BeforeDeleteSelectedRows
        e.Cancel = True
        Using frmDelete As New FrmOptionSet
            frmDelete.Text = "Equipment and Service delete options"
            Dim msg As String = frmDelete.ShowSelectOption(Me.ParentForm, _
                "Set Delete Date as today", _
                "Remove the row permanently (Prevents prorated billing for last month of use if not already billed)", _
                "Cancel")

            ' An empty result leaves the deletion cancelled.
            If msg = String.Empty Then Return
            If msg = "Remove the row permanently (Prevents prorated billing for last month of use if not already billed)" Then
                e.PromptBeforeDelete = False
                e.Cancel = False
            ElseIf msg = "Cancel" Then
                ' do nothing
            Else
                '   set delete date to today
                Dim uDeleteColKey = New Unique.CAIRS.Common.Schema.EquipmentServiceAssignedItem().Fn(Unique.CAIRS.Common.Schema.EquipmentServiceAssignedItem.Fields.Delete_Date, False)
                ' Writes today's short date string into the Delete_Date cell of the active row.
                grdEquipmentAndServices.ActiveRow.Cells(uDeleteColKey).Value = Now.ToShortDateString
            End If
        End Using
    End Sub

    Private Sub m_grdEquipment_ClickCellButton(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles m_grdEquipment.ClickCellButton
        ' Reacts only to the Notes column, identified by the enum member's name.
        If e.Cell.Column.Key = Unique.CAIRS.Common.Schema.EquipmentServiceAssignedItem.Fields.Notes.ToString Then
            Dim existingText = e.Cell.Text
            Dim newText = FrmGeneralEditTextOnlyNote.ShowUpdateText(existingText)
            ' The cell is assigned only when the edited text differs from the original.
            If newText <> existingText Then
                e.Cell.Value = newText
            End If
        End If
    End Sub
    ''' <summary>
    ''' Clears completed numbers from the in-flight set and attaches directory data to the
    ''' appearances. Then it chooses the number to show: the newly added one if this load added
    ''' exactly one, otherwise the current or first combo entry.
    ''' </summary>
    Private Sub AfterLoadCompleted_ManageNumbers(ByVal e As ModelState)

        Dim hsLoaded = CType(e.HashTable("BilledAssignment_NumbersToLoadHashSet"), HashSet(Of String))
        For Each m In hsLoaded
            m_hsNumbersLoading.Remove(m)
        Next

        ' Left as the default pair unless a single new number is found. VB treats a Nothing key as
        ' equal to String.Empty, so the default pair skips the appearance search.
        Dim newPair As New KeyValuePair(Of String, Billing.CalledNumberDirectoryInfo)
        Dim dictLoadedNumbers As Dictionary(Of String, Billing.CalledNumberDirectoryInfo) = CType(e.HashTable("BilledAssignment_ListOfCallNumbers"), Dictionary(Of String, Billing.CalledNumberDirectoryInfo))
        MergeLoadedNumbersWithAppearances(dictLoadedNumbers)

        ' The first completed load adopts its dictionary; later loads add only keys not already
        ' present.
        If m_dictLoadNumbers Is Nothing Then
            m_dictLoadNumbers = dictLoadedNumbers
        Else
            newPair = AfterLoadCompletedSuccessfully_AddNewNumberEntries(dictLoadedNumbers)
        End If

        Dim currentAppearance As Billing.CalledNumberAppearanceInfo = Nothing

        If Not newPair.Key = String.Empty Then
            For Each kvp In m_dictLoadAppearance
                If kvp.Value.DirectoryNumber = newPair.Value.DirectoryNumber Then
                    currentAppearance = kvp.Value
                    Exit For
                End If
            Next
        End If

        Dim wasSet As Boolean = False
        If currentAppearance IsNot Nothing Then
            wasSet = SetActiveNumber(currentAppearance.ToString)
        Else
            wasSet = SetActiveNumber(True)
        End If
        SetFilter()

    End Sub

    ''' <summary>
    ''' Every appearance whose directory number matches a loaded number gets that number's directory
    ''' info; if several match, the last one wins. GetSelectedBilledAssignmentGuid depends on this
    ''' link.
    ''' </summary>
    Private Sub MergeLoadedNumbersWithAppearances(ByVal dictLoadedNumbers As Dictionary(Of String, Billing.CalledNumberDirectoryInfo))

        For Each kvpApp In m_dictLoadAppearance
            For Each kvpLoaded In dictLoadedNumbers
                If kvpApp.Value.DirectoryNumber = kvpLoaded.Value.DirectoryNumber Then
                    kvpApp.Value.DirectoryInfo = kvpLoaded.Value
                End If
            Next
        Next

    End Sub

    ''' <summary>
    ''' The count is of the whole loaded dictionary, not of the new keys. Example: loaded {K1} with
    ''' K1 new adds and returns K1; loaded {K1, K2} adds both and returns the default pair.
    ''' </summary>
    Private Function AfterLoadCompletedSuccessfully_AddNewNumberEntries(ByVal dictLoadedNumbers As Dictionary(Of String, Billing.CalledNumberDirectoryInfo)) As KeyValuePair(Of String, Billing.CalledNumberDirectoryInfo)
        Dim count As Integer = dictLoadedNumbers.Count
        For Each kvp In dictLoadedNumbers
            If Not m_dictLoadNumbers.ContainsKey(kvp.Key) Then
                m_dictLoadNumbers.Add(kvp.Key, kvp.Value)
                If count = 1 Then Return kvp
            End If
        Next
        Return New KeyValuePair(Of String, Billing.CalledNumberDirectoryInfo)
    End Function

    ''' <summary>
    ''' Holds the combo's first-cell text for the chosen number; appearances are matched against it
    ''' by Value.
    ''' </summary>
    Private m_lastSelection As String = Nothing

    ''' <summary>
    ''' Stores the requested text, then forces a selection so the first row is used if that text is
    ''' not in the combo.
    ''' </summary>
    Private Function SetActiveNumber(ByVal newSelection As String) As Boolean
        m_lastSelection = newSelection
        Return SetActiveNumber(True)
    End Function

    '   returns true if it set an active row
    Private Function SetActiveNumber(Optional ByVal forceSet As Boolean = False) As Boolean
        If Me.SetActiveNumber_DoSet Then Return True
        If Me.cboCallNumberSelected.Rows.Count > 0 Then
            If m_lastSelection = String.Empty OrElse forceSet Then
                m_lastSelection = Me.cboCallNumberSelected.Rows(0).Cells(0).Text
                Return SetActiveNumber_DoSet()
            End If
        End If
    End Function

    ''' <summary>
    ''' Scans the combo rows by first-cell text and activates the first match; returns False when
    ''' the stored selection is empty or not found.
    ''' </summary>
    Private Function SetActiveNumber_DoSet() As Boolean
        If m_lastSelection <> String.Empty Then
            For Each r As Infragistics.Win.UltraWinGrid.UltraGridRow In Me.cboCallNumberSelected.Rows
                Dim cellText As String = r.Cells(0).Text
                If cellText = m_lastSelection Then
                    Me.cboCallNumberSelected.ActiveRow = r
                    Return True
                End If
            Next
        End If
    End Function

    ''' <summary>
    ''' With no appearances the record GUID is the filter key. Otherwise it is the billed assignment
    ''' of the appearance matching the selection, or Guid.Empty when there is no match or the match
    ''' has no directory info yet.
    ''' </summary>
    Private Function GetSelectedBilledAssignmentGuid() As Guid
        If m_dictLoadAppearance Is Nothing Then Return m_recordGuid
        For Each kvp In m_dictLoadAppearance
            If kvp.Value.Value = m_lastSelection Then
                If kvp.Value.DirectoryInfo Is Nothing Then Return Guid.Empty
                Return kvp.Value.DirectoryInfo.BilledAssignmentGuid
            End If
        Next
        Return Guid.Empty
    End Function

    ''' <summary>
    ''' A user change of number is ignored until the manager is bound; otherwise the selection is
    ''' stored and the filter re-applied.
    ''' </summary>
    Private Sub cboCallNumberSelected_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCallNumberSelected.TextChanged
        If Not Me.IsBound Then Return
        Dim newSelection As String = cboCallNumberSelected.Text
        SetActiveNumber(newSelection)
        SetFilter()
    End Sub

    ''' <summary>
    ''' Guards SelectedNumberChanged against re-entry while it is activating a combo row.
    ''' </summary>
    Private m_inSelectedNumberChanged As Boolean = False

    ''' <summary>
    ''' The text may be a directory number or an appearance's display text. The first matching
    ''' appearance is activated only if the combo lists it, and the Finally block clears the guard
    ''' even after the early Return.
    ''' </summary>
    Public Sub SelectedNumberChanged(ByVal buttonText As String)
        If m_inSelectedNumberChanged Then Return
        Try
            m_inSelectedNumberChanged = True

            If m_dictLoadAppearance Is Nothing Then Return
            For Each kvp In m_dictLoadAppearance
                Dim appText = kvp.Value.ToString
                If kvp.Value.DirectoryNumber = buttonText OrElse appText = buttonText Then
                    For Each uRow As Infragistics.Win.UltraWinGrid.UltraGridRow In Me.cboCallNumberSelected.Rows
                        If uRow.Cells(0).Text = appText Then
                            SetActiveNumber(appText)
                            Exit For
                        End If
                    Next
                    Exit For
                End If
            Next
        Finally
            m_inSelectedNumberChanged = False
        End Try
    End Sub

End Class
