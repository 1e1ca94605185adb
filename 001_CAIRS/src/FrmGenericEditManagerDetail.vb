' Shows a detail record with two lists: the subscribers already assigned to it, and a tree-grid of
' available subscribers that the user can pick from. Loading runs the base load first, then the
' assigned list for the record's GUID, then the available list, each through a named action passed
' to the constructor. Adding copies an available row into the assigned grid's table, and removing
' marks the assigned row deleted. On save, only those table changes go to the save action, and
' both lists are then reloaded. Overridable properties and a hook let derived forms change the key
' field, texts, images and what happens after a row is added.
Imports CAIRS.ControlUtilities.Export
Imports CAIRS.ControlUtilities.Generic
Imports CAIRS.ControlUtilities.GridTreeController
Imports CAIRS.ControlUtilities.WinGridUtility
Imports Microsoft.SqlServer.MessageBox
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.ExportBase
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities

Public Class FrmGenericEditManagerDetail
    Inherits FrmGenericEditDetails

#Region " Data"

    ''' <summary>
    ''' Rebuilt on every load. WithEvents is needed for the DoubleClickRow handler below to fire.
    ''' </summary>
    Private WithEvents m_treeAvailable As UniqueGridTreeController

    ''' <summary>
    ''' These three action names are set only by the public constructor. Each is handed to a
    ''' ModelState or UniqueActionSet when the lists are loaded or saved.
    ''' </summary>
    Private m_availableListLoadAction As String
    Private m_assigedListLoadAction As String
    Private m_assignedListSaveAction As String

#End Region

#Region " Constructors"

    ''' <summary>
    ''' Leaves all three action names as Nothing, and it is callable only from inside this class.
    ''' </summary>
    Private Sub New()
        MyBase.New(New ActionSetBase, Nothing, False)
        InitializeComponent()
    End Sub

    Public Sub New(ByVal p_basicActions As IActionBasic,
                   p_availableListLoadAction As String,
                   p_assigedListLoadAction As String,
                   p_assignedListSaveAction As String)
        MyBase.New(p_basicActions, Nothing, False)
        InitializeComponent()
        m_availableListLoadAction = p_availableListLoadAction
        m_assigedListLoadAction = p_assigedListLoadAction
        m_assignedListSaveAction = p_assignedListSaveAction
        amcDetails = amcSubFormDerived
        ' These properties are overridable, so a derived class's override runs here, before that
        ' class's own constructor body.
        srchAvailableSubscribers.BannerLabelText = HeadingForAvailableList
        srchAvailableSubscribers.BannerImage = ImageForAvailableList
    End Sub

#End Region

#Region " Load"

    ''' <summary>
    ''' The list loads only run if the base load succeeded. The method still returns True when a
    ''' list fails to load, because that failure is shown as text inside the grid instead.
    ''' </summary>
    Protected Overrides Function LoadDetails_AfterLoad(detailRecordGuid As Guid) As Boolean
        If Not MyBase.LoadDetails_AfterLoad(detailRecordGuid) Then Return False

        LoadDetails_AfterLoad_LoadSelectedSubscribers(detailRecordGuid)
        LoadDetails_AfterLoad_LoadAvailableSubscribers(detailRecordGuid)
        Return True
    End Function

    Private Sub LoadDetails_AfterLoad_LoadSelectedSubscribers(detailRecordGuid As Guid)
        ' The placeholder text stays visible only until the load action finishes.
        grdSelectedSubscribers.ClearGridContents("(no data loaded)", True)
        Dim state As New ModelState(m_assigedListLoadAction)
        ' The record being edited is passed to the load action under the key "GUID".
        state.HashTable("GUID") = detailRecordGuid
        ' On success the action has filled state, which InitControl then binds to the grid.
        If WinController.TransferControl(state, Me, True) Then
            grdSelectedSubscribers.ClearGridContents(String.Empty, True)
            grdSelectedSubscribers.InitControl(state, False, True, False)
        Else
            grdSelectedSubscribers.ClearGridContents("(An error occurred while attempting to load data for this list.)", True)
        End If
    End Sub

    Private Sub LoadDetails_AfterLoad_LoadAvailableSubscribers(detailRecordGuid As Guid)
        ' A new controller is built on each load, so the old one is disposed first.
        If m_treeAvailable IsNot Nothing Then m_treeAvailable.Dispose()
        m_treeAvailable = New UniqueGridTreeController(
            grdAvailableSubscribers.uGrid,
            New UniqueActionSet(m_availableListLoadAction, Nothing, Nothing, Nothing, Nothing, Nothing))
        grdAvailableSubscribers.ClearGridContents(String.Empty, True)
        If m_treeAvailable.LoadData() Then
            srchAvailableSubscribers.InitControl(m_treeAvailable, False)
        Else
            ' On failure the search control is still initialised, but with no grid, and the error
            ' text goes into the grid.
            srchAvailableSubscribers.InitControl(CType(Nothing, GridControl), "", False, True)
            grdAvailableSubscribers.ClearGridContents("(An error occurred while attempting to load data for this list.)", True)
        End If
    End Sub

