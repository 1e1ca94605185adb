' Handles drag-and-drop onto a hierarchical Infragistics grid managed by a
' UniqueGridTreeController, where the dragged data is either grid rows or a list of dropped file
' paths. A constructor first resolves the drop row, falling back to the grid's template add row
' for drops on empty space. InitializeDrop then fills the shared RowManager, DataBand,
' ParentRowManager and ParentCollection fields. Those fields decide where AddRowsFromDragSource,
' AddRowsFromFileDragSource and MoveRowsWithinTree insert rows, so the initialize call must come
' before them. Caller-supplied delegates copy field values into new rows, check file duplicates
' and react after a move, while the TestAllowAddRow event can veto individual adds.
Imports Unique.Utilities
Imports Unique.Utilities.DragDrop.DropDestination
Imports System.ComponentModel

Namespace ControlUtilities.GridTreeController
Public Class DropTreeHelper

    ''' <summary>
    ''' Shared drop state. DropRow is the grid row under the cursor, or the template add row when
    ''' IsDropRowDerived is True. RowManager, DataBand, ParentRowManager and ParentCollection stay
    ''' Nothing until InitializeDrop or InitializeDropToParentRow fills them. DragData is Nothing
    ''' for file drops.
    ''' </summary>
    Public TreeController As UniqueGridTreeController
    Public IsDropRowDerived As Boolean
    Public DropRow As Infragistics.Win.UltraWinGrid.UltraGridRow
    Public RowManager As UniqueRowManager
    Public ParentRowManager As UniqueRowManager
    Public ParentCollection As Infragistics.Win.UltraWinDataSource.UltraDataRowsCollection
    Public DragData As DragTreeSourceData
    Public DataBand As ZenleMexBand


    ''' <summary>
    ''' Kept so that DropFiles can read the file list from the drag data lazily, only when it is
    ''' first requested.
    ''' </summary>
    Private m_IsFileDrop As Boolean
    Private m_dropFiles As String()
    Private m_dragEventArgs As DragEventArgs

    ''' <summary>
    ''' Builds the helper from a live drag event. When the cursor is over no row and empty-area
    ''' drops are allowed, the template add row becomes the drop target. IsDropRowDerived records
    ''' that fallback.
    ''' </summary>
    Public Sub New(ByVal tree As UniqueGridTreeController, ByVal sender As Object, ByVal e As DragEventArgs, Optional ByVal allowDropInEmptyArea As Boolean = True)
        TreeController = tree
        m_dragEventArgs = e
        DropRow = GetDropRow(sender, e)
        If allowDropInEmptyArea AndAlso DropRow Is Nothing Then
            DropRow = TreeController.UltraGridRef.Rows.TemplateAddRow
            IsDropRowDerived = True
        End If

        ' A drag object whose text equals the file-drop format marks a file drop; rows are read
        ' only from a row drag.
        If e.DragSource.DragObject.ToString = DataFormats.FileDrop Then
            m_IsFileDrop = True
            DragData = Nothing
        Else
            DragData = e.DragSource
        End If
    End Sub
    ''' <summary>
    ''' Used for drops built in code, such as GetChildRowsDropTreeHelper. No template-row fallback
    ''' is applied here, and the drop is never treated as a file drop.
    ''' </summary>
    Public Sub New(ByVal tree As UniqueGridTreeController, ByVal p_dropRow As Infragistics.Win.UltraWinGrid.UltraGridRow, ByVal p_dragSource As DragTreeSourceData)
        TreeController = tree
        DropRow = p_dropRow
        DragData = p_dragSource
    End Sub
    ''' <summary>
    ''' File-drop constructor for paths supplied directly. Because m_dropFiles is set here,
    ''' DropFiles returns these paths without consulting any drag event.
    ''' </summary>
    Public Sub New(ByVal tree As UniqueGridTreeController, ByVal p_dropRow As Infragistics.Win.UltraWinGrid.UltraGridRow, ByVal p_filesToDrop() As String, Optional ByVal allowDropInEmptyArea As Boolean = True)
        TreeController = tree
        DropRow = p_dropRow
        If allowDropInEmptyArea AndAlso (DropRow Is Nothing) Then
            DropRow = TreeController.UltraGridRef.Rows.TemplateAddRow
            IsDropRowDerived = True
        End If
        DragData = Nothing
        m_dropFiles = p_filesToDrop
        m_IsFileDrop = True
    End Sub

    ''' <summary>
    ''' Leaves every field at Nothing or False, so InitializeDrop returns False until DropRow is
    ''' assigned.
    ''' </summary>
    Public Sub New()

    End Sub


#Region "Initialize Drop Properties"
    Public ReadOnly Property IsFileDrop() As Boolean
        Get
            IsFileDrop = m_IsFileDrop
        End Get
    End Property
    ''' <summary>
    ''' Returns Nothing for a row drop. For a file drop it fetches the paths from the stored drag
    ''' event on the first read and caches them in m_dropFiles.
    ''' </summary>
    Public Property DropFiles() As String()
        Get
            If m_IsFileDrop = False Then
                Return Nothing
            Else
                If m_dropFiles Is Nothing Then
                    m_dropFiles = m_dragEventArgs.Data.GetData(DataFormats.FileDrop)
                End If
                Return m_dropFiles
            End If

        End Get
        Set(ByVal value As String())
            m_dropFiles = value
        End Set
    End Property
    ''' <summary>
    ''' Resolves the insertion context for the drop row and returns False when any piece is missing.
    ''' For the template add row the row manager is Nothing, so the band is looked up by the grid
    ''' band key under PrimaryBand. The parent collection then comes from the parent row's children,
    ''' or from the root rows.
    ''' </summary>
    Public Function InitializeDrop() As Boolean

        If DropRow Is Nothing Then
            Return False
        End If
        RowManager = TreeController.RowManagerForGridRow(DropRow)
        DataBand = DoDrop_GetDataBand(RowManager, DropRow)
        If DataBand Is Nothing Then
            Return False
        End If

        ParentRowManager = DoDrop_GetParentRowManager(DropRow)
        ParentCollection = DoDrop_GetParentCollection(RowManager, ParentRowManager, DataBand)
        If ParentCollection Is Nothing Then
            Return False
        End If

        Return True
    End Function
    ''' <summary>
    ''' Retargets the drop so that rows become children of the drop row instead of its siblings. It
    ''' needs RowManager from InitializeDrop, which is Nothing for a row not yet created. All child
    ''' rows are fetched from the server first, so that later duplicate checks see every existing
    ''' child.
    ''' </summary>
    Public Function InitializeDropToParentRow(ByVal childDataBand As ZenleMexBand, ByVal showErrorMessage As Boolean) As Boolean
        If RowManager Is Nothing Then
            If showErrorMessage Then DisplayMessage.ShowMessage("This data cannot be dropped onto a row that has not been created yet.  Please create a row first or drag the data onto an already existing row.", MsgBoxStyle.Information, Nothing)
            Return False
        End If

        Dim childRows As Infragistics.Win.UltraWinDataSource.UltraDataRowsCollection = RowManager.RelatedUltraDataRow.GetChildRows(childDataBand.RelatedUltraDataBand)
        ' On a failed fetch ParentCollection is left unchanged and False is returned.
        If TreeController.FetchAllDataFromServer(childRows, False, Nothing) = False Then
            Return False
        End If
        ParentCollection = childRows
        Return True
    End Function
    Private Function GetDropRow(ByVal sender As Object, ByVal e As DragEventArgs) As Infragistics.Win.UltraWinGrid.UltraGridRow
        If Not TypeOf sender Is Infragistics.Win.UltraWinGrid.UltraGrid Then
            Return Nothing
        End If
        Dim DropGrid As Infragistics.Win.UltraWinGrid.UltraGrid = CType(sender, Infragistics.Win.UltraWinGrid.UltraGrid)

        ' The drag event's X and Y are passed as screen coordinates, so the helper converts them
        ' before hit-testing the grid.
        Return GetRowAtPoint(DropGrid, New Point(e.X, e.Y), True)
    End Function
    Private Function GetRowAtPoint(ByVal sender As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal mouseLocation As Point, ByVal isScreenCoordinate As Boolean) As Infragistics.Win.UltraWinGrid.UltraGridRow

        Return CAIRS.ControlUtilities.WinGridUtility.UltraGridHelper.GetRowFromPoint(sender, mouseLocation, isScreenCoordinate, True)
    End Function
    ''' <summary>
    ''' Builds a second helper that drags every child row of gridRowParent in childBand onto this
    ''' helper's DropRow. That lets a drop carry a row's children along. The manager of the first
    ''' child is used as the drag data's row manager. It returns Nothing when the parent has no
    ''' children in that band.
    ''' </summary>
    Public Function GetChildRowsDropTreeHelper(ByVal gridRowParent As Infragistics.Win.UltraWinGrid.UltraGridRow, ByVal childBand As ZenleMexBand) As DropTreeHelper
        Dim childRows As Infragistics.Win.UltraWinGrid.RowsCollection = gridRowParent.ChildBands(childBand.GridBand).Rows
        Dim cntRows As Integer = childRows.Count

        If cntRows > 0 Then
            Dim childGridRows(cntRows - 1) As Infragistics.Win.UltraWinGrid.UltraGridRow
            childRows.CopyTo(childGridRows, 0)
            Dim rowMgr As UniqueRowManager = TreeController.RowManagerForGridRow(childGridRows(0))
            Dim dragData As DragTreeSourceData = New DragTreeSourceData(childGridRows, Me.DragData, rowMgr)
            Dim dtHelper As DropTreeHelper = New DropTreeHelper(TreeController, DropRow, dragData)
            Return dtHelper
        Else
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' Picks the collection new rows join. An existing drop row gives its own sibling collection. A
    ''' template row under a parent gives that parent's children for the band key. A top-level
    ''' template row gives the controller's root rows.
    ''' </summary>
    Private Function DoDrop_GetParentCollection(ByVal rowManager As UniqueRowManager, ByVal parentRowManager As UniqueRowManager, ByVal dataBand As ZenleMexBand) As Infragistics.Win.UltraWinDataSource.UltraDataRowsCollection
        If rowManager IsNot Nothing Then
            Return rowManager.RelatedUltraDataRow.ParentCollection
        ElseIf parentRowManager IsNot Nothing Then
            Return parentRowManager.RelatedUltraDataRow.GetChildRows(dataBand.Key)
        Else
            Return TreeController.RootRowsCollection
        End If
    End Function
    Private Function DoDrop_GetParentRowManager(ByVal dropRow As Infragistics.Win.UltraWinGrid.UltraGridRow) As UniqueRowManager
        If dropRow.HasParent Then
            Return TreeController.RowManagerForGridRow(dropRow.ParentRow)
        Else
            Return Nothing
        End If
    End Function
    Private Function DoDrop_GetDataBand(ByVal rowManager As UniqueRowManager, ByVal dropRow As Infragistics.Win.UltraWinGrid.UltraGridRow) As ZenleMexBand
        If rowManager Is Nothing Then
            Return TreeController.PrimaryBand.GetChildBandByKey(dropRow.Band.Key)
        Else
            Return rowManager.RelatedBand
        End If
    End Function
