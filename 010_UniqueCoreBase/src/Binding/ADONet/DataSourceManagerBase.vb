' Loads a DataSet through an asynchronous transfer, wraps it in a filtered binding object and
' hands that to a binding target control. InitializeAndLoadAsync copies the load parameters and an
' update-existing flag into a ModelState and starts the transfer. LoadListCompleted runs when the
' transfer finishes: it records the state of a fresh load, reports a failed fresh load to the
' target, and either binds new data or merges it into the data already bound. Events from the
' target and the binding object are re-raised as public events. The change checks first commit
' pending edits in the target and then inspect the rows. DataSourceManager is the variant that
' uses FilteredRow.
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.Binding.ADONet.Tools
Imports Unique.CoreBase.Binding.General
Imports Unique.CoreBase.Root
Imports Unique.CoreBase.Root.Interfaces
Imports Unique.Utilities

Namespace Binding.ADONet
''' <summary>
''' BC4030
'''    Base Class for Data Source manager(s)
''' </summary>
''' <remarks></remarks>
Public Class DataSourceManagerBase(Of TRow As {IFilteredRow, New})
    Implements IDisposable


#Region "Front-End Control"

    ''' <summary>
    ''' Declared WithEvents so the Handles clauses below attach to whichever target is assigned. It
    ''' stays Nothing until one of the initialize methods runs, which ThrowErrorIfNotInitialized
    ''' checks.
    ''' </summary>
    Protected WithEvents TargetControl As IBindingTarget


#End Region

#Region "To be used by Derived Classes for data updates"

    ''' <summary>
    ''' Replaced only on a fresh load; an update load merges new tables into it instead.
    ''' PrimaryDataTable is its first table.
    ''' </summary>
    Protected Property DsData As DataSet

    ''' <summary>
    ''' Created anew on each fresh load, and the WithEvents handlers move to the new instance. An
    ''' update load keeps the existing instance.
    ''' </summary>
    Private WithEvents BindingObject As FilteredDatasetBase(Of TRow)

