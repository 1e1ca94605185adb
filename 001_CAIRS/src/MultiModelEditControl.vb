' A Windows Forms control that shows one tab for each child of a master ModelState, and each tab
' hosts an editor chosen by the nested ModelControl class. AfterLoadData, or LoadDataAsync through
' a WinController callback, first disposes the previous editors. It then builds a ModelControl per
' entry of the master's ModelList, relays their events through this control, adds a tab whose Tag
' points back to the ModelControl, and finally runs AfterInitialize. The active tab sets
' m_currentModel, which backs TableName, MetaRuleSet and RemoveFromParent. Change checks,
' validation, commits and value application go to every ModelControl in list order. A child that
' has its own ModelList and no custom control key gets a nested MultiModelEditControl, so tabs can
' nest to any depth, and a non-null LoadException swaps the tabs for an exception view.
Imports Infragistics.Win.UltraWinTabControl
Imports Unique
Imports Unique.Utilities
Imports Unique.CoreBase.Root.Interfaces
Imports Unique.Framework.MetaAssoc.Client
Imports Unique.CAIRS.Common.ExportBase
Imports CAIRS.ControlUtilities.Export

Public Class MultiModelEditControl
    Inherits System.Windows.Forms.UserControl
    Implements IStandardDataForm, IMetaEditControl, Unique.Snare.Navigation.UIDefinition.IManagedDataControl

    ''' <summary>
    ''' Taken from the first editor in the list, not from the active tab. It returns an empty string
    ''' when there is no list, the list is empty, or the first ModelControl has no editor.
    ''' </summary>
    ReadOnly Property SyncronizationKey As String Implements IMetaEditControl.SyncronizationKey
        Get
            If m_lstModel Is Nothing Then Return String.Empty
            If m_lstModel.Count = 0 Then Return String.Empty
            Dim editControl = m_lstModel.First.EditControl
            If editControl Is Nothing Then Return String.Empty
            Return editControl.SyncronizationKey
        End Get
    End Property

    Public Property MetaEditManager As MetaFormEditManager Implements IMetaEditControl.MetaEditManager
        Get
            Return m_MetaEditManager
        End Get
        Set(ByVal value As MetaFormEditManager)
            m_MetaEditManager = value
            ' Pushes the manager to each ModelControl that exists now. ModelControls created later
            ' receive it when AfterInitialize calls SetMetaEditManagerForModelList again.
            SetMetaEditManagerForModelList()
        End Set
    End Property
    Private m_MetaEditManager As MetaFormEditManager
    Private Sub SetMetaEditManagerForModelList()
        If m_lstModel Is Nothing Then Exit Sub
        For Each modelControl In m_lstModel
            modelControl.MetaEditManager = m_MetaEditManager
        Next
    End Sub
    Public Sub RemoveFromParent() Implements IMetaEditControl.RemoveFromParent
        ' Only the editor on the active tab is detached; editors on the other tabs stay where they
        ' are.
        If m_currentModel?.EditControl Is Nothing Then Exit Sub
        m_currentModel.EditControl.RemoveFromParent()
    End Sub

    Public Event FocusChanged(sender As Object, e As FocusChangedEventArgs) Implements IMetaEditControl.FocusChanged
    Public Event ApplyRelatedValue(sender As Object, e As ApplyValueEventArgs) Implements IMetaEditControl.ApplyRelatedValue
    Public Event InitNewRecord(sender As Object, e As InitNewRecordEventArgs) Implements IMetaEditControl.InitNewRecord

    Private Sub OnFocusChanged(sender As Object, e As FocusChangedEventArgs)
        RaiseEvent FocusChanged(sender, e)
    End Sub

    ReadOnly Property TableName As String Implements Unique.Framework.MetaAssoc.Client.IMetaEditControl.TableName
        Get
            If m_currentModel Is Nothing Then Return Nothing
            Return m_currentModel.TableName
        End Get
    End Property

    ''' <summary>
    ''' Set while AfterInitialize runs. It blocks re-entry, and while it is set OnInitNewRecord
    ''' buffers events in m_lstInitNewRecord instead of raising them.
    ''' </summary>
    Private m_inAfterInitialize As Boolean
    Private m_lstInitNewRecord As List(Of InitNewRecordEventArgs)

    Public Sub AfterInitialize() Implements IMetaEditControl.AfterInitialize
        'If a part of the models need to be updated, do it here
        If m_inAfterInitialize Then Exit Sub
        m_inAfterInitialize = True

        ' A fresh buffer for each run. Events buffered by an earlier run have already been
        ' replayed or dropped in ProcessPendingAfterInitialize.
        m_lstInitNewRecord = New List(Of InitNewRecordEventArgs)

        Try
            ' Runs before the child AfterInitialize calls so that every editor already has the
            ' current manager when it initializes.
            SetMetaEditManagerForModelList()

            For Each modelControl In m_lstModel
                modelControl.AfterInitialize()
            Next

            ' Runs after the tabs exist, so m_currentModel matches whichever tab is active once
            ' loading ends.
            SetCurrentModel()
        Finally
            ' The flag is cleared before the replay so that OnInitNewRecord raises the buffered
            ' events instead of adding them back to the list. Both steps happen even when a
            ' child's AfterInitialize throws.
            m_inAfterInitialize = False

            ProcessPendingAfterInitialize()
        End Try
    End Sub
    ''' <summary>
    ''' Processes any pending stuff done in afterinitialize.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ProcessPendingAfterInitialize()
        If m_lstInitNewRecord Is Nothing Then Exit Sub

        Try
            ' Buffered events are replayed in the order they arrived. Each one goes through
            ' OnInitNewRecord, which drops it if m_lstModel has become Nothing by then.
            For Each event1 In m_lstInitNewRecord
                OnInitNewRecord(Me, event1)
            Next
        Finally
            ' Cleared in Finally, so if a handler throws, the events not yet raised are discarded
            ' rather than replayed on a later run.
            m_lstInitNewRecord = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Receives InitNewRecord from every ModelControl that AfterLoadData_AddEditControls wired up,
    ''' including those wrapping a nested MultiModelEditControl.
    ''' </summary>
    Private Sub OnInitNewRecord(sender As Object, e As InitNewRecordEventArgs)
        'If we are in afterinitialize, store the events and fire them when we get out of that method
        If m_inAfterInitialize Then
            m_lstInitNewRecord.Add(e)
            Exit Sub
        End If

        If m_lstModel Is Nothing Then
            Exit Sub
        End If
        RaiseEvent InitNewRecord(sender, e)
    End Sub

    Private Sub OnAfterDataLoaded(sender As Object, e As Utilities.ModelEventArgs)
        'Raise event for data loaded
        RaiseEvent AfterDataLoaded(sender, e)
    End Sub

    ''' <summary>
    ''' Offers the value to each editor in tab creation order. The first editor that accepts it wins
    ''' and the rest are never asked, unlike ApplyNewRecordValues, which reaches all of them.
    ''' </summary>
    Public Function TryApplyValue(e As ApplyValueEventArgs) As Boolean Implements Unique.Framework.MetaAssoc.Client.IMetaEditControl.TryApplyValue
        For Each modelControl In m_lstModel
            If modelControl.TryApplyValue(e) Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' The master model from the last AfterLoadData. It is cleared by ResetData, and AddMoreData
    ''' appends to its ModelList.
    ''' </summary>
    Private m_modelMain As Utilities.ModelState
    ''' <summary>
    ''' Holds one ModelControl per tab that was added; each tab's Tag points back to its entry, and
    ''' RemoveItem and DisposeCurrentModelList keep the two in step.
    ''' </summary>
    Private m_lstModel As List(Of ModelControl)
    Private m_currentModel As ModelControl
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_lstModel = New List(Of ModelControl)
    End Sub
    Public Sub LoadDataAsync(modelMain As Utilities.ModelState)
        ' The model is handed to WinController with LoadData_AfterLoad as the callback, and that
        ' callback runs the normal AfterLoadData path.
        WinController.TransferControlAsync(modelMain, AddressOf LoadData_AfterLoad)
    End Sub
    Private Sub LoadData_AfterLoad(sender As Object, modelMain As Utilities.ModelState) Implements Unique.Snare.Navigation.UIDefinition.IManagedDataControl.AfterLoad
        AfterLoadData(modelMain)
    End Sub
    Public Sub ResetData() Implements Unique.Snare.Navigation.UIDefinition.IManagedDataControl.ResetData
        ' Clears the master first, so HasChanges reports False from here on, then disposes every
        ' editor and removes all tabs.
        m_modelMain = Nothing

        DisposeCurrentModelList()
    End Sub
    ReadOnly Property MasterModel As Utilities.ModelState
        Get
            Return m_modelMain
        End Get
    End Property
    ''' <summary>
    ''' Matches by reference (Is), so only the exact ModelState instance is found. Only direct
    ''' children are searched, not models inside a nested MultiModelEditControl.
    ''' </summary>
    Public Function TryGetEditorByModel(subModel As Utilities.ModelState) As Unique.Framework.MetaAssoc.Client.IMetaEditControl
        If m_lstModel Is Nothing Then Return Nothing
        For Each control In m_lstModel
            If control.Model Is subModel Then Return control.EditControl
        Next
        Return Nothing
    End Function
    Public Event AfterDataLoaded(sender As Object, e As Utilities.ModelEventArgs) Implements IMetaEditControl.AfterDataLoaded
    Public Sub AfterLoadData(modelMain As Utilities.ModelState) Implements IMetaEditControl.AfterLoadData
        Try
            ' Stops a load that arrives after the control has been disposed, for example through
            ' the async callback, from touching disposed tabs.
            If Me.IsDisposed Then Exit Sub
            Me.m_modelMain = modelMain

            ' The old editors and tabs are removed before the new ones are built, so a reload
            ' never leaves stale tabs beside new ones.
            DisposeCurrentModelList()

            ' A Nothing model acts as a reset. The master is now Nothing and no tabs remain, which
            ' is the same state ResetData leaves.
            If modelMain Is Nothing Then
                'Usage of the overload with the modelstate parameter to reset the data
                'must be cleared out and performing the setupcontrol should catch this
                Exit Sub
            End If

            ' Children that fail ModelControl.Initialize, for example because they lack a caption,
            ' produce no tab and are left out of the list.
            Dim lstModel As List(Of ModelControl) = AfterLoadData_AddEditControls(modelMain)
            m_lstModel = lstModel

            AfterInitialize()

            ' Set after the editors are built. A non-null exception hides the tabs, and
            ' HasChanges, ValidateData and CommitPendingChanges then skip the editors.
            LoadException = modelMain.Exception

            RaiseEvent AfterDataLoaded(Me, New Utilities.ModelEventArgs(modelMain))
        Catch ex As Exception
            ' Any failure during the load, including an unknown control key, is shown in an error
            ' form and not rethrown, so callers see a normal return.
            CAIRS.DisplayMessage.ShowErrorForm(Me?.FindForm, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub

    ''' <summary>
    ''' Requires an earlier AfterLoadData with a non-null model, because MasterModel is dereferenced
    ''' below. The new tabs are added after the existing ones.
    ''' </summary>
    Public Sub AddMoreData(modelMoreData As Utilities.ModelState)
        If modelMoreData Is Nothing Then Exit Sub

        Dim lstModelNew = AfterLoadData_AddEditControls(modelMoreData)
        For Each editor In lstModelNew
            m_lstModel.Add(editor)
        Next

        ' Each child of modelMoreData became its own tab, but the master list receives
        ' modelMoreData itself as a single entry.
        MasterModel.ModelList.Add(modelMoreData)

        ' Runs the full AfterInitialize again, so the existing editors also receive
        ' AfterInitialize and the manager a second time.
        AfterInitialize()
    End Sub
    ''' <summary>
    ''' Builds and wires one ModelControl for each child ModelState and adds a tab for each. The
    ''' caller is responsible for storing the returned list in m_lstModel.
    ''' </summary>
    Private Function AfterLoadData_AddEditControls(modelMain As Utilities.ModelState) As List(Of ModelControl)
        Dim lstModel As New List(Of ModelControl)
        For Each model As Utilities.ModelState In modelMain.ModelList
            Dim mgroup = ModelControl.Initialize(model)
            If Not mgroup.IsInitialized Then Continue For
            lstModel.Add(mgroup)

            ' These handlers send child events up through this control's own events, so a listener
            ' on the outermost control also hears from nested editors.
            AddHandler mgroup.FocusChanged, AddressOf OnFocusChanged
            AddHandler mgroup.ApplyRelatedValue, AddressOf OnApplyRelatedValue
            AddHandler mgroup.InitNewRecord, AddressOf OnInitNewRecord
            AddHandler mgroup.AfterDataLoaded, AddressOf OnAfterDataLoaded


            ' A tab appears only when the editor is a Windows Forms Control; the ModelControl is
            ' still added to the list either way.
            AddEditControlOnTab(mgroup)
        Next
        Return lstModel
    End Function

    Private Sub OnApplyRelatedValue(sender As Object, e As ApplyValueEventArgs)
        ' Events that arrive while no model list exists are dropped.
        If m_lstModel Is Nothing Then Exit Sub

        RaiseEvent ApplyRelatedValue(sender, e)
    End Sub
    Friend ReadOnly Property EditorList As List(Of ModelControl)
        Get
            Return m_lstModel
        End Get
    End Property
    Private Sub DisposeCurrentModelList()
        If m_lstModel Is Nothing Then Exit Sub

        ' Passes False so that m_lstModel is not changed while it is being enumerated. The list is
        ' replaced and all tabs are cleared in one step afterwards.
        For Each model As ModelControl In m_lstModel
            RemoveItem(model, False)
        Next
        m_lstModel = New List(Of ModelControl)
        'Clear tabs
        cntTabData.Tabs.Clear()
    End Sub
    ''' <summary>
    ''' When removeFromList is True, this removes the active tab rather than looking up the tab for
    ''' item. That is correct for RemoveSelectedData, because m_currentModel was taken from the
    ''' active tab.
    ''' </summary>
    Private Sub RemoveItem(item As ModelControl, removeFromList As Boolean)
        RemoveHandler item.FocusChanged, AddressOf OnFocusChanged
        RemoveHandler item.ApplyRelatedValue, AddressOf OnApplyRelatedValue

        If item.EditControl Is Nothing Then
            'Nothing
        Else
            item.EditControl.RemoveFromParent()
            If removeFromList = True Then
                Me.cntTabData.Tabs.Remove(cntTabData.ActiveTab)
                m_lstModel.Remove(item)
            End If
            item.Dispose()
        End If
    End Sub

    Public Function LoadData(recordGuid As Guid) As Boolean Implements IStandardDataForm.LoadData
        Throw New NotImplementedException
    End Function

    Public Function SaveData() As Boolean Implements IStandardDataForm.SaveData
        Throw New NotImplementedException
    End Function

    Private Function SetCurrentModel() As ModelControl
        ' The ModelControl comes from the active tab's Tag, which AddEditControlOnTab set. With no
        ' active tab, the current model becomes Nothing.
        Dim tab = cntTabData.ActiveTab
        If tab Is Nothing Then
            m_currentModel = Nothing
        Else
            m_currentModel = TryCast(tab.Tag, ModelControl)
        End If
        Return m_currentModel
    End Function

    Friend ReadOnly Property CurrentModel As ModelControl
        Get
            Return m_currentModel
        End Get
    End Property
    ''' <summary>
    ''' This will remove the data from the current tab. It is assumed that the record removale has been confirmed by the user.
    ''' This only works when is a grid list type tab is active.
    ''' </summary>
    Public Sub RemoveSelectedData() Implements Unique.Snare.Navigation.UIDefinition.IManagedDataControl.RemoveSelectedData
        If m_currentModel Is Nothing Then Exit Sub

        RemoveItem(m_currentModel, True)
        ' Re-reads whichever tab became active after the removal, so m_currentModel never points
        ' at the disposed item.
        SetCurrentModel()
    End Sub
    Public Sub CommitPendingChanges() Implements Unique.Framework.MetaAssoc.Client.IMetaEditControl.CommitPendingChanges

        If m_lstModel Is Nothing Then Exit Sub
        ' When loading failed the editors hold no usable data, so nothing is committed.
        If LoadException IsNot Nothing Then Exit Sub
        For Each modelControl In m_lstModel
            If modelControl Is Nothing Then Continue For
            modelControl.EditControl?.CommitPendingChanges()
        Next
    End Sub
    ''' <summary>
    ''' Only models reporting changes are validated. The first failure returns False, and the models
    ''' after it are not checked.
    ''' </summary>
    Public Function ValidateData(showError As Boolean) As Boolean Implements Unique.Framework.MetaAssoc.Client.IMetaEditControl.ValidateData
        'List is empty and there should be no data.
        If m_lstModel Is Nothing Then Return True
        If LoadException IsNot Nothing Then Return True
        For Each modelControl In m_lstModel
            If modelControl.HasChanges Then
                If Not modelControl.ValidateData(showError) Then
                    Return False
                End If
            End If
        Next
        Return True
    End Function


    Private Sub AddEditControlOnTab(item As ModelControl)
        Dim cnt = TryCast(item.EditControl, Control)
        If cnt Is Nothing Then Exit Sub
        ' Prevents a late AddMoreData or load from adding tabs to a tab control that has already
        ' been disposed.
        If Me.cntTabData.IsDisposed Then Exit Sub

        ' The caption is used as both the tab key and the tab text.
        Dim tab = Me.cntTabData.Tabs.Add(item.Caption, item.Caption)
        ' This Tag link is what SetCurrentModel reads to map the active tab back to its
        ' ModelControl.
        tab.Tag = item

        ' Passes True so the editor is added to the tab page before it is sized.
        InitEditControlProperties(cnt, tab.TabPage, True)
    End Sub
    Private Sub InitEditControlProperties(cnt As Control, refControl As Control, addToRefControl As Boolean)
        If addToRefControl Then refControl.Controls.Add(cnt)
        ' Dock Fill makes the editor follow the tab page as it resizes. The explicit size and
        ' location copy the page's bounds at the moment of adding.
        cnt.Dock = DockStyle.Fill
        cnt.Size = New System.Drawing.Size(refControl.Size.Width, refControl.Size.Height)
        cnt.Location = New System.Drawing.Point(refControl.Location.X, refControl.Location.Y)
        cnt.BringToFront()
        cnt.Visible = True
    End Sub

    ''' <summary>
    ''' Every editor receives the new-record values, unlike TryApplyValue, which stops at the first
    ''' editor that accepts.
    ''' </summary>
    Public Sub ApplyNewRecordValues(e As InitNewRecordEventArgs) Implements IMetaEditControl.ApplyNewRecordValues
        If m_lstModel Is Nothing Then Exit Sub
        For Each model As ModelControl In m_lstModel
            model.ApplyNewRecordValues(e)
        Next
    End Sub
    ''' <summary>
    ''' Keeps m_currentModel in step with tab selection, so TableName and MetaRuleSet always
    ''' describe the visible tab.
    ''' </summary>
    Private Sub cntTabData_ActiveTabChanged(sender As Object, e As ActiveTabChangedEventArgs) Handles cntTabData.ActiveTabChanged
        SetCurrentModel()
    End Sub

    Public ReadOnly Property HasChanges As Boolean Implements ICAIRSDataForm.HasChanges, Unique.Framework.MetaAssoc.Client.IMetaEditControl.HasChanges, Unique.Snare.Navigation.UIDefinition.IManagedDataControl.HasChanges
        Get
            ' False when nothing is loaded or the load failed; otherwise True as soon as any
            ' editor reports changes.
            If Me.MasterModel Is Nothing Then Return False
            If LoadException IsNot Nothing Then Return False
            For Each item In m_lstModel
                If item.HasChanges Then Return True
            Next
            Return False
        End Get
    End Property
    Public Property LoadException As Exception
        Get
            ' Stored in the exception view. The setter shows either that view or the tabs, never
            ' both.
            Return ExceptionViewControl1.LoadException
        End Get
        Set(value As Exception)
            ExceptionViewControl1.LoadException = value

            If value Is Nothing Then
                Me.ElementHost1.Visible = False
                Me.cntTabData.Visible = True
            Else
                Me.cntTabData.Visible = False
                Me.ElementHost1.Visible = True
                Me.ElementHost1.BringToFront()
            End If
        End Set
    End Property

    ReadOnly Property MetaRuleSet As Unique.Meta.BaseRule.RuleSet Implements Unique.Framework.MetaAssoc.Client.IMetaEditControl.MetaRuleSet
        Get
            ' Follows the active tab and is Nothing when no tab is selected.
            Return m_currentModel?.MetaRuleSet
        End Get
    End Property

    ''' <summary>
    ''' Each ModelControl adds its own export objects. Nested MultiModelEditControls are reached
    ''' through ModelControl, which passes its caption down as the suffix.
    ''' </summary>
    Public Sub GetExportObjects_AddObjects(lstExport As List(Of ExportableBaseObject), Optional suffix As String = Nothing)
        For Each modelControl In m_lstModel
            modelControl.GetExportObjects_AddObjects(lstExport, suffix)
        Next
    End Sub
    ''' <summary>
    ''' Pairs one child ModelState with the editor built for it. It relays the editor's events and
    ''' IMetaEditControl calls, and it owns the editor, which it disposes through DoDispose.
    ''' </summary>
    Friend Class ModelControl
        Inherits Utilities.BaseClass.DisposableBase
        Implements IMetaEditControl

        Public Property MetaEditManager As MetaFormEditManager Implements IMetaEditControl.MetaEditManager
            Get
                Return m_MetaEditManager
            End Get
            Set(ByVal value As MetaFormEditManager)
                m_MetaEditManager = value
                SetMetaEditManagerForControl()
            End Set
        End Property
        Private m_MetaEditManager As MetaFormEditManager
        Private Sub SetMetaEditManagerForControl()
            If EditControl Is Nothing Then Exit Sub
            EditControl.MetaEditManager = m_MetaEditManager
        End Sub

        ''' <summary>
        ''' p_modelState must not be Nothing, because its HashTable is read. The editor is built
        ''' only when a caption was found, so an uninitialized instance has no editor and is skipped
        ''' by the caller.
        ''' </summary>
        Public Shared Function Initialize(p_modelState As Utilities.ModelState) As ModelControl
            Dim mcg As New ModelControl
            mcg.AfterLoadData(p_modelState)
            mcg.Caption = StringManip.ObjectToString(p_modelState.HashTable("Metadata_DataCaption"))

            If mcg.IsInitialized Then
                mcg.InitEditControl()
            End If

            Return mcg
        End Function
        Public Sub AfterLoadData(p_modelState As Utilities.ModelState) Implements IMetaEditControl.AfterLoadData
            Model = p_modelState
        End Sub
        ''' <summary>
        ''' The editor is picked from the model's custom control key. With no key, a model that has
        ''' children gets a nested MultiModelEditControl and one without children gets an
        ''' AddModifyDisplayControl. Otherwise the key must be one of the listed values, or an
        ''' ApplicationException propagates out of Initialize.
        ''' </summary>
        Private Sub InitEditControl()
            Dim key = StringManip.ObjectToString(Model.HashTable("Metadata_CustomControlKey"))
            If String.IsNullOrEmpty(key) Then
                ' With children, the nested control recurses: its own AfterLoadData builds a tab
                ' for each of this model's children.
                If Model.ModelList.Count > 0 Then
                    Dim ctrl As New MultiModelEditControl
                    ctrl.AfterLoadData(Model)

                    AddHandler ctrl.FocusChanged, AddressOf EditControl_FocusChanged
                    AddHandler ctrl.ApplyRelatedValue, AddressOf EditControl_ApplyRelatedValue
                    AddHandler ctrl.InitNewRecord, AddressOf EditControl_InitNewRecord

                    EditControl = ctrl
                Else
                    Dim ctrl As New AddModifyDisplayControl
                    ctrl.ProtectModelStateFromDispose = True
                    ctrl.Initialize(Model, 0, Nothing)

                    AddHandler ctrl.FocusChanged, AddressOf EditControl_FocusChanged
                    AddHandler ctrl.ApplyRelatedValue, AddressOf EditControl_ApplyRelatedValue
                    AddHandler ctrl.InitNewRecord, AddressOf EditControl_InitNewRecord

                    EditControl = ctrl
                End If
            Else
                Select Case key
                    Case "LoadOptionSet"
                        'Create a wrapper class
                        Dim ctrl As New Unique.CAIRS.UI.LoadOptionSetWrapperControl
                        ctrl.AfterLoadData(Model)

                        AddHandler ctrl.FocusChanged, AddressOf EditControl_FocusChanged
                        AddHandler ctrl.ApplyRelatedValue, AddressOf EditControl_ApplyRelatedValue
                        AddHandler ctrl.InitNewRecord, AddressOf EditControl_InitNewRecord

                        EditControl = ctrl
                    Case "CiscoIntercom"
                        Dim ctrl As New CiscoIntercomControl
                        ctrl.AfterLoadData(Model)

                        AddHandler ctrl.FocusChanged, AddressOf EditControl_FocusChanged
                        AddHandler ctrl.ApplyRelatedValue, AddressOf EditControl_ApplyRelatedValue
                        AddHandler ctrl.InitNewRecord, AddressOf EditControl_InitNewRecord

                        EditControl = ctrl
                    Case "CiscoSpeedDial"
                        Dim ctrl As New CiscoSpeedDialControl
                        ctrl.AfterLoadData(Model)

                        AddHandler ctrl.FocusChanged, AddressOf EditControl_FocusChanged
                        AddHandler ctrl.ApplyRelatedValue, AddressOf EditControl_ApplyRelatedValue
                        AddHandler ctrl.InitNewRecord, AddressOf EditControl_InitNewRecord

                        EditControl = ctrl
                    Case "CiscoBlfDirectedCallPark"
                        Dim ctrl As New CiscoBLFDirectedCallParkControl
                        ctrl.AfterLoadData(Model)

                        AddHandler ctrl.FocusChanged, AddressOf EditControl_FocusChanged
                        AddHandler ctrl.ApplyRelatedValue, AddressOf EditControl_ApplyRelatedValue
                        AddHandler ctrl.InitNewRecord, AddressOf EditControl_InitNewRecord

                        EditControl = ctrl
                    Case "CiscoSpeedDialBLF"
                        Dim ctrl As New CiscoBLFSpeedDialControl
                        ctrl.AfterLoadData(Model)

                        AddHandler ctrl.FocusChanged, AddressOf EditControl_FocusChanged
                        AddHandler ctrl.ApplyRelatedValue, AddressOf EditControl_ApplyRelatedValue
                        AddHandler ctrl.InitNewRecord, AddressOf EditControl_InitNewRecord

                        EditControl = ctrl
                    Case Else
                        Throw New ApplicationException("Invalid control key: " & key)
                End Select
            End If

            ' Hooked once after the Select, so every branch relays AfterDataLoaded the same way.
            AddHandler EditControl.AfterDataLoaded, AddressOf EditControl_AfterDataLoaded

            ' Pushes any manager that is already set to the new editor. Later assignments go
            ' through the MetaEditManager setter.
            SetMetaEditManagerForControl()

        End Sub
        Public Sub GetExportObjects_AddObjects(lstExport As List(Of ExportableBaseObject), suffix As String)
            If EditControl Is Nothing Then Exit Sub
            Dim editCaption = Caption
            ' Worked example: an outer tab captioned Phones whose editor is a nested control. Its
            ' inner tab Speed Dial is exported as "Speed Dial - Phones", because the outer caption
            ' arrives here as the suffix.
            If Not String.IsNullOrEmpty(suffix) Then editCaption &= " - " & suffix
            ' Only AddModifyDisplayControl editors become export objects directly, and nested
            ' multi-tab editors recurse. Custom-key editors contribute nothing.
            Dim aamd = TryCast(EditControl, AddModifyDisplayControl)
            If aamd IsNot Nothing Then
                lstExport.Add(New ExportableObject(aamd, editCaption))
            Else
                Dim multi = TryCast(EditControl, MultiModelEditControl)
                If multi IsNot Nothing Then
                    multi.GetExportObjects_AddObjects(lstExport, editCaption)
                End If
            End If
        End Sub
        Private Sub EditControl_InitNewRecord(sender As Object, e As InitNewRecordEventArgs)
            RaiseEvent InitNewRecord(sender, e)
        End Sub
        Private Sub EditControl_ApplyRelatedValue(sender As Object, e As ApplyValueEventArgs)
            RaiseEvent ApplyRelatedValue(sender, e)
        End Sub
        Public Event FocusChanged(sender As Object, e As FocusChangedEventArgs) Implements IMetaEditControl.FocusChanged
        Public Event ApplyRelatedValue(sender As Object, e As ApplyValueEventArgs) Implements IMetaEditControl.ApplyRelatedValue
        Public Event InitNewRecord(sender As Object, e As InitNewRecordEventArgs) Implements IMetaEditControl.InitNewRecord
        Public Event AfterDataLoaded(sender As Object, e As Utilities.ModelEventArgs) Implements IMetaEditControl.AfterDataLoaded

        Private Sub EditControl_FocusChanged(sender As Object, e As FocusChangedEventArgs)
            RaiseEvent FocusChanged(sender, e)
        End Sub

        Private Sub EditControl_AfterDataLoaded(sender As Object, e As Utilities.ModelEventArgs)
            'Raise event for data loaded
            RaiseEvent AfterDataLoaded(sender, e)
        End Sub

        ''' <summary>
        ''' Detaches the editor from its parent before ObjectHelper destroys it, so no disposed
        ''' control stays in a tab page.
        ''' </summary>
        Protected Overrides Sub DoDispose()
            If EditControl Is Nothing Then Exit Sub

            RemoveHandler EditControl.FocusChanged, AddressOf EditControl_FocusChanged

            EditControl.RemoveFromParent()
            Utilities.ObjectHelper.DestroyObject(Of IMetaEditControl)(EditControl)
        End Sub
        ''' <summary>
        ''' Requires only a caption and a model. An initialized instance can still lack an editor if
        ''' the key did not map to a control.
        ''' </summary>
        Public ReadOnly Property IsInitialized As Boolean
            Get
                If String.IsNullOrEmpty(Caption) Then Return False
                If Model Is Nothing Then Return False

                Return True
            End Get
        End Property

        Public Property Caption As String
        Public Model As Utilities.ModelState
        Public EditControl As IMetaEditControl

        Public Sub CommitPendingChanges() Implements Unique.Framework.MetaAssoc.Client.IMetaEditControl.CommitPendingChanges
            If EditControl Is Nothing Then Exit Sub
            EditControl.CommitPendingChanges()
        End Sub
        Public Function ValidateData(showError As Boolean) As Boolean Implements Unique.Framework.MetaAssoc.Client.IMetaEditControl.ValidateData
            If EditControl Is Nothing Then Return True
            Return EditControl.ValidateData(showError)
        End Function
        ReadOnly Property HasChanges As Boolean Implements Unique.Framework.MetaAssoc.Client.IMetaEditControl.HasChanges
            Get
                Return (EditControl?.HasChanges).GetValueOrDefault
            End Get
        End Property
        Public ReadOnly Property CurrentTable() As String
            Get
                Return PrimaryDataTable.TableName
            End Get
        End Property
        ReadOnly Property PrimaryDataTable As DataTable
            Get
                ' Assumes the model's "DataSet" entry is a DataSet with at least one table, and
                ' returns the first table. CType throws if the entry is of another type.
                Return CType(Model.HashTable("DataSet"), DataSet).Tables.Item(0)
            End Get
        End Property
        Public ReadOnly Property RuleSet() As Unique.Meta.BaseRule.RuleSet
            Get
                Return TryCast(Model.HashTable("Metadata_RuleSet"), Unique.Meta.BaseRule.RuleSet)
            End Get
        End Property
        ''' <summary>
        ''' Checks run in order: missing caption or model first, then the model's own load
        ''' exception, then a missing editor. Nothing is returned only when all three pass.
        ''' </summary>
        Public ReadOnly Property Exception As Exception
            Get
                If Not IsInitialized Then Return New Exception("Data is not initialized.")
                If Model.Exception IsNot Nothing Then Return Model.Exception
                If EditControl Is Nothing Then Return New Exception("Editor is not initialized.")

                Return Nothing
            End Get
        End Property

        ReadOnly Property TableName As String Implements Unique.Framework.MetaAssoc.Client.IMetaEditControl.TableName
            Get
                Return EditControl.TableName
            End Get
        End Property
        ReadOnly Property MetaRuleSet As Unique.Meta.BaseRule.RuleSet Implements Unique.Framework.MetaAssoc.Client.IMetaEditControl.MetaRuleSet
            Get
                Return EditControl?.MetaRuleSet
            End Get
        End Property
        ReadOnly Property SyncronizationKey As String Implements IMetaEditControl.SyncronizationKey
            Get
                If EditControl Is Nothing Then Return String.Empty
                Return EditControl.SyncronizationKey
            End Get
        End Property
        ''' <summary>
        ''' Also reachable through the IMetaEditControl implementation below; both forward to the
        ''' editor, so an instance without an editor does nothing.
        ''' </summary>
        Friend Sub AfterInitialize()
            EditControl?.AfterInitialize()
        End Sub
        Public Sub RemoveFromParent() Implements IMetaEditControl.RemoveFromParent
            EditControl?.RemoveFromParent()
        End Sub
        Private Sub IMetaEditControl_AfterInitialize() Implements Unique.Framework.MetaAssoc.Client.IMetaEditControl.AfterInitialize
            EditControl?.AfterInitialize()
        End Sub
        Public Function TryApplyValue(e As ApplyValueEventArgs) As Boolean Implements IMetaEditControl.TryApplyValue
            ' With no editor, the Nothing from the null-conditional call becomes False, so the
            ' caller moves on to the next ModelControl.
            Return (EditControl?.TryApplyValue(e)).GetValueOrDefault
        End Function
        Public Sub ApplyNewRecordValues(e As InitNewRecordEventArgs) Implements IMetaEditControl.ApplyNewRecordValues
            EditControl?.ApplyNewRecordValues(e)
        End Sub
    End Class
End Class
