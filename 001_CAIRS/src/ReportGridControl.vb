' Hosts a data grid beside a WPF report menu and keeps the two in step. The grid panel sits
' directly on the control until the first ShowReportList call. That call builds the menu inside an
' ElementHost and moves the grid into the left half of SplitContainer1. Report actions raised by
' the menu run through ReportMenuControl_ReportActionClicked. Some are handled locally, such as
' list edits, custom report forms, menu open/close and the export list, and the rest are forwarded
' to the enclosing report form or host. Collapse state, view state and pane widths are stored
' through SimpleSettingManager, so they carry over between sessions.
Imports CAIRS.ControlUtilities.Storage
Imports Unique.CAIRS.WPF.Areas.Reporting

Public Class ReportGridControl
    ''' <summary>
    ''' Setting keys for the persisted menu auto-collapse flag and the last non-Full view state.
    ''' Both are read in ShowReportList/AfterShowReportList and written by the action handler and
    ''' SetReportPanelState.
    ''' </summary>
    Const mc_ReportAutoCollapseSetting = "CustomReportAutoCollapse"
    Const mc_ReportViewStateSetting = "CustomReportViewState"
    Private m_elementHostReportList As System.Windows.Forms.Integration.ElementHost
    Private m_reportListControl As ReportMenuControl
    ''' <summary>
    ''' Shared across every instance, so setting it mutes splitter-driven width saving for all grids
    ''' at once, not just this one.
    ''' </summary>
    Public Shared Property SuspendStateUpdates As Boolean

    ''' <summary>
    ''' True while a ShowReportList overload is configuring the menu. Open/close menu actions raised
    ''' during that window are ignored so that loading the stored state does not write it back.
    ''' </summary>
    Private m_isInitializingReportControl As Boolean
    ''' <summary>
    ''' Shared so the debug note in AddReportToList appears at most once per process.
    ''' </summary>
    Private Shared m_hasShownDebugMessage As Boolean
    ''' <summary>
    ''' Set only by LinkExternalReportControl. It makes locally handled actions also reach the
    ''' hosting form.
    ''' </summary>
    Private m_propogateAllReportActions As Boolean

    Public Sub New()
        MyBase.New()
        Me.InitializeComponent()
        ' The split container stays hidden until a report menu exists. The grid panel is lifted
        ' out of it and placed directly on this control, so the grid alone fills the space.
        Me.SplitContainer1.Visible = False
        RemoveGridAndSearchFromParent()
        Me.Controls.Add(Me.pnlGrid)


    End Sub
    Private Sub RemoveGridAndSearchFromParent()
        pnlGrid.Parent.Controls.Remove(Me.pnlGrid)
    End Sub

    ''' <summary>
    ''' The parameterless overload reads its target from ReportMenuModel. A non-empty
    ''' PrimarySchemaKey replaces ParentKey and forces the record report group type. This method
    ''' assumes ReportMenuModel is already set, because CreateReportListControlIfMissing only
    ''' creates a model when the property is Nothing.
    ''' </summary>
    Friend Sub ShowReportList()
        ' Read before the flag is raised. If settings storage fails, the value falls back to True.
        Dim autocollapse As Boolean = LoadReportCollapsedState()

        Try
            m_isInitializingReportControl = True
            CreateReportListControlIfMissing()

            Dim parentKey As String = Me.ReportMenuModel.ParentKey
            Dim reportType As Unique.Meta.Def.SystemMetadataCategory = Me.ReportMenuModel.ReportType
            If Not String.IsNullOrEmpty(Me.ReportMenuModel.PrimarySchemaKey) Then
                parentKey = Me.ReportMenuModel.PrimarySchemaKey
                reportType = Unique.Meta.Def.SystemMetadataCategory.RecordReportGroup
            End If
            m_reportListControl.LoadReportList(parentKey, reportType, Nothing)
            With m_reportListControl.ViewModel
                .AutoCollapse = autocollapse
                .ViewVisibility = System.Windows.Visibility.Visible
                .ControlCaption = "Global Reports"
            End With
            Me.ReportSettingsControl1.Model = m_reportListControl.ViewModel
        Finally
            ' The Finally clears the guard even if loading fails. Without it, later open/close
            ' clicks would never be saved.
            m_isInitializingReportControl = False
        End Try

        AfterShowReportList()

    End Sub
    ''' <summary>
    ''' Same flow as the parameterless overload, but the caller supplies the parent key and report
    ''' type, and the optional primary table is passed through. The menu's view model is returned so
    ''' the caller can work with it directly.
    ''' </summary>
    Friend Function ShowReportList(ByVal parentKey As String, ByVal p_reportType As Unique.Meta.Def.SystemMetadataCategory, Optional ByVal p_ReportRecordPrimaryTable As String = Nothing) As ReportMenuViewModel
        Dim autocollapse As Boolean = LoadReportCollapsedState()

        Try
            m_isInitializingReportControl = True
            CreateReportListControlIfMissing()

            m_reportListControl.LoadReportList(parentKey, p_reportType, p_ReportRecordPrimaryTable)
            With m_reportListControl.ViewModel
                .AutoCollapse = autocollapse
                .ViewVisibility = System.Windows.Visibility.Visible
                .ControlCaption = "Global Reports"
            End With
            Me.ReportSettingsControl1.Model = m_reportListControl.ViewModel
        Finally
            m_isInitializingReportControl = False
        End Try

        AfterShowReportList()
        Return m_reportListControl.ViewModel
    End Function
    ''' <summary>
    ''' Loads the panes of a record layout instead of a report group. The view and configuration
    ''' options are hidden, and the caption reads "Layout Panes".
    ''' </summary>
    Friend Function ShowReportList(ByVal recordLayout As Unique.Meta.Record.PackagedLayout) As ReportMenuViewModel
        Dim autocollapse As Boolean = LoadReportCollapsedState()

        Try
            m_isInitializingReportControl = True
            CreateReportListControlIfMissing()

            m_reportListControl.LoadReportList(recordLayout)
            With m_reportListControl.ViewModel
                .AutoCollapse = autocollapse
                .ControlCaption = "Layout Panes"
                .ViewVisibility = System.Windows.Visibility.Collapsed
                .ConfigurationOptionVisibility = System.Windows.Visibility.Collapsed
            End With
            Me.ReportSettingsControl1.Model = m_reportListControl.ViewModel
        Finally
            m_isInitializingReportControl = False
        End Try

        AfterShowReportList()
        Return m_reportListControl.ViewModel
    End Function
    ''' <summary>
    ''' Restores the saved view state after any ShowReportList overload. The stored integer (default
    ''' 0) is cast to ReportMenuViewState. Any failure in loading or casting falls back to Partial,
    ''' and the panel is then sized for whichever state was applied.
    ''' </summary>
    Private Sub AfterShowReportList()

        Try
            Dim viewStateMgr As New ControlUtilities.Storage.SimpleSetting.SimpleSettingManager(Of Integer)(0)
            Dim newstate As ReportMenuViewState = CType(viewStateMgr.LoadSetting(mc_ReportViewStateSetting), ReportMenuViewState)
            m_reportListControl.ReportViewState = newstate
        Catch ex As Exception
            m_reportListControl.ReportViewState = ReportMenuViewState.Partial
        End Try
        SetReportPanelState(m_reportListControl.ReportViewState)
        pnlReport.Visible = True

    End Sub
    ''' <summary>
    ''' Runs its body at most once: later calls return early once a menu control exists, including
    ''' one supplied through LinkExternalReportControl. The ReportMenuModel is reused, or a new one
    ''' is created and stored in the property. Either way the control and the property share one
    ''' view model.
    ''' </summary>
    Private Sub CreateReportListControlIfMissing()
        If m_reportListControl IsNot Nothing Then
            Exit Sub
        End If

        Me.m_elementHostReportList = New System.Windows.Forms.Integration.ElementHost()
        m_reportListControl = New ReportMenuControl()
        If Me.ReportMenuModel Is Nothing Then
            Me.ReportMenuModel = New ReportMenuViewModel()

        End If
        ' The view model is assigned before the events are bound, because several handlers hang
        ' off ViewModel rather than the control.
        m_reportListControl.ViewModel = Me.ReportMenuModel
        BindReportListControlEvents()

        Me.pnlReport.SuspendLayout()
        Me.pnlReport.Controls.Add(Me.m_elementHostReportList)
        '
        'ElementHostReportList
        '
        Me.m_elementHostReportList.Location = New System.Drawing.Point(0, 0)
        ' Dock Fill makes the host take the panel's size, so the explicit Size only applies before
        ' layout runs.
        Me.m_elementHostReportList.Dock = DockStyle.Fill
        Me.m_elementHostReportList.Name = "ElementHostReportList"
        Me.m_elementHostReportList.Size = New System.Drawing.Size(350, 530)
        Me.m_elementHostReportList.TabIndex = 0
        Me.m_elementHostReportList.Text = "ElementHostReportList"
        Me.m_elementHostReportList.Child = m_reportListControl

        Me.pnlReport.ResumeLayout(False)


        'If our report settings are added, reattach the grid
        RemoveGridAndSearchFromParent()
        ' The grid panel moves from this control into the left split pane. The report panel then
        ' holds the right side, as sized by SetReportPanelState.
        SplitContainer1.Panel1.Controls.Add(pnlGrid)

        Me.SplitContainer1.Visible = True

    End Sub
    ''' <summary>
    ''' Mirrors BindReportListControlEvents handler for handler. RemoveHandler on a handler that was
    ''' never added does nothing in VB, so this is harmless on first use.
    ''' </summary>
    Private Sub UnbindReportListControlEvents()
        RemoveHandler m_reportListControl.ViewModel.ReportActionClicked, AddressOf ReportMenuControl_ReportActionClicked
        RemoveHandler m_reportListControl.ReportViewStateChanged, AddressOf ReportMenuControl_ReportViewStateChanged
        RemoveHandler m_reportListControl.ViewModel.ExternalIntegrationMetadataLoaded, AddressOf ReportMenuControl_ExternalIntegrationMetadataLoaded
        RemoveHandler m_reportListControl.ExcelButtonClicked, AddressOf ReportMenuControl_ExcelButtonClicked
        RemoveHandler ReportSettingsControl1.CloseReportSettings, AddressOf ReportSettingsControl_CloseReportSettings
    End Sub
    Private Sub BindReportListControlEvents()
        ' Unbinding first means repeated binding, whether from ReportMenuModel reassignment or
        ' linking, never subscribes a handler twice.
        UnbindReportListControlEvents()
        AddHandler m_reportListControl.ViewModel.ReportActionClicked, AddressOf ReportMenuControl_ReportActionClicked
        AddHandler m_reportListControl.ReportViewStateChanged, AddressOf ReportMenuControl_ReportViewStateChanged
        AddHandler m_reportListControl.ViewModel.ExternalIntegrationMetadataLoaded, AddressOf ReportMenuControl_ExternalIntegrationMetadataLoaded
        AddHandler m_reportListControl.ExcelButtonClicked, AddressOf ReportMenuControl_ExcelButtonClicked
        AddHandler ReportSettingsControl1.CloseReportSettings, AddressOf ReportSettingsControl_CloseReportSettings
    End Sub
    ''' <summary>
    ''' Lets a model with no visible menu still route report actions here. ReportMenuModel must be
    ''' set first, and the remove-then-add pattern keeps a single subscription.
    ''' </summary>
    Public Sub BindWithoutReportList()
        RemoveHandler ReportMenuModel.ReportActionClicked, AddressOf ReportMenuControl_ReportActionClicked
        AddHandler ReportMenuModel.ReportActionClicked, AddressOf ReportMenuControl_ReportActionClicked
    End Sub

    Private Function LoadReportCollapsedState() As Boolean
        Try
            ' The default True is what LoadSetting yields when nothing is stored.
            Dim viewStateMgr As New ControlUtilities.Storage.SimpleSetting.SimpleSettingManager(Of Boolean)(True)
            Return viewStateMgr.LoadSetting(mc_ReportAutoCollapseSetting)
        Catch ex As Exception
            Return True
        End Try
       
    End Function

    ''' <summary>
    ''' Called for Create actions. If a report with the same key is already listed, its config is
    ''' replaced and it is selected. It is then dropped from the list when its model says it should
    ''' not appear in this kind of group. Otherwise a new item is added, the list is sorted by
    ''' caption, and the new report is selected.
    ''' </summary>
    Friend Sub AddReportToList(ByVal e As Unique.CAIRS.WPF.Areas.Reporting.ReportActionArgs)
        'Where possible, reuse the favorite object.
        Dim selectedReport As Unique.CAIRS.WPF.Areas.Reporting.ReportItemViewModel = Nothing
        With m_reportListControl.ViewModel
            For Each itm As Unique.CAIRS.WPF.Areas.Reporting.ReportItemViewModel In .ReportList
                If itm.Key = e.Report.Key Then
                    itm.ReportConfig = e.FullConfig
                    ' The Select is rebuilt from the item's updated config, and the external
                    ' integration model from the original args is carried over. It re-enters the
                    ' dispatcher, which either adds the report to the export list or forwards it.
                    Dim newargs As New Unique.CAIRS.WPF.Areas.Reporting.ReportActionArgs(Unique.CAIRS.WPF.Areas.Reporting.Action.Select, itm.ReportConfig)
                    newargs.ExternalIntegrationModel = e.ExternalIntegrationModel
                    ReportMenuControl_ReportActionClicked(Me, newargs)
                    selectedReport = itm
                    Exit For
                End If
            Next
            If selectedReport IsNot Nothing Then
                If .ReportType = Unique.Meta.Def.SystemMetadataCategory.SchemaReportGroup Then
                    ' The report is still selected above even when it is removed here. Removal
                    ' only keeps menus limited to reports flagged for that group type.
                    If Not selectedReport.ReportModel.ShowInMenu Then
                        .ReportList.Remove(selectedReport)
                    End If
                ElseIf .ReportType = Unique.Meta.Def.SystemMetadataCategory.RecordReportGroup Then
                    If Not selectedReport.ReportModel.ShowOnRecord Then
                        .ReportList.Remove(selectedReport)
                    End If
                ElseIf .ReportType = Unique.Meta.Def.SystemMetadataCategory.VirtualReportGroup Then
                    'Do nothing
                ElseIf Main.DebugMode Then
                    If Not m_hasShownDebugMessage Then
                        m_hasShownDebugMessage = True
                        DisplayMessage.Show("DEBUG NOTE: No manage report list found on add.")
                    End If
                End If
            Else
              

                'Simply refresh the collection, since the VM will not match
                Dim newCol As List(Of Unique.CAIRS.WPF.Areas.Reporting.ReportItemViewModel) = m_reportListControl.ViewModel.ReportList.ToList
                newCol.Add(Unique.CAIRS.WPF.Areas.Reporting.ReportItemViewModel.NewForReport(e.FullConfig))

                'Apply sorting
                Dim sortedCollection = From item In newCol.OrderBy(Function(item) item.Caption) _
                    Let initializedItem = item _
                    Select initializedItem
                ' Assigning a fresh ObservableCollection replaces the whole list instead of
                ' raising one add notification.
                m_reportListControl.ViewModel.ReportList = New System.Collections.ObjectModel.ObservableCollection(Of Unique.CAIRS.WPF.Areas.Reporting.ReportItemViewModel)  _
                    (sortedCollection)

                Dim newargs As Unique.CAIRS.WPF.Areas.Reporting.ReportActionArgs = e.Clone(Unique.CAIRS.WPF.Areas.Reporting.Action.Select)
                ReportMenuControl_ReportActionClicked(Me, newargs)

            End If
        End With


    End Sub
    ''' <summary>
    ''' Only the first item whose key matches is removed. It is deselected first so no selection
    ''' points at an item that is gone. A key that is not in the list changes nothing.
    ''' </summary>
    Friend Sub RemoveReportFromList(ByVal p_report As Unique.Meta.Report.Report)

        With m_reportListControl.ViewModel
            Dim existing = .IndexFavoriteList

            Dim selectedReport As Unique.CAIRS.WPF.Areas.Reporting.ReportItemViewModel = Nothing
            For Each itm In .ReportList
                If itm.Key = p_report.Key Then
                    selectedReport = itm
                    Exit For
                End If
            Next
            If selectedReport IsNot Nothing Then
                selectedReport.IsSelected = False
                .ReportList.Remove(selectedReport)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Adopts a menu control owned elsewhere instead of building one. It is not placed in this
    ''' control's panels, but its events are bound here. From then on every action handled locally
    ''' is also forwarded, and CreateReportListControlIfMissing will no longer create a control.
    ''' </summary>
    Public Sub LinkExternalReportControl(ByVal cntReport As ReportMenuControl)
        Me.m_propogateAllReportActions = True
        m_reportListControl = cntReport
        BindReportListControlEvents()
    End Sub
    ''' <summary>
    ''' Central dispatcher for menu actions. List edits, custom report forms and menu open/close are
    ''' handled here and then forwarded only when m_propogateAllReportActions is set. A Select while
    ''' the export settings panel is showing adds the report to the export list. Every other action
    ''' goes to the form or host, and an error is shown if neither exists. Exceptions are shown to
    ''' the user rather than rethrown.
    ''' </summary>
    Public Sub ReportMenuControl_ReportActionClicked(ByVal sender As Object, ByVal e As Unique.CAIRS.WPF.Areas.Reporting.ReportActionArgs)
        Try

            Dim myForm As Form = Me.FindForm

            If e.Action = Action.Create Then
                AddReportToList(e)
            ElseIf e.Action = Unique.CAIRS.WPF.Areas.Reporting.Action.CreateCustomReport Then
                ' The custom report flows are given this method as their callback, so actions they
                ' raise come back through this same dispatch.
                UICore.GlobalCustomReport.BeginCreateCustomReport(Me.m_reportListControl.ViewModel.ParentKey, _
                    Me.m_reportListControl.ViewModel.ReportType, _
                    AddressOf Me.ReportMenuControl_ReportActionClicked, e)
            ElseIf e.Action = Unique.CAIRS.WPF.Areas.Reporting.Action.ImportCustomReport Then
                UICore.GlobalCustomReport.BeginImportCustomReport(Me.m_reportListControl.ViewModel.ParentKey, _
                    Me.m_reportListControl.ViewModel.ReportType, _
                    AddressOf Me.ReportMenuControl_ReportActionClicked)
            ElseIf e.Action = Unique.CAIRS.WPF.Areas.Reporting.Action.EditCustomReport Then
                Dim EditReportForm As New Unique.CAIRS.WPF.Areas.Reporting.FrmCustomReport(AddressOf Me.ReportMenuControl_ReportActionClicked)
                EditReportForm.ShowExisting(e.Report, e.FullConfig.MenuKey, e.FullConfig.ReportType)

            ElseIf e.Action = Unique.CAIRS.WPF.Areas.Reporting.Action.CopyCustomReport Then
                Dim CopyReportForm As New Unique.CAIRS.WPF.Areas.Reporting.FrmCustomReport(AddressOf Me.ReportMenuControl_ReportActionClicked)
                CopyReportForm.ShowForCopy(e.Report.Key, Me.m_reportListControl.ViewModel.ParentKey, Me.m_reportListControl.ViewModel.ReportType)
            ElseIf e.Action = Unique.CAIRS.WPF.Areas.Reporting.Action.CloseReportMenu Then
                ' Skipped during ShowReportList so that applying the stored collapse flag does not
                ' save it back. Closing the menu stores False for auto-collapse; opening it stores
                ' True.
                If Me.m_isInitializingReportControl Then
                    Exit Sub
                End If
                Dim autocollapse As New ControlUtilities.Storage.SimpleSetting.SimpleSettingManager(Of Boolean)(False)
                autocollapse.SaveSetting(mc_ReportAutoCollapseSetting, False)
            ElseIf e.Action = Unique.CAIRS.WPF.Areas.Reporting.Action.OpenReportMenu Then
                If Me.m_isInitializingReportControl Then
                    Exit Sub
                End If
                Dim autocollapse As New ControlUtilities.Storage.SimpleSetting.SimpleSettingManager(Of Boolean)(True)
                autocollapse.SaveSetting(mc_ReportAutoCollapseSetting, True)
            ElseIf e.Action = Action.Delete Then
                RemoveReportFromList(e.Report)
            ElseIf e.Action = Action.Select AndAlso Me.pnlReportSettings.Visible Then
                GlobalReportAddToExportList(e)
                Exit Sub
            Else
                If Not PropogateReportActionClicked(myForm, sender, e) Then
                    DisplayMessage.ShowErrorForm(myForm, New ApplicationException("Unable to select the report.  Menu reference not found."), Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
                End If
                Exit Sub
            End If

            If Me.m_propogateAllReportActions Then
                PropogateReportActionClicked(myForm, sender, e)
            End If
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me.FindForm, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        End Try


    End Sub

    ''' <summary>
    ''' Prefers a form implementing IGlobalReportForm, closing the menu only when
    ''' AutoCloseReportList allows. Otherwise it uses the nearest IReportHost and calls
    ''' CloseReportList regardless of that property. It returns False when neither receiver is
    ''' found, which callers use to decide whether to show an error.
    ''' </summary>
    Private Function PropogateReportActionClicked(ByVal myForm As Form, ByVal sender As Object, ByVal e As Unique.CAIRS.WPF.Areas.Reporting.ReportActionArgs) As Boolean
        Dim curForm As IGlobalReportForm = TryCast(myForm, IGlobalReportForm)
        If curForm IsNot Nothing Then
            DoAutoCloseReportList()
            curForm.ReportActionClicked(sender, e)
            Return True
        End If

        Dim myHost As IReportHost = ResolveReportHost(myForm, sender)
        If myHost IsNot Nothing Then
            CloseReportList()
            myHost.ReportActionClicked(e)
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Walks up the parent chain from this control's parent. When the walk runs past the top,
    ''' reading Parent on Nothing throws, and the catch falls back to the form itself, which may
    ''' also be Nothing.
    ''' </summary>
    Private Function ResolveReportHost(ByVal myForm As Form, ByVal sender As Object) As IReportHost
        Try
            Dim ctl As Control = Me.Parent
            Do
                Dim parent As IReportHost = TryCast(ctl, IReportHost)
                If parent IsNot Nothing Then Return parent
                ctl = ctl.Parent
            Loop
        Catch ex As Exception
            Return TryCast(myForm, IReportHost)
        End Try
    End Function

    Public ReadOnly Property ExternalIntegrationModel As Unique.Meta.Report.ExternalIntegrationSet
        Get
            ' Requires the menu control to exist. It is only reached from handlers bound after
            ' creation or linking.
            Return m_reportListControl.ViewModel.ExternalIntegrationModel
        End Get
    End Property

    Private m_ReportMenuModel As Unique.CAIRS.WPF.Areas.Reporting.ReportMenuViewModel
    Public Property ReportMenuModel As Unique.CAIRS.WPF.Areas.Reporting.ReportMenuViewModel
        Get
            Return Me.m_ReportMenuModel
        End Get
        Set(ByVal value As Unique.CAIRS.WPF.Areas.Reporting.ReportMenuViewModel)
            m_ReportMenuModel = value

            ' With no menu control yet, only the field changes. The new model is picked up when
            ' CreateReportListControlIfMissing runs.
            If m_reportListControl IsNot Nothing Then
                ' The events bound in BindReportListControlEvents are moved from the old view model
                ' to the new one.
                If m_reportListControl.ViewModel IsNot Nothing Then
                    UnbindReportListControlEvents()
                End If
                m_reportListControl.ViewModel = value
                If value IsNot Nothing Then
                    ' Binding is skipped for Nothing, because the handlers attach to members of
                    ' ViewModel.
                    BindReportListControlEvents()
                End If
            End If
        End Set
    End Property

    Public Event ExternalIntegrationMetadataLoaded As EventHandler
    Private Sub ReportMenuControl_ExternalIntegrationMetadataLoaded(ByVal sender As Object, ByVal e As System.EventArgs)
        RaiseEvent ExternalIntegrationMetadataLoaded(sender, e)
    End Sub

    Private Sub ReportMenuControl_ReportViewStateChanged(ByVal sender As Object, ByVal e As Unique.CAIRS.WPF.Areas.Reporting.ReportViewStateChangedEventArgs)
        SetReportPanelState(e.NewState)
    End Sub

    Private Sub ReportMenuControl_ExcelButtonClicked(ByVal sender As Object, ByVal e As System.EventArgs)
        UpdateExcelSettingsVisibility()
    End Sub

    Private Sub ReportSettingsControl_CloseReportSettings(ByVal sender As Object, ByVal e As System.EventArgs)
        UpdateExcelSettingsVisibility()
    End Sub

    ''' <summary>
    ''' Switches the view between the grid and the export settings panel. The panel's current
    ''' visibility decides the direction, so each call flips it. Nothing happens when the menu has
    ''' no external integration model. The model's IsReportGroupVisible flag follows the settings
    ''' panel.
    ''' </summary>
    Private Sub UpdateExcelSettingsVisibility()
        If ExternalIntegrationModel Is Nothing Then Exit Sub
        Dim requestvisible As Boolean = Not pnlReportSettings.Visible
        If requestvisible Then
            pnlReportSettings.Dock = System.Windows.Forms.DockStyle.Fill
            pnlReportSettings.Visible = True
            pnlGrid.Visible = False
        Else
            pnlGrid.Visible = True
            pnlReportSettings.Visible = False
        End If
        ReportMenuModel.IsReportGroupVisible = requestvisible
    End Sub

    Private Sub GlobalReportAddToExportList(ByVal e As Unique.CAIRS.WPF.Areas.Reporting.ReportActionArgs)
        ReportSettingsControl1.AddReport(e.Report)
    End Sub

    ''' <summary>
    ''' True once a menu control has been created or linked. CloseReportList and the width logic
    ''' depend on this.
    ''' </summary>
    Public ReadOnly Property SupportsCustomReporting() As Boolean
        Get
            Return m_reportListControl IsNot Nothing
        End Get
    End Property
    Public Property AutoCloseReportList As Boolean = True
    Private Sub DoAutoCloseReportList()
        If Not AutoCloseReportList Then Exit Sub

        CloseReportList()
    End Sub

    ''' <summary>
    ''' Acts only on a Partial menu whose model has AutoCollapse set, switching it to Full. For
    ''' example, Partial with AutoCollapse True becomes Full, while Collapsed, or Partial with
    ''' AutoCollapse False, is left as is.
    ''' </summary>
    Public Sub CloseReportList()
        If Not SupportsCustomReporting Then Exit Sub
        Dim oldstate As ReportMenuViewState = m_reportListControl.ReportViewState
        If oldstate <> ReportMenuViewState.Partial Then
            'Do nothing
        ElseIf m_reportListControl.ViewModel.AutoCollapse Then
            m_reportListControl.ReportViewState = ReportMenuViewState.Full
        End If
    End Sub

    ''' <summary>
    ''' Sizes the report pane and positions the splitter, then saves non-Full states. The width
    ''' comes from the menu control's current ReportViewState, not from newState, so that state has
    ''' to be set before this runs.
    ''' </summary>
    Private Sub SetReportPanelState(ByVal newState As ReportMenuViewState)
        Dim listWidth As Integer = ResolvedReportWidth
        Dim parentHeight As Integer = pnlReport.Parent.Size.Height
        pnlReport.Parent.Size = New System.Drawing.Size(listWidth, parentHeight)
        ' The splitter goes where the right pane equals the list width. For example, a 1000-wide
        ' container, a 350 list and a 4-pixel splitter give a distance of 646.
        Dim newSplitDistance As Integer = Me.SplitContainer1.Width - listWidth - Me.SplitContainer1.SplitterWidth
        SplitContainer1.SplitterDistance = newSplitDistance

        If newState = ReportMenuViewState.Full Then
            'Do not <save> this value, because we always want to start with a collapsed report pane or else the selected object will be hidden
        Else
            Try
                Dim viewStateMgr As New ControlUtilities.Storage.SimpleSetting.SimpleSettingManager(Of Integer)(0)
                viewStateMgr.SaveSetting(mc_ReportViewStateSetting, newState)
            Catch ex As Exception
                ' Save failures are reported at most once per process, and only in debug mode.
                If Not m_showedPanelStateSaveError Then
                    m_showedPanelStateSaveError = True
                    If Main.DebugMode Then
                        DisplayMessage.ShowErrorForm(Nothing, New ApplicationException("Unable to save report panel view state, possibly due to a security issue.", ex), Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
                    End If
                End If
            End Try
        End If
    End Sub



    ''' <summary>
    ''' Shared, so one failure silences the message for every instance.
    ''' </summary>
    Private Shared m_showedPanelStateSaveError As Boolean

    Const mc_GlobalReportCollapsedWidth = "GlobalReportCollapsedWidth"

    ''' <summary>
    ''' Lazily loaded caches of the two stored pane widths. Nothing means the stored value has not
    ''' been read yet.
    ''' </summary>
    Private m_CollapsedReportWidth As System.Nullable(Of Integer)
    Const mc_GlobalReportPartialWidth = "GlobalReportPartialWidth"
    Private m_PartialReportWidth As System.Nullable(Of Integer)

    ''' <summary>
    ''' Partial uses the partial width, and every other state, Full included, uses the collapsed
    ''' width. Setting it updates the width for whichever state is current.
    ''' </summary>
    Private Property ResolvedReportWidth As Integer
        Get
            If m_reportListControl.ReportViewState = ReportMenuViewState.Partial Then
                Return PartialReportWidth
            Else
                Return CollapsedReportWidth
            End If
        End Get
        Set(ByVal value As Integer)
            If m_reportListControl.ReportViewState = ReportMenuViewState.Partial Then
                PartialReportWidth = value
            Else
                CollapsedReportWidth = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' A new manager is created on each call. Its default applies only when nothing is stored under
    ''' the key.
    ''' </summary>
    Private Function GetReportWidthSetting(ByVal defaultValue As Integer) As SimpleSetting.SimpleSettingManager(Of Integer)
        Return New SimpleSetting.SimpleSettingManager(Of Integer)(defaultValue)
    End Function

    Private Function GetCollapsedSetting() As SimpleSetting.SimpleSettingManager(Of Integer)
        Return GetReportWidthSetting(35)
    End Function
    Private Property CollapsedReportWidth As Integer
        Get
            If Not m_CollapsedReportWidth.HasValue Then
                ' Default 35, with 25 as a minimum. For example, a stored 10 is read as 25, and a
                ' missing value becomes 35.
                m_CollapsedReportWidth = Math.Max(GetCollapsedSetting.LoadSetting(mc_GlobalReportCollapsedWidth), 25)
            End If
            Return m_CollapsedReportWidth.Value
        End Get
        Set(ByVal value As Integer)
            ' Comparing through the getter loads the cache first, so an unchanged width causes no
            ' write to settings.
            If CollapsedReportWidth <> value Then
                m_CollapsedReportWidth = value
                GetCollapsedSetting.SaveSetting(mc_GlobalReportCollapsedWidth, value)
            End If
        End Set
    End Property

    Private Function GetPartialSetting() As SimpleSetting.SimpleSettingManager(Of Integer)
        Return GetReportWidthSetting(350)
    End Function
    Private Property PartialReportWidth As Integer
        Get
            If Not m_PartialReportWidth.HasValue Then

                ' Default 350, with 50 as a minimum. For example, a stored 30 becomes 50.
                m_PartialReportWidth = Math.Max(GetPartialSetting.LoadSetting(mc_GlobalReportPartialWidth), 50)
            End If
            Return m_PartialReportWidth.Value
        End Get
        Set(ByVal value As Integer)
            If PartialReportWidth <> value Then
                m_PartialReportWidth = value
                GetPartialSetting.SaveSetting(mc_GlobalReportPartialWidth, value)
            End If
        End Set
    End Property

  

    ''' <summary>
    ''' Records the pane width after the user drags the splitter, under whichever state is current.
    ''' The Nothing check matters because the splitter can move before any menu exists, and
    ''' ResolvedReportWidth reads the control's state.
    ''' </summary>
    Private Sub SplitContainer1_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles SplitContainer1.SplitterMoved
        If SuspendStateUpdates Then Exit Sub 'Do not raise updates when being unloaded.
        If m_reportListControl Is Nothing Then Exit Sub
        Try
            ' The report pane's parent is the right split panel, so its width is the list width
            ' that SetReportPanelState later reapplies.
            Dim listWidth As Integer = Me.pnlReport.Parent.Width
            Me.ResolvedReportWidth = listWidth
        Catch ex As Exception
            If Main.DebugMode Then
                DisplayMessage.ShowErrorForm(Nothing, New Exception("(DEBUG Message) - Unable to track report list width.  The preference could not be saved.", ex), Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
            End If

            'Do nothing, we don't care if it fails quietly and silently suppress the message.
        End Try
    End Sub

    ''' <summary>
    ''' Resets the grid's search box with no target.
    ''' </summary>
    Public Sub ClearSearchControl()
        GridSearchControl1.InitControl(Nothing, "", False, True)
    End Sub

    ''' <summary>
    ''' These Focus and Toggle helpers do nothing until a menu control has been created or linked.
    ''' </summary>
    Friend Sub FocusOnCustomReportList()
        If m_reportListControl Is Nothing Then Exit Sub
        m_reportListControl.FocusOnCustomReportList()
    End Sub

    Friend Sub FocusOnDefaultViewList()
        If m_reportListControl Is Nothing Then Exit Sub
        m_reportListControl.FocusOnDefaultViewList()
    End Sub
    Public Sub ToggleGlobalReports()
        If Me.m_reportListControl Is Nothing Then Exit Sub
        ' Any state other than Partial, including Full, switches to Partial. Partial switches to
        ' Collapsed.
        If m_reportListControl.ReportViewState = ReportMenuViewState.Partial _
            Then m_reportListControl.ReportViewState = ReportMenuViewState.Collapsed _
        Else m_reportListControl.ReportViewState = ReportMenuViewState.Partial
    End Sub

    Public Sub ToggleCustomReports()
        If Me.m_reportListControl Is Nothing Then Exit Sub
        m_reportListControl.ToggleCustomReports()
    End Sub

    Public Sub ToggleDefaultViews()
        If Me.m_reportListControl Is Nothing Then Exit Sub
        m_reportListControl.ToggleDefaultViews()
    End Sub

End Class
