' Loads query results into DataTables by running a DbCommand through the DAOHelper's database
' object and copying each reader row. When the target table does not exist yet, its columns are
' first made from the reader's schema table. An existing table is filled as it is, so its columns
' must match the result by position. Both public overloads extend the command timeout, accept
' changes after loading and close the command's connection, and the DataSet overload also records
' diagnostics.
Option Explicit On

Imports System.Data.Common
Imports Unique.CAIRS.DAO.Diagnostic

Public NotInheritable Class DataTableLoader

    Private Sub New()
    End Sub

    Public Shared Sub FillTable(ByVal data As DataSet, ByVal tableName As String, _
                                       ByVal dao As DAOHelper, ByVal cmd As DbCommand, ByVal p_modelState As Unique.Utilities.ModelState)
        cmd.CommandTimeout = DisplayBuilder.CommandTimeoutExtended
        Dim pi As ProcessInfo = Manager.StartDiagnostic(p_modelState, cmd)
        Using reader As IDataReader = dao.DB.ExecuteReader(cmd)
            If Not data.Tables.Contains(tableName) Then
                data.Tables.Add(tableName)
                BuildTableFromReader(data.Tables(tableName), reader)
            End If
            ' An existing table keeps its rows; new rows are appended.
            FillTable(data.Tables(tableName), dao, cmd, reader)
        End Using

        ' This is reached only when loading did not throw.
        Manager.StopDiagnostic(p_modelState, pi)
    End Sub

    ''' <summary>
    ''' ByRef is used so that a table created here, when Nothing is passed, is handed back to the
    ''' caller.
    ''' </summary>
    Public Shared Sub FillTable(ByRef data As DataTable, _
                                     ByVal dao As DAOHelper, ByVal cmd As DbCommand)
        cmd.CommandTimeout = DisplayBuilder.CommandTimeoutExtended
        Using reader As IDataReader = dao.DB.ExecuteReader(cmd)
            If data Is Nothing Then
                data = New DataTable
                BuildTableFromReader(data, reader)
            End If
            FillTable(data, dao, cmd, reader)
        End Using
    End Sub

    Private Shared Sub FillTable(ByVal data As DataTable, _
                               ByVal daoHelper As DAOHelper, ByVal cmd As DbCommand, ByVal reader As IDataReader)

        Dim dataArray() As Object
        Dim colCount As Integer

        colCount = data.Columns.Count
        ReDim dataArray(colCount - 1)
        cmd.CommandTimeout = DisplayBuilder.CommandTimeoutExtended

        While reader.Read()

            ' GetValues copies at most as many fields as the array holds. The array is reused for
            ' every row, and Rows.Add copies its values into the new row.
            reader.GetValues(dataArray)
            data.Rows.Add(dataArray)  'DO NOT Accept changes here or reader will blow up.
        End While

        ' All loaded rows are marked Unchanged at once, after the reader loop has finished.
        data.AcceptChanges()

        ' The connection is closed here, while the caller's Using block still holds the reader.
        cmd.Connection.Close()
    End Sub

    Private Shared Sub BuildTableFromReader(ByVal data As DataTable, ByVal reader As IDataReader)
        Dim schemaTable As DataTable
        Dim colNameIndex As Integer
        Dim typeIndex As Integer
        Dim ndx As Integer

        'BUILD STRUCTURE OF DATA TABLE
        schemaTable = reader.GetSchemaTable()
        colNameIndex = schemaTable.Columns("ColumnName").Ordinal
        typeIndex = schemaTable.Columns("DataType").Ordinal

        ' Columns are added in the reader's ordinal order, which the positional GetValues copy
        ' relies on.
        For ndx = 0 To schemaTable.Rows.Count - 1
            data.Columns.Add(schemaTable.Rows(ndx)(colNameIndex).ToString(), System.Type.GetType(schemaTable.Rows(ndx)(typeIndex).ToString()))
        Next

    End Sub

End Class
