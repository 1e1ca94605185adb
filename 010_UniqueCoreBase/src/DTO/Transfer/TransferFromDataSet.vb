Namespace DTO.Transfer
    ''' <summary>
    ''' This class holds no state. Every method forwards to the shared From, To and
    ''' BaseTransferHelper methods, with DTOType fixed by the class.
    ''' </summary>
    Public Class TransferFromDataSet(Of DTOType As {New, IDTOBase})

        ''' <summary>
        ''' Return a list of DTO objects from the selected table within the DataSet. 
        ''' </summary>
        Public Function TransferFromDataSet(dsData As DataSet) As List(Of DTOType)
            ' Only the first table is read, and rows marked Deleted are skipped. A DataSet with no
            ' tables throws IndexOutOfRangeException.
            Return [From].DataTable(Of DTOType)(dsData.Tables(0))
        End Function


        ''' <summary>
        ''' Return a list of DTO objects from the selected table within the DataSet. 
        ''' </summary>
        ''' <param name="tableIndex">The index of the DataTable containing records to load.</param>
        Public Function TransferFromDataSet(dsData As DataSet, tableIndex As Integer) As List(Of DTOType)
            Return [From].DataTable(Of DTOType)(dsData.Tables(tableIndex))
        End Function

        ''' <summary>
        ''' Return a list of DTO objects from the selected table within the DataSet. 
        ''' </summary>
        ''' <param name="tableIndex">The index of the DataTable containing records to load.</param>
        ''' <param name="rowVersion">The version of the data desired (Original, Current, Proposed, Default).</param>
        Public Function TransferFromDataSet(dsData As DataSet, tableIndex As Integer, rowVersion As DataRowVersion) As List(Of DTOType)
            ' Deleted rows are not skipped in the rowVersion overloads, so a table holding them
            ' needs DataRowVersion.Original, because the Current version cannot be read from a
            ' deleted row.
            Return [From].DataTable(Of DTOType)(dsData.Tables(tableIndex), rowVersion)
        End Function

        ''' <summary>
        ''' Return a list of DTO objects from the selected table within the production DataSet. 
        ''' </summary>
        ''' <param name="rowVersion">The version of the data desired (Original, Current, Proposed, Default).</param>
        Public Function TransferFromDataSet(dsData As DataSet, rowVersion As DataRowVersion) As List(Of DTOType)
            Return [From].DataTable(Of DTOType)(dsData.Tables(0), rowVersion)
        End Function

        ''' <summary>
        ''' Return a list of DTO objects from the selected table within the DataSet. 
        ''' </summary>
        ''' <param name="rowState">The state of the entire row (Added, Modified, Deleted, Unchanged).</param>
        ''' <param name="rowVersion">The version of the data desired (Original, Current, Proposed, Default).</param>
        Public Function TransferFromDataSet(dsData As DataSet, rowState As DataRowState, rowVersion As DataRowVersion) As List(Of DTOType)
            ' A row is kept only when its RowState equals rowState exactly, so a combined flag
            ' value such as Added Or Modified matches no row.
            Return [From].DataTable(Of DTOType)(dsData.Tables(0), rowState, rowVersion)
        End Function

        ''' <summary>
        ''' Return a list of DTO objects from the selected table within the DataSet. 
        ''' </summary>
        ''' <param name="dtData">The DataTable containing the data.</param>
        Public Function TransferFromDataTable(dtData As DataTable) As List(Of DTOType)
            Return [From].DataTable(Of DTOType)(dtData)
        End Function

        ''' <summary>
        ''' Convert a DataRow into a simple DTO object. The returned object will contain a copy of 
        ''' the data, rather than just referencing the data stored in the DataRow. If you decide
        ''' to modify the individual properties, you may choose to use a live reference instead.
        ''' </summary>
        ''' <param name="drData">The DataRow to transfer to the DTO object.</param>
        Public Function TransferFromDataRow(drData As DataRow) As DTOType
            ' Column positions are worked out again from drData.Table on every call. For many rows
            ' of one table, call InitializePosition once and use the lstPosition overload.
            Return [From].DataRow(Of DTOType)(drData)
        End Function

        ''' <summary>
        ''' Convert a DataRow into a simple DTO object. The returned object will contain a copy of 
        ''' the data, rather than just referencing the data stored in the DataRow. If you decide
        ''' to modify the individual properties, you may choose to use a live reference instead.
        ''' </summary>
        ''' <param name="drData">The DataRow to transfer to the DTO object.</param>
        ''' <param name="rowVersion">The version of the data to load (Original, Current, Proposed, and Default).</param>
        Public Function TransferFromDataRow(drData As DataRow, rowVersion As DataRowVersion) As DTOType
            ' This path also turns Guid.Empty into Nothing for columns that allow DBNull, which
            ' the overload without rowVersion does not do.
            Return [From].DataRow(Of DTOType)(drData, rowVersion)
        End Function

        ''' <summary>
        ''' Stores the values from the DTO to the DataRow you specify.
        ''' </summary>
        ''' <param name="myDTO">The DTO object being transferred.</param>
        ''' <param name="drData">The DataRow to receive the informaiton.</param>
        Public Sub TransferDTOToDataRow(myDTO As DTOType, drData As DataRow)
            ' Only the columns found by InitializePosition on drData.Table are written, so the row
            ' must belong to a table.
            [To].DataRow(Of DTOType)(myDTO, drData)
        End Sub

        ''' <summary>
        ''' Convert a DataRow into a simple DTO object. The returned object will contain a copy of 
        ''' the data, rather than just referencing the data stored in the DataRow. If you decide
        ''' to modify the individual properties, you may choose to use a live reference instead.
        ''' </summary>
        ''' <param name="drData">The DataRow to transfer to the DTO object.</param>
        ''' <param name="lstPosition">A List(Of PropertyHelper) object containing each column's 
        ''' property and position in the related DataTable. This is provided by the InitializePosition 
        ''' function.</param>
        ''' <remarks>The provided lstPosition object makes the process more efficient when processing multiple 
        ''' DataRow objects from the same DataTable. This allows the system to load the column order only once.</remarks>
        Public Function TransferFromDataRow(drData As DataRow, lstPosition As List(Of PropertyHelper)) As DTOType
            ' lstPosition must come from a table with the same column layout as the table of
            ' drData, since values are read by position.
            Return [From].DataRow(Of DTOType)(drData, lstPosition)
        End Function

        ''' <summary>
        ''' Return a list of DTO objects from the selected table within the DataSet. 
        ''' </summary>
        ''' <param name="dtData">The DataTable containing the data.</param>
        ''' <param name="rowVersion">The version of the data to transfer (Original, Current, Proposed, Default).</param>
        Public Function TransferFromDataTable(dtData As DataTable, rowVersion As DataRowVersion) As List(Of DTOType)
            Return [From].DataTable(Of DTOType)(dtData, rowVersion)
        End Function

        ''' <summary>
        ''' Return a list of DTO objects from the selected table within the DataSet. 
        ''' </summary>
        ''' <param name="dtData">The DataTable containing the data.</param>
        ''' <param name="rowState">The state of the DataRow to transfer (Detached, Added, Modified, Deleted, Unchanged).</param>
        ''' <param name="rowVersion">The version of the data to transfer (Original, Current, Proposed, Default).</param>
        Public Function TransferFromDataTable(dtData As DataTable, rowState As DataRowState, rowVersion As DataRowVersion) As List(Of DTOType)
            Return [From].DataTable(Of DTOType)(dtData, rowState, rowVersion)
        End Function

        ''' <summary>
        ''' Convert a DataRow into a simple DTO object. The returned object will contain a copy of 
        ''' the data, rather than just referencing the data stored in the DataRow. If you decide
        ''' to modify the individual properties, you may choose to use a live reference instead.
        ''' </summary>
        ''' <param name="drData">The DataRow to transfer to the DTO object.</param>
        ''' <param name="lstPosition">The list of column indexes by name.</param>
        ''' <param name="rowVersion">The version of the data to load (Original, Current, Proposed, and Default).</param>
        Public Function TransferFromDataRow(drData As DataRow, lstPosition As List(Of PropertyHelper), rowVersion As DataRowVersion) As DTOType
            Return [From].DataRow(Of DTOType)(drData, lstPosition, rowVersion)
        End Function
        Public Function InitializePosition(dtData As DataTable) As List(Of PropertyHelper)
            Return BaseTransferHelper.InitializePosition(Of DTOType)(dtData)
        End Function

        ''' <summary>
        ''' Create a DataSet containing a table with the structure from your DTO to fill with 
        ''' data from the existing list of DTO objects.
        ''' </summary>
        ''' <param name="lstDTO">The list of DTO objects to transfer to the DataSet.</param>
        ''' <returns>A DataSet consisting of the structure from the DTO type.</returns>
        Public Function CreateDataSet(lstDTO As List(Of DTOType)) As DataSet
            ' The returned DataSet has EnforceConstraints off and every row accepted, so all rows
            ' are in the Unchanged state.
            Return [To].CreateDataSet(Of DTOType)(lstDTO)
        End Function
    End Class
End Namespace
