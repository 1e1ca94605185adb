' Builds a form for associating items of one component type with the current parent record, using
' two grids: the inherited association list in grdSelected and a searchable list of candidate
' items in grdSearchComponents. Items move from the search grid to the association list by
' dragging rows onto it or by double-clicking a search row. Each added association row gets the
' item GUID and the parent's PrimarySearchGuid written into the field names that the component
' definition supplies. The search tree is rebuilt after each list load and is bound to its search
' control only once its data arrives asynchronously. Before saving, the list is checked so that no
' item appears twice.
Imports Unique.CAIRS.Common.WorkOrders.woDataComponents
Imports Unique.Utilities
Imports Unique.Framework.Orders.CustomBO.Component.Definition

Public Class FrmGeneralSelectionList

    Private WithEvents m_treeAssoc As ControlUtilities.GridTreeController.UniqueGridTreeController
    Private WithEvents m_treeSearch As ControlUtilities.GridTreeController.UniqueGridTreeController
    Private WithEvents m_dropItems As Unique.Utilities.DragDrop.DropDestination
    Private m_Component As IComponentDefinition
    Private m_dropIndicator As ControlUtilities.GridTreeController.DropLocationIndicator

    ''' <summary>
    ''' The component type selects both the action set passed to the base form and the definition
    ''' whose PmjProps names the key fields used by every handler below.
    ''' </summary>
    Public Sub New(ByVal component As componentType)

        ' The action set is built by a Shared function because instance members cannot be used
        ' before MyBase.New has run.
        MyBase.New(CreateActionSet(component), False, False)

        m_Component = ComponentDefinition.GetDefinition(component)

        Me.InitializeComponent()

        Me.GridControl1 = Me.grdSelected
        Me.GridSearchControl1 = Me.srchSelected

        ' Only the search grid is a drag source, and the association grid accepts drops only from
        ' it, so rows cannot be dragged within the association list itself.
        AddDragHandlers(Me.grdSearchComponents.UltraGrid)
        m_dropItems = AddDropHandlers(Me.grdSelected.UltraGrid)
        m_dropItems.AllowedSourceList.Add(Me.grdSearchComponents.UltraGrid)

        Me.FormLayoutUltraDockManager = Me.UltraDockManager1
    End Sub

    ''' <summary>
    ''' The list action key comes from the component's PmjProps, so each component type loads its
    ''' own association sub-action under the shared PreventiveMaintenanceJobComponent action.
    ''' </summary>
    Private Shared Function CreateActionSet(ByVal componentType As componentType) As ControlUtilities.Generic.UniqueActionSet
        Dim component As IComponentDefinition = ComponentDefinition.GetDefinition(componentType)
        Dim actions As New ControlUtilities.Generic.UniqueActionSet(New Unique.CAIRS.Common.Actions.PreventiveMaintenanceJobComponent, Nothing)
        actions.ListActionKey = component.PmjProps.CompAssocSubActiob
        Return actions
    End Function

    Protected Overrides Function LoadList_AfterDataLoaded() As Boolean

        If Not MyBase.LoadList_AfterDataLoaded() Then Return False

        ' The search control is reset with no tree here and is bound again in
        ' m_treeSearch_DataLoaded once the new search tree has its data.
        Me.srchSearchComponent.InitControl(Nothing, "", False, True)

        ' Any search tree left from an earlier load is disposed before it is replaced, so repeated
        ' loads do not leave old controllers attached to the grid.
        ObjectHelper.DisposeExistingObject(Me.m_treeSearch)
        Me.m_treeSearch = New ControlUtilities.GridTreeController.UniqueGridTreeController(Me.grdSearchComponents.UltraGrid, New ControlUtilities.Generic.UniqueActionSet(Me.m_Component.PmjProps.MainAction, Nothing, Nothing, Nothing, Nothing, Nothing))
        Me.m_treeSearch.LoadDataAsync()

        Return True

    End Function

    ''' <summary>
    ''' The base tree controller is kept in m_treeAssoc so that its AfterRowAdded event is handled
    ''' here, and load on demand is turned off before the base setup runs.
    ''' </summary>
    Protected Overrides Sub CreateTreeController_AfterTreeControllerCreated(ByVal treeController As ControlUtilities.GridTreeController.UniqueGridTreeController, ByVal p_actionSet As ControlUtilities.Generic.UniqueActionSet)
        Me.m_treeAssoc = treeController

        Me.m_treeAssoc.UseLoadOnDemand = False

        MyBase.CreateTreeController_AfterTreeControllerCreated(treeController, p_actionSet)

        treeController.GridHeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.Select
        treeController.PrimaryBand.AllowAddNewOption = Infragistics.Win.UltraWinGrid.AllowAddNew.TemplateOnTopWithTabRepeat

    End Sub
    ''' <summary>
    ''' Checks the "RecordsInUse" table for the item's GUID and, on a match, asks the user whether
    ''' to take the item over from the other record. Cancel returns False; OK stops the scan and
    ''' returns True. If the table is absent or has no match, the result is True without any prompt.
    ''' </summary>
    Private Function PromptCanAddItem(ByVal itemGuid As Guid) As Boolean
        With Me.TreeController.PrimaryDataSet
            If .Tables.Contains("RecordsInUse") Then
                With .Tables("RecordsInUse")
                    Dim ordGuid As Integer = .Columns("GUID").Ordinal
                    For Each dr As DataRow In .Rows
                        Dim checkGuid As Guid = CType(dr(ordGuid), Guid)
                        If checkGuid = itemGuid Then
                            Dim prmpt As DialogResult = DisplayMessage.Show("This item has already been associated to another record.  If this item is associated to this record it will no longer be associated to the other related record.", "Record association warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation)
                            If prmpt <> System.Windows.Forms.DialogResult.OK Then Return False Else Exit For
                        End If
                    Next
                End With
            End If
        End With
        Return True
    End Function
    Private Sub AddDragHandlers(ByVal uGrid As Infragistics.Win.UltraWinGrid.UltraGrid)
        AddHandler uGrid.SelectionDrag, AddressOf Me.UltraGrid_SelectionDrag
    End Sub
    Private Function AddDropHandlers(ByVal uGrid As Infragistics.Win.UltraWinGrid.UltraGrid) As Unique.Utilities.DragDrop.DropDestination
        Return New Unique.Utilities.DragDrop.DropDestination(uGrid, GetType(ControlUtilities.GridTreeController.DragTreeSourceData))
    End Function
    Private Sub UltraGrid_SelectionDrag(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        With New ControlUtilities.GridTreeController.DropTreeHelper
            .TreeController = Me.m_treeController
            .UltraGrid_SelectionDrag(sender, e)
        End With
    End Sub

    ''' <summary>
    ''' On an actual drop, DoDropItem is called with doDropAfterTest True so that the rows are
    ''' really added.
    ''' </summary>
    Private Sub m_dropItem_DragDrop(ByVal sender As Object, ByVal e As Unique.Utilities.DragDrop.DropDestination.DragEventArgs) Handles m_dropItems.DragDrop
        Me.DoDropItem(sender, e, True)
    End Sub
    Private Sub m_dropItem_DragLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_dropItems.DragLeave
        With New ControlUtilities.GridTreeController.DropTreeHelper
            Me.m_dropIndicator = .UpdateDropLocationIndicator(Me.m_dropIndicator, False, False)
        End With
    End Sub
    ''' <summary>
    ''' While dragging, DoDropItem runs only as a test; if the drop is refused, the indicator is
    ''' cleared so that no stale marker stays on the grid.
    ''' </summary>
    Private Sub m_dropItem_DragOver(ByVal sender As Object, ByVal e As Unique.Utilities.DragDrop.DropDestination.DragEventArgs) Handles m_dropItems.DragOver
        e.Effect = Me.DoDropItem(sender, e, False)
        If e.Effect = DragDropEffects.None Then
            With New ControlUtilities.GridTreeController.DropTreeHelper
                Me.m_dropIndicator = .UpdateDropLocationIndicator(Me.m_dropIndicator, False, False)
            End With
        End If
    End Sub
    ''' <summary>
    ''' Shared by drag-over (test only) and drag-drop (perform). On a real drop the indicator is
    ''' hidden first. Any exception is shown as a warning and the result falls back to
    ''' DragDropEffects.None.
    ''' </summary>
    Private Function DoDropItem(ByVal sender As Object, ByVal e As Unique.Utilities.DragDrop.DropDestination.DragEventArgs, ByVal doDropAfterTest As Boolean) As DragDropEffects
        Try
            Dim helper As New ControlUtilities.GridTreeController.DropTreeHelper _
                                    (Me.m_treeController, sender, e, True)
            If doDropAfterTest Then
                Me.m_dropIndicator = helper.UpdateDropLocationIndicator(Me.m_dropIndicator, False, False)
            End If
            If Not helper.InitializeDrop() Then Return DragDropEffects.None
            Return Me.DoDropItems_DoDrop(helper, doDropAfterTest)

        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Warning, "")

        End Try
        Return DragDropEffects.None
    End Function
    ''' <summary>
    ''' Only drops whose target band is the primary band are handled; drops on any other band give
    ''' None.
    ''' </summary>
    Private Function DoDropItems_DoDrop(ByVal helper As ControlUtilities.GridTreeController.DropTreeHelper, ByVal doDropAfterTest As Boolean) As DragDropEffects
        If helper.DataBand Is Me.m_treeController.PrimaryBand Then
            Return Me.DoDropItems_AddToGroup(helper, doDropAfterTest)
        End If

        Return DragDropEffects.None

    End Function
    ''' <summary>
    ''' Returns Copy only for data dragged from the search grid. In test mode it just shows the
    ''' indicator; in drop mode it adds one association row per dragged row through
    ''' DoDropItems_AddToGroup_UpdateGroup.
    ''' </summary>
    Private Function DoDropItems_AddToGroup(ByVal helper As ControlUtilities.GridTreeController.DropTreeHelper, ByVal doDropAfterTest As Boolean) As DragDropEffects
        ' If valid drag op and if in search band then dropped will now add to Group band.
        If helper.DragData.DragObject Is Me.grdSearchComponents.UltraGrid Then
            If doDropAfterTest Then
                ' The in-use check is hooked only for the duration of this add, and the Finally
                ' block unhooks it even if AddRowsFromDragSource throws.
                AddHandler helper.TestAllowAddRow, AddressOf Me.DoDropItems_TestAllowAddRow
                Try
                    helper.AddRowsFromDragSource(False, AddressOf DoDropItems_AddToGroup_UpdateGroup, Me.m_Component.PmjProps.FnForItemAssocGuid, "GUID", True)
                Finally
                    RemoveHandler helper.TestAllowAddRow, AddressOf Me.DoDropItems_TestAllowAddRow
                End Try
            Else
                ' on over or leave, display drop indicator
                Me.m_dropIndicator = helper.UpdateDropLocationIndicator(Me.m_dropIndicator, True, True)
            End If
            Return DragDropEffects.Copy
        End If

        Return DragDropEffects.None

    End Function
    ''' <summary>
    ''' Runs for each dragged row; if the user cancels the in-use prompt, CancelRemainingAdds stops
    ''' that row and all the rows after it in the same drop.
    ''' </summary>
    Private Sub DoDropItems_TestAllowAddRow(ByVal sender As Object, ByVal e As ControlUtilities.GridTreeController.DropTreeHelper.TestAllowAddRowEventArgs)

        Dim itemGuid As Guid = CType(e.DragRow.Cells("GUID").Value, Guid)
        If Not Me.PromptCanAddItem(itemGuid) Then e.CancelRemainingAdds = True
    End Sub
    ''' <summary>
    ''' Fills a new association row from a dragged search row. The item key gets the source GUID,
    ''' the parent key gets the current PrimarySearchGuid, and every other column with the same key
    ''' in the source band is copied over. The two key columns are skipped in the loop so that a
    ''' source column with the same name cannot overwrite the values just set.
    ''' </summary>
    Private Sub DoDropItems_AddToGroup_UpdateGroup(ByVal newRowManager As ControlUtilities.GridTreeController.UniqueRowManager, ByVal gridRowSource As Infragistics.Win.UltraWinGrid.UltraGridRow)
        With newRowManager
            .UpdateFieldIfFound(Me.m_Component.PmjProps.FnForItemAssocGuid, gridRowSource.Cells("GUID").Value)
            Dim aGuid As String = Me.m_Component.PmjProps.FnForParentAssocGuid
            .UpdateFieldIfFound(aGuid, Me.m_treeController.PrimarySearchGuid)
            For Each col As Infragistics.Win.UltraWinGrid.UltraGridColumn In .RelatedBand.GridBand.Columns
                Select Case col.Key
                    Case Me.m_Component.PmjProps.FnForItemAssocGuid
                        ' do nothing
                    Case aGuid
                        ' do nothing
                    Case Else
                        If gridRowSource.Band.Columns.Exists(col.Key) Then
                            .UpdateFieldIfFound(col.Key, gridRowSource.Cells(col.Key).Value)
                        End If
                End Select
            Next
        End With
    End Sub
    ''' <summary>
    ''' Search data loads asynchronously, so the form may already be closing when this event fires;
    ''' binding the search control then is skipped.
    ''' </summary>
    Private Sub m_treeSearch_DataLoaded(ByVal sender As Object, ByVal e As ControlUtilities.GridTreeController.UniqueGridTreeController.DataLoadedEventArgs) Handles m_treeSearch.DataLoaded
        If Me.IsDisposed OrElse Me.Disposing Then Exit Sub

        srchSearchComponent.ShowSearchOptions = True
        srchSearchComponent.InitControl(Me.m_treeSearch, False)

    End Sub

    ''' <summary>
    ''' Both tree controllers are disposed when the form closes, including the search tree created
    ''' in LoadList_AfterDataLoaded.
    ''' </summary>
    Private Sub FrmItemsForTcoGroup_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ObjectHelper.DisposeExistingObject(Me.m_treeSearch)
        ObjectHelper.DisposeExistingObject(Me.m_treeController)
    End Sub
    ''' <summary>
    ''' Rows added in the association grid's add-row template are tied to the current parent, and
    ''' their item key starts as DBNull so that the user must choose the item.
    ''' </summary>
    Private Sub m_treeAssoc_AfterRowAdded(ByVal sender As Object, ByVal e As ControlUtilities.GridTreeController.UniqueGridTreeController.AfterRowAddedEventArgs) Handles m_treeAssoc.AfterRowAdded
        e.rowManagerForNewRow.UpdateFieldIfFound(Me.m_Component.PmjProps.FnForParentAssocGuid, Me.m_treeAssoc.PrimarySearchGuid)
        e.rowManagerForNewRow.UpdateFieldIfFound(Me.m_Component.PmjProps.FnForItemAssocGuid, DBNull.Value)
    End Sub
    ''' <summary>
    ''' Rejects the save when two non-deleted rows share an item GUID. For example, if rows A and B
    ''' both hold GUID g, A is recorded first, B then hits ContainsKey, and the message names the
    ''' item through LookupItemByGuid. Only when no duplicate is found is the base save check run.
    ''' </summary>
    Protected Overrides Function SaveList_BeforeSave() As Boolean

        Dim checkItemGuids As New SortedDictionary(Of Guid, DataRow)
        For Each dr As DataRow In Me.m_treeAssoc.PrimaryBand.PrimaryDataTable.Rows
            If dr.RowState = DataRowState.Deleted Then Continue For

            Dim itemGuid As Guid = GuidHelper.ObjectToGuid(dr(m_Component.PmjProps.FnForItemAssocGuid))
            If checkItemGuids.ContainsKey(itemGuid) Then
                DisplayMessage.ShowMessage(Me, "Unable to save.  The item, " & Me.LookupItemByGuid(itemGuid) & ", has been added more than once to the association list.  This value must be removed before saving.", "Errors must be corrected before saving.", Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Asterisk, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxButtons.OK)
                Return False
            End If

            checkItemGuids.Add(itemGuid, dr)
        Next

        Return MyBase.SaveList_BeforeSave()
    End Function

    ''' <summary>
    ''' Resolves a display name from the drop-down table that belongs to the item key field by
    ''' matching ValueKEY and returning DataVALUE. It returns "(Unavailable)" when that table is not
    ''' in the dataset and "(Unknown)" when no row matches.
    ''' </summary>
    Private Function LookupItemByGuid(ByVal thisItemGuid As Guid) As String
        Dim details As DataSet = Me.m_treeAssoc.PrimaryDataSet
        Dim lookupTable As DataTable = details.Tables(Unique.CAIRS.Common.Display.Properties.DropDownTableName(Me.m_Component.PmjProps.FnForItemAssocGuid))
        If lookupTable Is Nothing Then Return "(Unavailable)"
        With lookupTable
            Dim ordCol As Integer = .Columns("ValueKEY").Ordinal
            For Each dr As DataRow In .Rows
                Dim itemGuid As Guid = GuidHelper.ObjectToGuid(dr(ordCol))
                If itemGuid = thisItemGuid Then
                    Dim value As String = StringManip.ObjectToString(dr("DataVALUE"))
                    Return value
                End If
            Next
        End With
        Return "(Unknown)"
    End Function
    ''' <summary>
    ''' Adds a single association for the double-clicked search row. It stops with a message when
    ''' m_treeAssoc(False) is True, does nothing for an empty GUID, and refuses an item that a
    ''' non-deleted row already holds.
    ''' </summary>
    Private Sub m_treeSearch_DoubleClickRow(ByVal sender As Object, ByVal e As ControlUtilities.GridTreeController.UniqueGridTreeController.DoubleClickRowEventArgs) Handles m_treeSearch.DoubleClickRow
        Try
            If Me.m_treeAssoc(False) Then
                DisplayMessage.ShowMessage("Please fill out any new rows before adding any additional associations.", MsgBoxStyle.Exclamation, Nothing)
                Exit Sub
            End If
            Dim itemGuid As Guid = GuidHelper.ObjectToGuid(e.RowManager("GUID"))
            If itemGuid <> Guid.Empty Then
                For Each dr As DataRow In Me.m_treeAssoc.PrimaryBand.PrimaryDataTable.Rows
                    If dr.RowState = DataRowState.Deleted Then Continue For
                    If GuidHelper.ObjectToGuid(dr.Item(Me.m_Component.PmjProps.FnForItemAssocGuid)) = itemGuid Then
                        DisplayMessage.Show("The selected item has already been associated.")
                        Exit Sub
                    End If
                Next
                ' The new row gets only the item GUID here before FinalizeAdd(True) completes the
                ' add.
                With Me.m_treeAssoc.AddRow
                    .UpdateFieldIfFound(Me.m_Component.PmjProps.FnForItemAssocGuid, itemGuid)
                    .FinalizeAdd(True)
                End With
            End If
        Catch ex As Exception
            ' Any failure while adding is reported as a warning instead of being passed up from
            ' the event handler.
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Warning, "")
        End Try
    End Sub
End Class
