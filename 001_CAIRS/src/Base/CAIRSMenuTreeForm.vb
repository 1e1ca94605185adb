Imports Infragistics.Win.UltraWinGrid
Imports Unique.Utilities
Imports CAIRS.ControlUtilities.Generic
Imports CAIRS.ControlUtilities.GridTreeController

''' <summary>
''' A list form whose list is a tree (UniqueGridTreeController on the form's grid): the records of
''' the list action, with child bands that the form adds (CreateTreeControllerChildBands), loaded
''' in the background, searched with the form's search criteria, and grouped by the view the user
''' picks. A view may also load another list action (InitForm with its key).
''' </summary>
Public Class CAIRSMenuTreeForm
    Inherits CAIRSMenuListForm

    ''' <summary>The key of the view that shows the list with the basic search criteria.</summary>
    Protected Const mc_BasicViewKey As String = "Basic Lookup"
    ''' <summary>The view that groups the list by the columns the user drags into the group-by area.</summary>
    Protected Const mc_DefaultCustomGroupByViewName As String = "Custom Summary"

    ''' <summary>Raised when the form created the tree of its list (before it loads).</summary>
    Public Event TreeControllerCreated(ByVal treeController As UniqueGridTreeController)

    Protected WithEvents m_treeController As UniqueGridTreeController
    ''' <summary>The form's grid, for the forms that reach it under this name.</summary>
    Protected m_grdList As GridControl
    Private m_currentListActionKey As String
    Private m_viewGrouped As String

    Public Sub New()
        Me.New(Nothing, Nothing)
    End Sub

    Public Sub New(ByVal settings As MenuListHelper, ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(settings, e)
        m_grdList = grdPickList
    End Sub

    Public Sub New(ByVal settings As MenuListHelper)
        Me.New(settings, Nothing)
    End Sub

    ''' <summary>The tree of the form's list (Nothing before the list was loaded).</summary>
    Public ReadOnly Property TreeControllerForForm As UniqueGridTreeController
        Get
            Return m_treeController
        End Get
    End Property

    ''' <summary>The list action the details of a row are loaded with (the list loaded last).</summary>
    Public Overridable ReadOnly Property ListActionForDetail As String
        Get
            Return If(m_currentListActionKey, ListActionKey)
        End Get
    End Property

    ''' <summary>The field the model state of a row's record is keyed by.</summary>
    Protected Overridable ReadOnly Property PrimaryKeyRelatedModelStateKey As String
        Get
            Return "GUID"
        End Get
    End Property

    ''' <summary>The display options of the menu item are used (else the form's own).</summary>
    Protected Overridable ReadOnly Property UseCommonFormDisplayOptions As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>The name of a record in messages ("record" by default).</summary>
    Protected Overridable ReadOnly Property RecordTypeNameForMessages As String
        Get
            Return If(String.IsNullOrEmpty(m_Settings.Caption), "record", m_Settings.Caption)
        End Get
    End Property

    ''' <summary>
    ''' Set by a host that shows the menu without its advanced (delete) actions; the row-selection
    ''' handlers then offer no delete.
    ''' </summary>
    Public Property HideAdvancedOptions As Boolean

    ''' <summary>The tree's list as last loaded: its primary band's model state with the tree's rows under "DataSet".</summary>
    Public Overrides ReadOnly Property CurrentModelState As ModelState
        Get
            If m_treeController?.PrimaryBand?.InitialModelState Is Nothing Then Return Nothing
            Dim model As ModelState = m_treeController.PrimaryBand.InitialModelState.ShallowCopy()
            model.HashTable("DataSet") = m_treeController.PrimaryDataSet
            Return model
        End Get
    End Property

    Public Overrides ReadOnly Property IncludeBasicView As Boolean
        Get
            Return False
        End Get
    End Property

#Region "Loading"

    ''' <summary>Loads the form's list action.</summary>
    Protected Overrides Function InitForm() As Boolean
        Return InitForm_DoInit(DetermineListActionForView(), DisplayOptionForForm.ToString())
    End Function

    ''' <summary>The list action of the view shown: the basic lookup view's own, else the one the view determines.</summary>
    Private Function DetermineListActionForView() As String
        If m_lastViewLoaded = mc_BasicViewKey Then Return GetListActionForBasicView()
        Return CreateTreeController_DetermineListAction(ListActionKey)
    End Function

    ''' <summary>The list action the basic lookup view loads (the form's list by default).</summary>
    Protected Overridable Function GetListActionForBasicView() As String
        Return ListActionKey
    End Function

    ''' <summary>A tree form loads the list action into its tree.</summary>
    Protected Overrides Function InitForm_DoInit(ByVal listActionKey As String) As Boolean
        Return InitForm(listActionKey)
    End Function

    ''' <summary>Loads this list action into the tree (a view may show another list of the same records).</summary>
    Protected Overloads Function InitForm(ByVal listActionKey As String) As Boolean
        If String.IsNullOrEmpty(listActionKey) Then Return False
        Try
            m_currentListActionKey = listActionKey
            If m_treeController IsNot Nothing Then m_treeController.Dispose()
            m_treeController = CreateTreeController(listActionKey)
            CreateTreeControllerChildBands(m_treeController)
            RaiseEvent TreeControllerCreated(m_treeController)
            GridSearchControl1.InitControl(m_treeController)
            LoadTreeData_SetCustomGrouping(m_treeController)
            LoadTreeDataAsync(m_treeController)
            Return True
        Catch ex As Exception
            grdPickList.ClearGridContents("An error occurred while loading the data for this form", True)
            DisplayMessage.ShowErrorForm(Me, ex)
            Return False
        End Try
    End Function

    ''' <summary>The list action a view loads (the form's list by default).</summary>
    Protected Overridable Function CreateTreeController_DetermineListAction(ByVal listActionKey As String) As String
        Return listActionKey
    End Function

    ''' <summary>The tree of a list action on the form's grid, with the settings' actions for its rows.</summary>
    Protected Overridable Function CreateTreeController(ByVal listActionKey As String) As UniqueGridTreeController
        Dim actions As New UniqueActionSet(listActionKey, Nothing, MenuListHelper.KeyOf(m_Settings.ActionItems.InsertBegin), MenuListHelper.KeyOf(m_Settings.ActionItems.Update), MenuListHelper.KeyOf(m_Settings.ActionItems.Delete), If(m_Settings.Caption, Me.Text))
        actions.ImageForBanner = m_Settings.BannerImage
        Return New UniqueGridTreeController(grdPickList.UltraGrid, actions)
    End Function

    ''' <summary>Adds the child bands of the tree; the base list has none.</summary>
    Protected Overridable Sub CreateTreeControllerChildBands(ByVal treeController As UniqueGridTreeController)
    End Sub

    ''' <summary>Lets a summary view group the rows by the columns the user picks.</summary>
    Protected Overridable Sub LoadTreeData_SetCustomGrouping(ByVal treeController As UniqueGridTreeController)
        grdPickList.AllowCustomGroupBy = (m_lastViewLoaded = mc_DefaultCustomGroupByViewName)
    End Sub

    ''' <summary>Loads the tree's rows in the background with the form's search criteria.</summary>
    Protected Overridable Sub LoadTreeDataAsync(ByVal treeController As UniqueGridTreeController)
        Dim customSearch As New List(Of UniqueModelStateItem)
        LoadTreeData_AddModelStateKeys(customSearch)
        LoadTreeData_AddModelStateKeysForParentAndChildBand(customSearch)
        If m_lastViewLoaded = mc_BasicViewKey Then AddCriteriaForBasicDisplay(customSearch)
        LoadTreeData_AddGroupByFieldKey(customSearch)
        treeController.LoadDataAsync(customSearch)
    End Sub

    ''' <summary>Adds the form's own search criteria to the list's model state.</summary>
    Protected Overridable Sub LoadTreeData_AddModelStateKeys(ByVal customSearch As List(Of UniqueModelStateItem))
        If UseCommonFormDisplayOptions Then customSearch.Add(UniqueModelStateItem.CreateForConstant("FormDisplayOptions", DisplayOptionForForm))
    End Sub

    ''' <summary>Adds criteria that the list's parent and child bands both use.</summary>
    Protected Overridable Sub LoadTreeData_AddModelStateKeysForParentAndChildBand(ByVal customSearch As List(Of UniqueModelStateItem))
    End Sub

    ''' <summary>The criteria of the basic lookup view.</summary>
    Protected Overridable Sub AddCriteriaForBasicDisplay(ByVal lstParam As List(Of UniqueModelStateItem))
    End Sub

    ''' <summary>Passes the columns a summary view groups by to the list action.</summary>
    Public Overridable Sub LoadTreeData_AddGroupByFieldKey(ByVal customSearch As List(Of UniqueModelStateItem))
        Dim columns As String = grdPickList.GetGroupByColumnKeys()
        If Not String.IsNullOrEmpty(columns) Then customSearch.Add(UniqueModelStateItem.CreateForConstant("GroupByFields", columns))
    End Sub

    ''' <summary>Runs after the tree loaded its rows: the view's grouping is applied and the actions listed.</summary>
    Protected Overridable Sub TreeControllerAfterDataLoaded(ByVal sender As Object, ByVal e As UniqueGridTreeController.DataLoadedEventArgs)
        If m_lastViewLoaded IsNot Nothing AndAlso m_lastViewLoaded <> mc_BasicViewKey Then MyBase.DoViewGrouping(ViewGroupRelatedColumn(m_lastViewLoaded))
        SetActionsAndViews(True, False)
    End Sub

    Private Sub m_treeController_AfterDataLoaded(ByVal sender As Object, ByVal e As UniqueGridTreeController.DataLoadedEventArgs) Handles m_treeController.AfterDataLoaded
        TreeControllerAfterDataLoaded(sender, e)
    End Sub

    Private Sub m_treeController_LoadDataFailed(ByVal sender As Object, ByVal e As UniqueGridTreeController.ErrorEventArgs) Handles m_treeController.LoadDataFailed
        If e.Handled Then Exit Sub
        e.Handled = True
        grdPickList.ClearGridContents("An error occurred while loading the data: " & e.Exception.Message, True)
    End Sub

    Public Overrides Sub RefreshData()
        If m_treeController Is Nothing Then
            LoadData()
        Else
            m_treeController.ReloadData()
        End If
    End Sub

    ''' <summary>The column a view groups by (the view's key by default).</summary>
    Public Overridable Function ViewGroupRelatedColumn(ByVal viewGroupName As String) As String
        Return viewGroupName
    End Function

    ''' <summary>A view loads the list again when it needs another list action, else groups the rows.</summary>
    Protected Overrides Sub DoViewGrouping(ByVal columnName As String)
        Dim previous As String = m_viewGrouped
        m_viewGrouped = columnName
        m_lastViewLoaded = columnName
        Dim listKey As String = DetermineListActionForView()
        If m_treeController Is Nothing OrElse listKey <> m_currentListActionKey OrElse (previous = mc_BasicViewKey) <> (columnName = mc_BasicViewKey) OrElse (previous = mc_DefaultCustomGroupByViewName) <> (columnName = mc_DefaultCustomGroupByViewName) Then
            InitForm(listKey)
        Else
            MyBase.DoViewGrouping(ViewGroupRelatedColumn(columnName))
        End If
    End Sub

#End Region

#Region "Rows"

    ''' <summary>Runs when the selection changes: the actions for a selected record are enabled or disabled.</summary>
    Protected Overridable Sub RowsSelectedEvent(ByVal sender As Object, ByVal e As AfterSelectChangeEventArgs)
        Dim rows As SelectedRowsCollection = grdPickList.UltraGrid.Selected.Rows
        If rows.Count > 0 Then
            RowsSelectedEvent_HasSelectedRows(sender, e, rows)
        Else
            RowsSelectedEvent_NoRowsSelected(sender, e)
        End If
    End Sub

    Protected Overridable Sub RowsSelectedEvent_HasSelectedRows(ByVal sender As Object, ByVal e As AfterSelectChangeEventArgs, ByVal selectedRows As SelectedRowsCollection)
        SetRecordActionsEnabled(True)
    End Sub

    Protected Overridable Sub RowsSelectedEvent_NoRowsSelected(ByVal sender As Object, ByVal e As AfterSelectChangeEventArgs)
        SetRecordActionsEnabled(False)
    End Sub

    Private Sub SetRecordActionsEnabled(ByVal enabled As Boolean)
        For Each item In {m_Settings.ActionItems.SelectRecord, m_Settings.ActionItems.Delete}
            If item IsNot Nothing AndAlso item.EnableFor = MenuListHelper.EnableForRecordState.SelectedRow AndAlso MenuActions.ContainsKey(MenuListHelper.KeyOf(item)) Then SetActionEnabled(item.Key, enabled)
        Next
    End Sub

    Private Sub grdPickList_AfterSelectChange(ByVal sender As Object, ByVal e As AfterSelectChangeEventArgs) Handles grdPickList.AfterSelectChange
        RowsSelectedEvent(sender, e)
    End Sub

    ''' <summary>Deletes the selected record (the row of the tree).</summary>
    Public Overrides Sub DeleteSelectedRecord()
        DeleteSelectedRecord_DeleteSelectedRow()
    End Sub

    Protected Overridable Sub DeleteSelectedRecord_DeleteSelectedRow()
        Dim row As UltraGridRow = SelectedRow()
        If row Is Nothing Then
            DisplayMessage.ShowMessage("Please select a " & RecordTypeNameForMessages & " to delete.", MsgBoxStyle.Information)
            Exit Sub
        End If
        DeleteSelectedRecord_ByRow(row)
    End Sub

    ''' <summary>Deletes the row's record through the list's delete by key value (its GUID, or the key a menu names when it is no GUID).</summary>
    Protected Overridable Sub DeleteSelectedRecord_ByRow(ByVal rowToDelete As UltraGridRow)
        Dim recordValue As Object = SelectedPrimaryKeyValueInRow(rowToDelete)
        If recordValue Is Nothing OrElse recordValue Is DBNull.Value OrElse Guid.Empty.Equals(recordValue) Then Exit Sub
        ExecuteDeleteRecord(recordValue, Me, True)
    End Sub

    ''' <summary>The tree's rows: the top band's table (the report's when a global report is shown).</summary>
    Protected Overrides ReadOnly Property ListPrimaryDataTable As DataTable
        Get
            Dim tree As UniqueGridTreeController = If(m_treeGlobalReport, m_treeController)
            Return tree?.PrimaryBand?.PrimaryDataTable
        End Get
    End Property

    ''' <summary>A row of a child band that lacks the list's key field (a summary's detail rows) is keyed by its band's table, as the tree knows its band.</summary>
    Protected Overrides Function KeyFieldNameInRow(ByVal row As UltraGridRow) As String
        Dim band As ZenleMexBand = If(m_treeGlobalReport, m_treeController)?.RowManagerForGridRow(row)?.RelatedBand
        If band Is Nothing OrElse row.Band.Columns.Exists(PrimaryKeyFieldName) Then Return PrimaryKeyFieldName
        Return KeyFieldNameOf(band.PrimaryDataTable)
    End Function

    ''' <summary>Opens the row's record: by its GUID, else by its key value under PrimaryKeyRelatedModelStateKey.</summary>
    Protected Overrides Sub EditSelectedRecord_CreateAndShowEditForm(ByVal row As UltraGridRow)
        If PrimaryKeyIsGuid Then
            MyBase.EditSelectedRecord_CreateAndShowEditForm(row)
            Exit Sub
        End If
        Dim recordValue As Object = SelectedPrimaryKeyValueInRow(row)
        If recordValue Is Nothing OrElse recordValue Is DBNull.Value Then Exit Sub
        Dim frm As FrmGenericEditMain = CreateNewEditForm()
        If frm IsNot Nothing Then frm.ShowForm(recordValue, PrimaryKeyRelatedModelStateKey)
    End Sub

    ''' <summary>After an edit window saved, the tree reloads its rows.</summary>
    Protected Overrides Sub Callback_Execute()
        If Me.IsDisposed Then Exit Sub
        RefreshData()
    End Sub

#End Region

End Class
