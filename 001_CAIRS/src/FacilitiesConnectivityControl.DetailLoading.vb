' Loads connectivity details for a facility record into this control and wires the grids, tabs and
' view models that show them. InsertBegin and LoadDetails call the controller synchronously and
' then pass the resulting ModelState to LoadDetailsCompleted. LoadByRecordGuidAsync instead
' finishes in LoadMultipleAsyncCompleted, which builds or extends the multiple-connectivity view
' model and reattaches the selection handlers. AfterSelectionChanged then feeds the selected
' item's ModelDetail into the same LoadDetailsCompleted. That routine uses the returned DataSet
' and hashtable flags to show tabs, seed new rows and build a related terminal/path display
' dataset, and then raises LoadFacilitiesCompleted. State shared across these calls includes
' m_isLoaded, m_guidDetails, m_modState, DataViewModel and the additional-record fields.
Option Explicit On

Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinBars
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.Misc
Imports Unique.Framework.Connectivity.Model
Imports Unique.Utilities.ConvHelper
Imports Unique.CAIRS.UI.UICore.Controls
Imports Unique.CAIRS.UI.UICore.Utilities
Imports Unique.Utilities.trace
Imports System.Reflection
Imports Unique.CAIRS.Common
Imports Unique.Utilities.Serialize
Imports Unique.Utilities
Imports System.ComponentModel
Imports Unique.Utilities.StringManip
Imports Unique.UserEnvironment
Imports Unique.UserEnvironment.UserControlInterfaces
Imports Unique.Utilities.BaseClass
Imports Unique.Cairs.DSUtil
Imports Unique.Cairs.APIBase
Imports Unique.Base.Interfaces
Imports Unique.CoreBase
Imports Unique.CoreBase.Root.Interfaces
Imports Unique.CoreBase.UI.UserControl
Imports Unique.CoreBase.UI.UICore
Imports Unique.DTO.Table.CrossConnect
Imports UniqueWPFToolKit.WPFHelpers
Imports Unique.CAIRS.Common.Schema.View


Partial Public Class FacilitiesConnectivityControl
    Inherits System.Windows.Forms.UserControl
    Implements IWaitConfigCustom

#Region "Controls"

#End Region

#Region "Private Members"


#End Region

#Region " AutoPath Logic "
    ''' <summary>
    ''' Fills an empty path cell with the first dropdown entry that has a non-empty GUID, is not
    ''' flagged as in use and passes PathInUseCheck; if no row qualifies, the cell stays empty.
    ''' </summary>
    Private Sub AutoSelectPath(pathCell As UltraGridCell)
        ' A cell that already holds a path is left alone, so a path the user chose is never
        ' overwritten.
        If GuidHelper.IsGuidValueEmpty(pathCell.Value) = False Then Exit Sub

        ' When the dropdown refresh returns False, no automatic selection is attempted.
        If UpdateConnectionPathDropdown(pathCell) Then

            Dim dds As DropdownSearch = TryCast(pathCell.ValueList, DropdownSearch)
            If dds IsNot Nothing Then

                Dim guidColumnOrdinal As Integer
                Dim InUseColumnOrdinal As Integer
                Dim dt As DataTable = dds.GetDataAsTable
                guidColumnOrdinal = dt.Columns("ValueKEY").Ordinal

                Dim usageSchema As New Unique.CAIRS.Common.Schema.View.TerminalAppearanceUsage
                ' The in-use column may be absent; -1 records that, so the loop then relies only
                ' on PathInUseCheck.
                If dt.Columns.Contains(usageSchema.FnInUse) Then
                    InUseColumnOrdinal = dt.Columns(usageSchema.FnInUse).Ordinal
                Else
                    InUseColumnOrdinal = -1
                End If

                For Each row As DataRow In dt.Rows

                    Dim guidValue As Object = row(guidColumnOrdinal)
                    If GuidHelper.IsGuidValueEmpty(guidValue) Then
                        Continue For
                    End If

                    If InUseColumnOrdinal <> -1 Then
                        ' TryBoolean defaults to False, so a null or unconvertible flag counts as
                        ' not in use.
                        If ConvHelper.TryBoolean(row(InUseColumnOrdinal), False) = True Then
                            Continue For
                        End If
                    End If

                    Dim RTCGuid As Guid = CType(guidValue, Guid)

                    ' Example: rows A (flag True), B (PathInUseCheck True) and C in that order
                    ' give C, and Exit For stops at that first match.
                    If PathInUseCheck(RTCGuid) = False Then
                        pathCell.Value = RTCGuid
                        Exit For
                    End If
                Next
            End If
        End If
    End Sub