#End Region

#Region " Save"

    ''' <summary>
    ''' Only edits to the assigned list count here. The available list is never saved.
    ''' </summary>
    Public Overrides ReadOnly Property HasChanges() As Boolean
        Get
            If MyBase.HasChanges Then Return True

            'Is grdSelectedSubscriber different?
            Return grdSelectedSubscribers.GridDataset IsNot Nothing AndAlso grdSelectedSubscribers.GridDataset.HasChanges
        End Get
    End Property

    ''' <summary>
    ''' If the assigned-list save action fails, False is returned and the base after-save step is
    ''' skipped. On success, both lists are reloaded before the base step runs.
    ''' </summary>
    Protected Overrides Function SaveDetails_AfterSave() As Boolean
        'User assignments
        If Me.grdSelectedSubscribers.GridDataset IsNot Nothing Then
            If grdSelectedSubscribers.GridDataset.HasChanges Then
                Dim state As New ModelState(m_assignedListSaveAction)
                ' GetChanges carries only the rows added or deleted since the last load, so
                ' unchanged assignments are not resent.
                state.HashTable("DataSet") = grdSelectedSubscribers.GridDataset.GetChanges
                If WinController.TransferControl(state, Me, True) Then
                    LoadDetails_AfterLoad(MyBase.GuidFieldValue)
                    Return MyBase.SaveDetails_AfterSave
                Else
                    Return False
                End If
            Else
                'Nothing to save
                Return MyBase.SaveDetails_AfterSave
            End If
        Else
            Return MyBase.SaveDetails_AfterSave
        End If
    End Function

    ''' <summary>
    ''' Answering No cancels the save. Answering Yes lets the record be saved with an empty manager
    ''' list.
    ''' </summary>
    Protected Overrides Function SaveDetails_ValidateCustomData() As Boolean
        If Not MyBase.SaveDetails_ValidateCustomData Then Return False

        If Me.grdSelectedSubscribers.uGrid.Rows.Count = 0 Then
            If DisplayMessage.Show("There are no subscribers managing this account.  Without at least one manager, no one will receive notifications of work to be performed, and there will be no one that can manage pending requests in Subscriber Portal." &
                                   Environment.NewLine & Environment.NewLine &
                                   "Do you want to save this record without first assigning a manager?",
                                   "Manager not assigned warning",
                                   MessageBoxButtons.YesNo,
                                   MessageBoxIcon.Question) = DialogResult.No Then Return False
        End If

        Return True
    End Function

#End Region

#Region " Export"

    Protected Overrides Sub GetExportObjects_AddObjects(lstExport As List(Of ExportableBaseObject))
        'Selected subscribers.
        MyBase.GetExportObjects_AddObjects(lstExport)
        ' The assigned list is exported after whatever the base form adds, under the assigned-list
        ' heading.
        lstExport.Add(New ExportableObject(Me.grdSelectedSubscribers, HeadingForAssignedList))
    End Sub

#End Region

#Region " Grid"

    ''' <summary>
    ''' A double-click adds the row at once, with the same duplicate check as the command path.
    ''' </summary>
    Private Sub m_treeAvailable_DoubleClickRow(sender As Object, e As UniqueGridTreeController.DoubleClickRowEventArgs) Handles m_treeAvailable.DoubleClickRow
        AddSubscriberToManagerList(e.RowManager.RelatedDataRow)
    End Sub

    Public Sub AddSelectedSubscriberToManagerList()
        ' This is Nothing when no row in the available tree is active, and in that case the user
        ' gets a prompt instead.
        Dim selectedRowMgr As UniqueRowManager = m_treeAvailable.ActiveRowManager
        If selectedRowMgr Is Nothing Then
            DisplayMessage.ShowMessage("Please select the " & NameOfData & " to add from the list, " & HeadingForAvailableList & ".", MsgBoxStyle.Information, Nothing)
        Else
            AddSubscriberToManagerList(selectedRowMgr.RelatedDataRow)
        End If
    End Sub

    ''' <summary>
    ''' Duplicates are found by comparing the ListGuidFieldName value in both tables, so that column
    ''' must exist in each. Rows already marked Deleted are skipped: if subscriber A was removed and
    ''' is added again, the loop finds no live A and a new row is added. Any exception, such as a
    ''' column mismatch, is shown in an error form and returns False.
    ''' </summary>
    Private Function AddSubscriberToManagerList(drAvailable As DataRow) As Boolean
        Try
            Dim guidFieldName As String = ListGuidFieldName

            'Check the grid to see whether the user already exists.
            Dim available_SubscriberGuid As Guid = GuidHelper.ObjectToGuid(drAvailable(guidFieldName))

            'Look through the grid's corresponding datatable and see if the user exists yet.
            Dim tbl As DataTable = Me.grdSelectedSubscribers.GridDataset.Tables(0)
            ' The column is looked up by name only once, and its ordinal is then used inside the
            ' loop.
            Dim ordGuid As Integer = tbl.Columns(guidFieldName).Ordinal
            Dim searchSubscriberGuid As Guid = Guid.Empty

            'Try to find the user.
            For Each dr As DataRow In tbl.Rows
                'Check for deleted rows
                If dr.RowState = DataRowState.Deleted Then
                    Continue For
                End If

                searchSubscriberGuid = GuidHelper.ObjectToGuid(dr(ordGuid))

                'Check for a match.
                If searchSubscriberGuid = available_SubscriberGuid Then
                    Exit For
                End If
            Next

            ' After the loop this variable equals the sought GUID only if the loop exited on a
            ' match.
            If searchSubscriberGuid = available_SubscriberGuid Then
                'Found.  Cannot add an already existing subscriber
                DisplayMessage.ShowMessage("This " & NameOfData & " has already been added.", MsgBoxStyle.Information, Nothing)
                Return False
            Else
                'Not found Add to list.
                Dim drSelected As DataRow = tbl.Rows.Add(drAvailable.ItemArray)
                ' This lets a derived form adjust the new row before the grid shows it.
                AfterListRowAdded(drSelected)
                Return True
            End If
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, ExceptionMessageBoxSymbol.Error, "")
            Return False
        End Try
    End Function

    Public Sub RemoveSelectedSubscriberFromManagerList()
        Try
            ' The row to remove is the grid's active row, not a checked or multi-selected set.
            Dim selectedRow As Infragistics.Win.UltraWinGrid.UltraGridRow = Me.grdSelectedSubscribers.uGrid.ActiveRow
            If selectedRow Is Nothing Then
                DisplayMessage.ShowMessage("Please select the " & NameOfData & " to remove from the list, " & HeadingForAssignedList & ".", MsgBoxStyle.Information, Nothing)
            Else
                Dim clsUGridUtil As New UltraGridHelper
                ' This finds the DataRow behind the grid row, so the deletion acts on the bound
                ' table.
                Dim drSelected As DataRow = UltraGridHelper.GridRowRelatedDataRow(selectedRow, True)
                RemoveSubscriberFromManagerList(drSelected)
            End If
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub

    Private Function RemoveSubscriberFromManagerList(drSelected As DataRow) As Boolean
        Try
            ' Under ADO.NET rules, a row added since the last load is removed outright, while a
            ' loaded row is marked Deleted and later sent to the save action.
            drSelected.Delete()
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Function

