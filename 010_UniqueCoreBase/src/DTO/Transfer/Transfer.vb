' Maps between ADO.NET data and DTO objects in both directions: From reads DataSet tables and
' DataRows into new DTO instances, and To builds a DataTable whose columns come from the DTO
' properties and fills one row per DTO. Every path first gets from InitializePosition a list of
' PropertyHelper entries that pairs each DTO property with a column ordinal, then copies values by
' that ordinal. The DataSet and DataTable overloads build that list once per table and hand it to
' the DataRow overloads, so the per-row work is only reading and setting values. At each crossing,
' DBNull on the table side and Nothing on the DTO side are swapped.
Namespace DTO.Transfer
    Public Class [From]
        Inherits BaseTransferHelper

        ''' <summary>
        ''' Reads only the first table, so a DataSet with no tables throws from the Tables indexer
        ''' before any mapping starts.
        ''' </summary>
        Public Shared Function DataSet(Of DTOType As {New, IDTOBase})( _
 dsData As DataSet _
) As List(Of DTOType)
            Return DataTable(Of DTOType)(dsData.Tables(0))
        End Function

        Public Shared Function DataSet(Of DTOType As {New, IDTOBase})( _
 dsData As DataSet, _
 tableIndex As Integer _
) As List(Of DTOType)
            Return DataTable(Of DTOType)(dsData.Tables(tableIndex))
        End Function

        Public Shared Function DataSet(Of DTOType As {New, IDTOBase})( _
 dsData As DataSet, _
 tableName As String _
) As List(Of DTOType)
            Return DataTable(Of DTOType)(dsData.Tables(tableName))
        End Function

        Public Shared Function DataSet(Of DTOType As {New, IDTOBase})( _
 dsData As DataSet, _
 tableIndex As Integer, _
 rowVersion As DataRowVersion _
) As List(Of DTOType)
            Return DataTable(Of DTOType)(dsData.Tables(tableIndex), rowVersion)
        End Function

        Public Shared Function DataSet(Of DTOType As {New, IDTOBase})( _
 dsData As DataSet, _
 rowVersion As DataRowVersion _
) As List(Of DTOType)
            Return DataTable(Of DTOType)(dsData.Tables(0), rowVersion)
        End Function

        ''' <summary>
        ''' Despite taking a DataSet, this reads the first table, keeps only rows whose RowState
        ''' equals rowState exactly, and reads each row in rowVersion.
        ''' </summary>
        Public Shared Function DataSet(Of DTOType As {New, IDTOBase})( _
 dsData As DataSet, _
 rowState As DataRowState, _
 rowVersion As DataRowVersion _
) As List(Of DTOType)
            Return DataTable(Of DTOType)(dsData.Tables(0), rowState, rowVersion)
        End Function

        Public Shared Function DataTable(Of DTOType As {New, IDTOBase})( _
 dtData As DataTable _
) As List(Of DTOType)

            ' Built once here and reused for every row, so the column layout is not worked out
            ' again per row.
            Dim lstPosition = InitializePosition(Of DTOType)(dtData)
            Dim lstDTO As New List(Of DTOType)

            For Each drData As DataRow In dtData.Rows
                ' A deleted row has no Current version, so reading it with the default version
                ' would throw; such rows are left out of the result entirely.
                If drData.RowState = DataRowState.Deleted Then
                    'If the developer uses RejectChanges, there might 
                    ' be some oddness in retrieval of deleted rows.
                    Continue For
                End If

                Dim myDTO = DataRow(Of DTOType)(drData, lstPosition)
                lstDTO.Add(myDTO)
            Next
            Return lstDTO
        End Function

        Public Shared Function DataRow(Of DTOType As {New, IDTOBase})( _
 drData As DataRow _
) As DTOType
            Dim lstPosition = InitializePosition(Of DTOType)(drData.Table)
            Return DataRow(Of DTOType)(drData, lstPosition)
        End Function

        Public Shared Function DataRow(Of DTOType As {New, IDTOBase})( _
 drData As DataRow, _
 rowVersion As DataRowVersion _
) As DTOType
            Dim lstPosition = InitializePosition(Of DTOType)(drData.Table)
            Return DataRow(Of DTOType)(drData, lstPosition, rowVersion)
        End Function

        ''' <summary>
        ''' Lets a caller mapping many rows of one table pass a position list computed once; the
        ''' list must come from that table's column layout, since values are read by ordinal.
        ''' </summary>
        Public Shared Function DataRow(Of DTOType As {New, IDTOBase})( _
 drData As DataRow, _
 lstPosition As List(Of PropertyHelper) _
) As DTOType
            Dim myDTO As New DTOType
            DataRow(Of DTOType)(drData, lstPosition, myDTO)
            Return myDTO
        End Function

        Public Shared Sub DataRow(Of DTOType As {New, IDTOBase})( _
 drData As DataRow, _
 lstPosition As List(Of PropertyHelper), _
 myDTO As DTOType _
)
            Dim value As Object
            ' Only properties in the position list are assigned; any other property keeps whatever
            ' the new instance started with.
            For Each prop In lstPosition

                value = drData(prop.Position)
                ' DBNull becomes Nothing so the property is set as empty rather than handed the
                ' DBNull object.
                If value Is DBNull.Value Then
                    value = Nothing
                End If

                prop.SetValue(myDTO, value)
            Next
        End Sub

        ''' <summary>
        ''' Fills an existing DTO in place instead of creating one, with positions taken from the
        ''' row's own table.
        ''' </summary>
        Public Shared Sub DataRow(Of DTOType As {New, IDTOBase})( _
 drData As DataRow, _
 myDTO As DTOType _
)
            Dim lstPosition = InitializePosition(Of DTOType)(drData.Table)
            DataRow(Of DTOType)(drData, lstPosition, myDTO)
        End Sub

        Public Shared Function DataTable(Of DTOType As {New, IDTOBase})( _
 dtData As DataTable, _
 rowVersion As DataRowVersion _
) As List(Of DTOType)

            Dim lstPosition = InitializePosition(Of DTOType)(dtData)
            Dim lstDTO As New List(Of DTOType)

            For Each drData As DataRow In dtData.Rows
                ' Deleted rows carry only the Original version: with rowVersion Original they are
                ' kept and read as they were before the delete, and with Current they are skipped;
                ' rows in other states are always read.
                If drData.RowState = DataRowState.Deleted AndAlso Not drData.HasVersion(rowVersion) Then
                    Continue For
                End If
                Dim myDTO = DataRow(Of DTOType)(drData, lstPosition, rowVersion)
                lstDTO.Add(myDTO)
            Next
            Return lstDTO
        End Function

        Public Shared Function DataTable(Of DTOType As {New, IDTOBase})( _
 dtData As DataTable, _
 rowState As DataRowState, _
 rowVersion As DataRowVersion _
) As List(Of DTOType)

            Dim lstPosition = InitializePosition(Of DTOType)(dtData)
            Dim lstDTO As New List(Of DTOType)

            For Each drData As DataRow In dtData.Rows
                ' Exact match on state; for example, a table built by To.AddDataTable has every
                ' row Unchanged after AcceptChanges, so asking it for Added rows returns an empty
                ' list.
                If Not drData.RowState = rowState Then
                    Continue For
                End If
                ' Reading a version the row lacks throws, so when selecting Deleted rows the
                ' caller needs to pass Original.
                Dim myDTO = DataRow(Of DTOType)(drData, lstPosition, rowVersion)
                lstDTO.Add(myDTO)
            Next
            Return lstDTO
        End Function

        Public Shared Function DataRow(Of DTOType As {New, IDTOBase})( _
  drData As DataRow, _
  lstPosition As List(Of PropertyHelper), _
  rowVersion As DataRowVersion _
 ) As DTOType
            Dim myDTO As New DTOType
            Dim value As Object
            For Each prop In lstPosition

                ' The versioned indexer reads the requested snapshot of the cell, such as the
                ' value before an edit when Original is passed.
                value = drData(prop.Position, rowVersion)
                If value Is DBNull.Value Then
                    value = Nothing
                ElseIf drData.Table.Columns(prop.Position).AllowDBNull Then
                    If TypeOf value Is Guid AndAlso DirectCast(value, Guid) = Guid.Empty Then
                        value = Nothing
                    End If
                End If
                prop.SetValue(myDTO, value)
            Next
            Return myDTO
        End Function

    End Class

    Public Class [To]
        Inherits BaseTransferHelper

        Public Shared Function CreateDataSet(Of DTOType As {New, IDTOBase})(
 lstDTO As List(Of DTOType)
) As DataSet
            Dim ds As New DataSet
            ' Constraint checking is switched off on the new DataSet, so the rows added later are
            ' not validated against constraints the generated columns might define.
            ds.EnforceConstraints = False
            Dim vDataTable = AddDataTable(Of DTOType)(ds, lstDTO)
            Return ds
        End Function

        Public Shared Function CreateDataTable(Of DTOType As {New, IDTOBase})(
 lstDTO As List(Of DTOType)
) As DataTable
            Dim ds As New DataSet
            ds.EnforceConstraints = False
            Dim vDataTable = AddDataTable(Of DTOType)(ds, lstDTO)
            ' AddDataTable adds exactly one table to the fresh DataSet, so index 0 is that table,
            ' which stays attached to the DataSet.
            Return ds.Tables(0)
        End Function

        Public Shared Function CreateDataTable(Of DTOType As {New, IDTOBase})(
 dtoItem As DTOType
) As DataTable
            Dim ds As New DataSet
            ds.EnforceConstraints = False
            Dim vDataTable = AddDataTable(Of DTOType)(ds, dtoItem)
            Return ds.Tables(0)
        End Function

        Public Shared Function AddDataTable(Of DTOType As {New, IDTOBase})(
 ds As DataSet,
 lstDTO As List(Of DTOType)
) As DataTable
            ' The table is named from the DTO's table or view attribute when one is present; a DTO
            ' without it gets a table named after its class.
            Dim tableName = Reflection.Utility.DTOAttributeValue.TryGetTableOrViewName(GetType(DTOType))
            If String.IsNullOrEmpty(tableName) Then
                tableName = GetType(DTOType).Name
            End If
            Dim tbl As New DataTable(tableName)
            ds.Tables.Add(tbl)
            ' BeginLoadData suspends notifications, index maintenance and constraint checks until
            ' EndLoadData, which suits this bulk add of rows.
            tbl.BeginLoadData()
            For Each prop In PropertyLoader.LoadProperties(Of DTOType)
                Dim col = CreateDataColumn(prop)
                tbl.Columns.Add(col)
            Next

            ' Has to run after the columns are added, because it maps properties to the ordinals
            ' of this table's columns.
            Dim lstPosition = InitializePosition(Of DTOType)(tbl)

            For Each myDTO In lstDTO
                Dim drData As DataRow = tbl.NewRow

                DataRow(Of DTOType)(myDTO, drData, lstPosition)
                tbl.Rows.Add(drData)
            Next
            ' Accepting changes marks every new row Unchanged, so the table reads as freshly
            ' loaded data rather than pending inserts.
            tbl.AcceptChanges()
            tbl.EndLoadData()

            Return tbl
        End Function

        ''' <summary>
        ''' Add a table to the DataSet containing the schema defined by
        ''' the property names and types in the DTO object, then add the values for that
        ''' DTO object to a new DataRow.
        ''' </summary>
        ''' <param name="dtoItem">The instance of the DTO to be copied
        ''' to the DataTable.</param>
        Public Shared Function AddDataTable(Of DTOType As {New, IDTOBase})(
 ds As DataSet,
 dtoItem As DTOType
) As DataTable

            Dim lstDTO As New List(Of DTOType)(1)
            lstDTO.Add(dtoItem)
            ' Wraps the single item so both overloads share one table-building path; the result
            ' holds one row.
            Return AddDataTable(ds, lstDTO)

        End Function

        Public Shared Sub DataRow(Of DTOType As {New, IDTOBase})(
 myDTO As DTOType,
 drData As DataRow
)
            Dim lstPosition = InitializePosition(Of DTOType)(drData.Table)
            DataRow(Of DTOType)(myDTO, drData, lstPosition)
        End Sub

        Private Shared Sub DataRow(Of DTOType As {New, IDTOBase})(
 myDTO As DTOType,
 drData As DataRow,
 lstPosition As List(Of PropertyHelper)
)
            Dim value As Object
            For Each prop In lstPosition
                value = prop.GetValue(myDTO)
                ' Nothing from the DTO becomes DBNull, the DataRow's form of a missing value.
                If value Is Nothing Then
                    value = DBNull.Value
                End If

                ' Properties whose type IsNullableType accepts have their value passed through
                ' GetNullableValue before it is stored; others are stored as read.
                If IsNullableType(prop.DTOProperty.PropertyType) Then
                    Dim nullabeValue As Object = GetNullableValue(value)
                    drData(prop.Position) = nullabeValue
                Else
                    drData(prop.Position) = value
                End If
            Next
        End Sub

    End Class

End Namespace