#End Region

#Region " Control Initialization Routines "
    ''' <summary>
    ''' The same cr passed to TransferControl is handed to LoadDetailsCompleted as an initial load;
    ''' its INSERT.BEGIN action key is what later triggers the Dedicated Plant default.
    ''' </summary>
    Public Function InsertBegin() As Boolean
        Dim cr As New ModelState("Connectivity.INSERT.BEGIN")
        WinController.TransferControl(cr)

        LoadDetailsCompleted(Nothing, cr, True)
        Return True

    End Function

#Region " Load Routines "
    ''' <summary>
    ''' Delegates to the exception manager's ViewException and is hidden from the designer, so it is
    ''' never serialized into form code.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property LoadException As Exception
        Get
            Return m_exceptionManager.ViewException
        End Get
        Set(value As Exception)
            m_exceptionManager.ViewException = value
        End Set
    End Property

    ''' <summary>
    ''' Shared completion for the sync loads and for selection changes; e must not be Nothing
    ''' because its ActionKey is read before any check. detailsLoadedOK becomes True once any tab
    ''' has data and later decides where uGrid is parented.
    ''' </summary>
    Private Sub LoadDetailsCompleted(s As Object, e As ModelState, initialLoad As Boolean)

        Dim detailsLoadedOK As Boolean
        Dim hasConnectivityRows As Boolean
        Dim tabHasData As Boolean


#Region " Prevalidate "
        ' The wait indicator is turned off first, so it ends even when e carries an exception.
        TurnOffWait()
#End Region

        ' A ByPath load keeps the terminal link column, may show the By Path tab and hides the
        ' Dedicated Plant tab.
        Dim byAssignment As Boolean = e.ActionKey = "Connectivity.SELECT.ByPath"

        If e.Exception Is Nothing Then

            Dim terminalLinkFieldName As String = Unique.CAIRS.Common.Schema.View.Connectivity.Fields.TerminalLinkGUID.ToString()
            Dim ds As DataSet = CType(e.HashTable("DataSet"), DataSet)

#Region " HIDE THE TERMINAL LINK COLUMN ON THE HEADER VIEW "
            If byAssignment = False Then

                ' The first table in the DataSet is treated as the header view.
                Dim dtHeaderView As DataTable = ds.Tables(0)
                If dtHeaderView.Columns.Contains(terminalLinkFieldName) Then

                    Dim dcTerminalLink As DataColumn = dtHeaderView.Columns(terminalLinkFieldName)

                    Unique.CAIRS.Common.Display.Properties.ColumnVisible(dcTerminalLink, True) = False

                End If
            End If
#End Region

#Region " Initialize the Related Data "

            Dim schAssignment As New Unique.CAIRS.Common.Schema.AssignmentListData()
            ' DtAssnListData is replaced only when the assignment table is present; otherwise it
            ' keeps its previous value.
            If ds.Tables.Contains(schAssignment.TableOrViewName) Then
                DtAssnListData = ds.Tables(schAssignment.TableOrViewName)
            End If

#End Region

#Region " Initialize the History Tab "
            Dim ms As ModelState

            ' tabHasData is overwritten for each tab in turn, so afterwards it holds the flag of
            ' the last tab checked (By Path when byAssignment, otherwise Raw Import); the
            ' tab-selection step near the end reads that value.
            tabHasData = e.HashTable.Contains("Modelstate")
            If tabHasData Then
                Dim serializer As New Unique.Utilities.Serialize
                ' The history model state travels as serialized bytes and is restored before it is
                ' given to the history grid.
                ms = serializer.DeserializeModelState(CType(e.HashTable("Modelstate"), Byte()))

                grdView.InitControl(ms, False, True, False)

                detailsLoadedOK = True
            End If

            pageView.Tab.Visible = tabHasData

