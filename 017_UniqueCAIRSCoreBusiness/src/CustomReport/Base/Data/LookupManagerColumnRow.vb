' Builds two in-memory indexes over the template's column and row tables, one by zero-based index
' and one by GUID, both pointing at the same field-value object for a record. Each is filled once
' in its constructor, skipping rows marked deleted, so later table edits are not seen until a new
' manager is built. Overloaded default properties answer existence checks, so lookup(guid) and
' lookup(index) both return a Boolean, while ColumnValue and RowValue return the record itself.
Namespace CustomReport.Base.Data
Public Class ColumnLookupManager
    Private m_dictByIndex As Dictionary(Of Int16, Common.Helpers.Table.CustomReport.Column.FieldValueClass) 'int1 = column index
    Private m_dictByGUID As Dictionary(Of Guid, Common.Helpers.Table.CustomReport.Column.FieldValueClass) 'guid = column guid
    Public Sub New(p_dtColumn As DataTable)
        Dim hColumn As New Common.Helpers.Table.CustomReport.Column(p_dtColumn)

        m_dictByIndex = New Dictionary(Of Short, Common.Helpers.Table.CustomReport.Column.FieldValueClass)
        m_dictByGUID = New Dictionary(Of Guid, Common.Helpers.Table.CustomReport.Column.FieldValueClass)
        For Each dr As DataRow In hColumn.Table.Rows
            If dr.RowState = DataRowState.Deleted Then Continue For ' do not look at deleted rows again

            Dim hVals As Common.Helpers.Table.CustomReport.Column.FieldValueClass = hColumn.GetRowValues(dr)
            ' Dictionary.Add throws ArgumentException on a repeated key, so construction requires
            ' every non-deleted column to have a distinct index and GUID.
            m_dictByIndex.Add(hVals.ColumnIndex, hVals)
            m_dictByGUID.Add(hVals.GUID, hVals)
        Next
    End Sub
    Default Public ReadOnly Property ColumnExists(columnGuid As Guid) As Boolean
        Get
            Return m_dictByGUID.ContainsKey(columnGuid)
        End Get
    End Property
    ''' <summary>
    ''' Chosen when the argument is a Short, as in CellLookupManager.GridLocationExists; the Guid
    ''' overload serves CellLookupManager.IndexCells.
    ''' </summary>
    Default Public ReadOnly Property ColumnExists(columnIndex As Short) As Boolean
        Get
            Return m_dictByIndex.ContainsKey(columnIndex)
        End Get
    End Property
    Public ReadOnly Property ColumnValue(columnIndex As Short) As Common.Helpers.Table.CustomReport.Column.FieldValueClass
        Get
            ' Item throws KeyNotFoundException for an absent index; test ColumnExists first.
            Return m_dictByIndex.Item(columnIndex)
        End Get
    End Property
    Public ReadOnly Property ColumnValue(columnGUID As Guid) As Common.Helpers.Table.CustomReport.Column.FieldValueClass
        Get
            Return m_dictByGUID.Item(columnGUID)
        End Get
    End Property
End Class
''' <summary>
''' Row counterpart of ColumnLookupManager, with the same rules for duplicate and missing keys.
''' </summary>
Public Class RowLookupManager
    Private m_dictByGUID As Dictionary(Of Guid, Common.Helpers.Table.CustomReport.Row.FieldValueClass) 'guid = row guid
    Private m_dictByIndex As Dictionary(Of Short, Common.Helpers.Table.CustomReport.Row.FieldValueClass) 'int = row index
    Public Sub New(p_dtRow As DataTable)

        Dim hRow As New Common.Helpers.Table.CustomReport.Row(p_dtRow)

        m_dictByIndex = New Dictionary(Of Short, Common.Helpers.Table.CustomReport.Row.FieldValueClass)
        m_dictByGUID = New Dictionary(Of Guid, Common.Helpers.Table.CustomReport.Row.FieldValueClass)
        For Each dr As DataRow In hRow.Table.Rows
            If dr.RowState = DataRowState.Deleted Then Continue For ' do not look at deleted rows again

            Dim hVals As Common.Helpers.Table.CustomReport.Row.FieldValueClass = hRow.GetRowValues(dr)
            ' As with columns, a repeated RowIndex or GUID among non-deleted rows makes Add throw,
            ' and the constructor fails.
            m_dictByIndex.Add(hVals.RowIndex, hVals)
            m_dictByGUID.Add(hVals.GUID, hVals)
        Next
    End Sub
    Default Public ReadOnly Property RowExists(rowGuid As Guid) As Boolean
        Get
            Return m_dictByGUID.ContainsKey(rowGuid)
        End Get
    End Property
    Default Public ReadOnly Property RowExists(rowIndex As Short) As Boolean
        Get
            Return m_dictByIndex.ContainsKey(rowIndex)
        End Get
    End Property
    Public ReadOnly Property RowValue(rowIndex As Short) As Common.Helpers.Table.CustomReport.Row.FieldValueClass
        Get
            Return m_dictByIndex.Item(rowIndex)
        End Get
    End Property
    Public ReadOnly Property RowValue(rowGUID As Guid) As Common.Helpers.Table.CustomReport.Row.FieldValueClass
        Get
            Return m_dictByGUID.Item(rowGUID)
        End Get
    End Property
End Class
End Namespace
