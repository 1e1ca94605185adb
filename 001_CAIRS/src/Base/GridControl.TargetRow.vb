Imports Infragistics.Win.UltraWinGrid
Imports Unique.CoreBase.Binding.General

''' <summary>
''' The grid's binding-target view: after a cell's value changes, AfterTargetCellUpdate reports the
''' row (as a GridTargetRow), the column and the new value, and, for a drop-down column, the row
''' of the drop-down table (Displays.DropDownTableName of the column, in the grid's DataSet) that
''' holds the chosen value, so handlers can copy its other fields into the edited row.
''' </summary>
Partial Public Class GridControl

    ''' <summary>Raised after a cell of the grid was updated.</summary>
    Public Event AfterTargetCellUpdate(ByVal sender As Object, ByVal e As TargetCellUpdatedEventArgs) Implements IBindingTarget.AfterTargetCellUpdate

    Private Sub uGrid_AfterCellUpdate_RaiseTargetCellUpdate(ByVal sender As Object, ByVal e As CellEventArgs) Handles uGrid.AfterCellUpdate
        If e.Cell Is Nothing OrElse e.Cell.Row Is Nothing OrElse e.Cell.Column Is Nothing Then Return
        Dim args As New TargetCellUpdatedEventArgs(New GridTargetRow(e.Cell.Row), e.Cell.Column.Key)
        args.NewValue = e.Cell.Value
        args.RelatedDropdownData = FindDropdownRow(e.Cell.Column.Key, e.Cell.Value)
        RaiseEvent AfterTargetCellUpdate(Me, args)
    End Sub

    ''' <summary>
    ''' The drop-down table row whose key (ValueKEY, else the first column, as
    ''' Displays.BuildDropdownFromDataTable reads it) equals value; Nothing when the column has no
    ''' drop-down table or no row holds the value.
    ''' </summary>
    Private Function FindDropdownRow(ByVal columnName As String, ByVal value As Object) As IBaseRow
        If m_dataset Is Nothing OrElse value Is Nothing OrElse IsDBNull(value) Then Return Nothing
        Dim tableName As String = Displays.DropDownTableName(columnName)
        If Not m_dataset.Tables.Contains(tableName) Then Return Nothing
        Dim table As DataTable = m_dataset.Tables(tableName)
        If table.Columns.Count = 0 Then Return Nothing
        Dim keyColumn As DataColumn = If(table.Columns.Contains("ValueKEY"), table.Columns("ValueKEY"), table.Columns(0))
        For Each row As DataRow In table.Rows
            If row.RowState = DataRowState.Deleted OrElse row.RowState = DataRowState.Detached Then Continue For
            If Object.Equals(row(keyColumn), value) OrElse String.Equals(Convert.ToString(row(keyColumn)), Convert.ToString(value), StringComparison.OrdinalIgnoreCase) Then
                Return New DropdownDataRow(row)
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>A grid row seen as a binding target: cells by column key, errors on its data row.</summary>
    Public Class GridTargetRow
        Implements ITargetRow

        Private m_inCodeValueUpdate As Boolean

        Public Sub New(ByVal row As UltraGridRow)
            GridRow = row
        End Sub

        ''' <summary>The grid row this target stands for.</summary>
        Public ReadOnly Property GridRow As UltraGridRow

        Public ReadOnly Property ListObject As Object Implements ITargetRow.ListObject
            Get
                Return GridRow.ListObject
            End Get
        End Property

        Public ReadOnly Property ListIndex As Integer Implements ITargetRow.ListIndex
            Get
                Return GridRow.ListIndex
            End Get
        End Property

        ''' <summary>True while Value is being set from code (not by the user).</summary>
        Public ReadOnly Property InCodeValueUpdate As Boolean Implements ITargetRow.InCodeValueUpdate
            Get
                Return m_inCodeValueUpdate
            End Get
        End Property

        ''' <summary>Writes pending cell changes to the data source.</summary>
        Public Sub Commit() Implements ITargetRow.Commit
            GridRow.Update()
        End Sub

        Public Property Value(ByVal columnName As String) As Object Implements IUpdatableRow.Value
            Get
                Return GridRow.Cells(columnName).Value
            End Get
            Set(ByVal newValue As Object)
                m_inCodeValueUpdate = True
                Try
                    GridRow.Cells(columnName).Value = newValue
                Finally
                    m_inCodeValueUpdate = False
                End Try
            End Set
        End Property

        Public Sub SetColumnError(ByVal columnName As String, ByVal errorMessage As String) Implements IUpdatableRow.SetColumnError
            Dim dr As DataRow = BoundDataRow()
            If dr IsNot Nothing Then dr.SetColumnError(columnName, errorMessage)
        End Sub

        Public Sub ClearColumnError(ByVal columnName As String) Implements IUpdatableRow.ClearColumnError
            SetColumnError(columnName, String.Empty)
        End Sub

        Public ReadOnly Property HasColumn(ByVal columnName As String) As Boolean Implements IBaseRow.HasColumn
            Get
                Return GridRow.Band IsNot Nothing AndAlso GridRow.Band.Columns.Exists(columnName)
            End Get
        End Property

        Public ReadOnly Property GetValue(ByVal columnName As String) As Object Implements IBaseRow.GetValue
            Get
                Return Value(columnName)
            End Get
        End Property

        ''' <summary>True once the row was deleted from the grid or its data source.</summary>
        Public ReadOnly Property IsDisposed As Boolean Implements IBaseRow.IsDisposed
            Get
                Return GridRow.IsDeleted
            End Get
        End Property

        Private Function BoundDataRow() As DataRow
            Dim item As Object = GridRow.ListObject
            If TypeOf item Is DataRowView Then Return DirectCast(item, DataRowView).Row
            Return TryCast(item, DataRow)
        End Function
    End Class

    ''' <summary>A row of a drop-down table, read by column name.</summary>
    Private Class DropdownDataRow
        Implements IBaseRow

        Private ReadOnly m_row As DataRow

        Public Sub New(ByVal row As DataRow)
            m_row = row
        End Sub

        Public ReadOnly Property HasColumn(ByVal columnName As String) As Boolean Implements IBaseRow.HasColumn
            Get
                Return m_row.Table.Columns.Contains(columnName)
            End Get
        End Property

        Public ReadOnly Property GetValue(ByVal columnName As String) As Object Implements IBaseRow.GetValue
            Get
                Return m_row(columnName)
            End Get
        End Property

        Public ReadOnly Property IsDisposed As Boolean Implements IBaseRow.IsDisposed
            Get
                Return m_row.RowState = DataRowState.Deleted OrElse m_row.RowState = DataRowState.Detached
            End Get
        End Property
    End Class

End Class
