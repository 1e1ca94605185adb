' Serves call-record data requests: ProcessRequest maps an action key to routines that count and
' page call rows, archive or restore call records between the live and archive tables, and find
' and remove duplicate calls. Archive and restore run on a thread-pool thread. They move rows in
' batches sized by a system setting, delete the copied rows from the source by matching GUIDs in
' the destination, and write progress text into an archive-history row. Duplicate removal is a
' sequence of separate requests under one project GUID: find the groups, mark which members should
' go, then delete those calls and clear the project's rows. Results go back through the model
' state's hash table under keys such as "HowMany", "DataSet" and "DataTable". Instance fields
' carry state from ProcessRequest to the background archive run, while CallDuplicateArray is
' Shared by every instance.
Imports Unique.CAIRS.Common
Imports System.Text
Imports Unique.CUtil
Imports System.Data.Common
Imports System.Data.SqlClient
Imports System.Diagnostics
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase
Imports System.Data.OracleClient

''' <summary>
''' Each request goes through ProcessRequest. Archive and restore keep the model state in fields
''' because the worker thread reads it after the request has returned.
''' </summary>
Public Class CallRecord
    Implements IDAOHandler
    ''' <summary>
    ''' Saved by ProcessRequest on every call; Do_InsertBegin uses it to filter the display schema
    ''' it builds.
    ''' </summary>
    Private m_CallRecordPrivs As Privileges
    ''' <summary>
    ''' Set only for the insert, archive and restore keys, because the background run reads
    ''' FromDate, ToDate, CallTypeArray and MediaImpPrjGUID from it.
    ''' </summary>
    Private m_ModelState As Utilities.ModelState
    ''' <summary>
    ''' Start and end of an archive run; only their difference in whole seconds is used, to decide
    ''' the final status.
    ''' </summary>
    Private m_BeginTime As DateTime
    Private m_EndTime As DateTime
    ''' <summary>
    ''' An empty string means the archive run has not failed. The catch in Do_Archive_Or_Restore
    ''' fills it, and the closing status is chosen from its text.
    ''' </summary>
    Private m_ErrorMessage As String = ""
    ''' <summary>
    ''' Last date that ConvertToDate parsed; it is returned when a later string cannot be parsed.
    ''' Before the first success it holds the default DateTime.
    ''' </summary>
    Private tmpCallDate As DateTime

    Private m_daoHelper As DAOHelper
    ''' <summary>
    ''' True means archive (live table to archive table) and False means restore (the reverse).
    ''' Every archive helper reads it to pick its source, destination and delete target.
    ''' </summary>
    Private m_IsArchive As Boolean
    ''' <summary>
    ''' Reset to 0 when an archive run ends as "Failed".
    ''' </summary>
    Private m_NumberOfImported As Integer = 0
    Private m_NumberOfLoop As Integer = 0

    ''' <summary>
    ''' Starts at now and moves back, while m_ImpToTime starts a century earlier and moves forward.
    ''' The first time passed to SetFromTimeToTime therefore replaces both, and later times only
    ''' widen the span.
    ''' </summary>
    Private m_ImpFromTime As DateTime = Now
    Private m_ImpToTime As DateTime = Now.AddYears(-100)
    ''' <summary>
    ''' Key of the archive-history row that every status and error update writes to, read from
    ''' "MediaImpPrjGUID".
    ''' </summary>
    Private m_PrjGuid As Guid
    ''' <summary>
    ''' Batch size from getBulkCopySize. It is used in every TOP clause of the archive run and by
    ''' Rth to spot the final short batch.
    ''' </summary>
    Private TopNumber As Integer

    ''' <summary>
    ''' The schemas and resolved column names are Shared, so they are built once and used by all
    ''' instances.
    ''' </summary>
    Private Shared schArch As New Schema.CallRecordArchive
    Private Shared schCall As New Schema.CallRecord
    Private Shared fldGuid As String = schCall.Fn(Schema.CallRecord.Fields.GUID)
    Private Shared fldExtension As String = schCall.Fn(Schema.CallRecord.Fields.Extension)
    Private Shared fldNumber As String = schCall.Fn(Schema.CallRecord.Fields.Called_Number)
    Private Shared fldCallDate As String = schCall.Fn(Schema.CallRecord.Fields.Call_Date)
    ''' <summary>
    ''' Resolves the same Call_Date column as fldCallDate, so filters and sorts written with it act
    ''' on the call's date-time value.
    ''' </summary>
    Private Shared fldCallTime As String = schCall.Fn(Schema.CallRecord.Fields.Call_Date)
    Private Shared fldDuration As String = schCall.Fn(Schema.CallRecord.Fields.Duration)
    Private Shared fldBillHistory As String = schCall.Fn(Schema.CallRecord.Fields.BilledHistoryGUID)
    Private Shared fldBACGUID As String = schCall.Fn(Schema.CallRecord.Fields.BACGUID)
    Private Shared fldOrgGUID As String = schCall.Fn(Schema.CallRecord.Fields.OrgGUID)
    Private Shared fldExtStat As String = schCall.Fn(Schema.CallRecord.Fields.Extension_Updated)
    Private Shared fldExtUpdate As String = schCall.Fn(Schema.CallRecord.Fields.Extension_Updated)
    Private Shared fldBASGUID As String = schCall.Fn(Schema.CallRecord.Fields.BASGUID)
    Private Shared fldSiteGUID As String = schCall.Fn(Schema.CallRecord.Fields.SiteGUID)
    Private Shared fldAuthCode As String = schCall.Fn(Schema.CallRecord.Fields.Auth_Code)
    Private Shared fldSwitchGUID As String = schCall.Fn(Schema.CallRecord.Fields.SwitchGuid)
    Private Shared fldCellImported As String = schCall.Fn(Schema.CallRecord.Fields.Cell_Phone_Imported)
    Private Shared fldType As String = schCall.Fn(Schema.CallRecord.Fields.Call_Type)
    Private Shared fldSubscriberGUID As String = schCall.Fn(Schema.CallRecord.Fields.SubscriberGuid)

#Region "Duplicate"
    ''' <summary>
    ''' Duplicate-call rows link a group's first call (TopGUID) to each member (currentGUID) under a
    ''' project. Each row records whether the member was billed (BillProcessed) and whether it is
    ''' marked for removal (shouldDelete).
    ''' </summary>
    Private schDuplicate As New Schema.DuplicateCall
    Private fldTopGUID As String = schDuplicate.Fn(Schema.DuplicateCall.Fields.TopGUID)
    Private fldPrjGUID As String = schDuplicate.Fn(Schema.DuplicateCall.Fields.projectGUID)
    Private fldCurrGUID As String = schDuplicate.Fn(Schema.DuplicateCall.Fields.currentGUID)
    Private fldStatus As String = schDuplicate.Fn(Schema.DuplicateCall.Fields.BillProcessed)
    Private fldShouldGo As String = schDuplicate.Fn(Schema.DuplicateCall.Fields.shouldDelete)
    ''' <summary>
    ''' Buffer of member GUIDs waiting to be flagged shouldDelete. updateDuplicateToDelete grows it
    ''' one element at a time and Run_Duplicate_Partially empties it. Being Shared, it is one buffer
    ''' for all instances.
    ''' </summary>
    Private Shared CallDuplicateArray() As Guid
    ''' <summary>
    ''' The buffer is flushed once its length exceeds this, that is at 5000 GUIDs.
    ''' </summary>
    Private Const duplicate_Quantity As Integer = 4999
    ''' <summary>
    ''' Pending duplicate rows are bulk-copied once their count exceeds this, that is at 20000 rows.
    ''' </summary>
    Private Const duplicateSet_Quantity As Integer = 19999
    ''' <summary>
    ''' One row per duplicate project, holding its GUID and start time, so a search in progress is
    ''' recorded until the project is cleared.
    ''' </summary>
    Private schDuplicatePrj As New Schema.DuplicateCallProject
    Private fldDupPrjGUID As String = schDuplicatePrj.Fn(Schema.DuplicateCallProject.Fields.GUID)
    Private fldDupPrjStart As String = schDuplicatePrj.Fn(Schema.DuplicateCallProject.Fields.Project_Start_Date)
