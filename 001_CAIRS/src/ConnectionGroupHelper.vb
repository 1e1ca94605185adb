' Lets a user add or delete a range of connection paths in an in-memory DataTable and then sends
' the pending changes to be saved. The User* methods show a range dialog and pass the chosen
' bounds to the matching worker method. Adding creates a row for each path number that is missing.
' Deleting marks every row in the range as deleted. SaveConnectionPathList then copies the deleted
' rows and the added rows into separate DataSets. Each DataSet is handed to WinController under
' its own named model.
Option Explicit On
Option Strict On

Imports Unique.CAIRS.Common
Imports Unique.Utilities

Public Class ConnectionGroupHelper

    ''' <summary>
    ''' Asks the user for a range. Cancelling leaves the table untouched. The dialog is disposed in
    ''' the Finally block whether or not the user confirms.
    ''' </summary>
    Public Shared Sub UserAddConnectionPathRangeToDataTable(ByVal dtConnectionPathList As DataTable, ByVal connectionGroupGUID As Guid, ByVal ownerForm As Form)
        Dim connectionPathRangeDialog As New FrmSelectRange()
        Dim selectedRange As FrmSelectRange.SelectedRange = connectionPathRangeDialog.ShowSelectRange(0, &H1869F, ownerForm, "Select Range", "Beginning Value", "Ending Value")

        Try

            If selectedRange.Cancelled Then
                'The user clicked Cancel.
                Exit Sub
            End If

            Call AddConnectionPathRangeToDataTable(selectedRange.StartValue, selectedRange.EndValue, dtConnectionPathList, connectionGroupGUID)

        Finally
            connectionPathRangeDialog.Dispose()
            connectionPathRangeDialog = Nothing
        End Try
    End Sub


    ''' <summary>
    ''' Fills the table in place. It does not send anything to be saved; that happens only when
    ''' SaveConnectionPathList is called.
    ''' </summary>
    Public Shared Sub AddConnectionPathRangeToDataTable(ByVal beginValue As Integer, ByVal endValue As Integer, ByVal dtConnectionPathList As DataTable, ByVal connectionGroupGUID As Guid)
        Dim schConnectionPath As New Schema.ConnectionPath()
        Dim foundRows() As DataRow
        Dim foundRow As DataRow

        ' The loop includes both bounds and does nothing when beginValue is greater than endValue.
        ' For example, with 5 to 7 where path 6 already exists, only rows for 5 and 7 are added.
        For iPath As Integer = beginValue To endValue
            ' Select skips rows already marked Deleted, so a path deleted earlier in the same
            ' session gets a fresh row with a new GUID.
            foundRows = dtConnectionPathList.Select(ADOMod.SQLExpr(schConnectionPath.Fn(Schema.ConnectionPath.Fields.Path, False), CStr(iPath), False, "=", False, "", True))

            If foundRows.Length = 0 Then
                foundRow = Nothing
                foundRow = dtConnectionPathList.NewRow()

                ' Each new row gets its own GUID and belongs to the given group. It starts Active,
                ' and Reserve, InUse and BlockAddition all start False.
                foundRow(schConnectionPath.Fn(Schema.ConnectionPath.Fields.GUID, False)) = Guid.NewGuid
                foundRow(schConnectionPath.Fn(Schema.ConnectionPath.Fields.ConnectionGUID, False)) = connectionGroupGUID
                foundRow(schConnectionPath.Fn(Schema.ConnectionPath.Fields.Path, False)) = iPath
                foundRow(schConnectionPath.Fn(Schema.ConnectionPath.Fields.Active, False)) = True
                foundRow(schConnectionPath.Fn(Schema.ConnectionPath.Fields.Reserve, False)) = False
                foundRow(schConnectionPath.Fn(Schema.ConnectionPath.Fields.InUse, False)) = False
                foundRow(schConnectionPath.Fn(Schema.ConnectionPath.Fields.BlockAddition, False)) = False
                dtConnectionPathList.Rows.Add(foundRow)
            End If
        Next

    End Sub

    Public Shared Sub UserDeleteConnectionPathRangeFromDataTable(ByVal dtConnectionPathList As DataTable, ByVal ownerForm As Form)
        Dim connectionPathRangeDialog As New FrmSelectRange()
        Dim selectedRange As FrmSelectRange.SelectedRange = connectionPathRangeDialog.ShowSelectRange(0, &H1869F, ownerForm, "Select Range", "Beginning Value", "Ending Value")

        Try

            If selectedRange.Cancelled Then
                'The user clicked Cancel.
                Exit Sub
            End If

            Call DeleteConnectionPathRangeFromDataTable(selectedRange.StartValue, selectedRange.EndValue, dtConnectionPathList)

        Finally
            connectionPathRangeDialog.Dispose()
            connectionPathRangeDialog = Nothing
        End Try
    End Sub


    Public Shared Sub DeleteConnectionPathRangeFromDataTable(ByVal beginValue As Integer, ByVal endValue As Integer, ByVal dtConnectionPathList As DataTable)
        Dim schConnectionPath As New Schema.ConnectionPath()
        Dim foundRows() As DataRow
        Dim foundRow As DataRow

        For iPath As Integer = beginValue To endValue
            foundRows = dtConnectionPathList.Select(ADOMod.SQLExpr(schConnectionPath.Fn(Schema.ConnectionPath.Fields.Path, False), CStr(iPath), False, "=", False, "", True))

            If foundRows.Length > 0 Then
                ' A path number can match more than one row, and every match is deleted.
                For Each foundRow In foundRows
                    ' Rows that were added and never saved are removed from the table outright. So
                    ' an add followed by a delete of the same path sends nothing to be saved.
                    foundRow.Delete()
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Deleted rows are sent first, then added rows. Rows that were only modified are not sent by
    ''' either step.
    ''' </summary>
    Public Shared Sub SaveConnectionPathList(ByVal dtConnectionPathList As DataTable)
        SaveConnectionPathList_SaveDeletedPaths(dtConnectionPathList)
        SaveConnectionPathList_SaveAddedPaths(dtConnectionPathList)
    End Sub

    Private Shared Sub SaveConnectionPathList_SaveAddedPaths(ByVal dtConnectionPathList As DataTable)
        Dim addConnectionPathModel As New Unique.Utilities.ModelState("ConnectionPath.INSERT")
        Dim dsConnectionPathList As New DataSet()
        ' GetChanges returns a copy of the rows in that state, or Nothing when there are none. In
        ' that case no model is transferred.
        Dim dtAddedPaths As DataTable = dtConnectionPathList.GetChanges(DataRowState.Added)
        If dtAddedPaths Is Nothing Then Exit Sub

        dsConnectionPathList.Tables.Add(dtAddedPaths)
        addConnectionPathModel.HashTable.Add("DataSet", dsConnectionPathList)

        WinController.TransferControl(addConnectionPathModel)
    End Sub

    Private Shared Sub SaveConnectionPathList_SaveDeletedPaths(ByVal dtConnectionPathList As DataTable)
        Dim deleteConnectionPathModel As New Unique.Utilities.ModelState("ConnectionPath.DELETE")
        Dim dsConnectionPathList As New DataSet()
        Dim dtDeletedPaths As DataTable = dtConnectionPathList.GetChanges(DataRowState.Deleted)
        If dtDeletedPaths Is Nothing Then Exit Sub

        dsConnectionPathList.Tables.Add(dtDeletedPaths)
        deleteConnectionPathModel.HashTable.Add("DataSet", dsConnectionPathList)

        WinController.TransferControl(deleteConnectionPathModel)
    End Sub
End Class