#End Region

    ''' <summary>
    ''' This field is the key for the duplicate check when adding, and it must be present in both
    ''' the available and assigned tables.
    ''' </summary>
    Protected Overridable ReadOnly Property ListGuidFieldName As String
        Get
            Return "GUID"
        End Get
    End Property

    ''' <summary>
    ''' This name is inserted into the prompts for adding, removing and duplicates.
    ''' </summary>
    Protected Overridable ReadOnly Property NameOfData As String
        Get
            Return "record"
        End Get
    End Property

    Protected Overridable ReadOnly Property HeadingForAvailableList As String
        Get
            Return "Available records"
        End Get
    End Property

    Protected Overridable ReadOnly Property ImageForAvailableList As Image
        Get
            Return My.Resources.Images.Subscriber_24
        End Get
    End Property

    Protected Overridable ReadOnly Property HeadingForAssignedList As String
        Get
            Return "Assigned records"
        End Get
    End Property

    Protected Overridable ReadOnly Property ImageForAssignedList As Image
        Get
            Return My.Resources.Images.Subscriber_Add_24
        End Get
    End Property

    ''' <summary>
    ''' Called only after a non-duplicate row has been added to the assigned table. The base version
    ''' does nothing.
    ''' </summary>
    Protected Overridable Sub AfterListRowAdded(drNew As DataRow)
        'Add any additional code here for special behavior (e.g. Set subscriber to a default group)
    End Sub

End Class