#End Region

    ''' <summary>
    ''' Unknown action keys fall through with no effect. Archive and restore return as soon as work
    ''' is queued, and their outcome is visible only in the archive-history row. Every other key
    ''' runs on the caller's thread and writes its result into the same model state.
    ''' </summary>
    Public Sub ProcessRequest(ByVal p_modelState As Utilities.ModelState, ByVal p_privileges As Privileges) Implements IDAOHandler.ProcessRequest
        m_CallRecordPrivs = p_privileges

        Select Case (p_modelState.ActionKey)

            Case "CallRecord.INSERT"
                m_ModelState = p_modelState
                Do_InsertAsync()

            Case "CallRecord.INSERT.Archive"
                m_ModelState = p_modelState
                m_IsArchive = True
                Do_ArchiveAsync()

            Case "CallRecord.INSERT.Restore"
                m_ModelState = p_modelState
                m_IsArchive = False
                Do_ArchiveAsync()

            Case "CallRecord.INSERT.BEGIN"
                Do_InsertBegin(p_modelState)

            Case "CallRecord.LIST"
                Do_List(p_modelState)
            Case "CallRecord.LIST.Range"
                Do_ListRange(p_modelState)
            Case "CallRecord.LIST.CountAll"
                Do_CountAll(p_modelState)

            Case "CallRecord.DELETE"
                Do_Delete(p_modelState)

            Case "CallRecord.LIST.GetComparingTable"
                Do_GetComparTable(p_modelState)
            Case "CallRecord.LIST.VerifyBeforeRollBack"
            Case "CallRecord.LIST.GetDuplicateCalls"
                Do_Find_Duplicate(p_modelState)
            Case "CallRecord.LIST.GetDuplicateViews"
                Do_GetDuplicateViews(p_modelState)
            Case "CallRecord.LIST.GetRemovalRowsList"
                Do_GetRemovalRows(p_modelState)
            Case "CallRecord.DELETE.DoRemoveDuplicate"
                Do_DeleteDuplicate(p_modelState)
            Case "CallRecord.DELETE.DoClearProject"
                Do_ClearDuplicateProject(p_modelState)
        End Select
    End Sub

    Private Sub Do_InsertAsync()
    End Sub

    ''' <summary>
    ''' TopNumber is read before queuing, so the whole run uses one batch size even if the setting
    ''' changes meanwhile.
    ''' </summary>
    Private Sub Do_ArchiveAsync()
        TopNumber = getBulkCopySize()
        System.Threading.ThreadPool.QueueUserWorkItem(AddressOf Do_Archive_Or_Restore)
    End Sub

    ''' <summary>
    ''' Writes the given text into the Status column of the archive-history row for m_PrjGuid. The
    ''' archive run uses it for each progress message and for its closing result. It opens a new
    ''' helper per call, so each update stands on its own.
    ''' </summary>
    Private Sub UpdateStatusArchive(ByVal stat As String)
        Dim helper As New DAOHelper
        Dim conn As DbConnection = helper.DB.CreateConnection
        Dim bldr As New DAOHelper.DAOCommandBuilder(helper)

        Dim schArchive As New Schema.ArchiveHistory()
        Dim fldGuid As String = schArchive.Fn(Schema.ArchiveHistory.Fields.GUID)
        Dim fldStatus As String = schArchive.Fn(Schema.ArchiveHistory.Fields.Status)

        bldr.AddRawSQLText("UPDATE " & schArchive.TableName & " SET ")
        bldr.AddRawSQLText(fldStatus & " = '" & stat & "' ")
        bldr.AddRawSQLText(" WHERE ")
        bldr.AddSQLExpression(schArchive.Fn(Schema.ArchiveHistory.Fields.GUID), "=", m_PrjGuid, DbType.Guid)
        Dim cmd As DbCommand = bldr.BuildDbCommand

        helper.DB.ExecuteNonQuery(cmd)
    End Sub

    ''' <summary>
    ''' Tries CDate first. A 4-character string that fails is read as two 2-character parts: "0315"
    ''' becomes "03/15", which CDate reads in the current culture with the current year. Any other
    ''' failure returns the last good value kept in tmpCallDate, so a bad row inherits the date of
    ''' the row before it.
    ''' </summary>
    Private Function ConvertToDate(ByVal dateStr As String) As DateTime
        Try
            Dim tmpDate As DateTime = CDate(dateStr)
            tmpCallDate = tmpDate
            Return tmpDate
        Catch ex As Exception
            If dateStr.Length = 4 Then
                dateStr = dateStr.Substring(0, 2) & "/" & dateStr.Substring(2)
                Try
                    tmpCallDate = CDate(dateStr)
                    Return tmpCallDate
                Catch ex3 As Exception
                    Return tmpCallDate 'just return the previous value
                End Try
            Else
                'just return the previous value
            End If
        End Try
        Return tmpCallDate
    End Function

    ''' <summary>
    ''' Returns the culture's long time text. A 6-character string that fails CDate is read as
    ''' HHMMSS: "143005" becomes "14:30:05". Anything else that cannot be parsed yields "12:00 AM".
    ''' </summary>
    Private Function ConvertToTime(ByVal dateStr As String) As String
        Try
            Dim tmpDate As String = CDate(dateStr).ToLongTimeString
            Return tmpDate
        Catch ex As Exception
            If dateStr.Length = 6 Then
                dateStr = dateStr.Substring(0, 2) & ":" & dateStr.Substring(2, 2) & ":" & dateStr.Substring(4)
                Try
                    Dim tmpDate As String = CDate(dateStr).ToLongTimeString
                    Return tmpDate
                Catch ex3 As Exception
                    Return "12:00 AM"
                End Try
            Else
                Return "12:00 AM"
            End If
        End Try
        Return "12:00 AM"
    End Function

    ''' <summary>
    ''' Worker body for archive and restore. It deletes source rows already present in the
    ''' destination, then loops: fetch a batch, bulk-copy it, and delete source rows that now exist
    ''' in the destination. Because copied rows leave the source on each pass, the same TOP query
    ''' returns the next batch, and the loop ends when it returns none.
    ''' </summary>
    Private Sub Do_Archive_Or_Restore(ByVal state As Object)
        m_BeginTime = Now

        Try
            Dim dispBuilder As New DisplayBuilderHelper
            Dim helper As New DAOHelper
            Dim conn As DbConnection = helper.DB.CreateConnection
            ' Must be read before any status write, since every status and error update is keyed
            ' by m_PrjGuid.
            m_PrjGuid = CType(m_ModelState.HashTable("MediaImpPrjGUID"), Guid)
            m_ImpFromTime = CType(m_ModelState.HashTable("FromDate"), Date)

            Dim bulkCopycounter As Integer = 1
            ' Built once. Re-running the identical text works only because each pass removes the
            ' rows it copied from the source.
            Dim sqlQuery As String = ReturnTopSQLQuery(m_ModelState)

            Dim delMsg As String
            Dim whichHow As String
            Dim moveToTable As String

            ' delMsg and whichHow only word the progress text. moveToTable names the table rows
            ' are deleted from, which is the source of the move.
            If m_IsArchive Then
                delMsg = "Archiving"
                whichHow = "archived"
                moveToTable = schCall.TableName

            Else
                delMsg = "Restoring"
                whichHow = "restored"
                moveToTable = schArch.TableName
            End If

            'to be delicate, do Delete duplicate (if any) from call record table
            DeleteDuplicateFromCallRecordTable()

            ' One connection serves every bulk copy of the run; the Finally closes it even when a
            ' batch throws.
            conn.Open()
            Try
                Dim tmpRowCount As Integer
                While True
                    ' Each batch DataSet is disposed before the matching delete runs, so at most
                    ' one batch is held in memory.
                    Using ds As DataSet = ReturnTopDataSet(sqlQuery)
                        tmpRowCount = ds.Tables(0).Rows.Count
                        ' An empty batch is the normal end of the loop.
                        If tmpRowCount = 0 Then Exit While
                        ' With TopNumber 10000, the first full batch reports "Bulk Archiving 1st
                        ' 10000 rows has begun...". A final batch of 2500 reports "the last 2500"
                        ' because it is shorter than TopNumber.
                        UpdateStatusArchive("Bulk " & delMsg & " " & Rth(bulkCopycounter, tmpRowCount) & " " & tmpRowCount & _
                                            " rows has begun... " & Now.ToLongTimeString)
                        BulkArchive(ds.Tables(0), CType(conn, SqlClient.SqlConnection))
                    End Using
                    UpdateStatusArchive("Deleting " & Rth(bulkCopycounter, tmpRowCount) & " " & tmpRowCount & " " & whichHow & " rows from " & moveToTable & " has begun... " & Now.ToLongTimeString)
                    ' Deletes from the source every row whose GUID is now in the destination,
                    ' including the batch just copied, so the next query moves on.
                    DeleteDuplicateFromCallRecordTable()
                    bulkCopycounter += 1
                End While
            Finally
                conn.Close()
            End Try

        Catch ex As Exception
            ' A primary-key violation keeps only the message, so the closing status can recognise
            ' it by its prefix. Any other failure keeps the full exception text.
            If ex.Message.StartsWith("Violation of PRIMARY KEY constraint") Then
                m_ErrorMessage = ex.Message
            Else
                m_ErrorMessage = ex.ToString
            End If
            ' Stores the error text and sets Status to 'Failed' at once; the final
            ' UpdateStatusArchive below then replaces that status.
            WriteErrorMsgArchive(ex.ToString)
        End Try

        m_EndTime = Now
        ' Ticks are 100 ns, so dividing by 10^7 gives seconds: 123,400,000 ticks is 12.34, which
        ' CInt rounds to 12.
        Dim numSeconds As Integer = CInt((m_EndTime - m_BeginTime).Ticks / (10 ^ 7))
        Dim retStr As String = ""
        ' Success needs an empty error message. The seconds test only fails if the clock went
        ' backwards during the run.
        If numSeconds > -1 AndAlso m_ErrorMessage.Length = 0 Then
            retStr = "Completed"
        Else
            ' The closing status is "Completed", a duplicate-key explanation, or "Failed"; only
            ' the last also clears m_NumberOfImported.
            If m_ErrorMessage.StartsWith("Violation of PRIMARY KEY constraint") Then
                retStr = "There are already records present in the destination with the same id as primary key."
            Else
                m_NumberOfImported = 0
                retStr = "Failed"
            End If
        End If
        UpdateStatusArchive(retStr)
    End Sub

    ''' <summary>
    ''' Deletes, from the table rows are moving out of, every row whose GUID exists in the other
    ''' table. It works in chunks of TopNumber rows and repeats until a pass deletes nothing. With
    ''' TopNumber 10000 and 25000 matches, the passes delete 10000, 10000, 5000 and 0, so the
    ''' command runs four times.
    ''' </summary>
    Private Sub DeleteDuplicateFromCallRecordTable()
        Dim whichTable As String
        Dim AlsoCheckTable As String

        If m_IsArchive Then 'case Archive
            whichTable = schCall.TableName
            AlsoCheckTable = schArch.TableName
        Else 'case Restore
            whichTable = schArch.TableName
            AlsoCheckTable = schCall.TableName
        End If

        Using helper As New DAOHelper
            Dim bldr As New DAOHelper.DAOCommandBuilder(helper)
            ' DELETE TOP (n) is SQL Server syntax; it bounds the size of each statement, not the
            ' total removed.
            bldr.AddRawSQLText("DELETE TOP (" & TopNumber & ") FROM " & whichTable & " WHERE " & fldGuid & " IN (SELECT " & fldGuid & " FROM " & AlsoCheckTable & ")")
            Dim cmd As DbCommand = bldr.BuildDbCommand
            ' The extended timeout covers the IN subquery, which reads the other table's GUIDs on
            ' every pass.
            cmd.CommandTimeout = DisplayBuilder.CommandTimeoutExtended
            Dim rowAffected As Integer

            Do
                rowAffected = helper.DB.ExecuteNonQuery(cmd)
            Loop While rowAffected > 0
        End Using
    End Sub

    ''' <summary>
    ''' Builds the batch SELECT against the source table. Equal From and To dates give an exact
    ''' match on call date; otherwise the range is half-open, including From and excluding To.
    ''' Quotes in values are doubled. Each call type adds an OR term inside one parenthesised AND
    ''' group: types L and T give " AND (type= 'L'  OR type= 'T' )". An empty list adds no type
    ''' filter.
    ''' </summary>
    Private Function ReturnTopSQLQuery(ByVal modelState As Utilities.ModelState) As String
        Dim datFrom As String = CStr(modelState.HashTable("FromDate"))
        Dim datTo As String = CStr(modelState.HashTable("ToDate"))
        Dim calltype As ArrayList = CType(modelState.HashTable("CallTypeArray"), ArrayList)

        Dim calldateFldName As String = fldCallDate
        Dim TypeFldName As String = fldType

        Dim sqAFrom As String
        Dim mySourceTable As String

        If m_IsArchive Then 'case archive
            mySourceTable = schCall.TableName
        Else
            mySourceTable = schArch.TableName
        End If

        ' The column list always comes from the live-table schema, even for a restore, so batches
        ' in both directions carry the same writable columns.
        Dim tmpAllCallRecordFields As String = BuildArchiveFieldListForCallRecordTable(schCall)
        sqAFrom = "Select Top " & TopNumber & " " & tmpAllCallRecordFields & " FROM " & mySourceTable & " WHERE "

        If datFrom.Equals(datTo) Then
            sqAFrom &= calldateFldName & " = '" & datFrom.Replace("'", "''") & "' "
        Else
            sqAFrom &= calldateFldName & " >= '" & datFrom.Replace("'", "''") & "' AND " & calldateFldName & " < '" & datTo.Replace("'", "''") & "' "
        End If

        If calltype.Count > 0 Then
            sqAFrom &= " AND ("
            For i As Integer = 0 To calltype.Count - 1
                sqAFrom &= TypeFldName & "= '" & calltype(i).ToString.Replace("'", "''") & "' "
                If i < calltype.Count - 1 Then sqAFrom &= " OR "
            Next
            sqAFrom &= " )" 'put closing parenthesis here

        End If
        Return sqAFrom
    End Function
    ''' <summary>
    ''' Build a list of fields to archive into a comma-separated string. Excludes read-only columns.
    ''' </summary>
    ''' <param name="schCallRecord">A schema for the CallRecord or CallRecordArchive table.</param>
    ''' <returns>A comma-separated list of columns names. This should be a subset of the columns from the source archive table.</returns>
    Friend Shared Function BuildArchiveFieldListForCallRecordTable(schCallRecord As Schema.CallRecord) As String
        ' FillSchema on SELECT * loads column metadata only. Columns the provider marks read-only
        ' are skipped and the rest are joined in schema order, so columns A, B (read-only) and C
        ' yield "A,C".
        Dim helper As New DAOHelper
        Dim bldr As New DAOHelper.DAOCommandBuilder(helper)
        bldr.AddRawSQLText("SELECT * FROM ")
        bldr.AddRawSQLText(schCallRecord.TableName)
        Dim SchemaTable As DataTable = helper.FillSchema(bldr.BuildDbCommand, schCallRecord.TableName)
        Dim destTable_SB As New StringBuilder()
        Dim addComma As Boolean = False
        For Each columnSchema As DataColumn In SchemaTable.Columns
            If Not columnSchema.ReadOnly Then
                If addComma Then
                    destTable_SB.Append(",")
                End If
                destTable_SB.Append(columnSchema.ColumnName)
                addComma = True
            End If
        Next
        Return destTable_SB.ToString
    End Function

    ''' <summary>
    ''' Runs the given SQL text with the extended timeout and returns a new DataSet. It serves the
    ''' archive batches and also fetches an empty table shaped like the duplicate-call table.
    ''' </summary>
    Private Function ReturnTopDataSet(ByVal sqlQuery As String) As DataSet
        Dim helper As New DAOHelper
        Dim bldr As New DAOHelper.DAOCommandBuilder(helper)
        bldr.AddRawSQLText(sqlQuery)
        Dim cmd As DbCommand = bldr.BuildDbCommand()
        cmd.CommandTimeout = DisplayBuilder.CommandTimeoutExtended
        Return helper.DB.ExecuteDataSet(cmd)
    End Function

    ''' <summary>
    ''' Labels a batch for progress text. A batch shorter than TopNumber is "the last" no matter its
    ''' number; otherwise 1 to 3 get "1st", "2nd" and "3rd", and higher numbers add "th", so 4 gives
    ''' "4th" and 12 gives "12th".
    ''' </summary>
    Private Function Rth(ByVal cnt As Integer, ByVal rowCount As Integer) As String
        If rowCount < TopNumber Then Return "the last"
        If cnt = 1 Then Return "1st"
        If cnt = 2 Then Return "2nd"
        If cnt = 3 Then Return "3rd"

        Return cnt & "th"
    End Function

    ''' <summary>
    ''' Records the failure on the same archive-history row as the status updates, doubling quotes
    ''' in the exception text so it fits inside the SQL literal.
    ''' </summary>
    Private Sub WriteErrorMsgArchive(ByVal ar As String)
        Dim helper As New DAOHelper
        Dim conn As DbConnection = helper.DB.CreateConnection
        Dim bldr As New DAOHelper.DAOCommandBuilder(helper)

        Dim schArchive As New Schema.ArchiveHistory
        Dim fldGuid As String = schArchive.Fn(Schema.ArchiveHistory.Fields.GUID)
        Dim fldErrorMsg As String = schArchive.Fn(Schema.ArchiveHistory.Fields.Error_Message)
        Dim fldStatus As String = schArchive.Fn(Schema.ArchiveHistory.Fields.Status)

        bldr.AddRawSQLText("UPDATE " & schArchive.TableName & " SET ")
        bldr.AddRawSQLText(fldErrorMsg & " = '" & ar.Replace("'", "''") & "', " & fldStatus & " = 'Failed' ")
        bldr.AddRawSQLText(" WHERE ")
        bldr.AddSQLExpression(schArchive.Fn(Schema.ArchiveHistory.Fields.GUID), "=", m_PrjGuid, DbType.Guid)
        Dim cmd As DbCommand = bldr.BuildDbCommand

        helper.DB.ExecuteNonQuery(cmd)
    End Sub

    ''' <summary>
    ''' Strips dashes, parentheses and spaces: "(02) 12-34" becomes "021234".
    ''' </summary>
    Private Shared Function removeDashesAndParenthis(ByVal p_String As String) As String
        Return (p_String.Replace("-", "").Replace("(", "").Replace(")", "").Replace(" ", ""))
    End Function

    ''' <summary>
    ''' A date later than now is moved back one year, which suits dates parsed without a year that
    ''' took the current one. Parsing "12/20" in March gives December of this year, which becomes
    ''' last December.
    ''' </summary>
    Private Function AdjustCallDate(ByVal callDate As DateTime) As DateTime
        If callDate > Now Then
            callDate = callDate.AddYears(-1)
        End If
        Return callDate
    End Function

    ''' <summary>
    ''' With no "ExchangeRate" entry the cost is parsed as it stands; otherwise it is multiplied by
    ''' the rate, so "12.5" at rate 0.8 gives 10. Any conversion failure, such as a blank cost,
    ''' returns 0.
    ''' </summary>
    Private Function applyExchRate(ByVal costStr As Object) As Double

        Try
            If m_ModelState.HashTable("ExchangeRate") Is Nothing Then
                Return CDbl(costStr.ToString)
            Else
                Dim tmpRate As Double = CDbl(m_ModelState.HashTable("ExchangeRate"))
                Return CDbl(costStr) * tmpRate
            End If
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Joins area code, exchange and number taken from the cell list; an index of -1 leaves that
    ''' part out. Area "613", exchange "555" and number "0100" give "6135550100", and with area
    ''' index -1 the result is "5550100".
    ''' </summary>
    Private Function ComposeCalledNumber(ByVal CalledNumIndx As Integer, ByVal AreaCodeindx As Integer, ByVal Exchcodeindx As Integer, ByVal cellArray As ArrayList) As String
        Dim cNumber As String = ""

        If AreaCodeindx > -1 Then
            cNumber = cellArray(AreaCodeindx).ToString
        End If

        If Exchcodeindx > -1 Then
            cNumber &= cellArray(Exchcodeindx).ToString
        End If

        cNumber &= cellArray(CalledNumIndx).ToString

        Return cNumber

    End Function

    ''' <summary>
    ''' Same joining as the ArrayList overload, reading the parts from DataRow columns by position.
    ''' </summary>
    Private Function ComposeCalledNumber(ByVal CalledNumIndx As Integer, ByVal AreaCodeindx As Integer, ByVal Exchcodeindx As Integer, ByVal dRow As DataRow) As String
        Dim cNumber As String = ""

        If AreaCodeindx > -1 Then
            cNumber = dRow(AreaCodeindx).ToString
        End If

        If Exchcodeindx > -1 Then
            cNumber &= dRow(Exchcodeindx).ToString
        End If

        cNumber &= dRow(CalledNumIndx).ToString

        Return cNumber

    End Function

    ''' <summary>
    ''' Widens the import window so it spans the earliest and latest call time seen; a time inside
    ''' the current span changes nothing.
    ''' </summary>
    Private Sub SetFromTimeToTime(ByVal p_CallTime As DateTime)
        If m_ImpFromTime > (p_CallTime) Then
            m_ImpFromTime = p_CallTime
        End If

        If m_ImpToTime < (p_CallTime) Then
            m_ImpToTime = p_CallTime
        End If
    End Sub

    ''' <summary>
    ''' The sender's bytes are decompressed only when the sent size ("BufferSize") is smaller than
    ''' "OriginalBufferSize". Equal sizes mean the bytes were sent as they are. The stream is
    ''' rewound to 0 so readers start at the first byte.
    ''' </summary>
    Private Function GetTheFileStream(ByVal modelState As Utilities.ModelState) As IO.MemoryStream

        Dim bytes As Byte() = CType(modelState.HashTable("MediaFile"), Byte())

        Dim originalSize As Integer = CInt(modelState.HashTable("OriginalBufferSize"))
        Dim compressedSize As Integer = CInt(modelState.HashTable("BufferSize"))

        If compressedSize < originalSize Then
            bytes = Unique.Utilities.CompressionHelper.Decompress(bytes)
        End If

        Dim fileStream As New IO.MemoryStream
        fileStream.Write(bytes, 0, bytes.Length)
        fileStream.Position = 0

        Return fileStream
    End Function

    ''' <summary>
    ''' Grows the buffer by dataBlock before each read, reads into its tail, and trims it to the
    ''' bytes read once Read returns 0. With dataBlock 4 and a 10-byte stream the reads return 4, 4,
    ''' 2 and 0, and the result has 10 bytes. An empty stream yields a zero-length array, and any
    ''' exception yields Nothing.
    ''' </summary>
    Private Function ExtractBytesFromStream(ByVal stream As IO.Stream, ByVal dataBlock As Integer) As Byte()
        Dim arrayBytes() As Byte
        Dim blockBytes() As Byte
        Dim allRead As Integer = 0

        Try
            Do
                ReDim Preserve blockBytes(allRead + dataBlock)
                Dim justRead As Integer = stream.Read(blockBytes, allRead, dataBlock)
                If justRead = 0 Then
                    Exit Do
                Else
                    allRead += justRead
                End If
            Loop
            ReDim Preserve blockBytes(allRead - 1)
            arrayBytes = blockBytes
            Return arrayBytes
        Catch ex As Exception
            Return Nothing

        End Try

    End Function

    ''' <summary>
    ''' Builds the insert/update display schema for call records, limited by the privileges saved in
    ''' ProcessRequest, and returns it under "DataSet".
    ''' </summary>
    Private Sub Do_InsertBegin(ByVal p_modelState As Utilities.ModelState)
        Dim dispHelper As New DisplayBuilderHelper
        Dim tmpDataSet As DataSet = dispHelper.BuildDisplaySchemaByUserPrivileges(p_modelState, "CallRecord.InsertUpdate", m_CallRecordPrivs)
        p_modelState.HashTable("DataSet") = tmpDataSet
    End Sub

    ''' <summary>
    ''' Passes the caller's "DataSet" to the display helper's delete. Hashtable.Add throws if
    ''' "ReturnValue" is already present, so a model state cannot be reused for a second delete as
    ''' it stands.
    ''' </summary>
    Private Sub Do_Delete(ByVal p_modelState As Utilities.ModelState)
        Dim dispHelper As New DisplayBuilderHelper
        Dim tmpDS As DataSet = CType(p_modelState.HashTable("DataSet"), DataSet)
        Dim retVal As Boolean = dispHelper.DeleteDataForDisplay(tmpDS, "CallRecord.InsertUpdate")

        p_modelState.HashTable.Add("ReturnValue", retVal)
    End Sub

    ''' <summary>
    ''' Returns the filtered row count under "HowMany" with Add, which throws if that key already
    ''' exists.
    ''' </summary>
    Private Sub Do_List(ByVal modelState As Utilities.ModelState)
        modelState.HashTable.Add("HowMany", ReturnNumberDataSet(modelState))
    End Sub

    ''' <summary>
    ''' Counts live call records with the same date and type filter as ReturnTopSQLQuery. Column
    ''' names here are the member names of the list-view field enum, obtained with ToString, not
    ''' names resolved through the schema.
    ''' </summary>
    Private Function ReturnNumberDataSet(ByVal modelState As Utilities.ModelState) As Integer
        Dim datFrom As String = CStr(modelState.HashTable("FromDate"))
        Dim datTo As String = CStr(modelState.HashTable("ToDate"))
        Dim calltype As ArrayList = CType(modelState.HashTable("CallTypeArray"), ArrayList)

        Dim schCallRecord As New Schema.CallRecord

        Dim calldateFldName As String = CType(Schema.View.CallRecordList.Fields.Call_Date, Schema.View.CallRecordList.Fields).ToString
        Dim TypeFldName As String = CType(Schema.View.CallRecordList.Fields.Call_Type, Schema.View.CallRecordList.Fields).ToString

        Dim helper As New DAOHelper
        Dim bldr As New DAOHelper.DAOCommandBuilder(helper)
        bldr.AddRawSQLText("Select COUNT(*) as HowMany")
        bldr.AddRawSQLText(" FROM " & schCallRecord.TableName)
        bldr.AddRawSQLText(" WHERE ")


        If datFrom.Equals(datTo) Then
            bldr.AddRawSQLText(calldateFldName & " = '" & datFrom.Replace("'", "''") & "' ")
        Else
            bldr.AddRawSQLText(calldateFldName & " >= '" & datFrom.Replace("'", "''") & "' AND " & calldateFldName & " < '" & datTo.Replace("'", "''") & "' ")
        End If

        If calltype.Count > 0 Then
            bldr.AddRawSQLText(" AND (")
            For i As Integer = 0 To calltype.Count - 1
                bldr.AddRawSQLText(TypeFldName & "= '" & calltype(i).ToString.Replace("'", "''") & "' ")
                If i < calltype.Count - 1 Then bldr.AddRawSQLText(" OR ")
            Next
            bldr.AddRawSQLText(" )")
        End If

        Dim cmd As DbCommand = bldr.BuildDbCommand
        Dim ds As DataSet = helper.DB.ExecuteDataSet(cmd)
        ' COUNT(*) always returns one row, so the first row holds the total even when nothing
        ' matches.
        Return CInt(ds.Tables(0).Rows(0)("HowMany"))

    End Function

    ''' <summary>
    ''' Copies one batch into the table chosen by m_IsArchive, mapping each source column to the
    ''' destination column of the same name, so the destination must hold every selected column. The
    ''' caller owns the connection and keeps it open across batches. A failure is rethrown to the
    ''' archive run's catch after the bulk copy is closed.
    ''' </summary>
    Private Sub BulkArchive(ByVal sourceTbl As DataTable, ByVal dstConn As SqlClient.SqlConnection)
        Dim bulkCopy As New SqlClient.SqlBulkCopy(dstConn)
        If m_IsArchive Then
            bulkCopy.DestinationTableName = schArch.TableName
        Else
            bulkCopy.DestinationTableName = schCall.TableName
        End If


        For Each columnSchema As DataColumn In sourceTbl.Columns
            'Adding column mappings, so destination table will get all columns regardless of readonly or not
            bulkCopy.ColumnMappings.Add(columnSchema.ColumnName, columnSchema.ColumnName)
        Next

        bulkCopy.BulkCopyTimeout = DisplayBuilder.CommandTimeoutExtended
        Try
            bulkCopy.NotifyAfter = 1000
            bulkCopy.WriteToServer(sourceTbl)
        Catch ex As Exception
            Throw ex
        Finally
            bulkCopy.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Counts rows of the list view under the caller's WHERE clause text, which is placed straight
    ''' after the view name, so it must be empty or a full WHERE clause. In parent mode, "GENERAL"
    ''' counts all rows; any other field counts its distinct values, with call dates grouped per day
    ''' as mm/dd/yyyy (style 101). The total goes under "HowMany".
    ''' </summary>
    Private Sub Do_CountAll(ByVal p_modelState As Unique.Utilities.ModelState)
        Dim aSch As New Schema.View.CallRecordList
        Dim helper As New DAOHelper
        Dim bldr As New DAOHelper.DAOCommandBuilder(helper)
        Dim cmd As DbCommand
        Dim TypeFldName As String = CType(Schema.View.CallRecordList.Fields.Call_Type, Schema.View.CallRecordList.Fields).ToString
        Dim calldateFldName As String = CType(Schema.View.CallRecordList.Fields.Call_Date, Schema.View.CallRecordList.Fields).ToString
        Dim isParent As Boolean = CBool(p_modelState.HashTable("IsParent"))
        Dim whereClause As String = CStr(p_modelState.HashTable("WhereClause"))
        Dim distinctFldName As String = CStr(p_modelState.HashTable("DistinctFldName"))
        Dim distinctName As String
        Dim needsExtraQuery As Boolean = False
        Dim nullExists As Integer = 0

        Dim ds As New DataSet
        If isParent Then
            Select Case distinctFldName
                Case "GENERAL"
                    distinctName = "*"
                Case calldateFldName
                    distinctName = "DISTINCT(convert(varchar(10), " & calldateFldName & ", 101))"
                    needsExtraQuery = True
                Case Else
                    distinctName = "DISTINCT(" & distinctFldName & ")"
                    needsExtraQuery = True
            End Select
            bldr.AddRawSQLText(" SELECT COUNT(" & distinctName & ") as [TotalCount] FROM " & aSch.ViewName & " " & whereClause)
            cmd = bldr.BuildDbCommand
            ds = New DataSet
            ds = helper.DB.ExecuteDataSet(cmd)
            ' COUNT(DISTINCT) skips NULL, but a grouped listing shows NULL as a group of its own.
            ' This query adds 1 when any NULL exists: values A, A, B and NULL count as 2 + 1 = 3.
            If needsExtraQuery Then
                bldr.Reset()
                bldr.AddRawSQLText(" SELECT COUNT(*) as [NULLCount] FROM (SELECT * FROM " & aSch.ViewName & " " & whereClause & ") AS NULLCHK WHERE " & distinctFldName & " is NULL ")
                cmd = bldr.BuildDbCommand
                Dim dsr As New DataSet
                dsr = helper.DB.ExecuteDataSet(cmd)
                Dim tmpCount As Integer = CInt(dsr.Tables(0).Rows(0)("NULLCount"))
                If tmpCount > 0 Then
                    nullExists = 1
                End If
            End If
        Else
            bldr.AddRawSQLText(" SELECT COUNT(*) as [TotalCount] FROM " & aSch.ViewName & " " & whereClause)
            cmd = bldr.BuildDbCommand
            ds = New DataSet
            ds = helper.DB.ExecuteDataSet(cmd)
        End If

        ' DataRow lookup by name ignores case when there is no exact match, so "ToTalCount" reads
        ' [TotalCount].
        p_modelState.HashTable.Add("HowMany", CInt(ds.Tables(0).Rows(0)("ToTalCount")) + nullExists)
    End Sub

    ''' <summary>
    ''' Numbers every row of the list view by GUID and returns the rows whose number lies in
    ''' FromRange..ToRange, inclusive at both ends, under "DataSet".
    ''' </summary>
    Private Sub Do_ListRange1(ByVal p_modelState As Unique.Utilities.ModelState)

        Dim aSch As New Schema.View.CallRecordList
        Dim helper As New DAOHelper
        Dim bldr As New DAOHelper.DAOCommandBuilder(helper)
        Dim cmd As DbCommand

        Dim fromRange As Integer = CInt(p_modelState.HashTable("FromRange"))
        Dim toRange As Integer = CInt(p_modelState.HashTable("ToRange"))
        Dim whereClause As String = CStr(p_modelState.HashTable("WhereClause"))

        bldr.AddRawSQLText("WITH XXX AS (Select (ROW_NUMBER() OVER (ORDER BY [GUID]) )as RowNumber,* ")
        bldr.AddRawSQLText(" FROM " & aSch.ViewName & " ) ")
        bldr.AddRawSQLText(" SELECT * FROM XXX WHERE RowNumber BETWEEN " & fromRange & " AND " & toRange)
        cmd = bldr.BuildDbCommand
        Dim ds As New DataSet
        ds = helper.DB.ExecuteDataSet(cmd)

        p_modelState.HashTable("DataSet") = ds
    End Sub

    ''' <summary>
    ''' Pages the list view with ROW_NUMBER, and BETWEEN includes both ends: 1..50 is the first page
    ''' and 51..100 the second. Parent mode numbers one row per group, with its Records count,
    ''' ordered by the group value. Non-parent mode orders the filtered rows by GUID.
    ''' </summary>
    Private Sub Do_ListRange(ByVal p_modelState As Unique.Utilities.ModelState)

        Dim aSch As New Schema.View.CallRecordList
        Dim helper As New DAOHelper
        Dim bldr As New DAOHelper.DAOCommandBuilder(helper)
        Dim cmd As DbCommand
        Dim calldateFldName As String = CType(Schema.View.CallRecordList.Fields.Call_Date, Schema.View.CallRecordList.Fields).ToString
        Dim fromRange As Integer = CInt(p_modelState.HashTable("FromRange"))
        Dim toRange As Integer = CInt(p_modelState.HashTable("ToRange"))
        Dim isParent As Boolean = CBool(p_modelState.HashTable("IsParent"))
        Dim whereClause As String = CStr(p_modelState.HashTable("WhereClause"))
        Dim distinctFldName As String = CStr(p_modelState.HashTable("DistinctFldName"))

        If isParent Then
            Dim orderByName As String
            Dim fromName As String
            Select Case distinctFldName
                Case "GENERAL"
                    orderByName = "[GUID]"
                    fromName = aSch.ViewName & " " & whereClause
                Case calldateFldName
                    ' Day groups are text in mm/dd/yyyy, so ordering converts them back to
                    ' datetime. Otherwise 01/02 of one year would sort before 12/31 of the year
                    ' before.
                    orderByName = "CONVERT(datetime, [Called Date], 101)"
                    fromName = "(Select DISTINCT(CONVERT(VARCHAR(10), " & calldateFldName & ", 101)) AS [Called Date], COUNT(*) AS Records FROM " & aSch.ViewName & " " & whereClause & " GROUP BY CONVERT(VARCHAR(10), " & calldateFldName & ", 101)) AS XYZ"
                Case Else
                    orderByName = distinctFldName
                    fromName = "(Select DISTINCT(" & distinctFldName & "), COUNT(*) AS Records from " & aSch.ViewName & " " & whereClause & " GROUP BY " & distinctFldName & ") AS XYZ"
            End Select
            bldr.AddRawSQLText("WITH XXX AS (Select (ROW_NUMBER() OVER (ORDER BY " & orderByName & ") )as RowNumber,* ")
            bldr.AddRawSQLText(" FROM " & fromName & " ) ")
            bldr.AddRawSQLText(" SELECT * FROM XXX WHERE RowNumber BETWEEN " & fromRange & " AND " & toRange)
        Else
            bldr.AddRawSQLText("WITH XXX AS (Select (ROW_NUMBER() OVER (ORDER BY [GUID]) )as RowNumber,* ")
            bldr.AddRawSQLText(" FROM " & aSch.ViewName & " " & whereClause & ") ")
            bldr.AddRawSQLText(" SELECT * FROM XXX WHERE RowNumber BETWEEN " & fromRange & " AND " & toRange)
        End If

        cmd = bldr.BuildDbCommand
        Dim ds As New DataSet
        ds = helper.DB.ExecuteDataSet(cmd)

        p_modelState.HashTable("DataSet") = ds
    End Sub

