#Region "Imports"

Option Explicit On

Imports Infragistics.Shared
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid

Imports System.IO
Imports System.Drawing.Imaging
Imports System.Drawing.Printing

Imports Unique.CAIRS.Common
Imports Unique.Utilities
Imports Unique.Utilities.BaseClass
Imports Unique.Utilities.GuidHelper
Imports Unique.CAIRS
Imports Unique.Base
Imports Microsoft.SqlServer.MessageBox

#End Region

Partial Public Class FacilitiesConnectivityControl
    Inherits System.Windows.Forms.UserControl
    Implements Unique.Utilities.BaseClass.IWaitConfigCustom

    ''' <summary>
    ''' New terminal rows get a new GUID, the parent record's GUID and a running number. New path
    ''' rows are numbered, linked to their terminal and the parent record, and then committed.
    ''' </summary>
    Friend Sub uGrid_AfterRowInsert(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.RowEventArgs) Handles uGrid.AfterRowInsert
        If CheckValidRows(sender, e) = False Then Exit Sub

        If e.Row.Band.Key = "ConnectivityTerminalList" Then

            Dim colConnectivityGUID As UltraGridCell = e.Row.Cells(Schema.View.ConnectivityTerminalList.Fields.GUID.ToString)
            colConnectivityGUID.Value = System.Guid.NewGuid()

            Dim colParentGUID As UltraGridCell = e.Row.Cells(Schema.View.ConnectivityTerminalList.Fields.CrossConnectGUID.ToString)
            colParentGUID.Value = amcDetails.CurrentFieldValue("GUID", True, False, False)

            Dim colName As UltraGridCell = e.Row.Cells(Schema.View.ConnectivityTerminalList.Fields.Position.ToString)
            Dim dsDisplayData As DataSet = uGrid.DataSource
            Dim dtConnectivityTerminalList = dsDisplayData.Tables("ConnectivityTerminalList")

            ' DataTable.Rows still holds rows marked deleted until changes are accepted, so those
            ' rows count towards this number.
            colName.Value = dtConnectivityTerminalList.Rows.Count

            ' Only the first terminal row inherits site and building from the parent record. Later
            ' rows cannot change the site; see uGrid_BeforeCellActivate.
            If e.Row.Index = 0 Then

                Dim siteGUID As Guid = ObjectToGuid(amcDetails.CurrentFieldValue(Schema.View.ConnectivityTerminalList.Fields.SiteGUID.ToString, True, False, False))
                Dim buildingGUID As Guid = ObjectToGuid(amcDetails.CurrentFieldValue(Schema.View.ConnectivityTerminalList.Fields.BuildingGUID.ToString, True, False, False))

                If siteGUID <> Guid.Empty Then

                    Dim cellSiteGUID As UltraGridCell = e.Row.Cells(Schema.View.ConnectivityTerminalList.Fields.SiteGUID.ToString)
                    cellSiteGUID.Value = siteGUID

                    If buildingGUID <> Guid.Empty Then
                        Dim colBuildingGuid As UltraGridCell = e.Row.Cells(Schema.View.ConnectivityTerminalList.Fields.BuildingGUID.ToString)
                        ' The building is set only after its list for that site has loaded. If
                        ' loading fails, the cell stays blank.
                        If UpdateBuildingDropdown(colBuildingGuid, False) = True Then
                            colBuildingGuid.Value = buildingGUID
                        End If

                    End If

                End If

            End If
            ' 5/26/2011 - Fix the issue that there is no initial default blank row
            For Each c As UltraGridCell In e.Row.ParentCollection.TemplateAddRow.Cells
                ' Clears the template add row so the next new row starts empty.
                c.Value = Nothing
            Next

            If e.Row.ChildBands.Count > 0 Then
                ' Expands the new row so its path rows show at once.
                e.Row.ExpandAll()
            End If

        ElseIf e.Row.Band.Key = "ConnectivityPathList" Then

            Dim tlRow As UltraGridRow = e.Row.ParentRow

            'Compute counter
            Dim colName As UltraGridCell = e.Row.Cells(Schema.View.ConnectivityPathList.Fields.Position.ToString)
            ' Numbers the path rows 1 to n, skipping deleted rows. For example, names 1, 3, 4 are
            ' renumbered to 1, 2, 3.
            colName.Value = tlRow.ChildBands(e.Row.Band.Key).Rows.Count

            'Reset counters
            Dim counter As Int16 = 1
            For Each row As UltraGridRow In tlRow.ChildBands(e.Row.Band.Key).Rows
                If row.IsDataRow AndAlso Not row.IsDeleted Then
                    Dim currentCounter As Int16 = row.Cells(Schema.View.ConnectivityPathList.Fields.Position.ToString).Value
                    If currentCounter <> counter Then
                        row.Cells(Schema.View.ConnectivityPathList.Fields.Position.ToString).Value = counter
                    End If
                    counter = counter + 1
                End If
            Next

            'Set the GUIDs
            Dim colConnectivityGUID As UltraGridCell = e.Row.Cells(Schema.View.ConnectivityPathList.Fields.CrossConnectGUID.ToString)
            colConnectivityGUID.Value = amcDetails.CurrentFieldValue("GUID", True, False, False)

            Dim terminalListGUID As UltraGridCell = tlRow.Cells("GUID")
            Dim colTerminalListGUID As UltraGridCell = e.Row.Cells(Schema.View.ConnectivityPathList.Fields.CrossTerminalGUID.ToString)
            colTerminalListGUID.Value = terminalListGUID.Value

            Dim colGUID As UltraGridCell = e.Row.Cells(Schema.View.ConnectivityPathList.Fields.GUID.ToString)
            colGUID.Value = System.Guid.NewGuid()

            'If there already exists a first row in this group, use its value to populate this new row's from-terminal field.
            Dim existingUltraGridRow As UltraGridRow = e.Row.ParentRow.ChildBands.FirstRow

            ' Every path row in a terminal group shares the first row's from-terminal list, value
            ' and tag.
            If existingUltraGridRow IsNot e.Row Then
                Dim fromTerminalKey As String = Schema.View.ConnectivityPathList.Fields.ConnectionGUID.ToString
                e.Row.Cells(fromTerminalKey).ValueList = existingUltraGridRow.Cells(fromTerminalKey).ValueList
                e.Row.Cells(fromTerminalKey).Value = existingUltraGridRow.Cells(fromTerminalKey).Value
                e.Row.Cells(fromTerminalKey).Tag = existingUltraGridRow.Cells(fromTerminalKey).Tag

                Dim connectionPathCellKey As String = Schema.View.ConnectivityPathList.Fields.ConnectionPathGuid.ToString
                Me.AutoSelectPath(e.Row.Cells(connectionPathCellKey))
            End If

            'Commit the data
            uGrid.UpdateData()

        Else
            ' Reached only for a band other than the two handled above.
            DisplayMessage.Show("System error.  Unknown cross connection information type.  Please contact your administrator and report this problem.", "Internal error")
        End If

    End Sub

    ''' <summary>
    ''' Cancels a new path row and returns False when its terminal row has no terminal chosen. All
    ''' other rows return True.
    ''' </summary>
    Private Function CheckValidRows(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.RowEventArgs) As Boolean

        'moved terminal guid check to CheckValidRows function, not in RowEventArgs 6/7/2007
        If e.Row.Band.Key = "ConnectivityPathList" Then
            'Check the root band instead of the child
            Dim parentRow As UltraGridRow = e.Row.ParentRow
            If Not parentRow Is Nothing Then
                Dim parentTerminalGuidCell As UltraGridCell = parentRow.Cells(Schema.View.ConnectivityTerminalList.Fields.TerminalGUID.ToString)
                If ObjectToGuid(parentTerminalGuidCell.Value) = System.Guid.Empty Then
                    e.Row.CancelUpdate()
                    ShowErrorPleaseSelectTerminal()
                    Return False
                End If
            End If


        End If
        Return True

    End Function

    Private Sub uGrid_BeforeCellActivate(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.CancelableCellEventArgs) Handles uGrid.BeforeCellActivate
        ' Site can be changed only on the first terminal row. On later rows the cell can be
        ' focused but not edited.
        If e.Cell.Band.Key = "ConnectivityTerminalList" AndAlso e.Cell.Row.Index > 0 AndAlso e.Cell.Column.Key = Schema.View.ConnectivityTerminalList.Fields.SiteGUID.ToString Then
            e.Cell.Activation = Activation.ActivateOnly
        End If
    End Sub


    Private Function ShowDeleteWarningShouldCancelEdit(ByVal e As Infragistics.Win.UltraWinGrid.CancelableCellEventArgs) As Boolean
        ' The default button is Cancel, so pressing Enter keeps the value. Returns True when the
        ' user cancels.
        If DisplayMessage.Show("Changing this value will cause all rows below this row to be deleted.", "Delete Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Cancel Then
            e.Cancel = True
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Dependents are collected before anything is deleted, so the collections being walked do not
    ''' change under the loop.
    ''' </summary>
    Private Sub DeleteDependentRows(ByVal row As UltraGridRow)
        Dim lstAllDependentRowsToDelete As New List(Of UltraGridRow)
        Me.DependentRowsToDelete(row, lstAllDependentRowsToDelete, Nothing)
        For Each childRow As UltraGridRow In lstAllDependentRowsToDelete
            ' False suppresses the prompt, so uGrid_BeforeRowsDeleted exits early and shows no
            ' second warning.
            childRow.Delete(False)
        Next
    End Sub


    ''' <summary>
    ''' True only for a top-level row that has another row after it in the same collection. Path
    ''' rows and the last terminal row return False.
    ''' </summary>
    Private Function HasDependentRows(ByVal row As UltraGridRow) As Boolean

        Dim foundRow As Boolean = False

        'if row has a parent
        If row.HasParent Then
            Return False
        End If

        For Each selectRow As UltraGridRow In row.ParentCollection
            If foundRow Then Return True 'found a row below
            If selectRow Is row Then foundRow = True 'found current selected row
        Next

        Return False

    End Function

    ''' <summary>
    ''' Opening any dropdown on a row that has path rows, or terminal rows below it, asks first. If
    ''' the user confirms, those rows are deleted before the list opens. Cancel keeps the current
    ''' value and the list stays shut.
    ''' </summary>
    Private Sub uGrid_BeforeCellListDropDown(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.CancelableCellEventArgs) Handles uGrid.BeforeCellListDropDown

        If e.Cell.Row.HasChild Then
            If ShowDeleteWarningShouldCancelEdit(e) Then Exit Sub
            Me.DeleteDependentRows(e.Cell.Row)

        Else
            If HasDependentRows(e.Cell.Row) Then
                If ShowDeleteWarningShouldCancelEdit(e) Then
                    Exit Sub
                Else

                    Me.DeleteDependentRows(e.Cell.Row)

                End If

            End If

        End If

        If e.Cell.Column.Key = Schema.View.ConnectivityTerminalList.Fields.TerminalGUID.ToString Then

            ' The terminal list depends on the building chosen in the same row. The dropdown is
            ' refused if the list cannot be built.
            If Not UpdateTerminalDropdown(e.Cell.Row.Cells(Schema.View.ConnectivityTerminalList.Fields.BuildingGUID.ToString), e.Cell, True) Then e.Cancel = True

        ElseIf e.Cell.Column.Key = Schema.View.ConnectivityTerminalList.Fields.BuildingGUID.ToString Then

            If Not UpdateBuildingDropdown(e.Cell, False) Then e.Cancel = True

        ElseIf e.Cell.Column.Key = Schema.View.ConnectivityPathList.Fields.ConnectionGUID.ToString Then

            ' Only the top path row of a group chooses the from-terminal. Later rows copy it when
            ' inserted.
            If Not IsTopRowWithinParentRow(e.Cell.Row) Then
                e.Cancel = True
            Else

                ' Check to see if the parent band currently contains more than one row.
                ' If it does, deleting this row will result in deleting the ones below.
                Dim parentRow As UltraGridRow = e.Cell.Row.ParentRow

                ' A terminal row exists below this row's terminal.
                If parentRow.Index < parentRow.ParentCollection.Count - 1 Then

                    Dim nextToLastRow As UltraGridRow = parentRow.ParentCollection(parentRow.Index + 1)

                    If DisplayMessage.ShowMessage("Changing this value requires that all rows below this one be deleted.", MsgBoxStyle.OkCancel, Nothing) = MsgBoxResult.Cancel Then
                        e.Cancel = True
                        Exit Sub
                    Else
                        ' Delete returns False when the delete did not happen. The edit is then
                        ' cancelled so the value cannot change while rows below remain.
                        For intRowIndex As Int32 = parentRow.ParentCollection.Count - 1 To parentRow.Index + 1 Step -1
                            nextToLastRow = parentRow.ParentCollection(intRowIndex)
                            If Not nextToLastRow.Delete(False) Then
                                e.Cancel = True
                                Exit Sub
                            End If
                        Next
                    End If

                End If

                Me.UpdateConnectionGroupDropdown(e)

            End If

        ElseIf e.Cell.Column.Key = Schema.View.ConnectivityPathList.Fields.ConnectionPathGuid.ToString Then
            Me.UpdateConnectionPathDropdown(e)

        ElseIf e.Cell.Column.Key = Schema.View.ConnectivityPathList.Fields.PoleSpecs.ToString Then
            ' PoleSpecs never opens a list.
            e.Cancel = True
        End If

    End Sub

    Private Sub uGrid_BeforeCellUpdate(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeCellUpdateEventArgs) Handles uGrid.BeforeCellUpdate
        ' Keeps the value the cell had just before this update.
        m_lastCellValue = e.Cell.Value
    End Sub

    ' Disable editing of the grid if the form is in VIEW mode
    Private Sub uGrid_BeforeEnterEditMode(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles uGrid.BeforeEnterEditMode
        If Me.FormDisplayOption = 1 Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Runs only for deletes that ask for a prompt. Calls to Delete(False) elsewhere in this
    ''' control pass no prompt, so they exit at the first check and are never warned about twice.
    ''' </summary>
    Private Sub uGrid_BeforeRowsDeleted(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeRowsDeletedEventArgs) Handles uGrid.BeforeRowsDeleted
        'Check if we actually want to show the delete warning...
        If e.DisplayPromptMsg = False Then Exit Sub
        Dim bHasShownDeleteWarning As Boolean = Not e.DisplayPromptMsg

        'Check if we need to show "Delete Warning"
        'We need to show it if we have at least one of the following
        '   a) deleting a "Terminal" row which has Connection Path rows 
        '   b) deleting a "Connection Path" row which is not the last one in its group (terminal)
        '   c) deleting a "Connection Path" row which is the last one in its group but the group (terminal) is not the last one

        Dim arrRowsToBeDeleted As New List(Of UltraGridRow)

        ' Each selected row goes into arrRowsToBeDeleted before its checks, so the second pass
        ' never lists a selected row again as a dependent.
        For Each rowToDelete As UltraGridRow In e.Rows

            ' This is the row we have identified to delete.  Make sure to update the collection so 
            ' that no other rows which also meet that criteria trigger the warning.

            arrRowsToBeDeleted.Add(rowToDelete)

            'Case A
            If rowToDelete.HasChild Then
                If bHasShownDeleteWarning = False Then

                    If DisplayMessage.Show("Changing or deleting this value will cause all rows below this row to be deleted.", "Delete Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Cancel Then
                        e.Cancel = True
                        Exit Sub
                    Else
                        bHasShownDeleteWarning = True

                    End If

                End If

                'Case B + C
            ElseIf rowToDelete.HasParent Then

                ' This is the only path row in its group, and its terminal row is not the last
                ' one. Removing it therefore counts as changing that terminal, which takes the
                ' terminal rows below with it.
                If rowToDelete.ParentCollection.Count = 1 Then
                    'Fix Case B

                    If rowToDelete.ParentRow.ParentCollection.Count - 1 > rowToDelete.ParentRow.Index Then

                        If DisplayMessage.Show("This is the last connection path row in this group.  Changing or deleting this value will cause all rows below this row to be deleted.", "Delete Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Cancel Then
                            e.Cancel = True
                            Exit Sub
                        Else
                            bHasShownDeleteWarning = True
                        End If

                    End If

                End If

            End If

        Next

        Dim dependentDeletes As New List(Of UltraGridRow)

        For Each rowToDelete As UltraGridRow In e.Rows

            ' Make a list of all rows that have to be deleted due to the deletion of a previous group of rows.
            ' If a row has already been marked for deletion due to a previous warning,
            ' do not add it to this list.  Otherwise we would have kicked up rows to 
            ' delete previously.
            Me.DependentRowsToDelete(rowToDelete, dependentDeletes, arrRowsToBeDeleted)
        Next

        ' bHasShownDeleteWarning is going to be true if we already warned the user
        ' about a higher order delete.  If that happened, then we've already determined 
        ' which rows we've warrented the delete of.  This part of the code is to recursively
        'find all rows marked for deletion due to having a terminal (user selecting cable path),
        ' which is part of a connection group that is going to be deleted.  This step is done
        ' at the "deleting the row of the cable path".
        If bHasShownDeleteWarning = False Then

            ' The total counts dependents plus selected rows. Selecting the second of four
            ' terminal rows, where that row has no path rows, gives 2 + 1 = 3.
            If DisplayMessage.Show("You are about to delete " & (dependentDeletes.Count + arrRowsToBeDeleted.Count) & " rows", "Delete notification", MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.Cancel Then
                e.Cancel = True
                Exit Sub
            End If

        End If

        ' Dependents are removed here. The grid deletes the selected rows itself after this
        ' handler returns.
        For Each childRow As UltraGridRow In dependentDeletes
            childRow.Delete(False)
        Next

        ' The grid's own confirmation is suppressed because one of the messages above has already
        ' been answered.
        e.DisplayPromptMsg = False

    End Sub


    ' Able to return all the rows below the current row and the 
    ' rows of any child bands of the current row.
    ' Added "lstIgnoreRows":
    ' We should not add a row to the return list "lstReturnDependentRows" if
    ' it has already been accepted and put in a list to be deleted.
    Private Sub DependentRowsToDelete(ByVal gridRow As UltraGridRow, ByVal lstReturnDependentRows As List(Of UltraGridRow), ByVal lstIgnoreRows As List(Of UltraGridRow))


        'Case B
        If gridRow.HasParent = False Then

            ' A top-level row takes every terminal row below it, collected bottom-up, plus its own
            ' path rows. The path rows of those later terminals are not added here.
            Dim bandRows As Int32 = gridRow.ParentCollection.Count - 1

            ' Add all the rows below this row
            For intRowIndex As Int32 = bandRows To gridRow.Index + 1 Step -1

                Dim childRow As Infragistics.Win.UltraWinGrid.UltraGridRow = gridRow.ParentCollection(intRowIndex)

                ' Rows already collected are skipped, as are rows in lstIgnoreRows. lstIgnoreRows
                ' may be Nothing.
                If Not lstReturnDependentRows.Contains(childRow) Then
                    If lstIgnoreRows Is Nothing OrElse Not lstIgnoreRows.Contains(childRow) Then
                        lstReturnDependentRows.Add(childRow)
                    End If
                End If

            Next

            ' Get all the rows of the child bands
            For Each childBand As UltraGridChildBand In gridRow.ChildBands

                For Each dependentRow As UltraGridRow In childBand.Rows
                    If Not lstReturnDependentRows.Contains(dependentRow) Then
                        If lstIgnoreRows Is Nothing OrElse Not lstIgnoreRows.Contains(dependentRow) Then
                            lstReturnDependentRows.Add(dependentRow)
                        End If
                    End If
                Next

            Next

            'Case C
        Else

            ' A path row has dependents only when it is alone in its group and its terminal is not
            ' the last one. In that case the terminal's dependents are collected; the terminal row
            ' itself is not added.
            If gridRow.ParentCollection.Count = 1 Then
                'Fix case C
                If gridRow.ParentRow.ParentCollection.Count - 1 > gridRow.ParentRow.Index Then

                    Me.DependentRowsToDelete(gridRow.ParentRow, lstReturnDependentRows, lstIgnoreRows)

                End If
            End If

        End If

    End Sub

    Private Sub uGrid_DoubleClickRow(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles uGrid.DoubleClickRow
        ' Double-clicks on headers, selectors or other areas outside a cell are ignored.
        If e.RowArea <> Infragistics.Win.UltraWinGrid.RowArea.Cell Then Exit Sub

        ' Path rows open path or connection-group details. Terminal rows open their building.
        If e.Row.HasParent Then
            DoubleClickCablePath(e)
        Else
            DoubleClickBuilding(e)
        End If

    End Sub

    Private Sub DoubleClickCablePath(ByVal e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs)
        Try
            Dim connectionPathGUID As Guid = ObjectToGuid(e.Row.Cells(Schema.View.ConnectivityPathList.Fields.ConnectionPathGuid.ToString).Value)

            If connectionPathGUID = Guid.Empty Then

                ' If guid is GUID.EMPTY, then the row could be a connection group that has not
                ' yet had the connection path selected.

                ' See if we actually have a connection group being edited/selected by seeing
                ' if the connection group's GUID has been populated.  If it is, then this is
                ' a connection group that has not yet had the GUID populated for it's child
                ' rows for the connection path they span.

                Dim connectionGroupGUID As Guid = ObjectToGuid(e.Row.Cells(Schema.View.ConnectivityPathList.Fields.ConnectionGUID.ToString).Value)

                ' Neither a path nor a group is set, so there is nothing to open.
                If connectionGroupGUID = Guid.Empty Then
                    ' GUID for the connection group is empty.  Just exit.
                    Exit Sub

                End If

                ' The GUID for the connection path is not populated.  We have a valid
                ' connection group GUID however.  This operation implies that the user
                ' is performing the double clicking to create a new connection path
                ' for this group.
                ' 
                ' Create the form for a new connection group
                Dim frmCreateConnectionGroup As New FrmConnectionGroupMain(Nothing, 0, Nothing)
                Dim bIsDisposed As Boolean = frmCreateConnectionGroup.ShowForm(connectionGroupGUID)

                ' The form will dispose of itself if it cannot be instantiated properly
                ' We need to check if it's alive.  If so, just toss the form.
                If bIsDisposed = False Then frmCreateConnectionGroup.Dispose()

                Exit Sub

            End If

            Dim frmConnectionPath As New Frm_ConnectionPathDetailsMain(Nothing, True)

            Dim bShowFormsDisposed As Boolean = frmConnectionPath.ShowForm(connectionPathGUID)

            ' The forms will dispose of themselves if something during the creation goes wrong.
            ' We need to check if the form has been disposed of properly and dispose of it,
            ' if it is not disposed.
            If bShowFormsDisposed = False Then frmConnectionPath.Dispose()
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me.FindForm, ex, ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub

    Private Sub DoubleClickBuilding(ByVal e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs)
        Try
            Dim BuildingGUID As Guid = ObjectToGuid(e.Row.Cells(Schema.View.ConnectivityTerminalList.Fields.BuildingGUID.ToString).Value)
            ' A row with no building opens nothing.
            If BuildingGUID = Guid.Empty Then Exit Sub

            Dim frmBuilding As New FrmBuildingMain(Nothing, 0, Nothing)

            Dim bShowFormsDisposed As Boolean = frmBuilding.ShowForm(BuildingGUID)

            ' See the above comment.
            If bShowFormsDisposed = False Then frmBuilding.Dispose()
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me.FindForm, ex, ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub

    Private Sub uGrid_Error(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.ErrorEventArgs) Handles uGrid.Error
        If e.DataErrorInfo Is Nothing Then Exit Sub

        Dim r As UltraGridRow = e.DataErrorInfo.Row
        If r Is Nothing Then Exit Sub

        If r.Band.Key = "ConnectivityPathList" Then
            ' These tests match the English wording of ADO.NET constraint messages. Any other
            ' wording passes through unchanged.
            If e.ErrorText.Contains("is constrained to be unique") Then
                e.ErrorText = "Unable to update the row:  The connection path selected has already been selected."
            ElseIf e.ErrorText.Contains("does not allow nulls") Then
                e.ErrorText += vbCrLf & "Either fix error or delete incomplete row from Facilities before proceeding."
            End If
        End If
        ' The Esc hint is added for any band while the failing cell is being edited.
        If e.DataErrorInfo.Cell IsNot Nothing AndAlso e.DataErrorInfo.Cell.IsInEditMode Then e.ErrorText += "  (To cancel this change, press the Esc (Escape) key on your keyboard.)"
    End Sub


    Private Sub uGrid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles uGrid.KeyDown

        ' Add the ability to toggle the column heading (Easier than pressing the header in the first place with the mouse)

        If e.KeyCode = Keys.H AndAlso e.Control Then

            If uGrid.DisplayLayout.Override.HeaderPlacement = HeaderPlacement.FixedOnTop Then
                uGrid.DisplayLayout.Override.HeaderPlacement = HeaderPlacement.RepeatOnBreak
            Else
                uGrid.DisplayLayout.Override.HeaderPlacement = HeaderPlacement.FixedOnTop
            End If

        Else
            Displays.ManageGridKeyDownEvent(uGrid, sender, e, False)

        End If

    End Sub

    Private Sub uGrid_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles uGrid.MouseDown
        If e.Button <> MouseButtons.Right Then Exit Sub

        Dim row As UltraGridRow = Nothing

        Dim uieMouseClick As UIElement = Nothing
        uieMouseClick = Me.uGrid.DisplayLayout.UIElement.ElementFromPoint(e.Location)

        Dim contextRowObject As Object = uieMouseClick.GetContext(GetType(Infragistics.Win.UltraWinGrid.UltraGridRow))

        ' A right-click outside any row passes Nothing to ShowContextMenu.
        If TypeOf contextRowObject Is UltraGridRow Then
            row = contextRowObject
        End If

        ShowContextMenu(e.Location, row)

    End Sub

    ''' <summary>
    ''' colSiteGUID.Tag holds the site GUID string whose building list was last loaded. When the
    ''' site matches, nothing is reloaded and True is returned. Returns False when the lookup fails
    ''' or throws; an error form is shown for an exception.
    ''' </summary>
    Private Function UpdateAMCBuildingDropdownIfNeeded(ByVal amcRow As UltraGridRow, ByVal eraseBuildingCell As Boolean) As Boolean

        Try

            Dim colSiteGUID_Name As String = Schema.View.Connectivity.Fields.SiteGUID.ToString
            Dim colBuildingGUID_Name As String = Schema.View.Connectivity.Fields.BuildingGUID.ToString
            Dim colBuildingName_Name As String = Schema.View.Connectivity.Fields.Directory_Building_Name.ToString

            Dim colSiteGUID As UltraGridCell = amcRow.Cells(colSiteGUID_Name)
            Dim colBuildingGUID As UltraGridCell = amcRow.Cells(colBuildingGUID_Name)
            Dim colBuildingName As UltraGridCell = amcRow.Cells(colBuildingName_Name)

            Dim siteGUID As Guid = ObjectToGuid(colSiteGUID.Value)
            Dim siteGUID_String As String = siteGUID.ToString

            If colSiteGUID.Tag IsNot Nothing AndAlso colSiteGUID.Tag.ToString = siteGUID_String Then
                Return True

            Else
                Dim ms As New ModelState("Maintenance.LIST.BuildingBySite")
                ms.HashTable("Site_GUID") = siteGUID

                If WinController.TransferControl(ms, Me.FindForm, True) Then

                    Dim dtBuildings As DataTable = ms.HashTable("DataTable")

                    Dim row = dtBuildings.NewRow
                    ' A blank first entry keyed by Guid.Empty lets the building be cleared back to
                    ' nothing.
                    row("ValueKEY") = System.Guid.Empty
                    row("DataVALUE") = Space(1)
                    dtBuildings.Rows.InsertAt(row, 0)

                    Dim buildingList As IValueList = Displays.BuildDropdownFromDataTable(dtBuildings, Nothing, Nothing)

                    colBuildingGUID.ValueList = buildingList
                    ' Clearing GUID and name together keeps a building from a different site out
                    ' of the row.
                    If eraseBuildingCell Then
                        colBuildingGUID.Value = System.Guid.Empty
                        colBuildingName.Value = ""
                    End If

                    Dim ddTableName As String = Displays.DropDownTableName(colBuildingGUID_Name)
                    Dim dtBuildingDropDownValues As DataTable = amcDetails.DisplayData.Tables(ddTableName)

                    ' The dropdown table is emptied and refilled. Missing columns are added as
                    ' nullable first, so ImportRow keeps every source column.
                    dtBuildingDropDownValues.Rows.Clear()

                    For Each columnSource As DataColumn In dtBuildings.Columns
                        If Not dtBuildingDropDownValues.Columns.Contains(columnSource.ColumnName) Then
                            Dim columnTarget As New DataColumn(columnSource.ColumnName, columnSource.DataType)
                            columnTarget.Caption = columnSource.Caption
                            columnTarget.AllowDBNull = True
                            dtBuildingDropDownValues.Columns.Add(columnTarget)

                        End If

                    Next

                    For Each rowSource As DataRow In dtBuildings.Rows
                        dtBuildingDropDownValues.ImportRow(rowSource)
                    Next


                    ' The tag is set only after a successful load, so a failed load is retried on
                    ' the next call.
                    colSiteGUID.Tag = siteGUID_String
                    Return True

                End If

            End If

        Catch exc As Exception

            DisplayMessage.ShowErrorForm(Me.FindForm, exc, ExceptionMessageBoxSymbol.Error, "")

        End Try

        Return False

    End Function


    ''' <summary>
    ''' An empty building returns True without a lookup and leaves the name as it is. Returns False
    ''' when the lookup fails or throws.
    ''' </summary>
    Private Function UpdateAMCDirectoryBuildingName(ByVal amcRow As UltraGridRow) As Boolean

        Try
            Dim colBuildingGUID_Name As String = Schema.View.Connectivity.Fields.BuildingGUID.ToString
            Dim colBuildingName_Name As String = Schema.View.Connectivity.Fields.Directory_Building_Name.ToString

            Dim colBuildingGUID As UltraGridCell = amcRow.Cells(colBuildingGUID_Name)
            Dim colBuildingName As UltraGridCell = amcRow.Cells(colBuildingName_Name)

            Dim buildingGUID As Guid = ObjectToGuid(colBuildingGUID.Value)

            If buildingGUID = Guid.Empty Then
                Return True

            Else
                Dim ms As New ModelState("Maintenance.LIST.DirectoryBuildingName")
                ms.HashTable("Building_GUID") = buildingGUID

                If WinController.TransferControl(ms, Me.FindForm, True) Then
                    Dim buildingName As String = ms.HashTable("Name")

                    colBuildingName.Value = buildingName
                    Return True

                End If

            End If

        Catch exc As Exception
            DisplayMessage.ShowErrorForm(Me.FindForm, exc, ExceptionMessageBoxSymbol.Error, "")

        End Try

        Return False

    End Function

End Class
