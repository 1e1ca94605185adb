Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Unique.CoreBase.Binding.General

''' <summary>
''' The grid as the binding target of a record's list (DataSourceManagerBase): load errors,
''' commits, captions, drop-downs of cells and columns and the grid's cell/row/error events seen
''' as target events.
''' </summary>
Partial Public Class GridControl
    Implements IBindingTarget

    Public Event BeforeTargetCellActivate(sender As Object, e As BeforeCellActivateEventArgs) Implements IBindingTarget.BeforeTargetCellActivate
    Public Event AfterTargetRowInsert(sender As Object, e As TargetRowEventArgs) Implements IBindingTarget.AfterTargetRowInsert
    Public Event DataError(sender As Object, e As TargetErrorEventArgs) Implements IBindingTarget.DataError

    ''' <summary>The load error, read and set as LoadException.</summary>
    Private Property BindingTargetException As Exception Implements IBindingTarget.Exception
        Get
            Return LoadException
        End Get
        Set(value As Exception)
            LoadException = value
        End Set
    End Property

    Private ReadOnly Property BindingTargetIsDisposed As Boolean Implements IBindingTarget.IsDisposed
        Get
            Return IsDisposed
        End Get
    End Property

    ''' <summary>Writes the cell being edited and the active row to the bound list.</summary>
    Public Sub CommitPendingChanges() Implements IBindingTarget.CommitPendingChanges
        uGrid.UpdateData()
    End Sub

    ''' <summary>Sets the header caption of the column in the bands that show it.</summary>
    Public Sub UpdateColumnCaption(ByVal tableName As String, ByVal columnName As String, ByVal caption As String) Implements IBindingTarget.UpdateColumnCaption
        For Each band As UltraGridBand In uGrid.DisplayLayout.Bands
            If band.Columns.Exists(columnName) Then band.Columns(columnName).Header.Caption = caption
        Next
    End Sub

    ''' <summary>Gives the row's cell its own drop-down list (a loading entry while it loads).</summary>
    Public Sub UpdateTargetCellDropdown(sender As Object, e As UpdateTargetCellDropdownEventArgs) Implements IBindingTarget.UpdateTargetCellDropdown
        Dim row As GridTargetRow = TryCast(e.TargetRow, GridTargetRow)
        If row Is Nothing OrElse row.IsDisposed OrElse Not row.HasColumn(e.ColumnName) Then Return
        row.GridRow.Cells(e.ColumnName).ValueList = DropdownFor(e)
    End Sub

    ''' <summary>Gives the whole column the drop-down list; cells' own lists go when asked.</summary>
    Public Sub UpdateTargetColumnDropdown(sender As Object, e As UpdateTargetCellDropdownEventArgs) Implements IBindingTarget.UpdateTargetColumnDropdown
        For Each band As UltraGridBand In uGrid.DisplayLayout.Bands
            If Not band.Columns.Exists(e.ColumnName) Then Continue For
            band.Columns(e.ColumnName).ValueList = DropdownFor(e)
            band.Columns(e.ColumnName).Style = ColumnStyle.DropDownList
        Next
        If e.RemoveCellDropdownsOnColumnUpdate Then
            For Each gridRow As UltraGridRow In uGrid.Rows
                If gridRow.Band.Columns.Exists(e.ColumnName) Then gridRow.Cells(e.ColumnName).ValueList = Nothing
            Next
        End If
    End Sub

    Private Const mc_LoadingDropdownKey As String = "Loading"

    Private Shared Function DropdownFor(e As UpdateTargetCellDropdownEventArgs) As ValueList
        If Not e.ShowLoadingIndicator Then Return Displays.BuildDropdownFromDataTable(e.DropdownData)
        Dim loading As New ValueList() With {.Key = mc_LoadingDropdownKey}
        loading.ValueListItems.Add(DBNull.Value, "(loading...)")
        Return loading
    End Function

    ''' <summary>True when the row's cell has a list of its own that is not the loading entry.</summary>
    Public Function IsCellDropdownLoaded(ByVal targetRow As ITargetRow, ByVal columnName As String) As Boolean Implements IBindingTarget.IsCellDropdownLoaded
        Dim row As GridTargetRow = TryCast(targetRow, GridTargetRow)
        If row Is Nothing OrElse row.IsDisposed OrElse Not row.HasColumn(columnName) Then Return False
        Dim cell As UltraGridCell = row.GridRow.Cells(columnName)
        Dim list As ValueList = TryCast(cell.ValueList, ValueList)
        Return list IsNot Nothing AndAlso list IsNot cell.Column.ValueList AndAlso list.Key <> mc_LoadingDropdownKey
    End Function

    ''' <summary>The grid row that shows the list object (Nothing when none does).</summary>
    Public Function GetTargetRowFromListObject(listObject As Object) As ITargetRow Implements IBindingTarget.GetTargetRowFromListObject
        For Each gridRow As UltraGridRow In uGrid.Rows
            If gridRow.ListObject Is listObject Then Return New GridTargetRow(gridRow)
        Next
        Return Nothing
    End Function

    Private Sub uGrid_BeforeCellActivate_RaiseTarget(ByVal sender As Object, ByVal e As CancelableCellEventArgs) Handles uGrid.BeforeCellActivate
        If e.Cell Is Nothing OrElse e.Cell.Row Is Nothing Then Return
        Dim args As New BeforeCellActivateEventArgs(e.Cell.Column.Key, New GridTargetRow(e.Cell.Row))
        RaiseEvent BeforeTargetCellActivate(Me, args)
        If args.Cancel Then e.Cancel = True
    End Sub

    Private Sub uGrid_AfterRowInsert_RaiseTarget(ByVal sender As Object, ByVal e As RowEventArgs) Handles uGrid.AfterRowInsert
        If e.Row IsNot Nothing Then RaiseEvent AfterTargetRowInsert(Me, New TargetRowEventArgs(New GridTargetRow(e.Row)))
    End Sub

    Private Sub uGrid_Error_RaiseTarget(ByVal sender As Object, ByVal e As ErrorEventArgs) Handles uGrid.Error
        Dim info As DataErrorInfo = e.DataErrorInfo
        If info Is Nothing OrElse info.Row Is Nothing Then Return
        Dim args As New TargetErrorEventArgs(New GridTargetRow(info.Row), If(info.Cell Is Nothing, Nothing, info.Cell.Column.Key))
        args.Exception = e.Exception
        args.ErrorText = e.ErrorText
        RaiseEvent DataError(Me, args)
        e.ErrorText = args.ErrorText
        If args.CancelShowError Then e.Cancel = True
        If args.CancelCellEdit AndAlso info.Cell IsNot Nothing Then info.Cell.CancelUpdate()
    End Sub

End Class