#Region "Get Comparing Table"
    ''' <summary>
    ''' Returns every call-record column for FromDate through the end of ToDate; one day is added to
    ''' ToDate and the upper bound is excluded. Rows are sorted by extension, number, date and
    ''' duration so that identical calls sit side by side. Dates are written with ToShortDateString,
    ''' so the SQL literal follows the current culture's short date format.
    ''' </summary>
    Private Sub Do_GetComparTable(ByVal p_modelState As Utilities.ModelState)

        Dim aProjectGUID As Guid = CType(p_modelState.HashTable("ProjectGUID"), Guid)
        Dim helper As New DAOHelper
        Dim bldr As New DAOHelper.DAOCommandBuilder(helper)
        Dim fromDate As Date = CType(p_modelState.HashTable("FromDate"), Date)
        Dim toDate As Date = CType(p_modelState.HashTable("ToDate"), Date)
        toDate = toDate.AddDays(1)

        bldr.AddRawSQLText("Select * ")
        bldr.AddRawSQLText(" FROM " + schCall.TableName)
        bldr.AddRawSQLText(" WHERE " + fldCallDate)
        bldr.AddRawSQLText(" >= '" & fromDate.ToShortDateString & "' AND ")
        bldr.AddRawSQLText(fldCallDate & " < '" & toDate.ToShortDateString & "'")

        bldr.AddRawSQLText(" ORDER BY " & fldExtension & ", ")
        bldr.AddRawSQLText(fldNumber & ", ")
        bldr.AddRawSQLText(fldCallDate & ", ")
        bldr.AddRawSQLText(fldDuration)

        Dim cmd As DbCommand = bldr.BuildDbCommand()

        Dim ds As DataSet = New DataSet
        ds = helper.DB.ExecuteDataSet(cmd)
        p_modelState.HashTable("DataSet") = ds

    End Sub

    ''' <summary>
    ''' Turns a colon-separated duration into minutes: "2:30" gives 2.5, "1:02:30" gives 62.5 and
    ''' "1:00:00:00" gives 1440. A value without a colon, or with more than four parts, gives 0.
    ''' </summary>
    Private Function returnHHMMSS(ByVal hmsStr As String) As Double
        Dim numArray As New ArrayList
        Do While hmsStr.Length > 0
            If hmsStr.Contains(":") Then
                numArray.Add(hmsStr.Substring(0, hmsStr.IndexOf(":")))
                hmsStr = hmsStr.Substring(hmsStr.IndexOf(":") + 1)
            Else
                numArray.Add(hmsStr)
                Exit Do
            End If
        Loop

        If numArray.Count = 2 Then   'minute and second only
            Return CDbl(numArray(0)) + CDbl(numArray(1)) / 60
        ElseIf numArray.Count = 3 Then  'hour, minute and second
            Return CDbl(numArray(0)) * 60 + CDbl(numArray(1)) + CDbl(numArray(2)) / 60
        ElseIf numArray.Count = 4 Then  'day, hour, minute and second
            Return (CDbl(numArray(0)) * 60 * 24) + (CDbl(numArray(1)) * 60) + CDbl(numArray(2)) + CDbl(numArray(3)) / 60
        End If

        Return 0
    End Function