#End Region


    Public Sub New(p_friendlyDataName As String)
        FriendlyDataName = p_friendlyDataName
    End Sub

    Protected Property FriendlyDataName As String

    ''' <summary>
    ''' AcceptChanges marks the loaded rows Unchanged, so HasChanges and HasAnyNewOrChangedRows do
    ''' not report freshly loaded data as edits.
    ''' </summary>
    Public Sub InitializeLoadedData(ByVal p_TargetControl As IBindingTarget, ByVal thisCommand As ModelState)
        TargetControl = p_TargetControl

        CType(thisCommand.HashTable("DataSet"), DataSet).AcceptChanges()

        If GetUpdateExistingDataValueFromModel(thisCommand) = False Then
            DsData = GetDatasetFromModel(thisCommand)

            'Create the new binding object with the data loaded
            BindingObject = CreateBindingObject()
        Else
            ' The merge path reuses the current DsData and BindingObject, so it relies on an
            ' earlier fresh load having set both.
            Dim mergedDs As New MergeDatasetWithDropdownTables()
            mergedDs.Merge(DsData, GetDatasetFromModel(thisCommand))
        End If

        ' The target's DataSource is reassigned on both paths; after a merge it receives the same
        ' binding object again.
        TargetControl.DataSource = BindingObject

    End Sub

    Private Property ActionClass As IActionBasic

    ''' <summary>
    ''' Uses the action's ListKey as the action key of the load command.
    ''' </summary>
    Public Sub InitializeAndLoadAsync(ByVal p_TargetControl As IBindingTarget, ByVal p_actionClass As IActionBasic, loadParams As Dictionary(Of String, Object), Optional ByVal updateExistingData As Boolean = False)
        InitializeAndLoadAsync(p_TargetControl, p_actionClass, loadParams, p_actionClass.ListKey, updateExistingData)
    End Sub

    ''' <summary>
    ''' BeforeLoadData is called on the target before the transfer starts, and AfterLoadData is
    ''' called in LoadListCompleted. The caller gets control back at once, and the result arrives
    ''' through that callback.
    ''' </summary>
    Public Sub InitializeAndLoadAsync(ByVal p_TargetControl As IBindingTarget, ByVal p_actionClass As IActionBasic, loadParams As Dictionary(Of String, Object), ByVal alternateListActionKey As String, Optional ByVal updateExistingData As Boolean = False)
        ActionClass = p_actionClass

        Me.TargetControl = p_TargetControl

        Me.TargetControl.BeforeLoadData()

        Dim thisCommand As ModelState = LoadParamsToModelState(alternateListActionKey, loadParams)


        ' The flag is written after the parameters are copied, so a load parameter with the same
        ' key is overwritten. The flag travels inside the command and comes back in the callback's
        ' ModelState, which is how LoadListCompleted knows the mode.
        thisCommand.HashTable(mc_UpdateExistingData) = updateExistingData
        CoreManager.Value.Transfer.DoTransferAsync(thisCommand, AddressOf LoadListCompleted)
    End Sub

    ''' <summary>
    ''' Copies each dictionary entry into the command's hash table under the same key; an empty
    ''' dictionary yields a command holding only its action key.
    ''' </summary>
    Public Function LoadParamsToModelState(actionKey As String, loadParams As Dictionary(Of String, Object)) As ModelState
        Dim thisCommand As New ModelState(actionKey)

        For Each valuePair In loadParams
            thisCommand.HashTable(valuePair.Key) = valuePair.Value
        Next

        Return thisCommand
    End Function

    Public Event AfterLoadCompletedSuccessfully(ByVal sender As Object, ByVal e As ModelState)

    ''' <summary>
    ''' The overridable hook runs before the event, so derived classes have finished their work
    ''' before subscribers react.
    ''' </summary>
    Protected Sub OnAfterLoadCompletedSuccessfully(ByVal args As ModelState)
        OnAfterLoadCompletedSuccessfully_BeforeEventRaised(args)

        RaiseEvent AfterLoadCompletedSuccessfully(Me, args)
    End Sub

    Protected Overridable Sub OnAfterLoadCompletedSuccessfully_BeforeEventRaised(ByVal args As ModelState)
        'Do nothing by default. Derived classes can override this method if they need to do something before the AfterLoadCompletedSuccessfully event is raised.
    End Sub

    ''' <summary>
    ''' Holds the ModelState of the latest fresh load. A failed update load falls back to it.
    ''' </summary>
    Private m_initialLoadCommand As ModelState

    Public ReadOnly Property ModelInitialLoad As ModelState
        Get
            Return m_initialLoadCommand
        End Get
    End Property

    Private Const mc_UpdateExistingData As String = "Local.UpdateExistingData"

    Public Function GetUpdateExistingDataValueFromModel(ByVal modelState As ModelState) As Boolean
        ' False is passed as the default, so a state without the flag is handled as a fresh load.
        Return ConvHelper.TryBoolean(modelState.HashTable(mc_UpdateExistingData), False)
    End Function

    Private Function GetDatasetFromModel(ByVal modelState As ModelState) As DataSet
        Return CType(modelState.HashTable("DataSet"), DataSet)
    End Function

    ''' <summary>
    ''' Traced cases: a fresh load that succeeds is recorded and bound. A fresh load that fails is
    ''' recorded, its exception goes to the target and the method stops, so no completion event is
    ''' raised. A successful update is merged. A failed update keeps the old data bound because
    ''' stateForDataLoad is no longer e, yet it still raises the completion event with the failed
    ''' state.
    ''' </summary>
    Private Sub LoadListCompleted(ByVal sender As Object, ByVal e As ModelState)
        'This check is here to handle cases where async events are not being handled by the async caller, and the calling form was closed before this code gets a chance to run.
        If TargetControl.IsDisposed Then Exit Sub

        TargetControl.AfterLoadData()

        Dim stateForDataLoad As ModelState = e
        Dim updateExistingData As Boolean = GetUpdateExistingDataValueFromModel(e)

        If updateExistingData = False Then
            m_initialLoadCommand = e
            If ModelInitialLoad.Exception IsNot Nothing Then
                TargetControl.Exception = ModelInitialLoad.Exception
                Exit Sub
            End If
        ElseIf e.Exception IsNot Nothing Then
            stateForDataLoad = m_initialLoadCommand
        End If


        TargetControl.SetPropertiesAfterDataLoaded()

        'Set the editability of columns based in the formFlowAction's "EditableViewList" value.
        TargetControl.SetEditabilityAfterDataLoaded(ActionClass)

        ' Reference comparison: only a state coming from this callback's own result is loaded or
        ' merged.
        If stateForDataLoad Is e Then InitializeLoadedData(TargetControl, stateForDataLoad)

        ' Reads PrimaryDataTable, so this step needs DsData to have been set by an earlier or
        ' current fresh load.
        UpdateTargetControlColumnCaptions()

        OnAfterLoadCompletedSuccessfully(e)
    End Sub

    Private Sub UpdateTargetControlColumnCaptions()
        ' Sends each column caption of the first table to the target, keyed by table name and
        ' column name.
        For Each oCol As DataColumn In PrimaryDataTable.Columns
            TargetControl.UpdateColumnCaption(PrimaryDataTable.TableName, oCol.ColumnName, oCol.Caption)
        Next
    End Sub

    Private Sub ThrowErrorIfNotInitialized()
        If TargetControl Is Nothing Then Throw New ApplicationException("Data Source Manager is not initialized")
    End Sub

    Private ReadOnly Property IsDataLoaded As Boolean
        Get
            Return DsData IsNot Nothing
        End Get
    End Property


    ''' <summary>
    ''' Called only after DsData is assigned, so an override can build its binding object from
    ''' DsData.
    ''' </summary>
    Protected Overridable Function CreateBindingObject() As FilteredDatasetBase(Of TRow)
        Return New FilteredDatasetBase(Of TRow)(DsData)
    End Function

    ''' <summary>
    ''' Returns False before any load. Otherwise it commits the target's edits and ends open row
    ''' edits so their values reach the DataTable. It then checks detached binding rows and finally
    ''' asks the DataSet.
    ''' </summary>
    Public Function HasChanges() As Boolean
        If IsDataLoaded = False Then Return False

        Try
            Me.TargetControl.CommitPendingChanges()

            For Each oTargetRow As DataRowView In PrimaryDataTable.DefaultView
                If oTargetRow.IsEdit = False Then
                    'Do nothing
                Else
                    oTargetRow.EndEdit()
                End If
            Next

            If HasPendingChanges() Then Return True
        Catch ex As Exception
            ' Any failure while committing or checking is reported as changes present.
            Return True
        End Try

        Return DsData.HasChanges()
    End Function

    Public Sub ThrowErrorIfHasMissingRequiredFields()
        ' Edits still open in the target are committed first so the required-field check sees the
        ' values as entered.
        Me.TargetControl.CommitPendingChanges()

        Dim validator As New Validation()
        validator.ThrowErrorIfMissingRequiredFieldsForSave(PrimaryDataTable, FriendlyDataName)
    End Sub

#Region "Pending Changes"

    ''' <summary>
    ''' Looks only at binding rows whose DataRow is Detached, meaning not yet in the table. Detached
    ''' rows without changes are removed from the binding object as a side effect. Any detached row
    ''' with changes makes the result True. Rows that are in the table never count here.
    ''' </summary>
    Public Function HasPendingChanges() As Boolean
        Dim rowsToRemove As New List(Of TRow)
        Dim isPendingChangesFound As Boolean = False

        For Each oFilteredRow As TRow In Me.BindingObject
            Dim isDetached As Boolean = oFilteredRow.ViewRow.Row.RowState = DataRowState.Detached
            If Not isDetached Then
                'Do nothing
            ElseIf Not (oFilteredRow.HasChanges) Then
                If isDetached Then
                    rowsToRemove.Add(oFilteredRow)
                End If
            ElseIf isDetached Then
                isPendingChangesFound = True
            End If
        Next

        ' Removal happens after the loop so the collection is not changed while it is being
        ' enumerated.
        For Each rowToRemove In rowsToRemove
            Me.BindingObject.Remove(rowToRemove)
        Next

        Return isPendingChangesFound
    End Function

    Public Sub ThrowErrorIfHasPendingChanges()
        If HasPendingChanges() Then
            Throw New UniqueException("The data cannot be saved because there are rows that have been added that have not been completely filled out.  Please complete the remaining information in newly added rows or delete the new rows, and then attempt to save again.")
        End If
    End Sub