#End Region
#Region "Add Rows From Drag Source"
    ''' <summary>
    ''' Compares the source row's cell text with the destination field of every sibling in
    ''' parentRows. Matching is by string form, so a source value of 5 matches a destination value
    ''' of "5".
    ''' </summary>
    Private Function RowIsDuplicate(ByVal parentRows As Infragistics.Win.UltraWinDataSource.UltraDataRowsCollection, ByVal addRow As Infragistics.Win.UltraWinGrid.UltraGridRow, ByVal fnDestFieldForCompare As String, ByVal fnSourceFieldForCompare As String) As Boolean
        Dim sourceKey As String = addRow.Cells(fnSourceFieldForCompare).Value.ToString

        For Each rowParent As Infragistics.Win.UltraWinDataSource.UltraDataRow In parentRows
            Dim rowMgr As UniqueRowManager = TreeController.GetRowManager(rowParent)
            Dim dataRow As DataRow = rowMgr.RelatedDataRow

            ' A deleted DataRow's current values cannot be read, so its Original version is
            ' compared instead; a deleted sibling still blocks the add.
            If dataRow.RowState = DataRowState.Deleted Then
                If dataRow(fnDestFieldForCompare, DataRowVersion.Original).ToString = sourceKey Then
                    Return True
                End If
            ElseIf dataRow(fnDestFieldForCompare).ToString = sourceKey Then
                Return True
            End If

        Next
        Return False
    End Function
    ''' <summary>
    ''' Callback contracts. UpdateNewRow fills a freshly added row from a dragged grid row.
    ''' FileIsDuplicate decides whether a path is already attached. UpdateNewFileRow fills a new row
    ''' from a path.
    ''' </summary>
    Delegate Sub AddRowsFromDragSource_UpdateNewRow(ByVal newRowManager As UniqueRowManager, ByVal gridRowSource As Infragistics.Win.UltraWinGrid.UltraGridRow)
    Delegate Function AddRowsFromDragSource_FileIsDuplicate(ByVal helper As DropTreeHelper, ByVal sourcePathAndFileName As String) As Boolean
    Delegate Sub AddRowsFromDragSource_UpdateNewFileRow(ByVal newRowManager As UniqueRowManager, ByVal sourcePathAndFileName As String)
    ''' <summary>
    ''' Raised once for each dragged row that is not a duplicate, before the row is added, so
    ''' handlers can veto the add.
    ''' </summary>
    Public Event TestAllowAddRow(ByVal sender As Object, ByVal e As TestAllowAddRowEventArgs)
    ''' <summary>
    ''' CancelThisAdd skips only the current row. CancelRemainingAdds ends the loop and counts this
    ''' row and all later ones as skipped.
    ''' </summary>
    Public Class TestAllowAddRowEventArgs
        Private m_dragRow As Infragistics.Win.UltraWinGrid.UltraGridRow
        Public CancelThisAdd As Boolean
        Public CancelRemainingAdds As Boolean

        Public Sub New(ByVal p_dragRow As Infragistics.Win.UltraWinGrid.UltraGridRow)
            m_dragRow = p_dragRow
        End Sub
        Public ReadOnly Property DragRow() As Infragistics.Win.UltraWinGrid.UltraGridRow
            Get
                DragRow = m_dragRow
            End Get
        End Property

    End Class
    ''' <summary>
    ''' Adds one row to ParentCollection for each dragged row and returns counts of rows added,
    ''' skipped as duplicates and skipped by handlers. It needs DragData for a row drag and a
    ''' ParentCollection from an earlier initialize call.
    ''' </summary>
    Public Function AddRowsFromDragSource(ByVal addingFromParentBand As Boolean, ByVal updateRowPointer As AddRowsFromDragSource_UpdateNewRow, ByVal fnDestFieldForCompare As String, ByVal fnSourceFieldForCompare As String, Optional ByVal showStandardErrorForDuplicates As Boolean = True) As DropResults


        Dim dropResult As DropResults = New DropResults

        Dim dragRow As Infragistics.Win.UltraWinGrid.UltraGridRow
        Dim I As Integer


        For I = LBound(DragData.DragRows) To UBound(DragData.DragRows)
            dragRow = DragData.DragRows(I)

            ' Duplicates are counted before the event is raised, so TestAllowAddRow handlers never
            ' see rows that are already present.
            If RowIsDuplicate(ParentCollection, dragRow, fnDestFieldForCompare, fnSourceFieldForCompare) Then
                dropResult.RowsDuplicateCount += 1
            Else
                Dim newRow As Infragistics.Win.UltraWinDataSource.UltraDataRow
                Dim args As TestAllowAddRowEventArgs = New TestAllowAddRowEventArgs(dragRow)
                RaiseEvent TestAllowAddRow(Me, args)
                If args.CancelRemainingAdds Then
                    ' Counts the current row and everything after it. For example, with rows 0 to
                    ' 4 and a cancel at I = 2, RowsSkipped grows by 4 - 2 + 1 = 3.
                    dropResult.RowsSkipped += (UBound(DragData.DragRows) - I + 1)
                    Exit For
                ElseIf args.CancelThisAdd Then
                    dropResult.RowsSkipped += 1
                Else
                    ' The added count is raised before FinalizeAdd runs, so a row rolled back
                    ' below is still included in RowsAddedCount.
                    dropResult.RowsAddedCount += 1
                    ' When dropping onto an existing sibling, the new row is inserted at the drop
                    ' row's index, which places it just before the drop row. Drops coming from a
                    ' parent band, or onto the template row, append instead.
                    If Not addingFromParentBand AndAlso RowManager IsNot Nothing Then
                        'To maintain the original sort order, then insert real row objects into the current collection 

                        newRow = ParentCollection.Insert(RowManager.RelatedUltraDataRow.Index, True)
                    Else
                        newRow = ParentCollection.Add(True)
                    End If
                    Dim newRowManager As UniqueRowManager = TreeController.GetRowManager(newRow)
                    updateRowPointer.Invoke(newRowManager, dragRow)

                    ' When finalizing fails, the pending edit is cancelled and the grid row is
                    ' deleted without a prompt, so no half-filled row remains.
                    If Not newRowManager.FinalizeAdd(True) Then
                        newRowManager.RelatedDataRow.CancelEdit()
                        newRowManager.RelatedGridRow.Delete(False)
                    End If
                End If


            End If
        Next
        ' The summary message appears only when at least one duplicate was found, and it reports
        ' all three counts.
        If showStandardErrorForDuplicates AndAlso dropResult.RowsDuplicateCount > 0 Then
            DisplayMessage.ShowMessage(dropResult.RowsDuplicateCount.ToString & " records were not added because another duplicate row already exists." & vbNewLine & dropResult.RowsAddedCount.ToString & " records were added successfully." & vbNewLine & dropResult.RowsSkipped.ToString & " records were not added because they were skipped.", MsgBoxStyle.Information, Nothing)
        End If


        Return dropResult
    End Function
    ''' <summary>
    ''' File counterpart of AddRowsFromDragSource. Duplicate detection is left entirely to the
    ''' caller's delegate, and nothing is counted or reported. The same insert-before-drop-row or
    ''' append placement applies.
    ''' </summary>
    Public Sub AddRowsFromFileDragSource(ByVal addingFromParentBand As Boolean, ByVal checkForDuplicateRowPointer As AddRowsFromDragSource_FileIsDuplicate, ByVal updateRowPointer As AddRowsFromDragSource_UpdateNewFileRow)


        Dim fileList As String() = DropFiles

        For Each fileToAttach As String In fileList
            If Not checkForDuplicateRowPointer.Invoke(Me, fileToAttach) Then
                Dim newRow As Infragistics.Win.UltraWinDataSource.UltraDataRow
                If Not addingFromParentBand AndAlso RowManager IsNot Nothing Then
                    'To maintain the original sort order, then insert real row objects into the current collection 
                    newRow = ParentCollection.Insert(RowManager.RelatedUltraDataRow.Index, True)
                Else
                    newRow = ParentCollection.Add(True)
                End If
                Dim newRowManager As UniqueRowManager = TreeController.GetRowManager(newRow)
                updateRowPointer.Invoke(newRowManager, fileToAttach)

                ' A failed finalize is rolled back the same way as for dragged rows.
                If Not newRowManager.FinalizeAdd(True) Then
                    newRowManager.RelatedDataRow.CancelEdit()
                    newRowManager.RelatedGridRow.Delete(False)
                End If

            End If
        Next
    End Sub
