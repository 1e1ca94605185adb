''' <summary>
''' Shows one report grid per pane of the parent edit form's current record layout, with one tab for
''' each pane. ShowLayout stores the record type key and calls RefreshCurrentLayout, which rebuilds
''' the tabs, makes the first pane current and then loads that pane's report for the parent's
''' current record GUID. Switching tabs finds the matching pane by key and reloads the grid, while
''' m_inRefresh stops that handler from reacting during a rebuild. Each path reaches the parent
''' through TryGetMainForm, which shows an error and returns Nothing when the form is not hosted in
''' a FrmGenericEditMain.
''' </summary>
Public Class FrmRecordLayoutTabDetail
    Inherits CAIRSDetailsFormBase
    Implements IRecordLayoutForm

    Private m_recordTypeKey As String
    ''' <summary>
    ''' Set while tabs are cleared and re-added, so ActiveTabChanging ignores the activations the
    ''' rebuild causes and a nested refresh returns at once.
    ''' </summary>
    Private m_inRefresh As Boolean

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' There is only one grid control, and each pane's report is loaded into it; the active tab
        ' only decides which pane key is used.
        CntCurrent = ReportGridControl1
        'Initialize
        ReportGridControl1.GridSearchControl1.BannerLabelText = String.Empty
    End Sub
#Region "Shared Interface Properties/Events"
    Public Sub ShowLayout() Implements IRecordLayoutForm.ShowLayout
        Dim settings As FrmGenericEditMain = Me.TryGetMainForm()
        If settings Is Nothing Then
            Return
        End If

        m_recordTypeKey = settings.PrimarySchemaMetadataKey
        Me.RefreshCurrentLayout()
    End Sub

    Public Sub RefreshCurrentLayout() Implements IRecordLayoutForm.RefreshCurrentLayout
        If m_inRefresh = True Then Exit Sub

        Try
            m_inRefresh = True
            Dim settings As FrmGenericEditMain = Me.TryGetMainForm
            If settings Is Nothing Then
                Return
            End If

            'Else, add the tabs as defined.  
            Dim pl As Unique.Meta.Record.PackagedLayout = settings.CurrentRecordLayout
            ' Leaving here still runs the Finally block but skips the load at the end, so the
            ' existing tabs and grid stay as they were.
            If pl Is Nothing OrElse pl.Layout Is Nothing OrElse pl.Layout.Panes Is Nothing Then
                Exit Sub
            End If

            Me.UltraTabControl1.Tabs.Clear()
            ' Reset so the loop can make the first pane current; with an empty pane list it stays
            ' Nothing, and LoadListAsync then exits on the empty key.
            CurrentPane = Nothing

            For Each pane As Unique.Meta.Record.Pane In pl.Layout.Panes
                Dim tab As Infragistics.Win.UltraWinTabControl.UltraTab = Me.UltraTabControl1.Tabs.Add(pane.MetadataKey, pane.Caption)
                ' Each refresh picks the first pane of the current layout and activates its tab.
                If CurrentPane Is Nothing Then
                    CurrentPane = pane
                    tab.Active = True
                End If
            Next
        Finally
            m_inRefresh = False
        End Try

        ' Runs only after the flag is cleared and only when the tabs were rebuilt, because each
        ' early exit inside the Try returns before reaching here.
        Me.LoadListAsyncCurrentRecord()
    End Sub

    Public Sub BeforeLayoutClosed() Implements IRecordLayoutForm.BeforeLayoutClosed
        Return
    End Sub

    Private Function TryGetMainForm() As FrmGenericEditMain
        Dim f As FrmGenericEditMain = TryCast(Me.ParentForm, FrmGenericEditMain)
        If f Is Nothing Then
            DisplayMessage.ShowErrorForm(Me, New ApplicationException("Unable to select the report.  Parent record information could not be loaded."), Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
            Return Nothing
        End If
        Return f
    End Function

    Private Sub LoadListAsyncCurrentRecord()
        Dim f As FrmGenericEditMain = TryGetMainForm()
        If f Is Nothing Then
            Exit Sub
        End If

        ' The parent's DetailFormGuidFieldValue identifies the record whose report is loaded.
        LoadListAsync(f.DetailFormGuidFieldValue)
    End Sub

#End Region
#Region "Report Methods"
    Private Property CurrentPane As Unique.Meta.Record.Pane
    Private Property CntCurrent As ReportGridControl
    Private WithEvents m_treePreview As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController
    Private Sub LoadListAsync(ByVal searchGuid As Guid)
        '1. Figure out the current grid
        Dim gridKey = CurrentPane?.MetadataKey
        If String.IsNullOrEmpty(gridKey) Then
            Exit Sub
        End If

        If CntCurrent Is Nothing Then
            DisplayMessage.Show("No current grid defined.  Unable to load data.")
            Exit Sub
        End If

        ' The grid is put in a wait state and its search is disabled until the load finishes;
        ' DataLoaded re-initialises the search control afterwards.
        CntCurrent.grdPickList.TurnOnWait()
        CntCurrent.GridSearchControl1.DisableSearch()

        ' The previous controller is destroyed before a new one is bound to the same grid, so each
        ' load uses a fresh controller.
        Unique.Utilities.ObjectHelper.DestroyObject(m_treePreview)
        m_treePreview = New CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController(
            CntCurrent.grdPickList.uGrid,
            New CAIRS.ControlUtilities.Generic.UniqueActionSet(Unique.Framework.SystemSetting.Data.ApplicationData.MetaHelper.GenerateReportActionKey, Nothing, Nothing, Nothing, Nothing, Nothing))
        Dim modelItemList As List(Of Unique.Utilities.UniqueModelStateItem) = Unique.Framework.SystemSetting.Data.ApplicationData.MetaHelper.BuildGenerateReportModelItemList(gridKey, m_recordTypeKey, Unique.Meta.Def.SystemMetadataCategory.RecordActivity)
        ' The current record's GUID is added as a constant named "GUID" to the model items built
        ' from the pane key and record type.
        modelItemList.Add(Unique.Utilities.UniqueModelStateItem.CreateForConstant("GUID", searchGuid))

        Me.m_treePreview.LoadDataAsync(modelItemList)
    End Sub

    Private Sub m_treePreview_DataLoaded(ByVal sender As Object, ByVal e As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController.DataLoadedEventArgs) Handles m_treePreview.DataLoaded
        ' The search control is bound to the controller that has just finished loading.
        CntCurrent.GridSearchControl1.InitControl(m_treePreview, False)
    End Sub

#End Region
#Region "Tabbing Methods"
    Private Sub UltraTabControl1_ActiveTabChanging(sender As Object, e As Infragistics.Win.UltraWinTabControl.ActiveTabChangingEventArgs) Handles UltraTabControl1.ActiveTabChanging
        ' During a refresh, the first tab's activation returns here, so that pane is not loaded
        ' twice.
        If m_inRefresh = True Then Exit Sub

        If e.Tab Is Nothing Then
            Exit Sub
        End If

        Dim settings As FrmGenericEditMain = Me.TryGetMainForm()
        If settings Is Nothing Then
            e.Cancel = True
            Exit Sub
        End If

        Dim pl As Unique.Meta.Record.PackagedLayout = settings.CurrentRecordLayout
        Dim panes As ObjectModel.ObservableCollection(Of Unique.Meta.Record.Pane) = pl?.Layout?.Panes
        If panes Is Nothing Then
            e.Cancel = True
            Exit Sub
        End If

        'else, figure out which pane is selected
        For Each p As Unique.Meta.Record.Pane In panes
            ' Tab keys were set from each pane's MetadataKey in RefreshCurrentLayout; if no pane
            ' matches, the change is cancelled and the previous tab stays active.
            If String.Equals(p.MetadataKey, e.Tab.Key) = True Then
                CurrentPane = p

                Me.LoadListAsyncCurrentRecord()
                Return
            End If
        Next

        'If got here, we could not figure out which pane to select
        e.Cancel = True
    End Sub

    Private Sub UltraTabControl1_ActiveTabChanged(sender As Object, e As Infragistics.Win.UltraWinTabControl.ActiveTabChangedEventArgs) Handles UltraTabControl1.ActiveTabChanged

    End Sub
#End Region

End Class