#End Region

#Region " Initialize the Imported Tab "
            ' The whole ModelState is kept in m_modState, and the import flags below are read from
            ' it.
            m_modState = e

            ' TryBoolean defaults to False, so a missing key hides the Imported tab.
            tabHasData = ConvHelper.TryBoolean(m_modState.HashTable("CrossConnect_ProcessedImportDataExists"), False)
            pageImport.Tab.Visible = tabHasData
            detailsLoadedOK = detailsLoadedOK OrElse tabHasData
#End Region

#Region " Initialize the Import Raw Tab "
            tabHasData = ConvHelper.TryBoolean(m_modState.HashTable("CrossConnect_RawImportDataExists"), False)
            pageRaw.Tab.Visible = tabHasData
            detailsLoadedOK = detailsLoadedOK OrElse tabHasData
#End Region

#Region " Initialize the By Path Tab "
            If byAssignment Then
                tabHasData = ConvHelper.TryBoolean(m_modState.HashTable("CrossConnect_PathImportDataExists"), False)
                pageByPath.Tab.Visible = tabHasData
                detailsLoadedOK = detailsLoadedOK OrElse tabHasData
            End If
#End Region

#Region " Initialize the By Dedicated Plant Tab "
            ' The Dedicated Plant tab is shown only for non-ByPath loads, which also makes
            ' detailsLoadedOK True for every such load.
            pageDedicatedPlant.Tab.Visible = byAssignment = False
            detailsLoadedOK = detailsLoadedOK OrElse byAssignment = False
#End Region

            amcDetails.Initialize(e, 0, Nothing)
            amcDetails.UGrid.DisplayLayout.Scrollbars = Infragistics.Win.UltraWinGrid.Scrollbars.None

            ' Rows(0) is read directly, so the display table must hold at least one row.
            Dim dr As DataRow = amcDetails.DisplayTable.Rows(0)
            ' An Added or Detached row is a new record built from the schema. It is seeded with
            ' bay number "1" and the selected assignment's connection sequence, which null
            ' propagation turns into Nothing when any link in the chain is missing.
            If dr.RowState = DataRowState.Added OrElse dr.RowState = DataRowState.Detached Then
                amcDetails.CurrentFieldValue(Unique.CAIRS.Common.Schema.View.Connectivity.Fields.AppearanceBayNumber.ToString(), False, False, False) = "1"
                amcDetails.CurrentFieldValue(Unique.CAIRS.Common.Schema.View.Connectivity.Fields.Connection_Sequence.ToString(), False, False, False) = DataViewModel?.Data?.SelectedItem?.AssignmentWrapper?.DTO?.ConnectionSequence
                'THE INCOMING RECORD IS BASED ON THE SCHEMA - NOT ON THE DATABASE
            End If

            ' For ByAssignment loads the terminal link is stamped with m_guidDetails, the GUID of
            ' the record being loaded.
            If e.ActionKey = "Connectivity.SELECT.ByAssignment" Then
                amcDetails.CurrentFieldValue(terminalLinkFieldName, False, True, False) = m_guidDetails
            End If

            Dim sFieldName As String = Unique.CAIRS.Common.Schema.View.Connectivity.Fields.SiteGUID.ToString()
            Dim isSiteGuidEmpty As Boolean
            isSiteGuidEmpty = GuidHelper.IsGuidValueEmpty(amcDetails.CurrentFieldValue(sFieldName, True, False, False))
            ' Falls back to m_SiteGUIDInitialValue only when the row has no site and a non-empty
            ' initial site is known.
            If isSiteGuidEmpty AndAlso Me.m_SiteGUIDInitialValue <> Guid.Empty Then
                amcDetails.CurrentFieldValue(sFieldName, False, False, False) = m_SiteGUIDInitialValue
            End If

            'SET DEFAULT VALUES 
            If amcDetails.ModelState.ActionKey = "Connectivity.INSERT.BEGIN" Then
                Dim dedicatedPlantDefaultValue As String
                ' The setting text is matched against each enum name with underscores removed; any
                ' other text gives Unassigned.
                dedicatedPlantDefaultValue = Unique.Framework.SystemSetting.Data.ApplicationData.Settings.GetString("Dedicated Plant Default Value")
                Dim dedicatedPlantDefault As DedicatedPlant
                Select Case dedicatedPlantDefaultValue
                    Case RemoveUnderscoresFromText(DedicatedPlant.Yes.ToString)
                        dedicatedPlantDefault = DedicatedPlant.Yes
                    Case RemoveUnderscoresFromText(DedicatedPlant.No.ToString)
                        dedicatedPlantDefault = DedicatedPlant.No
                    Case Else
                        dedicatedPlantDefault = DedicatedPlant.Unassigned
                End Select
                ' Despite the naming, this field refers to the Dedicated Plant Field 
                amcDetails.CurrentFieldValue(Schema.View.Connectivity.Fields.Dedicated_Plant.ToString, False, False, False) = dedicatedPlantDefault
            End If


