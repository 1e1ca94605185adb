' Serves call-record archive requests chosen by the action key in the model state, and writes
' results back into its hash table under "ReturnValue", "HowMany" or "DataSet". Insert and delete
' go through DisplayBuilderHelper using the CallRecordArchive.InsertUpdate display. Counts and
' paged lists are built as raw SQL over the archive table or archive list view. ProcessRequest
' stores the caller's privileges in a field before dispatching, and Do_InsertBegin relies on that
' field. Each query method creates its own DAOHelper and command builder, so no connection state
' is shared between calls.
Imports System.Data.Common
Imports System.Data.SqlClient
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Core.Business
Imports Unique.Framework.CallRecord

Public Class CallRecordArchive
    Implements IDAOHandler

    ''' <summary>
    ''' Filled by ProcessRequest on every request. Do_InsertBegin uses it to trim the display schema
    ''' to what the caller may see.
    ''' </summary>
    Private m_CallRecordArchivePrivs As Privileges
    Private m_ModelState As Utilities.ModelState
    Private m_BeginTime As DateTime
    Private m_EndTime As DateTime
    Private m_ErrorMessage As String = ""
    Private TopNumber As Integer
    ''' <summary>
    ''' GUID of the ArchiveHistory row whose Status UpdateStatusArchive overwrites; it must be set
    ''' before that call.
    ''' </summary>
    Dim m_PrjGuid As Guid
    Dim m_ImpFromTime As DateTime = Now
    Dim m_ImpToTime As DateTime = (Now.AddYears(-100))

    Public Delegate Sub DoAsyncImport()

    Public Sub ProcessRequest(ByVal p_modelState As Utilities.ModelState, ByVal p_privileges As Common.Privileges) Implements IDAOHandler.ProcessRequest
        m_CallRecordArchivePrivs = p_privileges
        ' An action key that matches no case is ignored, and nothing is written to the model
        ' state.
        Select Case p_modelState.ActionKey
            Case "CallRecordArchive.INSERT"
                Do_Insert(p_modelState)
            Case "CallRecordArchive.INSERT.BEGIN"
                Do_InsertBegin(p_modelState)
            Case "CallRecordArchive.LIST"
                Do_List(p_modelState)
            Case "CallRecordArchive.DELETE"
                Do_Delete(p_modelState)

                '-- server side pagination
            Case "CallRecordArchive.LIST.Range"
                Do_ListRange(p_modelState)

            Case "CallRecordArchive.LIST.CountAll"
                Do_CountAll(p_modelState)

            Case "CallRecordArchive.LIST.DownloadAutoArchive"
                Do_DownloadAutoArchive(p_modelState)
        End Select
    End Sub


    '-- Insert/Update:
    Private Sub Do_Insert(ByVal modelState As Utilities.ModelState)
        Dim builder As New DisplayBuilderHelper
        Dim dataset As DataSet = DirectCast(modelState.HashTable.Item("DataSet"), DataSet)
        ' Saves the rows of the posted DataSet through the same display that Do_InsertBegin used
        ' to build its schema.
        Dim result As Boolean = builder.InsertDataForDisplay(dataset, "CallRecordArchive.InsertUpdate")
        modelState.HashTable.Add("ReturnValue", result)
    End Sub

    Private Sub Do_InsertBegin(ByVal p_modelState As Utilities.ModelState)
        Dim builder As New DisplayBuilderHelper
        Dim errorList As ArrayList = Nothing
        ' Builds an empty DataSet shaped by the display and the stored privileges. The client
        ' fills it and posts it back under the same "DataSet" key for Do_Insert or Do_Delete.
        Dim newDS As DataSet = builder.BuildDisplaySchemaByUserPrivileges(p_modelState, "CallRecordArchive.InsertUpdate", m_CallRecordArchivePrivs)
        p_modelState.HashTable.Item("DataSet") = newDS
    End Sub
    Private Sub Do_Delete(ByVal p_modelState As Utilities.ModelState)
        Dim builder As New DisplayBuilderHelper
        Dim dataset As DataSet = DirectCast(p_modelState.HashTable.Item("DataSet"), DataSet)
        ' Deletion uses the insert/update display, so the posted DataSet must have the shape that
        ' Do_InsertBegin produced.
        Dim result As Boolean = builder.DeleteDataForDisplay(dataset, "CallRecordArchive.InsertUpdate")
        p_modelState.HashTable.Add("ReturnValue", result)
    End Sub


    Private Sub Do_List(ByVal modelState As Utilities.ModelState)
        modelState.HashTable.Add("HowMany", ReturnNumberDataSet(modelState))
    End Sub

    ''' <summary>
    ''' Counts archive rows by call date and, optionally, by call type. FromDate, ToDate and
    ''' CallTypeArray must all be present in the hash table, and an empty CallTypeArray drops the
    ''' type filter. When the two date strings are equal, the filter is an exact match; otherwise it
    ''' is the half-open range FromDate &lt;= date &lt; ToDate.
    ''' </summary>
    Private Function ReturnNumberDataSet(ByVal modelState As Utilities.ModelState) As Integer
        Dim Frdt As String = CType(modelState.HashTable.Item("FromDate"), String)
        Dim Tddt As String = CType(modelState.HashTable.Item("ToDate"), String)
        Dim callArrayList As ArrayList = CType(modelState.HashTable.Item("CallTypeArray"), ArrayList)

        Dim callRecord As New Schema.CallRecordArchive

        Dim fldcallDate As String = Schema.View.CallRecordList.Fields.[Call_Date].ToString
        Dim fldcallType As String = Schema.View.CallRecordList.Fields.[Call_Type].ToString
        '----
        Dim DAO As New DAOHelper(Nothing, Nothing, Nothing)
        Dim builder As New DAOHelper.DAOCommandBuilder(DAO)
        Dim number As Integer

        builder.AddRawSQLText("Select COUNT(*) as HowMany")
        builder.AddRawSQLText(" FROM " & callRecord.TableName)
        builder.AddRawSQLText(" WHERE ")

        ' Only @FromDate appears in the SQL when the dates are equal. The parameter binding below
        ' uses the same test, so every placeholder gets a value.
        If Frdt.Equals(Tddt) Then
            builder.AddRawSQLText(fldcallDate & " = @FromDate ")
        Else
            builder.AddRawSQLText(fldcallDate & " >= @FromDate AND " & fldcallDate & " < @ToDate ")
        End If

        ' Each call type gets its own numbered placeholder, joined with OR. For example, two types
        ' produce "AND (Call_Type= @CallType0 OR Call_Type= @CallType1 )".
        If callArrayList.Count > 0 Then
            builder.AddRawSQLText(" AND (")
            For i As Integer = 0 To callArrayList.Count - 1
                builder.AddRawSQLText(fldcallType & "= @CallType" & CStr(i) & " ")

                If i < callArrayList.Count - 1 Then
                    builder.AddRawSQLText(" OR ")
                End If
            Next
            builder.AddRawSQLText(" )")
        End If


        '---
        Dim dbCmd As System.Data.Common.DbCommand = builder.BuildDbCommand(True)
        ' Dates are bound as strings, so the database converts them when it compares them with the
        ' call-date column.
        AddStringParameter(dbCmd, "@FromDate", Frdt)
        If Not Frdt.Equals(Tddt) Then
            AddStringParameter(dbCmd, "@ToDate", Tddt)
        End If
        For i As Integer = 0 To callArrayList.Count - 1
            AddStringParameter(dbCmd, "@CallType" & CStr(i), callArrayList.Item(i).ToString())
        Next
        Dim dataset As DataSet = DAO.DB.ExecuteDataSet(dbCmd)
        ' COUNT(*) always returns exactly one row, so reading row 0 of the first table is enough.
        number = CType(dataset.Tables(0).Rows(0).Item("HowMany"), Integer)
        Return number
    End Function

    Private Sub UpdateStatusArchive(ByVal stat As String)
        Dim DAO As New DAOHelper(Nothing, Nothing, Nothing)
        Dim cnx As DbConnection = DAO.DB.CreateConnection()
        Dim builder As New DAOHelper.DAOCommandBuilder(DAO)

        Dim event_ArchiveHistory As New Schema.ArchiveHistory
        Dim fld_prjguid As String = event_ArchiveHistory.Fn(Schema.ArchiveHistory.Fields.GUID, False)
        Dim fld_stat As String = event_ArchiveHistory.Fn(Schema.ArchiveHistory.Fields.Status, False)

        builder.AddRawSQLText("UPDATE " & event_ArchiveHistory.TableName & " SET ")
        builder.AddRawSQLText(fld_stat & " = '" & stat & "' ")
        builder.AddRawSQLText(" WHERE ")
        ' Only the Status column changes, and only on the row whose GUID equals m_PrjGuid.
        builder.AddSQLExpression(event_ArchiveHistory.Fn(Schema.ArchiveHistory.Fields.GUID, False), "=", m_PrjGuid, DbType.Guid)

        Dim dbCmd As DbCommand = builder.BuildDbCommand(True)
        DAO.DB.ExecuteNonQuery(dbCmd)
    End Sub


    ''' <summary>
    ''' Deletes archive rows using the same inputs as ReturnNumberDataSet. Here the date range is
    ''' BETWEEN, which includes ToDate at both ends, and call types are matched against
    ''' CallReasonGuid rather than a call-type column.
    ''' </summary>
    Private Sub DeleteArchivedRecords(ByVal modelState As Utilities.ModelState)

        Dim Frdt As String = CType(modelState.HashTable.Item("FromDate"), String)
        Dim Tddt As String = CType(modelState.HashTable.Item("ToDate"), String)
        Dim callArrayList As ArrayList = CType(modelState.HashTable.Item("CallTypeArray"), ArrayList)
        Dim callRecord As New Schema.CallRecordArchive
        Dim TblName As String = callRecord.TableName

        Dim fldcallDate As String = DirectCast(callRecord, Schema.CallRecord).Fn(Schema.CallRecord.Fields.[Call_Date], False)
        Dim fldcallType As String = DirectCast(callRecord, Schema.CallRecord).Fn(Schema.CallRecord.Fields.[CallReasonGuid], False)

        Dim DAO As New DAOHelper(Nothing, Nothing, Nothing)
        Dim builder As New DAOHelper.DAOCommandBuilder(DAO)

        builder.AddRawSQLText("DELETE FROM " & TblName)
        builder.AddRawSQLText(" WHERE ")

        If Frdt.Equals(Tddt) Then
            builder.AddRawSQLText(fldcallDate & " = @FromDate ")
        Else
            builder.AddRawSQLText(fldcallDate & " BETWEEN @FromDate AND @ToDate ")
        End If

        If callArrayList.Count > 0 Then
            builder.AddRawSQLText(" AND (")
            For i As Integer = 0 To callArrayList.Count - 1
                builder.AddRawSQLText(fldcallType & "= @CallType" & CStr(i) & " ")

                If i < callArrayList.Count - 1 Then
                    builder.AddRawSQLText(" OR ")
                End If
            Next
            builder.AddRawSQLText(" )")
        End If

        Dim dbCmd As System.Data.Common.DbCommand = builder.BuildDbCommand(True)
        AddStringParameter(dbCmd, "@FromDate", Frdt)
        If Not Frdt.Equals(Tddt) Then
            AddStringParameter(dbCmd, "@ToDate", Tddt)
        End If
        For i As Integer = 0 To callArrayList.Count - 1
            AddStringParameter(dbCmd, "@CallType" & CStr(i), callArrayList.Item(i).ToString())
        Next
        ' A large range can delete many rows, so the command uses the extended timeout instead of
        ' the default.
        dbCmd.CommandTimeout = DisplayBuilder.CommandTimeoutExtended
        DAO.DB.ExecuteNonQuery(dbCmd)

    End Sub

    ''' <summary>
    ''' Creates the parameter through the command itself, so it fits whatever provider DAO.DB uses;
    ''' every value is typed as a string.
    ''' </summary>
    Private Shared Sub AddStringParameter(ByVal cmd As DbCommand, ByVal name As String, ByVal value As String)
        Dim param As DbParameter = cmd.CreateParameter()
        param.ParameterName = name
        param.DbType = DbType.String
        param.Value = value
        cmd.Parameters.Add(param)
    End Sub

    ''' <summary>
    ''' Bulk-copies a DataTable into the live call-record table. Each source column is mapped to a
    ''' destination column of the same name, so every source column name must exist in that table.
    ''' </summary>
    Private Sub BulkRestore(ByVal sourceTbl As DataTable, ByVal dstConn As SqlConnection)
        Dim callrecord As New Schema.CallRecord
        Dim bulkCopy = New SqlBulkCopy(dstConn)
        bulkCopy.DestinationTableName = callrecord.TableName

        For Each col As DataColumn In sourceTbl.Columns
            bulkCopy.ColumnMappings.Add(col.ColumnName, col.ColumnName)
        Next

        bulkCopy.BulkCopyTimeout = DisplayBuilder.CommandTimeoutExtended
        Try
            bulkCopy.NotifyAfter = 1000
            bulkCopy.WriteToServer(sourceTbl)
        Catch ex As Exception
            Throw ex
        Finally
            ' Closing in Finally releases the bulk copy whether or not the write succeeded; any
            ' error is then thrown again to the caller.
            bulkCopy.Close()
        End Try

    End Sub

    'Paging----  for pagination
    Private Sub Do_ListRange(ByVal p_modelState As Utilities.ModelState)
        Dim archiveList As New Schema.View.CallRecordArchiveList
        Dim DAO As New DAOHelper(Nothing, Nothing, Nothing)
        Dim builder As New DAOHelper.DAOCommandBuilder(DAO)
        Dim dbCmd As System.Data.Common.DbCommand
        Dim startIdx As Integer = CType(p_modelState.HashTable.Item("FromRange"), Integer)
        Dim stoptIdx As Integer = CType(p_modelState.HashTable.Item("ToRange"), Integer)
        Dim isParent As Boolean = CType(p_modelState.HashTable.Item("IsParent"), Boolean)
        Dim whereClause As String = CType(p_modelState.HashTable.Item("WhereClause"), String)
        Dim distinctFldName As String = CType(p_modelState.HashTable.Item("DistinctFldName"), String)
        Dim fldCallDate As String = Schema.View.CallRecordArchiveList.Fields.[Call_Date].ToString

        '--if it is request from parent-grid
        Dim pkFld As String
        Dim SourceTbl As String
        ' A parent grid shows groups rather than rows. "GENERAL" pages the raw view by GUID, the
        ' call-date field groups by day, and any other field name groups by its distinct values,
        ' each with a Records count.
        If isParent Then
            'isPArent-is requesting distinct Values
            Select Case distinctFldName
                Case "GENERAL"
                    pkFld = "[GUID]"
                    SourceTbl = archiveList.ViewName & " " & whereClause

                ' Matches when the requested field is the view's Call_Date name.
                Case fldCallDate
                    ' Days are grouped as mm/dd/yyyy text (style 101), but they are ordered after
                    ' converting back to datetime. Plain text ordering would put 12/31 of one year
                    ' after 01/01 of the next.
                    pkFld = "CONVERT(datetime, [Called Date], 101)"
                    SourceTbl = "(Select DISTINCT(CONVERT(VARCHAR(10), " & fldCallDate & ", 101)) AS [Called Date], COUNT(*) AS Records FROM " & archiveList.ViewName & " " & whereClause & " GROUP BY CONVERT(VARCHAR(10), " & fldCallDate & ", 101)) AS XYZ"

                Case Else
                    pkFld = distinctFldName
                    SourceTbl = "(Select DISTINCT(" & distinctFldName & "), COUNT(*) AS Records from " & archiveList.ViewName & " " & whereClause & " GROUP BY " & distinctFldName & ") AS XYZ"

            End Select

            ' The CTE numbers the rows in a fixed order, so consecutive requests return pages that
            ' do not overlap.
            builder.AddRawSQLText("WITH XXX AS (Select (ROW_NUMBER() OVER (ORDER BY " & pkFld & ") )as RowNumber,* ")
            builder.AddRawSQLText(" FROM " & SourceTbl & " ) ")

            builder.AddRawSQLText(" SELECT * FROM XXX WHERE RowNumber BETWEEN " & CStr(startIdx) & " AND " & CStr(stoptIdx))

        Else
            'if not a PArentgrid 
            pkFld = "[GUID]"
            builder.AddRawSQLText("WITH XXX AS (Select (ROW_NUMBER() OVER (ORDER BY " & pkFld & ") )as RowNumber,* ")
            builder.AddRawSQLText(" FROM " & archiveList.ViewName & " " & whereClause & ") ")
            builder.AddRawSQLText(" SELECT * FROM XXX WHERE RowNumber BETWEEN " & CStr(startIdx) & " AND " & CStr(stoptIdx))

        End If

        '----------
        dbCmd = builder.BuildDbCommand(True)

        Dim ds As New DataSet
        ds = DAO.DB.ExecuteDataSet(dbCmd)
        p_modelState.HashTable.Item("DataSet") = ds
    End Sub

    'CountAll - 28-Oct-08
    Private Sub Do_CountAll(ByVal p_modelState As Utilities.ModelState)
        Dim archiveList As New Schema.View.CallRecordArchiveList
        Dim DAO As New DAOHelper(Nothing, Nothing, Nothing)
        Dim builder As New DAOHelper.DAOCommandBuilder(DAO)
        Dim dbCmd As System.Data.Common.DbCommand
        Dim fldCallType As String = Schema.View.CallRecordArchiveList.Fields.[CallReasonGuid].ToString
        Dim fldCallDate As String = Schema.View.CallRecordArchiveList.Fields.[Call_Date].ToString
        Dim isParent As Boolean = CType(p_modelState.HashTable.Item("IsParent"), Boolean)
        Dim whereClause As String = CType(p_modelState.HashTable.Item("WhereClause"), String)
        Dim distinctFldName As String = CType(p_modelState.HashTable.Item("DistinctFldName"), String)

        Dim pkFld As String
        Dim addNullCount As Boolean = False
        Dim addNullCntValue As Integer = 0

        If isParent Then
            '--if it is a parent-grid
            Select Case distinctFldName
                Case "GENERAL"
                    pkFld = "*"
                Case fldCallDate
                    ' Becomes COUNT(DISTINCT(day text)), so the count matches the number of
                    ' per-day groups in Do_ListRange.
                    pkFld = "DISTINCT(convert(varchar(10), " & fldCallDate & ", 101))"
                    addNullCount = True

                    '--in case CallDate has 'null' - need to add '1'

                Case Else
                    pkFld = "DISTINCT(" & distinctFldName & ")"
                    addNullCount = True

            End Select

            'Select COUNT(Field) instead of COUNT(*) - the grouped distinct select gave an extra record
            'to comply with nullCount query

            builder.AddRawSQLText(" SELECT COUNT(" & pkFld & ") as [TotalCount] FROM " & archiveList.ViewName & " " & whereClause)

        Else
            ' A non-parent grid pages raw rows, so every row that passes the filter is counted.
            builder.AddRawSQLText(" SELECT COUNT(*) as [TotalCount] FROM " & archiveList.ViewName & " " & whereClause)
        End If

        '----------
        dbCmd = builder.BuildDbCommand(True)
        Dim ds As New DataSet
        ds = DAO.DB.ExecuteDataSet(dbCmd)

        '----compile the Null Count
        If addNullCount Then
            ' Reset clears the first query's text, so the null check runs as a separate statement.
            builder.Reset()
            ' The check tests distinctFldName itself for NULL. For the call-date case this is the
            ' raw date column, not its converted text.
            builder.AddRawSQLText(" SELECT COUNT(*) as [NULLCount] FROM (SELECT * FROM " & archiveList.ViewName & " " & whereClause & ") AS FLT WHERE " & distinctFldName & " is NULL ")
            dbCmd = builder.BuildDbCommand(True)
            Dim ds1 As New DataSet
            ds1 = DAO.DB.ExecuteDataSet(dbCmd)

            If CType(ds1.Tables(0).Rows(0).Item("NULLCount"), Integer) > 0 Then
                addNullCntValue = 1
            End If

        End If

        ' Adds at most 1, because all NULLs form a single group.
        p_modelState.HashTable.Add("HowMany", CType(ds.Tables(0).Rows(0).Item("TotalCount"), Integer) + addNullCntValue)
    End Sub

    Private Sub Do_DownloadAutoArchive(ByVal p_modelState As Utilities.ModelState)
        ' All work, including reading and writing the model state, is done by
        ' CallRecordAutoArchive.GetArchive.
        Dim GetArchiveAuto As New Framework.CallRecord.CallRecordAutoArchive
        GetArchiveAuto.GetArchive(p_modelState)
    End Sub
End Class
