' Lets users drag rows within the primary band of a grid tree and then renumbers the sort-order
' field of the affected sibling collections. The constructor hooks the grid's selection-drag event
' and creates a drop target that accepts tree drag data only from the same grid. Each drag-over
' runs the drop logic in test mode to choose the cursor effect and move the indicator; the real
' drop runs it again with the move enabled. After a move, the sibling collections are renumbered
' in steps of the configured interval, and new rows get the next multiple of that interval after
' the row before them.
Imports CAIRS.ControlUtilities.GridTreeController
Imports CAIRS.ControlUtilities.GridTreeController.DropTreeHelper
Imports System.Windows.Forms
Imports Infragistics.Win.UltraWinDataSource
Imports Infragistics.Win.UltraWinGrid
Imports Unique.Utilities.DragDrop.DropDestination
Imports Microsoft.VisualBasic
Imports Unique.CUtil
Imports Unique.Utilities
Imports Unique.Utilities.DragDrop

Namespace ControlUtilities
Public Class DragDropSortedTreeRowHelper
    Inherits BaseClass.DisposableBase
    ''' <summary>
    ''' Settings from the caller, read again on every drop and every new-row sort assignment.
    ''' </summary>
    Private m_e As NewEventArgs
    Private WithEvents m_treeData As UniqueGridTreeController
    Private WithEvents m_dropData As DropDestination
    Private m_ultraGrid As UltraGrid
    ''' <summary>
    ''' Indicator returned by the helper and handed back on each later update, so one indicator is
    ''' reused across drag-over, leave and drop events.
    ''' </summary>
    Private m_dropIndicator As DropLocationIndicator
    Public Class NewEventArgs
        Public TreeData As UniqueGridTreeController
        Public FnKeyField As String
        Public FnSortOrder As String
        ''' <summary>
        ''' Gap between sort numbers; renumbering and new-row numbering both use it.
        ''' </summary>
        Public SortIndexInterval As Integer = 100
    End Class

    Public Sub New(ByVal e As DragDropSortedTreeRowHelper.NewEventArgs)

        m_e = e
        m_treeData = m_e.TreeData
        m_ultraGrid = m_treeData.UltraGridRef
        AddDragHandlers(m_ultraGrid)
        ' Only tree drag data of type DragTreeSourceData is accepted, and the next line limits
        ' sources to this same grid, so rows from other grids are refused.
        Me.m_dropData = AddDropHandlers(m_treeData.UltraGridRef)
        Me.m_dropData.AllowedSourceList.Add(Me.m_treeData.UltraGridRef)
    End Sub

    Private Sub AddDragHandlers(ByVal uGrid As UltraGrid)
        AddHandler uGrid.SelectionDrag, AddressOf UltraGrid_SelectionDrag
    End Sub

    Private Sub RemoveDragHandlers(ByVal uGrid As UltraGrid)
        RemoveHandler uGrid.SelectionDrag, AddressOf UltraGrid_SelectionDrag
    End Sub

    Private Function AddDropHandlers(ByVal uGrid As UltraGrid) As DropDestination
        Return New DropDestination(uGrid, GetType(DragTreeSourceData))
    End Function

    Private Sub UltraGrid_SelectionDrag(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        ' Dragging is not started at all when the primary band does not allow modification.
        If Not Me.m_treeData.PrimaryBand.Actions.AllowModify Then
            Exit Sub
        End If

        Dim helper As New GridTreeController.DropTreeHelper
        helper.TreeController = Me.m_treeData

        helper.UltraGrid_SelectionDrag(sender, e)
    End Sub

    Private Sub m_dropData_DragDrop(ByVal sender As Object, ByVal e As DropDestination.DragEventArgs) Handles m_dropData.DragDrop
        Me.DoDropListing(sender, e, True)
    End Sub

    Private Sub m_dropData_DragLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_dropData.DragLeave
        Dim helper As New GridTreeController.DropTreeHelper
        Me.m_dropIndicator = helper.UpdateDropLocationIndicator(Me.m_dropIndicator, False, False)
    End Sub

    Private Sub m_dropData_DragOver(ByVal sender As Object, ByVal e As DropDestination.DragEventArgs) Handles m_dropData.DragOver
        ' Test pass: no rows move, and the returned effect drives the cursor.
        e.Effect = DoDropListing(sender, e, False)

        ' When the drop is refused, the indicator is hidden so no stale marker stays on the grid.
        If e.Effect = DragDropEffects.None Then
            Dim helper As New GridTreeController.DropTreeHelper
            Me.m_dropIndicator = helper.UpdateDropLocationIndicator(Me.m_dropIndicator, False, False)
        End If
    End Sub

    ''' <summary>
    ''' Shared by drag-over (doDropAfterTest False, test only) and drag-drop (True, performs the
    ''' move); both go through the same checks, so a drop is only done where drag-over showed a Move
    ''' effect.
    ''' </summary>
    Private Function DoDropListing(ByVal sender As Object, ByVal e As DropDestination.DragEventArgs _
                                   , ByVal doDropAfterTest As Boolean) As DragDropEffects
        Try

            Dim helper As New DropTreeHelper(Me.m_treeData, sender, e, True)

            If doDropAfterTest Then
                ' On the real drop the indicator is removed before the rows move.
                Me.m_dropIndicator = helper.UpdateDropLocationIndicator(Me.m_dropIndicator, False, False)
            End If

            If Not helper.InitializeDrop() Then
                Return DragDropEffects.None
            End If

            If helper.DataBand Is Me.m_treeData.PrimaryBand Then
                'Add the row to the listing...
                Return Me.DoDropListing_AddToListing(helper, doDropAfterTest)
            End If

        Catch ex As Exception

            ' Errors are shown to the user rather than thrown out of the drag event, and the drop
            ' then falls through to None.
            DisplayMessage.ShowErrorForm(Me.m_treeData.UltraGridRef.FindForm, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")

        End Try
        Return DragDropEffects.None
    End Function

    Private Function DoDropListing_AddToListing(ByVal helper As DropTreeHelper, ByVal doDropAfterTest As Boolean) As DragDropEffects
        ' Only rows dragged from the primary band are accepted, so rows from other bands cannot be
        ' mixed into the listing.
        If helper.DragData.RowManager.RelatedBand Is Me.m_treeData.PrimaryBand Then
            ' Dropping a row onto itself is refused.
            If helper.IsDraggingOverDropRow() Then
                Return DragDropEffects.None
            End If

            If doDropAfterTest Then
                'Drop the row into the listing and update sort order...
                Dim fnKeyField As String = Me.m_e.FnKeyField

                helper.MoveRowsWithinTree(AddressOf Me.DoDropListing_UpdateExistingField _
                                          , AddressOf Me.DoDropListing_AfterMoveField _
                                          , fnKeyField, False)
            Else
                ' Test pass only: shows the indicator for the current target.
                Me.m_dropIndicator = helper.UpdateDropLocationIndicator(Me.m_dropIndicator, True, True)
            End If
            Return DragDropEffects.Move
        End If
        Return DragDropEffects.None
    End Function

    Private Sub DoDropListing_UpdateExistingField(ByVal helper As DropTreeHelper, ByVal rowToUpdate As UniqueRowManager)
    End Sub

    Private Sub DoDropListing_AfterMoveField(ByVal helper As DropTreeHelper _
                                             , ByVal parentDragCollection As UltraDataRowsCollection _
                                             , ByVal parentDropCollection As UltraDataRowsCollection)
        Dim fnPosition As String = Me.m_e.FnSortOrder

        ' The destination siblings are always renumbered; the source siblings only when the rows
        ' came from a different parent collection.
        Me.UpdatePositionField(helper, parentDropCollection, fnPosition)

        'Should be able to drag rows to different locations in the tab hierarchy...
        If parentDragCollection Is parentDropCollection Then
            Return
        End If

        Me.UpdatePositionField(helper, parentDragCollection, fnPosition)
    End Sub

    Private Sub UpdatePositionField(ByVal helper As DropTreeHelper, ByVal parentCollection As UltraDataRowsCollection _
                                    , ByVal fnPosition As String)
        ' Renumbering is delegated to the helper with the configured interval.
        helper.UpdatePositionField(parentCollection, fnPosition, Me.m_e.SortIndexInterval)
        Return
    End Sub


    ''' <summary>
    ''' Gives a new row a sort number just above the row before it, rounded up to the next multiple
    ''' of the interval.
    ''' </summary>
    Public Sub SetSortOrderFieldForNewRow(ByVal newRowManager As UniqueRowManager)

        Dim newRowPosition As Integer = newRowManager.RelatedUltraDataRow.Index

        Dim nextSortOrderNumber As Integer = 0
        ' A row at index 0 has no predecessor, so the base stays 0 and it gets one interval (100
        ' by default).
        If newRowPosition > 0 Then
            Dim prevRowMngr As UniqueRowManager = Me.m_treeData.GetRowManager(newRowManager.RelatedUltraDataRow.ParentCollection(newRowPosition - 1))
            Dim currentSortOrder As Integer = CInt(prevRowMngr.Item(Me.m_e.FnSortOrder))
            nextSortOrderNumber = currentSortOrder
        End If


        Dim maxSortOrderNumber As Integer
        ' Mod binds tighter than + and -, so this is base + interval - (base Mod interval): with
        ' interval 100, a previous value of 250 gives 300, and 300 gives 400, so the result is
        ' always greater than the previous value.
        maxSortOrderNumber = nextSortOrderNumber + Me.m_e.SortIndexInterval - nextSortOrderNumber Mod m_e.SortIndexInterval

        newRowManager.UpdateFieldIfFound(Me.m_e.FnSortOrder, maxSortOrderNumber)
    End Sub

    Protected Overrides Sub DoDispose()
        ' Removes the drag handler so the grid stops calling into a disposed helper, then clears
        ' the references it held.
        If Not Me.m_ultraGrid Is Nothing Then
            RemoveDragHandlers(Me.m_ultraGrid)
            Me.m_ultraGrid = Nothing
        End If
        Me.m_treeData = Nothing
        Me.m_dropData = Nothing
        Me.m_dropIndicator = Nothing
    End Sub

End Class
End Namespace
