Imports Infragistics.Win.UltraWinGrid
Imports Unique.Utilities
Imports CAIRS.ControlUtilities.Generic
Imports CAIRS.ControlUtilities.GridTreeController

''' <summary>
''' A data form that lists the records of one action set (its List action), e.g. the records
''' related to the record of an edit window: a tree list (UniqueGridTreeController) on its grid,
''' with a search box, loaded for a parent record (LoadData) or with given criteria (LoadList),
''' edited in the list when the action set allows it and saved with the window (IStandardDataForm),
''' or opened in the records' edit window.
''' </summary>
Public Class FrmGenericListDetails
    Inherits CAIRSDetailsFormBase
    Implements IStandardDataForm

    ''' <summary>Raised when the form created the tree of its list (before it loads).</summary>
    Public Event TreeControllerCreated(ByVal treeController As UniqueGridTreeController)
    ''' <summary>A row was added to the list's tree (the owner fills in e.g. the parent record's GUID).</summary>
    Public Event AfterRowAdded(ByVal sender As Object, ByVal e As UniqueGridTreeController.AfterRowAddedEventArgs)
    Public Event BeforeCellUpdated(ByVal sender As Object, ByVal e As UniqueGridTreeController.BeforeCellUpdateEventArgs)

    Protected m_actionSet As UniqueActionSet
    Protected WithEvents m_treeController As UniqueGridTreeController
    Protected Friend allowEdit As Boolean
    Private ReadOnly m_showSearch As Boolean
    Private m_searchGuid As Guid
    Private m_customParameters As List(Of UniqueModelStateItem)
    Private m_loadedDataSet As DataSet
    Friend WithEvents GridControl1 As GridControl
    Friend WithEvents GridSearchControl1 As GridSearchControl

    ''' <summary>Called when the form closes (e.g. to reload the list that opened it).</summary>
    Public Property CloseCallBackDelegate As FrmGenericEditMain.Callback

    Public Sub New()
        Me.New(Nothing, False, True)
    End Sub

    ''' <summary>p_allowEdit lets the user edit the rows in the list; showSearch shows the search box.</summary>
    Public Sub New(ByVal p_actionSet As UniqueActionSet, ByVal p_allowEdit As Boolean, ByVal showSearch As Boolean)
        MyBase.New()
        m_actionSet = p_actionSet
        allowEdit = p_allowEdit
        m_showSearch = showSearch
        GridControl1 = New GridControl With {.Name = "GridControl1", .Dock = DockStyle.Fill}
        GridSearchControl1 = New GridSearchControl With {.Name = "GridSearchControl1", .Dock = DockStyle.Top, .Height = 36, .Visible = showSearch}
        Me.Controls.Add(GridControl1)
        Me.Controls.Add(GridSearchControl1)
        If p_actionSet IsNot Nothing Then
            Me.Text = If(p_actionSet.CustomCaption, Me.Text)
            GridSearchControl1.BannerLabelText = p_actionSet.CustomCaption
            GridSearchControl1.BannerImage = p_actionSet.ImageForBanner
        End If
    End Sub

#Region "Properties"

    Public Property FormDisplayOption As Long

    ''' <summary>
    ''' When set, the list is not reloaded after a record added from it was saved (the host form
    ''' reloads its lists itself); records edited from it still reload it.
    ''' </summary>
    Public Property SkipReloadOnNew As Boolean
    Private m_editingNewRecord As Boolean

    ''' <summary>The parent record the list was loaded for.</summary>
    Public ReadOnly Property SearchGuid As Guid
        Get
            Return m_searchGuid
        End Get
    End Property

    Public ReadOnly Property TreeController As UniqueGridTreeController
        Get
            Return m_treeController
        End Get
    End Property

    Public Overridable ReadOnly Property HasChanges As Boolean Implements ICAIRSDataForm.HasChanges
        Get
            Return m_treeController IsNot Nothing AndAlso m_treeController.HasChanges
        End Get
    End Property

    ''' <summary>The field of a row with the record's key (the first GUID column of the list).</summary>
    Public Overridable Function GuidFieldNameInGrid() As String
        Dim ds As DataSet = If(m_treeController IsNot Nothing, m_treeController.PrimaryDataSet, m_loadedDataSet)
        If ds Is Nothing OrElse ds.Tables.Count = 0 Then Return String.Empty
        Dim col As DataColumn = ds.Tables(0).Columns.Cast(Of DataColumn).FirstOrDefault(Function(c) c.DataType Is GetType(Guid))
        Return If(col Is Nothing, String.Empty, col.ColumnName)
    End Function

#End Region

#Region "Tree"

    ''' <summary>The tree of the action set on the grid.</summary>
    Protected Overridable Function CreateTreeController(ByVal grid As UltraGrid, ByVal p_actionSet As UniqueActionSet) As UniqueGridTreeController
        Dim tree As New UniqueGridTreeController(grid, p_actionSet)
        CreateTreeController_AfterTreeControllerCreated(tree, p_actionSet)
        Return tree
    End Function

    ''' <summary>Sets the tree up after it was created (child bands, options); the base list has nothing to add.</summary>
    Protected Overridable Sub CreateTreeController_AfterTreeControllerCreated(ByVal treeController As UniqueGridTreeController, ByVal p_actionSet As UniqueActionSet)
    End Sub

    ''' <summary>Runs before the tree of an earlier load is disposed.</summary>
    Protected Overridable Sub BeforeDisposeTreeController()
    End Sub

    Private Sub NewTreeController()
        If m_treeController IsNot Nothing Then
            BeforeDisposeTreeController()
            m_treeController.Dispose()
        End If
        m_treeController = CreateTreeController(GridControl1.UltraGrid, m_actionSet)
        RaiseEvent TreeControllerCreated(m_treeController)
    End Sub