#End Region

    ''' <summary>
    ''' Reads the Archive_Bulk_Size setting's value from the system settings table, and returns
    ''' 10000 when that row is absent. A non-numeric value makes CInt throw.
    ''' </summary>
    Private Shared Function getBulkCopySize() As Integer
        Dim schSysSett As New Schema.SystemSettings
        Dim helper As New DAOHelper
        Dim bldr As New DAOHelper.DAOCommandBuilder(helper)

        bldr.AddRawSQLText("Select * ")
        bldr.AddRawSQLText(" FROM " & schSysSett.TableName)
        bldr.AddRawSQLText(" WHERE ")
        bldr.AddSQLExpression(schSysSett.Fn(Schema.SystemSettings.Fields.Setting_Name), "=", "Archive_Bulk_Size", DbType.String)
        Dim cmd As DbCommand = bldr.BuildDbCommand

        Dim ds As DataSet = New DataSet
        ds = helper.DB.ExecuteDataSet(cmd)

        If ds.Tables(0).Rows.Count > 0 Then
            Return CInt(ds.Tables(0).Rows(0)(schSysSett.Fn(Schema.SystemSettings.Fields.Setting_Value)))
        End If
        Return 10000 ' default value, if record not found
    End Function

#Region "Remove Duplicate"

    ''' <summary>
    ''' Records the project, then streams calls between FromDate and the end of ToDate. Rows are
    ''' sorted by extension, number and time ascending and duration descending, so identical calls
    ''' are adjacent. Each run of consecutive equal rows is a group whose first row is the top. Rows
    ''' gather in an in-memory table shaped like the duplicate-call table, reach the server by bulk
    ''' copy, and the number of groups is returned under "HowMany".
    ''' </summary>
    Private Sub Do_Find_Duplicate(ByVal modelState As Utilities.ModelState)
        Dim projectGUID As Guid = Utilities.GuidHelper.ObjectToGuid(modelState.HashTable("ProjectGUID"))

        'Insert record into DuplicateCallProject table indicating that process has started
        Do_InsertNewDuplicateProject(projectGUID)

        Using helper As New DAOHelper
            Dim bldr As New DAOHelper.DAOCommandBuilder(helper)
            Dim fromDate As Date = CType(modelState.HashTable("FromDate"), Date)
            Dim toDate As Date = CType(modelState.HashTable("ToDate"), Date)

            bldr.AddRawSQLText("Select * ")
            bldr.AddRawSQLText(" FROM " + schCall.TableName)
            bldr.AddRawSQLText(" WHERE ")
            bldr.AddSQLExpression(fldCallTime, ">=", fromDate, DbType.Date)
            bldr.AddRawSQLText(" AND ")
            ' The upper bound is the start of the day after ToDate, so calls at any time on ToDate
            ' are included.
            bldr.AddSQLExpression(fldCallTime, "<", toDate.Date.AddDays(1), DbType.DateTime)
            bldr.AddRawSQLText(" ORDER BY ")
            bldr.AddRawSQLText(fldExtension & " ASC, " & fldNumber & " ASC, " & fldCallTime & " ASC, " & fldDuration & " DESC ")

            Using cmd As DbCommand = bldr.BuildDbCommand
                cmd.CommandTimeout = DisplayBuilder.CommandTimeoutExtended

                Using conn As DbConnection = helper.DB.CreateConnection
                    conn.Open()
                    cmd.Connection = conn

                    Using reader As DbDataReader = cmd.ExecuteReader
                        Dim tmpGuidOrd As Integer = reader.GetOrdinal(fldGuid)
                        Dim tmpExtOrd As Integer = reader.GetOrdinal(fldExtension)
                        Dim tmpNumOrd As Integer = reader.GetOrdinal(fldNumber)
                        Dim tmpDateOrd As Integer = reader.GetOrdinal(fldCallDate)
                        Dim tmpDurOrd As Integer = reader.GetOrdinal(fldDuration)
                        Dim tmpBillHisOrd As Integer = reader.GetOrdinal(fldBillHistory)

                        'variable holds top rows
                        Dim topGUID As String
                        Dim topExtension As String
                        Dim topCalledNumber As String
                        Dim topTime As DateTime
                        Dim topDuration As Double
                        Dim topBillHistory As Object 'either Null or Something

                        'variable holds current rows
                        Dim curGUID As String
                        Dim curExtension As String
                        Dim curNumber As String
                        Dim curTime As DateTime
                        Dim curDuration As Double
                        Dim curBillHistory As Object

                        ' True while the current top has not yet been written. It makes the top's
                        ' own row appear once, just before its first child, and a top with no
                        ' duplicates writes nothing.
                        Dim advancedReader As Boolean = True

                        ' A TOP 0 select returns no rows but carries the duplicate-call columns,
                        ' so new rows can be filled by column name.
                        Dim dslStrSQL As String = ReturnEmptyDuplicateCallDataSet()
                        Dim dtDuplicateCall As DataTable = ReturnTopDataSet(dslStrSQL).Tables(0)

                        Dim numberInsert As Integer

                        Do While reader.Read
                            curGUID = reader.GetValue(tmpGuidOrd).ToString
                            curExtension = reader.GetValue(tmpExtOrd).ToString
                            curNumber = reader.GetValue(tmpNumOrd).ToString
                            curTime = reader.GetDateTime(tmpDateOrd)
                            curDuration = reader.GetDouble(tmpDurOrd)
                            curBillHistory = reader.GetValue(tmpBillHisOrd)

                            ' Rows A, B and C with equal extension, number, time and duration,
                            ' followed by a different row D, play out like this. A becomes top. At
                            ' B the rows (A,A) and (A,B) are written, and at C the row (A,C). At D
                            ' the top changes to D and advancedReader is set back to True.
                            If CompareRow(topExtension, topCalledNumber, topTime, topDuration, curExtension, curNumber, curTime, curDuration) Then
                                'Same Extension, Number, Date & Time & Duration
                                If advancedReader Then
                                    'Writing down the parent
                                    InsertIntoDuplicateCall(dtDuplicateCall, topGUID, topGUID, HasBillProcessed(topBillHistory), projectGUID)
                                    advancedReader = False
                                    numberInsert += 1
                                End If

                                'Writing down the children
                                InsertIntoDuplicateCall(dtDuplicateCall, topGUID, curGUID, HasBillProcessed(curBillHistory), projectGUID)
                                numberInsert += 1

                                ' Pending rows are flushed once they exceed duplicateSet_Quantity,
                                ' that is at 20000 rows, and the table is cleared for reuse, which
                                ' bounds memory on large date ranges.
                                If numberInsert > duplicateSet_Quantity Then
                                    BulkDuplicate(dtDuplicateCall)
                                    dtDuplicateCall.Rows.Clear()
                                    numberInsert = 0
                                End If
                            Else
                                'Different Extension, Number, Date & Time & Duration
                                'then we have new top

                                topExtension = curExtension
                                topCalledNumber = curNumber
                                topTime = curTime
                                topDuration = curDuration

                                topGUID = curGUID
                                topBillHistory = curBillHistory

                                advancedReader = True
                            End If
                        Loop

                        ' Flushes the rows left after the loop; an empty remainder skips the bulk
                        ' copy.
                        If dtDuplicateCall.Rows.Count > 0 Then
                            BulkDuplicate(dtDuplicateCall)
                            dtDuplicateCall.Dispose()
                        End If

                        ' The group count is taken from the table after all flushes, so it
                        ' includes every batch.
                        GetTheDuplicateSetNumber(modelState, projectGUID)
                    End Using
                End Using
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Returns the SQL text, not data; ReturnTopDataSet runs it to obtain an empty table of the
    ''' right shape.
    ''' </summary>
    Private Function ReturnEmptyDuplicateCallDataSet() As String
        Dim helper As New DAOHelper
        Dim bldr As New DAOHelper.DAOCommandBuilder(helper)
        bldr.AddRawSQLText("SELECT TOP 0 * FROM " & schDuplicate.TableName)
        Return bldr.ToString
    End Function

    ''' <summary>
    ''' Each flush opens its own connection and maps columns by name. Exceptions are rethrown after
    ''' the bulk copy is closed, and the Using blocks close the connection on every path.
    ''' </summary>
    Private Sub BulkDuplicate(ByVal sourceTbl As DataTable)
        Using helper As New DAOHelper
            Using conn As DbConnection = helper.DB.CreateConnection
                conn.Open()

                Dim bulkCopy As New SqlClient.SqlBulkCopy(CType(conn, SqlClient.SqlConnection))
                bulkCopy.DestinationTableName = schDuplicate.TableName
                For Each columnSchema As DataColumn In sourceTbl.Columns
                    bulkCopy.ColumnMappings.Add(columnSchema.ColumnName, columnSchema.ColumnName)
                Next
                bulkCopy.BulkCopyTimeout = DisplayBuilder.CommandTimeoutExtended
                Try
                    bulkCopy.NotifyAfter = 1000
                    bulkCopy.WriteToServer(sourceTbl)
                Catch ex As Exception
                    Throw ex
                Finally
                    bulkCopy.Close()
                End Try
                conn.Close()
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Writes one duplicate-call row with a direct INSERT: the GUIDs are quoted as text and
    ''' billProcessed becomes 1 or 0.
    ''' </summary>
    Private Sub InsertIntoDuplicateCall(ByVal topGUID As String, ByVal currentGUID As String, ByVal billProcessed As Boolean, ByVal projectGUID As Guid)
        Dim helper As New DAOHelper
        Dim conn As DbConnection = helper.DB.CreateConnection
        Dim bldr As New DAOHelper.DAOCommandBuilder(helper)
        bldr.AddRawSQLText("INSERT INTO " & schDuplicate.TableName)
        bldr.AddRawSQLText(" (" & fldTopGUID & ", " & fldCurrGUID & ", " & fldPrjGUID & ", " & fldStatus)
        bldr.AddRawSQLText(") VALUES ('")
        bldr.AddRawSQLText(topGUID & "', '" & currentGUID & "', '" & projectGUID.ToString & "', " & _
                           IIf(billProcessed, 1, 0).ToString & " )")
        Dim cmd As DbCommand = bldr.BuildDbCommand

        helper.DB.ExecuteNonQuery(cmd)

    End Sub

    ''' <summary>
    ''' Adds one row to the pending table only; nothing reaches the database until BulkDuplicate
    ''' runs.
    ''' </summary>
    Private Sub InsertIntoDuplicateCall(ByVal dTable As DataTable, ByVal topGUID As String, _
                                        ByVal currentGUID As String, ByVal billProcessed As Boolean, _
                                        ByVal projectGUID As Guid)
        Dim drDuplicateCall As DataRow = dTable.NewRow
        drDuplicateCall(fldTopGUID) = topGUID
        drDuplicateCall(fldCurrGUID) = currentGUID
        drDuplicateCall(fldStatus) = IIf(billProcessed, 1, 0)
        drDuplicateCall(fldPrjGUID) = projectGUID
        dTable.Rows.Add(drDuplicateCall)
    End Sub

    ''' <summary>
    ''' Any non-null billing-history value means the call has been billed.
    ''' </summary>
    Private Function HasBillProcessed(ByVal billedHistoryGUID As Object) As Boolean
        If billedHistoryGUID IsNot DBNull.Value Then Return True

        Return False
    End Function

    ''' <summary>
    ''' Counts distinct tops for the project, which equals the number of duplicate groups found.
    ''' </summary>
    Private Sub GetTheDuplicateSetNumber(ByVal p_modelState As Utilities.ModelState, ByVal prjGUID As Guid)
        Dim helper As New DAOHelper
        Dim conn As DbConnection = helper.DB.CreateConnection
        Dim bldr As New DAOHelper.DAOCommandBuilder(helper)
        bldr.AddRawSQLText("SELECT COUNT(DISTINCT(" & fldTopGUID & ")) FROM " & schDuplicate.TableName)
        bldr.AddRawSQLText(" WHERE ")
        bldr.AddSQLExpression(fldPrjGUID, "=", prjGUID, DbType.Guid)
        Dim howMany As Integer = CInt(helper.DB.ExecuteScalar(bldr.BuildDbCommand))
        p_modelState.HashTable.Add("HowMany", howMany)
    End Sub

    ''' <summary>
    ''' Adds the text only when it is absent; Contains is a linear scan of the list.
    ''' </summary>
    Private Sub addThisIfNotExist(ByVal guidText As String, ByVal guidList As ArrayList)
        If Not guidList.Contains(guidText) Then guidList.Add(guidText)
    End Sub

    ''' <summary>
    ''' True only when extension, number, time and duration are all exactly equal. Duration is
    ''' compared as a Double, so 5.0 and 5.0001 count as different calls.
    ''' </summary>
    Private Function CompareRow(ByVal topExtension As String, ByVal topCalledNumber As String, ByVal topTime As DateTime, ByVal topDuration As Double, _
                                ByVal curExtension As String, ByVal curNumber As String, ByVal curTime As DateTime, ByVal curDuration As Double) As Boolean
        If topExtension = curExtension Then
            If topCalledNumber = curNumber Then
                If topTime = curTime Then
                    If topDuration = curDuration Then Return True
                End If
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Preview of duplicates: up to 500 member GUIDs of the project, taken in top order, joined
    ''' back to call records and then sorted like the search. A top appears too, since its own row
    ''' names it as a member. Billed calls show "BILL PROCESSED"; the table goes under "DataTable".
    ''' </summary>
    Private Sub Do_GetDuplicateViews(ByVal p_modelState As Utilities.ModelState)
        Dim projectGuid As Guid = Utilities.GuidHelper.ObjectToGuid(p_modelState.HashTable("ProjectGUID"))
        Dim helper As New DAOHelper
        Dim bldr As New DAOHelper.DAOCommandBuilder(helper)
        bldr.AddRawSQLText("Select " & fldExtension & ", " & fldNumber & ", " & fldCallTime & ", " & fldDuration & ", ")
        bldr.AddRawSQLText("[Bill Processing] = CASE WHEN (" & fldBillHistory & " IS NULL) THEN '' ELSE 'BILL PROCESSED' END ")
        bldr.AddRawSQLText(" FROM " + schCall.TableName)
        bldr.AddRawSQLText(" WHERE " & fldGuid & " IN (")
        bldr.AddRawSQLText(" SELECT TOP 500 " & fldCurrGUID & " FROM " & schDuplicate.TableName)
        bldr.AddRawSQLText(" WHERE ")
        bldr.AddSQLExpression(fldPrjGUID, "=", projectGuid, DbType.Guid)
        bldr.AddRawSQLText(" ORDER BY " & fldTopGUID)
        bldr.AddRawSQLText(") ORDER BY ")
        bldr.AddRawSQLText(fldExtension & " ASC, " & fldNumber & " ASC, " & fldCallTime & " ASC, " & fldDuration & " DESC ")
        Dim cmd As DbCommand = bldr.BuildDbCommand()

        Dim ds As New DataSet
        ds = helper.DB.ExecuteDataSet(cmd)

        p_modelState.HashTable.Add("DataTable", ds.Tables(0))
    End Sub

    ''' <summary>
    ''' Marks which members to remove. Rows come grouped by top with billed members first, because
    ''' of the status DESC sort. The first row of each group is kept and every later unbilled row is
    ''' queued, while billed rows are never queued. So when a group has a billed call, all its
    ''' unbilled calls go; when none is billed, exactly one unbilled call is kept.
    ''' </summary>
    Private Sub Do_GetRemovalRows(ByVal p_modelState As Utilities.ModelState)
        Dim projectGUID As Guid = Utilities.GuidHelper.ObjectToGuid(p_modelState.HashTable("ProjectGUID"))

        Using helper As New DAOHelper
            Dim bldr As New DAOHelper.DAOCommandBuilder(helper)
            bldr.AddRawSQLText("Select " & fldTopGUID & ", " & fldCurrGUID & ", ")
            bldr.AddRawSQLText(fldStatus & ", " & fldPrjGUID)
            bldr.AddRawSQLText(" FROM " + schDuplicate.TableName)
            bldr.AddRawSQLText(" WHERE ")
            bldr.AddSQLExpression(fldPrjGUID, "=", projectGUID, DbType.Guid)
            bldr.AddRawSQLText(" ORDER BY " & fldTopGUID & "," & fldStatus & " DESC ")

            Using cmd As DbCommand = bldr.BuildDbCommand
                cmd.CommandTimeout = DisplayBuilder.CommandTimeoutExtended

                Using conn As DbConnection = helper.DB.CreateConnection
                    conn.Open()
                    cmd.Connection = conn

                    Using reader As DbDataReader = cmd.ExecuteReader
                        Dim tmpTopOrd As Integer = reader.GetOrdinal(fldTopGUID)
                        Dim tmpCurOrd As Integer = reader.GetOrdinal(fldCurrGUID)
                        Dim tmpProjectOrd As Integer = reader.GetOrdinal(fldPrjGUID)
                        Dim tmpStatusOrd As Integer = reader.GetOrdinal(fldStatus)

                        Dim tmpTopGuid As Guid
                        Dim tmpCurGuid As Guid
                        Dim tmpStatus As Object
                        Dim tmpOldGuid As Guid

                        Dim RowFound As Boolean = False

                        Do While reader.Read
                            tmpTopGuid = reader.GetGuid(tmpTopOrd)

                            tmpCurGuid = reader.GetGuid(tmpCurOrd)
                            tmpStatus = reader.GetValue(tmpStatusOrd)

                            ' Top order keeps each group contiguous, so a change of top marks the
                            ' start of a new group, whose first row is skipped.
                            If tmpOldGuid = tmpTopGuid Then
                                If Not CBool(tmpStatus) Then
                                    updateDuplicateToDelete(tmpCurGuid)
                                End If
                            Else
                                tmpOldGuid = tmpTopGuid
                            End If

                            ' The buffer is flushed once it holds more than duplicate_Quantity
                            ' GUIDs, that is 5000, so no single UPDATE grows without limit.
                            If CallDuplicateArray IsNot Nothing Then
                                If CallDuplicateArray.Length > duplicate_Quantity Then
                                    Run_Duplicate_Partially()
                                End If
                            End If
                        Loop

                        ' Flushes what is left after the last group; an empty buffer is skipped.
                        If CallDuplicateArray IsNot Nothing Then
                            If CallDuplicateArray.Length > 0 Then
                                Run_Duplicate_Partially()
                            End If
                        End If

                    End Using
                End Using
            End Using
        End Using

        'Get the numbers of calls to go in the database
        GetNumberOfCallsToGo(projectGUID, p_modelState)

        'Get the information of the calls to go
        GetDataTableForDelete(projectGUID, p_modelState)
    End Sub

    ''' <summary>
    ''' Number of member rows flagged for removal in this project, returned under "HowMany".
    ''' </summary>
    Private Sub GetNumberOfCallsToGo(ByVal projectGUID As Guid, ByVal modState As Utilities.ModelState)
        Dim helper As New DAOHelper
        Dim conn As DbConnection = helper.DB.CreateConnection
        Dim bldr As New DAOHelper.DAOCommandBuilder(helper)
        bldr.AddRawSQLText("SELECT COUNT(*) FROM " & schDuplicate.TableName)
        bldr.AddRawSQLText(" WHERE ")
        bldr.AddSQLExpression(fldPrjGUID, "=", projectGUID, DbType.Guid)
        bldr.AddRawSQLText(" AND ")
        bldr.AddSQLExpression(fldShouldGo, "=", True, DbType.Boolean)
        Dim howMany As Integer = CInt(helper.DB.ExecuteScalar(bldr.BuildDbCommand()))
        modState.HashTable.Add("HowMany", howMany)
    End Sub

    ''' <summary>
    ''' Preview of up to 500 calls flagged for removal, with their billing state and the same sort
    ''' order, returned under "DataTable".
    ''' </summary>
    Private Sub GetDataTableForDelete(ByVal projectGUID As Guid, ByVal modState As Utilities.ModelState)
        Dim helper As New DAOHelper

        Dim bldr As New DAOHelper.DAOCommandBuilder(helper)
        bldr.AddRawSQLText("Select " & fldExtension & ", " & fldNumber & ", " & fldCallTime & ", " & fldDuration & ", ")
        bldr.AddRawSQLText("[Bill Processing] = CASE WHEN (" & fldBillHistory & " IS NULL) THEN '' ELSE 'BILL PROCESSED' END ")
        bldr.AddRawSQLText(" FROM " + schCall.TableName)
        bldr.AddRawSQLText(" WHERE " & fldGuid & " IN (")
        bldr.AddRawSQLText(" SELECT Top 500 " & fldCurrGUID & " FROM " & schDuplicate.TableName)
        bldr.AddRawSQLText(" WHERE ")
        bldr.AddSQLExpression(fldPrjGUID, "=", projectGUID, DbType.Guid)
        bldr.AddRawSQLText(" AND ")
        bldr.AddSQLExpression(fldShouldGo, "=", True, DbType.Boolean)
        bldr.AddRawSQLText(") ORDER BY ")
        bldr.AddRawSQLText(fldExtension & " ASC, " & fldNumber & " ASC, " & fldCallTime & " ASC, " & fldDuration & " DESC ")

        Dim cmd As DbCommand = bldr.BuildDbCommand()

        Dim ds As New DataSet
        ds = helper.DB.ExecuteDataSet(cmd)

        modState.HashTable.Add("DataTable", ds.Tables(0))
    End Sub

    ''' <summary>
    ''' Appends one GUID, copying the array to a length one greater on each call.
    ''' </summary>
    Private Sub updateDuplicateToDelete(ByVal currGUID As Guid)
        Dim tmpLength As Integer = 0
        If CallDuplicateArray IsNot Nothing Then
            tmpLength = CallDuplicateArray.Length
        End If
        ReDim Preserve CallDuplicateArray(tmpLength)
        CallDuplicateArray(tmpLength) = currGUID
    End Sub

    ''' <summary>
    ''' Flags every buffered GUID with a single UPDATE, using a quoted IN list. The buffer is then
    ''' resized to length 0 rather than set to Nothing, so later Length checks read 0.
    ''' </summary>
    Private Sub Run_Duplicate_Partially()
        Dim helper As New DAOHelper
        Dim conn As DbConnection = helper.DB.CreateConnection
        Dim bldr As New DAOHelper.DAOCommandBuilder(helper)
        bldr.AddRawSQLText("UPDATE " & schDuplicate.TableName & " SET ")
        bldr.AddSQLExpression(fldShouldGo, "=", True, DbType.Boolean)
        bldr.AddRawSQLText(" WHERE ")
        bldr.AddRawSQLText(fldCurrGUID & " in (")

        For i As Integer = 0 To CallDuplicateArray.Length - 1
            If i > 0 Then bldr.AddRawSQLText(",")
            bldr.AddRawSQLText("'" & CallDuplicateArray(i).ToString() & "'")
        Next
        bldr.AddRawSQLText(")")
        Dim cmd As DbCommand = bldr.BuildDbCommand
        helper.DB.ExecuteNonQuery(cmd)

        Array.Resize(CallDuplicateArray, 0)
    End Sub

    ''' <summary>
    ''' Takes the rows of one group, read through the "Bill_Process" and "Current_GUID" columns.
    ''' When any row is billed, every unbilled GUID is added to rArray. Otherwise all unbilled GUIDs
    ''' but the first are added: X, Y and Z add Y and Z.
    ''' </summary>
    Private Sub AddToRemoveArrayFromEachRowGroup(ByVal rArray As ArrayList, ByVal rows() As DataRow)
        Dim rowCount As Integer = rows.Length
        Dim noBillProcessArray As New ArrayList
        Dim billProcessArray As New ArrayList

        For Each row As DataRow In rows
            If CBool(row("Bill_Process")) Then
                billProcessArray.Add(row("Current_GUID"))
            Else
                noBillProcessArray.Add(row("Current_GUID"))
            End If
        Next

        If billProcessArray.Count > 0 Then
            For Each currentGUID As String In noBillProcessArray
                rArray.Add(currentGUID)
            Next
        Else
            For i As Integer = 1 To noBillProcessArray.Count - 1
                rArray.Add(noBillProcessArray(i))
            Next
        End If
    End Sub


    ''' <summary>
    ''' Deletes the live call records flagged for this project, then clears the project. The delete
    ''' must come first, since its subquery reads the flags from the duplicate rows that the clear
    ''' removes.
    ''' </summary>
    Private Sub Do_DeleteDuplicate(ByVal p_modelState As Utilities.ModelState)
        Dim prjGUID As Guid = Utilities.GuidHelper.ObjectToGuid(p_modelState.HashTable("ProjectGUID"))

        Using helper As New DAOHelper
            Dim bldr As New DAOHelper.DAOCommandBuilder(helper)
            bldr.AddRawSQLText("DELETE FROM " & schCall.TableName)
            bldr.AddRawSQLText(" WHERE ")
            bldr.AddRawSQLText(fldGuid & " IN (")
            bldr.AddRawSQLText(" SELECT " & fldCurrGUID & " FROM " & schDuplicate.TableName)
            bldr.AddRawSQLText(" WHERE ")
            bldr.AddSQLExpression(fldPrjGUID, "=", prjGUID, DbType.Guid)
            bldr.AddRawSQLText(" AND ")
            bldr.AddSQLExpression(fldShouldGo, "=", True, DbType.Boolean)
            bldr.AddRawSQLText(")")
            Dim cmd As DbCommand = bldr.BuildDbCommand()
            cmd.CommandTimeout = DisplayBuilder.CommandTimeoutExtended
            helper.DB.ExecuteNonQuery(cmd)
        End Using

        Do_ClearDuplicateProject(prjGUID)
    End Sub

    ''' <summary>
    ''' Reads the project GUID from the model state and clears that project.
    ''' </summary>
    Private Sub Do_ClearDuplicateProject(ByVal p_modelState As Utilities.ModelState)
        Dim projectGUID As Guid = Utilities.GuidHelper.ObjectToGuid(p_modelState.HashTable("ProjectGUID"))
        Do_ClearDuplicateProject(projectGUID)
    End Sub

    ''' <summary>
    ''' Removes the project's duplicate rows and then its project row. The builder is reset between
    ''' the two commands, and only the first uses the extended timeout.
    ''' </summary>
    Private Sub Do_ClearDuplicateProject(ByVal projectGUID As Guid)
        Dim helper As New DAOHelper
        Dim bldr As New DAOHelper.DAOCommandBuilder(helper)
        bldr.AddRawSQLText("DELETE FROM " & schDuplicate.TableName)
        bldr.AddRawSQLText(" WHERE ")
        bldr.AddSQLExpression(fldPrjGUID, "=", projectGUID, DbType.Guid)
        Dim cmd As DbCommand = bldr.BuildDbCommand()
        cmd.CommandTimeout = DisplayBuilder.CommandTimeoutExtended
        helper.DB.ExecuteNonQuery(cmd)

        'Delete the project info from DuplicateCallProject Table
        bldr.Reset()
        bldr.AddRawSQLText("DELETE FROM " & schDuplicatePrj.TableName)
        bldr.AddRawSQLText(" WHERE ")
        bldr.AddSQLExpression(fldDupPrjGUID, "=", projectGUID, DbType.Guid)
        cmd = bldr.BuildDbCommand()
        helper.DB.ExecuteNonQuery(cmd)
    End Sub

    ''' <summary>
    ''' Records the project with a start time written by Now.ToString, in the current culture's
    ''' format.
    ''' </summary>
    Private Sub Do_InsertNewDuplicateProject(ByVal prjGUID As Guid)
        Dim helper As New DAOHelper
        Dim conn As DbConnection = helper.DB.CreateConnection
        Dim bldr As New DAOHelper.DAOCommandBuilder(helper)
        bldr.AddRawSQLText("INSERT INTO " & schDuplicatePrj.TableName)
        bldr.AddRawSQLText(" (" & fldDupPrjGUID & ", " & fldDupPrjStart)
        bldr.AddRawSQLText(") VALUES ('")
        bldr.AddRawSQLText(prjGUID.ToString & "', '" & Now.ToString & "')")
        Dim cmd As DbCommand = bldr.BuildDbCommand

        helper.DB.ExecuteNonQuery(cmd)

    End Sub


#End Region

    ''' <summary>
    ''' Hands call-record syncing to the billing Sync.Manager. This public entry point is called
    ''' directly rather than through an action key.
    ''' </summary>
    Public Sub DoCallRecordSync(ByVal p_modelState As Utilities.ModelState)
        Dim SyncManager As New Common.Helpers.DAOCore.Billing.CallRecord.Sync.Manager
        SyncManager.SyncCallRecords(p_modelState)
    End Sub
    ''' <summary>
    ''' Hands call ownership changes to the same Sync.Manager, also called directly rather than
    ''' through ProcessRequest.
    ''' </summary>
    Public Sub DoCallRecordChangeOwnership(ByVal p_modelState As Utilities.ModelState)
        Dim oSyncManager As New Common.Helpers.DAOCore.Billing.CallRecord.Sync.Manager
        oSyncManager.ChangeCallOwnership(p_modelState)
    End Sub

    Public Delegate Sub DoAsyncImport()
End Class