#End Region


    ''' <summary>
    ''' Throws when read before any load, because DsData is then Nothing.
    ''' </summary>
    Public ReadOnly Property PrimaryDataTable As DataTable
        Get
            Return DsData.Tables(0)
        End Get
    End Property


    Public Event BeforeRowInsert(sender As Object, e As BeforeRowInsertEventArgs)

    Private Sub BindingObject_BeforeRowInsert(ByVal sender As Object, ByVal e As BeforeRowInsertEventArgs) Handles BindingObject.BeforeRowInsert
        RaiseEvent BeforeRowInsert(sender, e)
    End Sub

    Public Event AfterTargetCellUpdate(sender As Object, e As TargetCellUpdatedEventArgs)

    ''' <summary>
    ''' After relaying the event, tells the binding object that the edited row changed.
    ''' </summary>
    Private Sub TargetControl_AfterTargetCellUpdate(sender As Object, e As TargetCellUpdatedEventArgs) Handles TargetControl.AfterTargetCellUpdate
        RaiseEvent AfterTargetCellUpdate(sender, e)

        BindingObject.RowChangedNotification(e.TargetRow)
    End Sub

    Public Event AfterTargetRowInsert(ByVal sender As Object, ByVal e As TargetRowEventArgs)

    Private Sub TargetControl_AfterTargetRowInsert(ByVal sender As Object, ByVal e As TargetRowEventArgs) Handles TargetControl.AfterTargetRowInsert
        RaiseEvent AfterTargetRowInsert(sender, e)
    End Sub


    Private Sub TargetControl_DataError(sender As Object, e As TargetErrorEventArgs) Handles TargetControl.DataError
        ' Cancels the failing cell edit in the target instead of letting the error spread.
        e.CancelCellEdit = True
    End Sub

    Public Event BeforeTargetCellActivate(sender As Object, e As BeforeCellActivateEventArgs)


    Private Sub TargetControl_BeforeTargetCellActivate(sender As Object, e As BeforeCellActivateEventArgs) Handles TargetControl.BeforeTargetCellActivate
        Debug.Print("Before target cell activate:  " & e.TargetRow.ListIndex)
        RaiseEvent BeforeTargetCellActivate(sender, e)
    End Sub


    ''' <summary>
    ''' Scans the default view for rows that are both new and being edited. A complete row gets
    ''' EndEdit and the scan continues. The first incomplete row is deleted and True is returned at
    ''' once. With skipIfInBindingList, an incomplete row already tracked by the binding object
    ''' returns False and is left in place. Example: new complete row A, then new incomplete row B
    ''' gives EndEdit on A, then B is deleted and True is returned.
    ''' </summary>
    Public Function RemoveIncompletePendingRowIfFound(Optional ByVal skipIfInBindingList As Boolean = False) As Boolean
        ' Returns TRUE if a row needs to be removed

        For Each oTargetRow As DataRowView In PrimaryDataTable.DefaultView
            If oTargetRow.IsNew AndAlso oTargetRow.IsEdit Then
                Dim validator As New Validation()
                Dim hasMissingFields As Boolean = validator.ViewRowHasMissingRequiredFields(oTargetRow)
                If hasMissingFields = True Then
                    If skipIfInBindingList Then
                        For Each oFilteredRow As TRow In BindingObject
                            If oFilteredRow.ViewRow Is oTargetRow Then Return False
                        Next
                    End If

                    oTargetRow.Delete()
                    Return True
                Else
                    oTargetRow.EndEdit()
                End If
            End If
        Next

        Return False
    End Function

    Public Function HasAnyNewOrChangedRows(ByVal newRowToIgnore As ITargetRow) As Boolean
        Dim oViewRowToIgnore As Object = Nothing
        If newRowToIgnore IsNot Nothing Then
            ' When the target row's list object is not a FilteredRow, nothing is ignored.
            Dim oFilteredRow As FilteredRow = TryCast(newRowToIgnore.ListObject, FilteredRow)
            If oFilteredRow IsNot Nothing Then
                oViewRowToIgnore = oFilteredRow.ViewRow
            End If
        End If

        ' Returns True on the first row that is new, or whose DataRow is in any state other than
        ' Unchanged, skipping only the ignored view row.
        For Each oTargetRow As DataRowView In PrimaryDataTable.DefaultView
            If oTargetRow Is oViewRowToIgnore Then
                'Do nothing
            ElseIf oTargetRow.IsNew Then
                Return True
            ElseIf oTargetRow.Row Is Nothing = False AndAlso oTargetRow.Row.RowState <> DataRowState.Unchanged Then
                Return True
            End If
        Next

        Return False
    End Function

    ''' <summary>
    ''' Builds the row through the New constraint and adds it to the binding object, which decides
    ''' how it links to the table.
    ''' </summary>
    Public Function AddNewRow() As TRow
        Dim oFilteredRow = New TRow()

        Me.BindingObject.Add(oFilteredRow)

        Return oFilteredRow
    End Function

#Region " Dropdowns "

    ''' <summary>
    ''' Asks the target to show a loading indicator in one cell's dropdown.
    ''' </summary>
    Protected Sub SetLoadingIndicatorInTargetDropdownForCell(ByVal targetRow As ITargetRow, ByVal columnName As String)
        Dim args As New UpdateTargetCellDropdownEventArgs(targetRow, columnName)
        args.ShowLoadingIndicator = True
        TargetControl.UpdateTargetCellDropdown(Me, args)
    End Sub

    ''' <summary>
    ''' Same as the cell version, but the request goes to the whole column's dropdown.
    ''' </summary>
    Protected Sub SetLoadingIndicatorInTargetDropdownForColumn(ByVal targetRow As ITargetRow, ByVal columnName As String)
        Dim args As New UpdateTargetCellDropdownEventArgs(targetRow, columnName)
        args.ShowLoadingIndicator = True
        TargetControl.UpdateTargetColumnDropdown(Me, args)
    End Sub


#End Region

#Region " IDisposable "

    Protected isDisposed As Boolean

    ''' <summary>
    ''' Releases nothing at this level and only sets isDisposed; derived classes override it to add
    ''' their own cleanup.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.isDisposed Then
            If disposing Then
                ' Insert code to free managed resources.
            End If
            ' Insert code to free unmanaged resources.

        End If
        Me.isDisposed = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region

End Class

''' <summary>
''' Fixes the row type to FilteredRow and passes the friendly data name to the base constructor.
''' </summary>
Public Class DataSourceManager
    Inherits DataSourceManagerBase(Of FilteredRow)

    Public Sub New(p_friendlyDataName As String)
        MyBase.New(p_friendlyDataName)
    End Sub
End Class

End Namespace