#End Region

#Region "Loading"

    ''' <summary>Loads the records of a parent record (Guid.Empty: all of them).</summary>
    Public Overridable Function LoadData(ByVal searchGuid As Guid) As Boolean Implements IStandardReadOnlyDataForm.LoadData
        m_searchGuid = searchGuid
        m_customParameters = Nothing
        Return LoadList()
    End Function

    ''' <summary>Loads the list with the parent record and criteria of the last load.</summary>
    Public Overridable Function LoadList() As Boolean
        Return LoadTree()
    End Function

    ''' <summary>
    ''' Loads the records the criteria select (and the parent record's, when one was given). It does not
    ''' come back through LoadList(): the forms that override LoadList() hand their criteria on here.
    ''' </summary>
    Public Overridable Function LoadList(ByVal customParameters As List(Of UniqueModelStateItem)) As Boolean
        m_customParameters = customParameters
        Return LoadTree()
    End Function

    ''' <summary>A new tree, loaded with the criteria and the parent record of the last load.</summary>
    Private Function LoadTree() As Boolean
        Try
            NewTreeController()
            If Not m_treeController.LoadData(m_customParameters, m_searchGuid) Then Return False
            Return LoadList_AfterDataLoaded()
        Catch ex As Exception
            GridControl1.ClearGridContents("An error occurred while loading the data for this form", True)
            DisplayMessage.ShowErrorForm(Me, ex)
            Return False
        End Try
    End Function

    ''' <summary>Loads the records of a parent; useToLimitDropdownResults also limits the rows' drop-downs to the parent.</summary>
    Public Overridable Function LoadList(ByVal searchGuid As Guid, ByVal useToLimitDropdownResults As Boolean) As Boolean
        m_searchGuid = searchGuid
        m_customParameters = Nothing
        If useToLimitDropdownResults Then m_customParameters = New List(Of UniqueModelStateItem) From {UniqueModelStateItem.CreateForConstant("LimitDropdownGUID", searchGuid)}
        Return LoadList()
    End Function

    ''' <summary>Shows a DataSet that was loaded already (read-only).</summary>
    Public Overridable Function LoadList(ByVal ds As DataSet) As Boolean
        m_loadedDataSet = ds
        GridControl1.InitControl(ds)
        Return LoadList_AfterDataLoaded()
    End Function

    ''' <summary>Loads the records of a list ModelState.</summary>
    Public Overridable Function LoadList(ByVal modelState As ModelState) As Boolean
        GridControl1.InitControl(modelState)
        m_loadedDataSet = GridControl1.GridDataset
        If GridControl1.LoadException IsNot Nothing Then Return False
        Return LoadList_AfterDataLoaded()
    End Function

    Public Overridable Sub LoadListAsync()
        LoadListAsync(m_searchGuid)
    End Sub

    Public Overridable Sub LoadListAsync(ByVal searchGuid As Guid)
        m_searchGuid = searchGuid
        m_customParameters = Nothing
        NewTreeController()
        m_treeController.LoadDataAsync(New List(Of UniqueModelStateItem), searchGuid)
    End Sub

    Public Overridable Sub LoadListAsync(ByVal customParameters As List(Of UniqueModelStateItem))
        m_customParameters = customParameters
        NewTreeController()
        m_treeController.LoadDataAsync(customParameters)
    End Sub

    Public Overridable Sub LoadListAsync(ByVal modelState As ModelState)
        GridControl1.InitControl(modelState, allowEdit, True, False)
        GridControl1.LoadDataAsync()
    End Sub

    Private Sub m_treeController_AfterDataLoaded(ByVal sender As Object, ByVal e As UniqueGridTreeController.DataLoadedEventArgs) Handles m_treeController.AfterDataLoaded
        If e.LoadedAsync Then LoadList_AfterDataLoaded()
    End Sub

    ''' <summary>Runs after the list loaded: the search box is set up for it.</summary>
    Protected Overridable Function LoadList_AfterDataLoaded() As Boolean
        Return LoadList_InitSearchControl()
    End Function

    Protected Overridable Function LoadList_InitSearchControl() As Boolean
        If Not m_showSearch Then Return True
        If m_treeController IsNot Nothing Then
            GridSearchControl1.InitControl(m_treeController, False)
        Else
            GridSearchControl1.InitControl(GridControl1, "", True, Not allowEdit)
        End If
        Return True
    End Function

    ''' <summary>Empties the search box (a new load shows every record).</summary>
    Protected Overridable Sub ClearSearchControl()
        GridSearchControl1.TableToSearch = Nothing
        GridSearchControl1.TableSearchResults = Nothing
    End Sub

    ''' <summary>Loads the list again with the criteria of the last load.</summary>
    Public Overridable Function ReloadData() As Boolean
        ClearSearchControl()
        If m_treeController IsNot Nothing Then Return m_treeController.ReloadData()
        If m_loadedDataSet IsNot Nothing Then Return LoadList(m_loadedDataSet)
        Return LoadList()
    End Function

#End Region

#Region "Editing"

    ''' <summary>Saves the changes made in the list.</summary>
    Public Function SaveData() As Boolean Implements ICAIRSDataForm.SaveData
        If Not SaveList_BeforeSave() Then Return False
        Return DoSave()
    End Function

    ''' <summary>Checks the list before a save; False stops it.</summary>
    Protected Overridable Function SaveList_BeforeSave() As Boolean
        Return True
    End Function

    Protected Overridable Function DoSave() As Boolean
        If m_treeController Is Nothing OrElse Not m_treeController.HasChanges Then Return True
        Return m_treeController.SaveData()
    End Function

    ''' <summary>The action set the records open with in their edit window (the list's own).</summary>
    Protected Overridable Function EditRecordActionset() As UniqueActionSet
        Return m_actionSet
    End Function

    ''' <summary>The edit window of the list's records; it reloads the list after a save.</summary>
    Protected Overridable Function CreateNewEditForm() As FrmGenericEditMain
        Dim actions As UniqueActionSet = EditRecordActionset()
        If actions Is Nothing Then Return Nothing
        Return New FrmGenericEditMain(AddressOf CloseCallBack, actions, New ControlUtilities.UltraToolbar.ToolHelper(If(actions.CustomCaption, Me.Text), FormDisplayOption), Nothing)
    End Function

    ''' <summary>Opens the record of a row in the edit window.</summary>
    Public Overridable Sub EditRecord(ByVal rowManager As UniqueRowManager)
        If rowManager Is Nothing Then Exit Sub
        Dim field As String = GuidFieldNameInGrid()
        If field = String.Empty Then Exit Sub
        EditRecord_DoEdit(GuidHelper.ObjectToGuid(rowManager.RelatedUltraDataRow(field)))
    End Sub

    ''' <summary>Opens a record in the edit window; Guid.Empty opens the window on a new record.</summary>
    Public Overridable Sub EditRecord(ByVal recordGuid As Guid)
        If recordGuid <> Guid.Empty Then
            EditRecord_DoEdit(recordGuid)
            Exit Sub
        End If
        Dim frm As FrmGenericEditMain = CreateNewEditForm()
        m_editingNewRecord = True
        If frm IsNot Nothing Then frm.ShowAddNewForm()
    End Sub

    Protected Overridable Function EditRecord_DoEdit(ByVal recordGuid As Guid) As Boolean
        If recordGuid = Guid.Empty Then Return False
        m_editingNewRecord = False
        Dim frm As FrmGenericEditMain = CreateNewEditForm()
        If frm Is Nothing Then Return False
        Return frm.ShowForm(recordGuid)
    End Function

    Public Overrides Sub EditSelectedRecord()
        If m_treeController Is Nothing OrElse m_treeController.ActiveRowManager Is Nothing Then
            DisplayMessage.ShowMessage("Please select a record first.", MsgBoxStyle.Information)
            Exit Sub
        End If
        EditRecord(m_treeController.ActiveRowManager)
    End Sub

    ''' <summary>Deletes the selected rows (after the user agreed).</summary>
    Public Function DeleteSelectedRecord() As Boolean
        If m_treeController Is Nothing Then Return False
        Return m_treeController.DeleteSelectedRows(True)
    End Function

    ''' <summary>An edit window opened from the list saved: the list reloads.</summary>
    Public Overridable Sub CloseCallBack()
        If Me.IsDisposed Then Exit Sub
        If Not (SkipReloadOnNew AndAlso m_editingNewRecord) Then ReloadData()
        If CloseCallBackDelegate IsNot Nothing Then CloseCallBackDelegate.Invoke()
    End Sub

    Private Sub m_treeController_AfterRowAdded(ByVal sender As Object, ByVal e As UniqueGridTreeController.AfterRowAddedEventArgs) Handles m_treeController.AfterRowAdded
        RaiseEvent AfterRowAdded(sender, e)
    End Sub

    Private Sub m_treeController_BeforeCellUpdate(ByVal sender As Object, ByVal e As UniqueGridTreeController.BeforeCellUpdateEventArgs) Handles m_treeController.BeforeCellUpdate
        RaiseEvent BeforeCellUpdated(sender, e)
    End Sub

    Private Sub m_treeController_DoubleClickRow(ByVal sender As Object, ByVal e As UniqueGridTreeController.DoubleClickRowEventArgs) Handles m_treeController.DoubleClickRow
        If allowEdit Then Exit Sub
        EditRecord(e.RowManager)
    End Sub

#End Region

End Class
