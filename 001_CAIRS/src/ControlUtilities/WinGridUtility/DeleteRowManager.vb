Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports CAIRS.ControlUtilities.GridTreeController
Imports CAIRS.ControlUtilities

Namespace ControlUtilities.WinGridUtility
    ''' <summary>
    ''' Runs delete or undelete over the grid's selected rows plus its active row, tallies each
    ''' row's outcome and reports it to the user. Holds no row state between calls.
    ''' </summary>
    Public Class DeleteRowManager

        #Region "Properties & Initialization"

            Public Sub New(p_ultraGrid As UltraGrid)
                UltraGridControl = p_ultraGrid
                Helper = New UltraGridHelper
            End Sub

            Private Property UltraGridControl As UltraGrid
            Private Property Helper As UltraGridHelper

        #End Region

        #Region "Can Delete Row"

            ''' <summary>
            ''' Checks layout overrides at the level of the corresponding band of the row object, 
            ''' and will also check the layout overrides of the grid itself.
            ''' </summary>
            ''' <param name="row">The row to check for deletabilty.  Usually should equal the ActiveRow of the grid.</param>
            Public Shared Function CanDeleteRow(UltraGridControl As UltraGrid, row As UltraGridRow) As Boolean
                ' The band's own override wins. Default falls back to the grid-level setting, and
                ' a grid-level Default counts as not deletable.
                Select Case row.Band.Override.AllowDelete
                    Case DefaultableBoolean.False
                        Return False
                    Case DefaultableBoolean.True
                        Return True
                    Case DefaultableBoolean.Default
                        Return UltraGridControl.DisplayLayout.Override.AllowDelete = DefaultableBoolean.True
                End Select

                ' Reached only for a value outside the three handled cases, which is treated as
                ' not deletable.
                Return False
            End Function
            ''' <summary>
            ''' Checks layout overrides at the level of the corresponding band of the ActiveRow object, 
            ''' and will also check the layout overrides of the grid itself.
            ''' </summary>
            Public Shared Function CanDeleteActiveRow(UltraGridControl As UltraGrid) As Boolean
                ' No active row means there is nothing to delete.
                Dim row = UltraGridHelper.ActiveRow(UltraGridControl)
                If row Is Nothing Then
                    Return False
                End If
                Return CanDeleteRow(UltraGridControl, row)
            End Function

        #End Region

        #Region "Row Deletion Methods"

            ''' <summary>
            ''' Attempt to delete the selected rows.
            ''' </summary>
            ''' <param name="promptBeforeDelete">Ask user for confirmation before deleting.</param>
            ''' <returns>Whether or not rows were deleted.</returns>
            ''' <remarks>Also deletes the ActiveRow.  Must give the grid focus in order to see highlighted row(s).</remarks>
            Public Function DeleteSelectedRows(promptBeforeDelete As Boolean) As Boolean
                Dim lstSelectedRows As List(Of UltraGridRow) = DeleteSelectedRows_GetRowsToDelete()

                If Not ConfirmSelectionWithUser(promptBeforeDelete, lstSelectedRows, "delete") Then
                    Return False
                End If

                Dim allResults = DeleteSelectedRows_DoDelete(lstSelectedRows)

                DeleteSelectedRows_ShowMessagesAfterDeleteIfNeeded(allResults)

                ' True if at least one row was deleted, even when others failed or lacked
                ' permission.
                Return allResults.TotalSuccessful > 0
            End Function

            Private Sub DeleteSelectedRows_DeleteRow(gridRowToDelete As UltraGridRow, allResults As RowClientActionResults)
                ' Checked per row because selected rows can come from different bands with
                ' different AllowDelete settings.
                If Not CanDeleteRow(UltraGridControl, gridRowToDelete) Then
                    allResults.TotalNoPermission += 1
                    Return
                End If

                Dim datarow = UltraGridHelper.GridRowRelatedDataRow(gridRowToDelete, True)
                ' Rows already marked deleted are counted, not deleted again. A second delete
                ' would not change the row, and the user is told to save or undelete instead.
                If datarow.RowState = DataRowState.Deleted Then
                    allResults.AlreadyDoneCount += 1
                    Return
                End If

                ' Looked up before the delete so the pending-add check below still has this row's
                ' manager after Delete has run.
                Dim treeControllerRowManager As UniqueRowManager = UltraGridHelper.TryRelateGridRowToTreeControllerRowManager(gridRowToDelete)

                ' False suppresses the grid's own confirmation prompt, since
                ' ConfirmSelectionWithUser has already asked.
                Dim success = gridRowToDelete.Delete(False)

                ' Runs only when Delete succeeded. A row that was the band's pending add row
                ' must not stay registered there once it has been deleted.
                If success AndAlso treeControllerRowManager IsNot Nothing AndAlso treeControllerRowManager Is treeControllerRowManager.RelatedBand.PendingAddRow Then
                    treeControllerRowManager.RelatedBand.PendingAddRow = Nothing
                End If

                If success Then
                    allResults.TotalSuccessful += 1
                Else
                    allResults.TotalFailed += 1
                End If
            End Sub

            Private Function DeleteSelectedRows_DoDelete(lstSelectedRows As List(Of UltraGridRow)) As RowClientActionResults
                Dim allResults As New RowClientActionResults

                For Each selectedRow In lstSelectedRows
                    DeleteSelectedRows_DeleteRow(selectedRow, allResults)
                Next

                Return allResults
            End Function

            Private Sub DeleteSelectedRows_ShowMessagesAfterDeleteIfNeeded(allResults As RowClientActionResults)
                ' The permission message is shown only when nothing was deleted. With mixed
                ' results the no-permission rows are not reported.
                If allResults.TotalNoPermission > 0 AndAlso allResults.TotalSuccessful = 0 Then
                    DisplayMessage.Show("The delete function is not allowed in this area, or you do not have permission to delete the selected records.", "Delete Failed")
                    Return
                End If

                ' Only one message is shown per call. Failures take priority over already-deleted
                ' rows.
                If allResults.TotalFailed > 0 Then
                    If allResults.TotalSuccessful > 0 Then
                        DisplayMessage.Show(allResults.TotalFailed.ToString() + " row(s) failed to delete.  " + allResults.TotalSuccessful.ToString() + " row(s) were deleted successfully.", "Partial delete failure")
                    Else
                        DisplayMessage.Show("An unknown error occurred while attempting to delete the selected rows.", "Delete failure")
                    End If
                ElseIf allResults.AlreadyDoneCount > 0 Then
                    Dim msg = "One or more rows selected have already been deleted.  To finalize the delete, save changes.  To undelete deleted rows, select the row and press the 'Insert' key, or right-click the row and click the undelete option, if available."
                    If allResults.TotalSuccessful > 0 Then
                        msg = "One or more rows were deleted successfully.  " + msg
                    End If
                    DisplayMessage.Show(msg, "Delete warning")
                End If
            End Sub

            Private Function DeleteSelectedRows_GetRowsToDelete() As List(Of UltraGridRow)
                Dim lstSelectedRows As New List(Of UltraGridRow)

                For Each selectedRow In UltraGridControl.Selected.Rows
                    lstSelectedRows.Add(selectedRow)
                Next

                ' we can show multiple selected rows by tabbing from one edit cell to another.  (each one will have its own selected row.)
                ' but usually, when you click on the 'Delete' row button, the ActiveRow is highlighted with a darker selection color.
                Dim selectedRowByActiveCell = UltraGridHelper.ActiveRow(UltraGridControl)
                ' The active row is usually selected too. The Contains check keeps it from being
                ' processed and counted twice.
                If selectedRowByActiveCell IsNot Nothing AndAlso Not lstSelectedRows.Contains(selectedRowByActiveCell) Then
                    lstSelectedRows.Add(selectedRowByActiveCell)
                End If

                Return lstSelectedRows
            End Function

        #End Region

        #Region "Undelete Methods"

            Private Function UndeleteSelectedRows_DoUnDelete(lstSelectedRows As List(Of UltraGridRow)) As RowClientActionResults
                Dim allResults As New RowClientActionResults

                For Each selectedRow In lstSelectedRows
                    UndeleteSelectedRows_UndeleteRow(selectedRow, allResults)
                Next

                Return allResults
            End Function

                Private Sub UndeleteSelectedRows_UndeleteRow(r As UltraGridRow, allResults As RowClientActionResults)
                    Dim rManagerOfRow As UniqueRowManager = UltraGridHelper.TryRelateGridRowToTreeControllerRowManager(r)
                    ' A row with no tree controller row manager cannot be undeleted and is counted
                    ' as failed.
                    If rManagerOfRow IsNot Nothing Then
                        ' only bother with the undelete maneuver if the row is deleted, otherwise, it would throw an optimistic concurrency error in SaveChanges (adds "AND DeletedFlag = 0" to the WHERE clause)--or just cause a second update for the same row
                        If rManagerOfRow.RelatedDataRow.RowState = DataRowState.Deleted Then
                            rManagerOfRow.UnDeleteRow()
                            allResults.TotalSuccessful += 1
                        Else
                            allResults.AlreadyDoneCount += 1
                        End If
                    Else
                        allResults.TotalFailed += 1
                    End If
                End Sub

            ''' <summary>
            ''' Unlike the per-row undelete used for a selection, this does not check RowState. It
            ''' returns True whenever a manager is found.
            ''' </summary>
            Public Shared Function UndeleteRow(r As UltraGridRow) As Boolean
                Dim rManagerOfRow As UniqueRowManager = UltraGridHelper.TryRelateGridRowToTreeControllerRowManager(r)
                If rManagerOfRow Is Nothing Then
                    Return False
                Else
                    rManagerOfRow.UnDeleteRow()
                    Return True
                End If
            End Function

            ''' <summary>
            ''' Attempt to undelete the selected rows.
            ''' </summary>
            ''' <param name="promptBeforeUnDelete">Ask user for confirmation before undeleting.</param>
            ''' <returns>Whether or not rows were undeleted.</returns>
            ''' <remarks>Also undeletes the ActiveRow.  Must give the grid focus in order to see highlighted row(s).</remarks>
            Public Function UndeleteSelectedRows(promptBeforeUnDelete As Boolean) As Boolean
                ' Undelete gathers rows the same way as delete, so the active row is included here
                ' too.
                Dim lstSelectedRows As List(Of UltraGridRow) = DeleteSelectedRows_GetRowsToDelete()

                If Not ConfirmSelectionWithUser(promptBeforeUnDelete, lstSelectedRows, "undelete") Then
                    Return False
                End If

                Dim allResults = UndeleteSelectedRows_DoUnDelete(lstSelectedRows)
                UndeleteSelectedRows_ShowMessagesIfNeeded(allResults)

                Return allResults.TotalSuccessful > 0
            End Function

            Private Sub UndeleteSelectedRows_ShowMessagesIfNeeded(results As RowClientActionResults)
                ' Only counts are reported. Already-undeleted rows are mentioned only when nothing
                ' failed.
                If results.TotalFailed > 0 Then
                    DisplayMessage.Show(results.TotalFailed.ToString() + " row(s) could not be undeleted.", "Undelete failed")
                Else
                    If results.AlreadyDoneCount > 0 Then
                        DisplayMessage.Show(results.AlreadyDoneCount.ToString() + " row(s) were already undeleted.", "Undelete notification")
                    End If
                End If
            End Sub

        #End Region

            ''' <summary>
            ''' With an empty list this returns False without prompting, so the caller reports
            ''' nothing done and shows no message. The caption reads, for example, "Perform
            ''' delete?".
            ''' </summary>
            Private Function ConfirmSelectionWithUser(promptBeforeAction As Boolean, lstSelectedRows As List(Of UltraGridRow), actionString As String) As Boolean
                Dim caption As String = "Perform " + actionString + "?"
                If lstSelectedRows.Count = 1 Then
                    If promptBeforeAction Then
                        If DisplayMessage.Show("Would you like to " + actionString + " the selected row?", caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> System.Windows.Forms.DialogResult.Yes Then Return False
                    End If
                    Return True
                ElseIf lstSelectedRows.Count > 1 Then
                    If promptBeforeAction Then
                        If DisplayMessage.Show("There are " + lstSelectedRows.Count.ToString + " rows selected.  Would you like to " + actionString + " all of the selected rows?", caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Return False
                    End If
                    Return True
                End If

                Return False
            End Function

            ''' <summary>
            ''' Each processed row increments exactly one counter. Undelete never uses
            ''' TotalNoPermission.
            ''' </summary>
            Private Class RowClientActionResults
                Public Property TotalSuccessful As Int32
                Public Property AlreadyDoneCount As Int32
                Public Property TotalFailed As Int32
                Public Property TotalNoPermission As Int32
            End Class

    End Class
End Namespace