#Region " Load the DisplayData's Multi Line Grid "

            Dim dsCrossView As DataSet = CType(e.HashTable("DataSet"), DataSet)


            'creating new display dataset 
            Dim schCrossTerminal As New Unique.CAIRS.Common.Schema.View.ConnectivityTerminalList
            Dim schCrossPath As New Unique.CAIRS.Common.Schema.View.ConnectivityPathList

            ' The display dataset must be built before grid properties are applied, because those
            ' properties take it as input.
            Dim dsDisplay As DataSet = LoadDetails_CreateDisplayData(dsCrossView, schCrossTerminal, schCrossPath)

            LoadDetails_SetGridProperties(dsDisplay, dsCrossView, schCrossTerminal, schCrossPath)

            Dim staticInfo As New Unique.CAIRS.Common.Helpers.Facilities.Connectivity(amcDetails.DisplayData)
            ' The Dedicated Plant button is enabled from the current display data, which is read
            ' after the defaults above have been set.
            btnLoadDedicatedPlant.Enabled = IsDedicatedPlantDataFilled(staticInfo)

            ' Counts terminals in the original DataSet; when the table is absent,
            ' hasConnectivityRows stays False.
            If ds.Tables.Contains(schCrossTerminal.ViewName) Then
                hasConnectivityRows = ds.Tables(schCrossTerminal.ViewName).Rows.Count > 0
            End If
            ' m_isLoaded becomes True only on this success path.
            m_isLoaded = True