#End Region
#Region "Finish Drag from Parent"
    ''' <summary>
    ''' After a drop from a parent, it expands the drop row so the new children are visible. If the
    ''' target was the template add row, the real row at RowManager's data index is used instead,
    ''' which needs RowManager to be set. The swap happens only when that index exists among the
    ''' grid's top-level rows.
    ''' </summary>
    Public Sub FinishDropFromParent(ByVal doDropAfterTest As Boolean)
        If Not doDropAfterTest Then
            Exit Sub
        End If
        If DropRow.IsTemplateAddRow Then
            If RowManager.RelatedUltraDataRow.Index < TreeController.m_ultraGridControl.Rows.Count Then
                DropRow = TreeController.m_ultraGridControl.Rows(RowManager.RelatedUltraDataRow.Index)
            End If
        End If
        DropRow.Expanded = True
    End Sub
#End Region
#Region "Move Rows Within Tree"

    ''' <summary>
    ''' UpdateData lets the caller change a moving row's data, for example its parent key, before it
    ''' is rebound in the new place. AfterMove runs once after a successful batch, with both the
    ''' source and destination collections.
    ''' </summary>
    Delegate Sub MoveRowsWithinTree_UpdateData(ByVal helper As DropTreeHelper, ByVal rowToUpdate As UniqueRowManager)
    Delegate Sub MoveRowsWithinTree_AfterMove(ByVal helper As DropTreeHelper, ByVal parentDragCollection As Infragistics.Win.UltraWinDataSource.UltraDataRowsCollection, ByVal parentDropCollection As Infragistics.Win.UltraWinDataSource.UltraDataRowsCollection)
    ''' <summary>
    ''' Moves the dragged rows, with their loaded descendants, into the destination collection. Rows
    ''' whose parent differs from the first dragged row's parent are refused, as are rows whose key
    ''' field already appears in the destination. Both kinds are counted together and reported in
    ''' one message.
    ''' </summary>
    Public Sub MoveRowsWithinTree(ByVal ptrUpdate As MoveRowsWithinTree_UpdateData, ByVal ptrAfterMove As MoveRowsWithinTree_AfterMove, ByVal fnKeyFieldToCheck As String, ByVal dropToParent As Boolean)

        Dim dragRowManager As UniqueRowManager = DragData.RowManager
        Dim parentDragCollection As Infragistics.Win.UltraWinDataSource.UltraDataRowsCollection = dragRowManager.RelatedUltraDataRow.ParentCollection
        Dim parentDropCollection As Infragistics.Win.UltraWinDataSource.UltraDataRowsCollection

        ' Picks the destination. dropToParent uses the drop row's children in the dragged band. A
        ' template drop row uses its parent's children, and then switches to dropToParent so rows
        ' append at the end, or it uses the root rows. Otherwise the drop row's sibling collection
        ' is used.
        If dropToParent Then
            parentDropCollection = RowManager.RelatedUltraDataRow.GetChildRows(dragRowManager.RelatedBand.RelatedUltraDataBand)
        ElseIf RowManager Is Nothing Then
            RowManager = DoDrop_GetParentRowManager(DropRow)
            If RowManager Is Nothing Then
                parentDropCollection = TreeController.RootRowsCollection
            Else
                dropToParent = True
                parentDropCollection = RowManager.RelatedUltraDataRow.GetChildRows(dragRowManager.RelatedBand.RelatedUltraDataBand)
            End If
        Else
            parentDropCollection = RowManager.RelatedUltraDataRow.ParentCollection
        End If
        Dim cntDuplicate As Integer = 0
        Dim fieldHeader As String = String.Empty
        Dim gridRows() As Infragistics.Win.UltraWinGrid.UltraGridRow = DragData.DragRows
        Dim iLBound As Integer = LBound(gridRows)
        Dim rowManagerFirst As UniqueRowManager = Nothing


        For I As Integer = iLBound To UBound(gridRows)
            Dim dragRowManagerLoop As UniqueRowManager = TreeController.RowManagerForGridRow(gridRows(I))
            Dim isDifferentParentRow As Boolean = False
            ' The first dragged row sets the reference parent, and every later row must share it
            ' to be moved.
            If I = iLBound Then
                rowManagerFirst = dragRowManagerLoop
            Else
                If Not rowManagerFirst.ParentRowManager Is dragRowManagerLoop.ParentRowManager Then
                    isDifferentParentRow = True
                End If
            End If

            If isDifferentParentRow Then
                fieldHeader = Replace(dragRowManagerLoop.RelatedGridRow.Band.Columns(fnKeyFieldToCheck).Header.Caption, "*", String.Empty).Trim
                cntDuplicate += 1
            ElseIf MoveRowsWithinTree_DuplicateRowFound(dragRowManagerLoop, fnKeyFieldToCheck, parentDropCollection) Then
                fieldHeader = Replace(dragRowManagerLoop.RelatedGridRow.Band.Columns(fnKeyFieldToCheck).Header.Caption, "*", String.Empty).Trim
                cntDuplicate += 1
            Else
                ' Only the first dragged row asks to be scrolled into view, and only if it is not
                ' refused.
                MoveRowsWithinTree_MoveChildRow(dragRowManagerLoop, parentDragCollection, parentDropCollection, ptrUpdate, dropToParent, (I = iLBound))
            End If
        Next
        ' The refresh and after-move work run only when at least one row was not refused. For
        ' example, 3 dragged rows with 1 refused gives 1 < 3, so it proceeds.
        If cntDuplicate < gridRows.Length Then
            ' Rows were successfully moved
            parentDropCollection.NotifyListReset()
            ' The source list is reset separately only when the rows came from another collection,
            ' so a same-collection move is not reset twice.
            If Not parentDragCollection Is parentDropCollection Then
                parentDragCollection.NotifyListReset()
            End If
            ptrAfterMove.Invoke(Me, parentDragCollection, parentDropCollection)
            ' With a single band, the top-level grid rows are reordered to match their data rows'
            ' indices, walking from the last row to the first.
            If TreeController.m_ultraGridControl.DisplayLayout.Bands.Count = 1 Then
                For I As Integer = TreeController.m_ultraGridControl.Rows.Count - 1 To 0 Step -1
                    Dim gridRowOne As Infragistics.Win.UltraWinGrid.UltraGridRow = TreeController.m_ultraGridControl.Rows(I)
                    Dim managerRowOne As UniqueRowManager = TreeController.RowManagerForGridRow(gridRowOne)
                    Dim newPosition As Integer = managerRowOne.RelatedUltraDataRow.Index

                    If gridRowOne.Index <> newPosition Then
                        gridRowOne.ParentCollection.Move(gridRowOne, newPosition)
                    End If

                Next
            End If
        End If
        ' fieldHeader holds the caption of the last refused row's key column, with asterisks
        ' removed.
        If cntDuplicate > 0 Then
            DisplayMessage.ShowMessage(cntDuplicate.ToString & " row(s) could not be dropped because either the rows had a different parent row (if multiple rows were dropped) or another row with the same value for the " & fieldHeader & " field already exists.", MsgBoxStyle.Information, Nothing)
        End If
    End Sub
    ''' <summary>
    ''' Scans the destination in order and stops on reaching the moving row itself, so in a
    ''' same-collection move only rows before it are compared. Deleted rows are matched on their
    ''' Original value. Reaching the row itself or the end of the list returns False, the function's
    ''' default value.
    ''' </summary>
    Private Function MoveRowsWithinTree_DuplicateRowFound(ByVal fromRowManager As UniqueRowManager, ByVal fnKeyFieldToCheck As String, ByVal parentDropCollection As Infragistics.Win.UltraWinDataSource.UltraDataRowsCollection) As Boolean

        Dim fieldValue As Object = fromRowManager.RelatedDataRow(fnKeyFieldToCheck)
        For Each rowOne As Infragistics.Win.UltraWinDataSource.UltraDataRow In parentDropCollection
            Dim managerCompare As UniqueRowManager = TreeController.GetRowManager(rowOne)
            If fromRowManager Is managerCompare Then
                Exit For
            End If
            Dim dataRowCompare As DataRow = managerCompare.RelatedDataRow
            If dataRowCompare.RowState = DataRowState.Deleted Then
                If dataRowCompare(fnKeyFieldToCheck, DataRowVersion.Original).ToString = fieldValue.ToString Then
                    Return True
                End If
            ElseIf dataRowCompare(fnKeyFieldToCheck).ToString = fieldValue.ToString Then
                Return True
            End If
        Next
    End Function
    ''' <summary>
    ''' Carries child rows of every child band whose data was already loaded into the new row's
    ''' children. Bands never loaded are left alone. Because MoveChildRow calls back into this
    ''' method, the whole loaded subtree moves.
    ''' </summary>
    Private Sub MoveRowsWithinTree_MoveChildRows(ByVal fromRowManager As UniqueRowManager, ByVal toRowManager As UniqueRowManager)
        If Not fromRowManager.RelatedBand.HasChildBand Then
            Exit Sub
        End If
        For Each childBand As ZenleMexBand In fromRowManager.RelatedBand.ChildBandList
            If fromRowManager.IsChildRowDataInitialized(childBand) Then
                Dim childRowsFrom As Infragistics.Win.UltraWinDataSource.UltraDataRowsCollection = fromRowManager.RelatedUltraDataRow.GetChildRows(childBand.RelatedUltraDataBand)
                ' The children are copied into a list first, because each move removes a row from
                ' childRowsFrom while it is being walked.
                Dim childUltraRows As List(Of Infragistics.Win.UltraWinDataSource.UltraDataRow) = New List(Of Infragistics.Win.UltraWinDataSource.UltraDataRow)
                For Each ultraRow As Infragistics.Win.UltraWinDataSource.UltraDataRow In childRowsFrom
                    childUltraRows.Add(ultraRow)
                Next
                Dim childRowsTo As Infragistics.Win.UltraWinDataSource.UltraDataRowsCollection = toRowManager.RelatedUltraDataRow.GetChildRows(childBand.RelatedUltraDataBand)
                ' The destination starts empty, and each child is appended with dropToParent True,
                ' which keeps the original order.
                childRowsTo.SetCount(0)
                For Each ultraRow As Infragistics.Win.UltraWinDataSource.UltraDataRow In childUltraRows
                    MoveRowsWithinTree_MoveChildRow(ultraRow, childRowsFrom, childRowsTo, Nothing, True)
                Next
                ' Marks the new parent's child data as loaded with the moved count, so the
                ' controller does not fetch it again.
                toRowManager.InitializeChildRowData(childUltraRows.Count, childBand)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Overload for child rows that are known only by their data-source row. It resolves the
    ''' manager and never scrolls.
    ''' </summary>
    Private Sub MoveRowsWithinTree_MoveChildRow(ByVal ultraRow As Infragistics.Win.UltraWinDataSource.UltraDataRow, ByVal parentDragCollection As Infragistics.Win.UltraWinDataSource.UltraDataRowsCollection, ByVal parentDropCollection As Infragistics.Win.UltraWinDataSource.UltraDataRowsCollection, ByVal ptrUpdate As MoveRowsWithinTree_UpdateData, ByVal dropToParent As Boolean)
        Dim fromManager As UniqueRowManager = TreeController.GetRowManager(ultraRow)
        MoveRowsWithinTree_MoveChildRow(ultraRow, fromManager, parentDragCollection, parentDropCollection, ptrUpdate, dropToParent, False)
    End Sub
    ''' <summary>
    ''' Overload for top-level moves that are known only by their manager. It reads the data-source
    ''' row from the manager.
    ''' </summary>
    Private Sub MoveRowsWithinTree_MoveChildRow(ByVal fromRowManager As UniqueRowManager, ByVal parentDragCollection As Infragistics.Win.UltraWinDataSource.UltraDataRowsCollection, ByVal parentDropCollection As Infragistics.Win.UltraWinDataSource.UltraDataRowsCollection, ByVal ptrUpdate As MoveRowsWithinTree_UpdateData, ByVal dropToParent As Boolean, ByVal scrollNewRowIntoView As Boolean)
        Dim ultraRow As Infragistics.Win.UltraWinDataSource.UltraDataRow = fromRowManager.RelatedUltraDataRow
        MoveRowsWithinTree_MoveChildRow(ultraRow, fromRowManager, parentDragCollection, parentDropCollection, ptrUpdate, dropToParent, scrollNewRowIntoView)

    End Sub
    ''' <summary>
    ''' Performs the move. It inserts a blank data-source row at the target, lets the caller update
    ''' the old manager's data, and builds a new manager that joins the new row to the same DataRow.
    ''' It then moves the descendants, and removes the old row from its collection last.
    ''' </summary>
    Private Sub MoveRowsWithinTree_MoveChildRow(ByVal ultraRow As Infragistics.Win.UltraWinDataSource.UltraDataRow, ByVal fromRowManager As UniqueRowManager, ByVal parentDragCollection As Infragistics.Win.UltraWinDataSource.UltraDataRowsCollection, ByVal parentDropCollection As Infragistics.Win.UltraWinDataSource.UltraDataRowsCollection, ByVal ptrUpdate As MoveRowsWithinTree_UpdateData, ByVal dropToParent As Boolean, Optional ByVal scrollNewRowIntoView As Boolean = False)
        Dim indexNewRow As Integer
        ' Appends when dropping into a parent or when no drop row exists; otherwise it inserts at
        ' the drop row's index, just before the drop row.
        If dropToParent OrElse RowManager Is Nothing Then
            indexNewRow = parentDropCollection.Count
        Else
            indexNewRow = RowManager.RelatedUltraDataRow.Index
        End If
        Dim ultraRowNew As Infragistics.Win.UltraWinDataSource.UltraDataRow = parentDropCollection.Insert(indexNewRow, False)

        If ptrUpdate IsNot Nothing Then
            ptrUpdate.Invoke(Me, fromRowManager)
        End If

        Dim toRowManager As UniqueRowManager = fromRowManager.RelatedBand.RowFactory.CreateRowManagerForExistingRow(ultraRowNew, fromRowManager.RelatedDataRow)
        MoveRowsWithinTree_MoveChildRows(fromRowManager, toRowManager)
        parentDragCollection.Remove(ultraRow, False)

        If scrollNewRowIntoView Then
            Dim rowIndexNew As Integer = toRowManager.RelatedUltraDataRow.Index
            ' Scrolling applies only to rows in the grid's top-level band. The region scrolls up
            ' only when the new row lies above the first visible row.
            If toRowManager.RelatedBand.GridBand Is toRowManager.RelatedBand.Grid.Rows.Band Then
                Dim gridRowFirst As Infragistics.Win.UltraWinGrid.UltraGridRow = toRowManager.RelatedBand.Grid.ActiveRowScrollRegion.FirstRow
                Dim gridRowNew As Infragistics.Win.UltraWinGrid.UltraGridRow = toRowManager.RelatedBand.Grid.Rows(rowIndexNew)
                If gridRowFirst.Index > gridRowNew.Index Then
                    toRowManager.RelatedBand.Grid.ActiveRowScrollRegion.FirstRow = gridRowNew
                End If
            End If
        End If
    End Sub
#End Region
#Region "Update Row Parent Key Value From Drop Row"
    ''' <summary>
    ''' Writes a key value taken from the drop row into rowToUpdate's fnRowKey field. For a sibling
    ''' in the same band it copies the drop row's own fnRowKey. For a row in a different band it
    ''' copies the drop row's fnParentKey; for example, a parent key of 42 sets rowToUpdate's
    ''' fnRowKey to 42. Nothing happens when the drop row has no row manager.
    ''' </summary>
    Public Sub UpdateRowParentKeyValueFromDropTargetRow(ByVal rowToUpdate As UniqueRowManager, ByVal fnParentKey As String, ByVal fnRowKey As String)
        If RowManager Is Nothing Then
            Exit Sub
        End If
        Dim fieldToUpdate As String

        If RowManager.RelatedBand Is rowToUpdate.RelatedBand Then
            fieldToUpdate = fnRowKey
        Else
            fieldToUpdate = fnParentKey
        End If
        rowToUpdate.RelatedDataRow(fnRowKey) = RowManager.RelatedDataRow(fieldToUpdate)

    End Sub

#End Region

    ''' <summary>
    ''' Compares by reference against each dragged row. It needs DragData from a row drag, and
    ''' returns False by default when no dragged row is the drop row.
    ''' </summary>
    Public Function IsDraggingOverDropRow() As Boolean
        For Each dragRow As Infragistics.Win.UltraWinGrid.UltraGridRow In DragData.DragRows
            If dragRow Is DropRow Then
                Return True
            End If
        Next
    End Function
    ''' <summary>
    ''' Keeps at most one drop indicator alive. The caller passes back the previously returned
    ''' indicator each time. It is reused when still showing on the same row; otherwise it is
    ''' removed and a new one is placed before or after DropRow. Nothing is returned when the
    ''' indicator is hidden or no drop row exists.
    ''' </summary>
    Public Function UpdateDropLocationIndicator(ByVal lastIndicator As DropLocationIndicator, ByVal showIndicator As Boolean, ByVal dropBeforeRow As Boolean) As DropLocationIndicator

        If lastIndicator IsNot Nothing Then
            'If the last indicator is on the current row and the user is still over the same row then 
            'Do not try to redo the drop indicator...just return it.
            If showIndicator AndAlso lastIndicator.DropRow Is DropRow Then
                Return lastIndicator
            End If
            'Otherwise remove it 
            lastIndicator.RemoveDropIndicator()
        End If
        If Not showIndicator Then
            Return Nothing
        End If
        If DropRow Is Nothing Then
            Return Nothing
        End If
        Dim newIndicator As DropLocationIndicator = New DropLocationIndicator(DropRow)
        newIndicator.SetDropIndicator(dropBeforeRow)
        Return newIndicator

    End Function

    ''' <summary>
    ''' Starts a row drag from a grid. It uses the selected rows, or else the active row, or else
    ''' the active cell's row, and it cancels silently when none exists or the first row has no
    ''' manager.
    ''' </summary>
    Public Sub UltraGrid_SelectionDrag(ByVal sender As Object, ByVal e As CancelEventArgs)
        If Not TypeOf sender Is Infragistics.Win.UltraWinGrid.UltraGrid Then
            Exit Sub
        End If

        Dim ugrid As Infragistics.Win.UltraWinGrid.UltraGrid = CType(sender, Infragistics.Win.UltraWinGrid.UltraGrid)
        ' Sized for one row up front so the active-row and active-cell branches can fill slot 0; a
        ' multi-row selection re-sizes it.
        Dim selectedRows(0) As Infragistics.Win.UltraWinGrid.UltraGridRow
        Dim cntSelected As Integer = ugrid.Selected.Rows.Count
        If cntSelected > 0 Then
            ReDim selectedRows(cntSelected - 1)
            ugrid.Selected.Rows.CopyTo(selectedRows, 0)
        ElseIf ugrid.ActiveRow IsNot Nothing Then
            selectedRows(0) = ugrid.ActiveRow
        ElseIf ugrid.ActiveCell IsNot Nothing Then
            selectedRows(0) = ugrid.ActiveCell.Row
        Else
            Exit Sub
        End If

        If selectedRows.Length = 0 Then Exit Sub

        Dim firstRowManager As UniqueRowManager = TreeController.RowManagerForGridRow(selectedRows(0))
        If firstRowManager Is Nothing Then
            Exit Sub
        End If

        ' The first row's manager goes into the drag data and becomes DragData.RowManager in
        ' MoveRowsWithinTree on the drop side.
        ugrid.DoDragDrop(New DragTreeSourceData(selectedRows, ugrid, firstRowManager), DragDropEffects.All)


    End Sub