#End Region

        End If

        If e.Exception IsNot Nothing Then m_isLoaded = False
        ' On failure the container is hidden and LoadException is set; on success LoadException
        ' receives Nothing.
        grpContainer.Visible = e.Exception Is Nothing
        LoadException = e.Exception


        'SET TAB SELECTED TO IMPORT IF IMPORT RECORDS BUT NO CONNECTIVITIES
        If tabHasData AndAlso hasConnectivityRows = False Then
            pageImport.Tab.Selected = True
        End If

        ' When any tab has data, uGrid moves onto the Edit page; otherwise it sits directly in the
        ' container, brought to the front.
        If detailsLoadedOK Then
            uGrid.Parent = pageEdit
        Else
            uGrid.Parent = grpContainer
            uGrid.BringToFront()
        End If
        ultraTabCrossConnect.Visible = detailsLoadedOK


        ' CustomDTOValue is optional; only a MultipleConnectivityModel is wrapped in a new view
        ' model for the network view.
        Dim o As Object = e.HashTable("CustomDTOValue")
        Dim vm As Unique.Framework.Connectivity.Model.MultipleConnectivityModel = TryCast(o, Unique.Framework.Connectivity.Model.MultipleConnectivityModel)

        If vm IsNot Nothing Then
            Dim vMultiple As New Unique.CAIRS.WPF.Areas.Facilities.Connectivity.MultipleConnectivityViewModel
            vMultiple.Data = vm
            Me.NetworkConnectivityViewControl1.DataViewModel = vMultiple
        End If

        Dim e2 As New AfterFacilitiesLoadedEventArgs
        e2.InitialLoad = initialLoad
        e2.Success = m_isLoaded
        e2.ModelLoaded = e

        ' Subscribers receive m_isLoaded as Success along with the ModelState that was loaded.
        RaiseEvent LoadFacilitiesCompleted(Me, e2)
    End Sub

    ''' <summary>
    ''' The new site is always stored as the initial value used by the next load's site fallback. It
    ''' is written into the current row only when the user changed it, a load has succeeded and the
    ''' grid exists.
    ''' </summary>
    Public Sub RelatedSiteChanged(newSiteGuid As Guid, changedByUser As Boolean)
        SiteGUIDInitialValue = newSiteGuid
        If changedByUser Then
            If m_isLoaded = False Then Exit Sub
            If amcDetails?.TheGrid Is Nothing Then Exit Sub
            amcDetails.CurrentFieldValue(Unique.CAIRS.Common.Schema.View.Connectivity.Fields.SiteGUID.ToString(), False, False, False) = newSiteGuid
        End If

    End Sub

    ''' <summary>
    ''' Clearing these fields makes UpdateModelWithAdditionalRecordGuid a no-op until a new pair is
    ''' supplied.
    ''' </summary>
    Friend Sub ClearAdditionalRecord()
        _AdditionalRecordGuid = Nothing
        _AdditionalAssField = Nothing
    End Sub

    Public Sub LoadByRecordGuidAsync(recordGuid As Guid, assignmentField As Schema.Assignment.Fields, Optional additionalRecordGuid As Guid = Nothing, Optional additionalAssField As Schema.Assignment.Fields = Nothing)
        ' Both values must be non-default to be stored; an enum field equal to its zero value
        ' counts as not supplied, and any previously stored pair is kept.
        If additionalRecordGuid <> Nothing AndAlso additionalAssField <> Nothing Then
            _AdditionalRecordGuid = additionalRecordGuid
            _AdditionalAssField = additionalAssField
        End If
        LoadByRecordGuidAsync(recordGuid, assignmentField.ToString, True)
    End Sub

    ''' <summary>
    ''' The OnLoad flag travels in the hashtable so the completion can tell a first load from an
    ''' additional one. Additional loads pass their own wait message and keep
    ''' RelatedDataViewModelState.
    ''' </summary>
    Public Sub LoadByRecordGuidAsync(recordGuid As Guid, assignmentField As String, Optional isInitialLoad As Boolean = True)
        If isInitialLoad Then
            RelatedDataViewModelState = Nothing
        End If

        Dim cr As New ModelState("Connectivity.SELECT.ByRelatedRecord")
        cr.HashTable("AssignmentType") = assignmentField
        cr.HashTable("GUID") = recordGuid
        cr.HashTable("OnLoad") = isInitialLoad
        If isInitialLoad Then
            WinController.TransferControlAsync(cr, New TransferControlAsyncCompleted(AddressOf Me.LoadMultipleAsyncCompleted))
        Else
            WinController.TransferControlAsync(cr, New TransferControlAsyncCompleted(AddressOf Me.LoadMultipleAsyncCompleted), "Loading additional connectivity.")
        End If

    End Sub

    Private Sub LoadMultipleAsyncCompleted(sender As Object, e As ModelState)
        ' The async callback can arrive after the control has been disposed; it is then ignored.
        If Me.IsDisposed Then Exit Sub
        Try

            ' A missing OnLoad flag is treated as an initial load.
            Dim onLoad As Boolean = ConvHelper.TryBoolean(e.HashTable("OnLoad"), True)

            If e.Exception IsNot Nothing Then
                ' A failed additional load is ignored; a failed initial load is reported through
                ' LoadException.
                If onLoad = False Then Exit Sub
                Me.LoadException = e.Exception
                Exit Sub
            End If

            ' Handlers are detached before the model is replaced or extended, so they do not fire
            ' during the rebuild and are not attached twice when added again below.
            If DataViewModel IsNot Nothing Then
                RemoveHandler DataViewModel.SelectedItemChanged, AddressOf SelectedItemChanged
                RemoveHandler DataViewModel.Data.AfterStartNew, AddressOf AfterStartNew
            End If

            Dim isNewItemAddition As Boolean = False
            ' A first load, or one with no existing model, creates a fresh view model. Otherwise
            ' the returned items are appended and the connection text is recomputed.
            If onLoad OrElse DataViewModel Is Nothing Then
                DataViewModel = New Unique.CAIRS.WPF.Areas.Facilities.Connectivity.MultipleConnectivityViewModel
                RelatedDataViewModelState = e
                DataViewModel.Data = CType(e.HashTable("ReturnValue"), Unique.Framework.Connectivity.Model.MultipleConnectivityModel)
            Else
                isNewItemAddition = True
                Dim d As Unique.Framework.Connectivity.Model.MultipleConnectivityModel = CType(e.HashTable("ReturnValue"), Unique.Framework.Connectivity.Model.MultipleConnectivityModel)
                For Each dd As Unique.Framework.Connectivity.Model.SingleConnectivityModel In d.ItemList
                    DataViewModel.Data.ItemList.Add(dd)
                Next
                DataViewModel.Data.UpdateConnectionText()
            End If

            SyncPrimaryCaption()
            MultipleLocationSelectControl1.DataViewModel = DataViewModel
            NetworkConnectivityViewControl1.DataViewModel = DataViewModel

            ' Runs only after both child controls have received the current view model.
            MultipleLocationSelectControl1.StartNewConnectivityIfMissing()


            ' With the handlers detached, setting SelectedItem here does not run
            ' SelectedItemChanged; AfterSelectionChanged is called explicitly below instead. On
            ' additions the first item is selected only when nothing is already selected.
            If DataViewModel.Data.ItemList.Count > 0 Then
                Dim doSelectionChange As Boolean = True
                If isNewItemAddition Then
                    doSelectionChange = DataViewModel?.Data?.SelectedItem Is Nothing
                End If
                If doSelectionChange Then
                    DataViewModel.Data.SelectedItem = DataViewModel.Data.ItemList.First
                End If
            End If

            AddHandler DataViewModel.SelectedItemChanged, AddressOf SelectedItemChanged
            AddHandler DataViewModel.Data.AfterStartNew, AddressOf AfterStartNew

            ' The additional GUID is applied to every item, including those loaded earlier.
            UpdateModelWithAdditionalRecordGuid()
            SetMultipleRecordVisibility()

            AfterSelectionChanged(True)

            AutoFillDataIfNeeded()
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Nothing, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        End Try

    End Sub

    ''' <summary>
    ''' Writes the stored GUID into AS5300SetGUID or CiscoSetGUID of every item. Any other field
    ''' only marks the items changed, and both the wrapper and the item are flagged so the change is
    ''' picked up.
    ''' </summary>
    Friend Sub UpdateModelWithAdditionalRecordGuid()
        If _AdditionalRecordGuid = Nothing OrElse _AdditionalAssField = Nothing Then Exit Sub
        For Each item In DataViewModel.Data.ItemList
            If _AdditionalAssField = Schema.Assignment.Fields.AS5300SetGUID Then
                item.AssignmentWrapper.DTO.AS5300SetGUID = _AdditionalRecordGuid
            ElseIf _AdditionalAssField = Schema.Assignment.Fields.CiscoSetGUID Then
                item.AssignmentWrapper.DTO.CiscoSetGUID = _AdditionalRecordGuid
            End If
            item.AssignmentWrapper.HasChanges = True
            item.HasChanges = True
        Next
    End Sub

    ''' <summary>
    ''' Runs once a new connectivity has been started, and only when an item is selected.
    ''' </summary>
    Private Sub AfterStartNew(sender As Object, e As EventArgs)
        Dim selectedItem = DataViewModel?.Data?.SelectedItem
        If selectedItem Is Nothing Then Exit Sub

        AutoFillDataIfNeeded()
    End Sub

    ''' <summary>
    ''' Autofills only an initialized new record that has work order information but no attached
    ''' work order. When work-package autofill reports success nothing more is done; otherwise the
    ''' site, and the building when one is known, are copied.
    ''' </summary>
    Private Sub AutoFillDataIfNeeded()
        If amcDetails.DataInitialized = False Then Exit Sub
        If amcDetails.IsNewRecord = False Then Exit Sub

        If amcDetails.WorkOrderInfo Is Nothing Then Exit Sub

        If amcDetails.WorkOrderAttached Then Exit Sub
        If amcDetails.AutofillFieldsFromWorkPackage() Then Exit Sub

        Dim vInfo As WorkOrderInfo = amcDetails.WorkOrderInfo
        Dim sch As New Unique.CAIRS.Common.Schema.View.Connectivity
        amcDetails.UpdateReferenceFieldValue(sch.FnSiteGUID, vInfo.SiteGUID)
        ' A null building is treated like Guid.Empty and is skipped.
        If vInfo.BuildingGUID.GetValueOrDefault() <> Guid.Empty Then
            amcDetails.UpdateReferenceFieldValue(sch.FnBuildingGUID, vInfo.BuildingGUID.Value)
        End If
    End Sub

    ''' <summary>
    ''' A failed prevalidation cancels the switch. Otherwise edits to the previous item are written
    ''' back before the new item is loaded.
    ''' </summary>
    Private Sub SelectedItemChanged(sender As Object, e As Unique.Framework.Connectivity.Model.SelectedItemChangedEventArgs)
        Try
            If SaveDetails_Prevalidate(True) = False Then
                e.Cancel = True
                Exit Sub
            End If

            UpdateDatasetForItem(e.OldValue)

            AfterSelectionChanged(False)

        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Nothing, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        End Try

    End Sub

    ''' <summary>
    ''' Loads the selected item's detail or, when it cannot, disables editing. Example: two items
    ''' with the selected ModelDetail Nothing leave cantAdd True and show the "no details" message;
    ''' zero items show the informational message instead.
    ''' </summary>
    Private Sub AfterSelectionChanged(initialLoad As Boolean)

        Dim selectedGuid As Guid? = DataViewModel?.Data?.SelectedItem?.AssignmentWrapper?.DTO?.GUID
        ' With no selection m_guidDetails becomes Guid.Empty.
        m_guidDetails = selectedGuid.GetValueOrDefault()
        Dim itemCount As Integer = If(DataViewModel?.Data?.ItemList?.Count, 0)
        Dim cantAdd As Boolean = True
        If itemCount <> 0 AndAlso DataViewModel?.Data?.SelectedItem?.ModelDetail IsNot Nothing Then
            cantAdd = Not selectedGuid.HasValue
        End If


        btnLoadDedicatedPlant.Enabled = cantAdd = False
        btnManagePorts.Enabled = cantAdd = False
        ultraTabCrossConnect.Enabled = cantAdd = False
        pageView.Tab.Visible = cantAdd = False

        If cantAdd Then
            If itemCount = 0 Then
                amcDetails.LoadException = New Unique.CoreBase.Exceptions.InformationMessageException("There are no connectivity records.  Adding connectivity from this location will add it to the related item, if available.")
            Else
                amcDetails.LoadException = New ApplicationException("There are no details available for this connectivity.")
            End If
            ' LoadDetailsCompleted, which normally ends the wait, is not called on this branch, so
            ' the wait is turned off here.
            TurnOffWait()
        Else
            LoadDetailsCompleted(Me, DataViewModel.Data.SelectedItem.ModelDetail, initialLoad)
        End If

    End Sub

    ''' <summary>
    ''' Setting the caption pushes it to the view model; SyncPrimaryCaption also runs after a model
    ''' is created, so a caption set earlier still applies.
    ''' </summary>
    Public Property PrimaryCaption As String
        Get
            Return m_primaryCaption
        End Get
        Set(value As String)
            m_primaryCaption = value
            SyncPrimaryCaption()
        End Set
    End Property
    Private Sub SyncPrimaryCaption()
        If DataViewModel Is Nothing Then Exit Sub
        DataViewModel.PrimaryCaption = PrimaryCaption
    End Sub

    Private Sub SetMultipleRecordVisibility()
        If DataViewModel Is Nothing Then
            grpMultipleConnections.Visible = False
        Else
            grpMultipleConnections.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' Synchronous detail load. It resets m_isLoaded and adjusts the layout for ByPath, and it
    ''' throws when the GUID is Guid.Empty. Otherwise it builds the model with
    ''' LoadConnectivityObject set and completes through LoadDetailsCompleted.
    ''' </summary>
    Public Overridable Function LoadDetails(detailRecordGuid As Guid, selectAction As String, Optional alwaysLoadInSync As Boolean = False) As Boolean
        Dim cr As ModelState

        m_isLoaded = False
        m_guidDetails = detailRecordGuid

        Dim isByPath As Boolean = selectAction = "Connectivity.SELECT.ByPath"
        If isByPath Then
            btnLoadDedicatedPlant.Visible = False
            amcDetails.Dock = DockStyle.Fill
        End If
        pageByPath.Tab.Visible = isByPath

        ' Comparing a Guid to Nothing tests for Guid.Empty; the By Path tab visibility above is
        ' already set when this throws.
        If m_guidDetails = Nothing Then
            Throw New UniqueException("Unable to display cross connects for a record that does not exist. This error could be possibly resolved by executing 'Add missing assignment records' under System Admin > Database Utilities menu.")
        End If

        cr = Unique.CAIRS.Common.ModelBuilder.User.BuildModelByAnyGUID(selectAction, m_guidDetails)
        cr.HashTable("LoadConnectivityObject") = True
        WinController.TransferControl(cr)

        LoadDetailsCompleted(Nothing, cr, True)
        Return True
    End Function

    ''' <summary>
    '''  Created a maniuplated dataset for display purposes. 
    ''' </summary>
    ''' <returns>Created data set for display purposes.</returns>
    Private Function LoadDetails_CreateDisplayData(dsCross As DataSet, schCrossTerminal As Unique.CAIRS.Common.Schema.View.ConnectivityTerminalList, schCrossPath As Unique.CAIRS.Common.Schema.View.ConnectivityPathList) As DataSet

        'Creating a new data set that will hold the display tables. 
        Dim dsDisplay As New DataSet

        'Create the terminal data and set its primary key. 
        Dim dtTerminalDisplay As DataTable = dsCross.Tables(schCrossTerminal.ViewName).Copy

        'Using copy we have to clear the constraints
        dtTerminalDisplay.Constraints.Clear()
        ' Copy also copies the constraints of the source table, so they are cleared before the
        ' terminal GUID is made the sole primary key.
        dtTerminalDisplay.PrimaryKey = New DataColumn() {dtTerminalDisplay.Columns(schCrossTerminal.Fn(Schema.View.ConnectivityTerminalList.Fields.GUID))}

        'Adding terminal display data
        dsDisplay.Tables.Add(dtTerminalDisplay)

        'Create the path data, set its primary key and add the unique constraint that is needed. 
        Dim dtPathDisplay As DataTable = dsCross.Tables(schCrossPath.ViewName).Copy
        dtPathDisplay.Constraints.Clear()
        ' The key is the (terminal, path) pair, and the extra unique constraint allows each
        ' connection path only once across all terminals; a duplicate path raises a
        ' ConstraintException.
        dtPathDisplay.PrimaryKey = New DataColumn() {dtPathDisplay.Columns(schCrossPath.Fn(Schema.View.ConnectivityPathList.Fields.CrossTerminalGUID)), dtPathDisplay.Columns(schCrossPath.Fn(Schema.View.ConnectivityPathList.Fields.ConnectionPathGUID))}
        dtPathDisplay.Constraints.Add(
            New UniqueConstraint("UniqueConnectionPath",
                                 dtPathDisplay.Columns(schCrossPath.Fn(Schema.View.ConnectivityPathList.Fields.ConnectionPathGUID)))
            )

        'Adding the path display data
        dsDisplay.Tables.Add(dtPathDisplay)

        'Establish the relationship between the path and terminal data. 
        Dim drCrossTerminalCrossPath As New DataRelation(schCrossPath.ViewName,
                                                         dtTerminalDisplay.Columns(schCrossTerminal.Fn(Schema.View.ConnectivityTerminalList.Fields.GUID)),
                                                         dtPathDisplay.Columns(schCrossPath.Fn(Schema.View.ConnectivityPathList.Fields.CrossTerminalGUID)))

        ' Adding a DataRelation built this way also creates a foreign key, so a path row whose
        ' CrossTerminalGUID matches no terminal row makes this Add fail.
        dsDisplay.Relations.Add(drCrossTerminalCrossPath)

        'Return the created data set for display purposes.
        Return dsDisplay

    End Function

#End Region

#End Region
End Class