#Region "Update Position Field"
    ''' <summary>
    ''' Renumbers fnPosition for the rows of parentCollection as consecutive multiples of
    ''' updateIncrement. Deleted and detached rows are skipped, and each one lowers later positions
    ''' by one step. For example, with an increment of 10 and one skipped row before index 3, the
    ''' value becomes (3 + 1 - 1) * 10 = 30.
    ''' </summary>
    Public Sub UpdatePositionField(ByVal parentCollection As Infragistics.Win.UltraWinDataSource.UltraDataRowsCollection, ByVal fnPosition As String, ByVal updateIncrement As Integer)
        If parentCollection Is Nothing Then Exit Sub
        Dim cntNotInCollection As Integer = 0  'any deleted rows will always come after all actual rows
        ' In case a new manager is returned, we need to store the row manager here. 
        Dim replaceManager As UniqueRowManager

        Dim positionIsCorrect As Boolean = False
        Dim currentPosition As Integer  'position value read from the server
        Dim ultraRow As Infragistics.Win.UltraWinDataSource.UltraDataRow
        For Each ultraRow In parentCollection

            replaceManager = TreeController.GetRowManager(ultraRow)
            'Perform  work to add any unfetched data if necessary
            If replaceManager Is Nothing Then
                ' A row with no manager has not been fetched yet, so the whole collection is
                ' fetched and the lookup is retried once.
                TreeController.FetchAllDataFromServer(parentCollection, False, Nothing)
                replaceManager = TreeController.GetRowManager(ultraRow)
            End If

            If replaceManager.RelatedDataRow.RowState = DataRowState.Deleted OrElse replaceManager.RelatedDataRow.RowState = DataRowState.Detached Then

                cntNotInCollection += 1
            Else
                'Collection counts from zero, but position in the database starts with 1
                Dim newPosition As Integer = (ultraRow.Index + 1 - cntNotInCollection) * updateIncrement
                currentPosition = CInt(replaceManager.RelatedDataRow(fnPosition))
                ' Once any row has been changed, the loop ends at the first later row whose stored
                ' position already matches. Rows before the first change are all checked.
                If currentPosition <> newPosition Then
                    positionIsCorrect = True
                    replaceManager.UpdateFieldIfFound(fnPosition, newPosition)
                ElseIf positionIsCorrect Then
                    Exit For
                End If
            End If
        Next


    End Sub

#End Region
End Class
End Namespace
