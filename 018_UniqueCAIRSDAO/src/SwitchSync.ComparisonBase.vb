' Compares records pulled from a switch report against the current CAIRS records for one
' comparison table and collects the outcome in the ReportResults table. A run starts with
' DoComparison_Initialize, which builds ReportResults and the SyncComparisonData that the later
' steps take. DoComparison_BuildSwitchDataTable then turns each report row into a ReportResults
' row through the field associations, and DoComparison_CompareSwitchToCairsData matches those rows
' against the current data, setting Record_State to 0 (full match), 1 (keys match, data differs),
' 2 (no CAIRS match) or 3 (CAIRS record absent from the switch). InsertComparedDataTable replaces
' the stored results of a sync project with a given table. Derived classes shape the run through
' overridable functions, the BeforeAddRow and BeforeBeginCompare hooks and the
' BringInRecordFromSwitch flag, while ReportResults, Associations and the filter and log fields
' carry state from one step to the next.
Imports System.Collections.Specialized
Imports System.Data.Common
Imports System.Text
Imports Unique.Cairs.Globalizor
Imports Unique.Utilities
Imports Unique.DTO
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Helpers.DAOCore.Log
Imports Unique.CAIRS.Common.Schema.Helpers

Partial Public Class SwitchSync
    Implements IDAOHandler

    Partial Public MustInherit Class ComparisonBase
        Inherits Unique.Utilities.BaseClass.DisposableBase

#Region "Base Comparison Class"

        ''' <summary>
        ''' Set from syncData.ProcessHelper at the start of DoComparison_BuildSwitchDataTable; until
        ''' then UpdateServiceLog drops its messages.
        ''' </summary>
        Private m_ServiceLogHelper As ServiceLogHelper

        ''' <summary>
        ''' Assigned in DoComparison_CompareSwitchToCairsData before either comparison view is
        ''' built, so its sort string orders the CAIRS and switch views the same way.
        ''' </summary>
        Protected m_filterFields As FilterFields

        ''' <summary>
        ''' Comes from GetReportResultsFilter during InitReportResultsTable and is Nothing unless a
        ''' derived class overrides that function.
        ''' </summary>
        Protected m_filterResults As FilterFields

        ''' <summary>
        ''' View over ReportResults that is handed to BeforeAddRow, so a hook can look at rows
        ''' already added; it is sorted only when m_filterResults is set.
        ''' </summary>
        Private m_reportResultView As DataView

        ''' <summary>
        ''' Returns True only when the row's table has a JackType column holding a non-blank value
        ''' and the JackName, TrunkType and TrunkName values are non-blank too; e.g. JackType "T",
        ''' JackName "J1" and an empty TrunkType give False.
        ''' </summary>
        Private Function CheckIfJackShouldBeSynced(ByVal switchRow As DataRow) As Boolean
            Dim colCollection As DataColumnCollection = switchRow.Table.Columns
            Dim f As CrossJack.Fields
            Dim colName As String
            f = CrossJack.Fields.JackType
            colName = f.ToString
            If colCollection.Contains(colName) Then
                ' Values are trimmed before the test, so whitespace-only text counts as blank, and
                ' a DBNull value also becomes an empty string through ToString.
                If switchRow(colCollection.Item(colName.ToString).ColumnName).ToString.Trim <> String.Empty Then
                    Dim JackNameCol As CrossJack.Fields
                    Dim TrunkTypeCol As CrossJack.Fields
                    Dim TrunkNameCol As CrossJack.Fields
                    JackNameCol = CrossJack.Fields.JackName
                    TrunkTypeCol = CrossJack.Fields.TrunkType
                    TrunkNameCol = CrossJack.Fields.TrunkName
                    If switchRow.Item(colCollection.Item(JackNameCol.ToString).ColumnName).ToString.Trim = String.Empty Then
                        Return False
                    ElseIf switchRow.Item(colCollection.Item(TrunkTypeCol.ToString).ColumnName).ToString.Trim = String.Empty Then
                        Return False
                    ElseIf switchRow.Item(colCollection.Item(TrunkNameCol.ToString).ColumnName).ToString.Trim = String.Empty Then
                        Return False
                    End If
                    Return True
                End If
            End If
            Return False
        End Function

        ''' <summary>
        ''' Copies a current CAIRS row into a switch report row so both sides show together. Each
        ''' report column that has a "&lt;name&gt;_CAIRS" twin gets the CAIRS value in the twin; the
        ''' plain column is overwritten only when the column is not compared internally and the
        ''' CAIRS value is not DBNull. The key column "&lt;ComparisonTblName&gt;GUID" and its twin
        ''' both take the CAIRS GUID.
        ''' </summary>
        Protected Overridable Sub PopulateCurrentRowIntoReportRow(ByVal syncData As SyncComparisonData, ByVal currentRow As DataRow, ByVal reportRow As DataRow)
            SyncArgs.Performance.StartTimer("Comparison - Check Switch Records - Populate Row")
            Try
                Dim reportResultTblConfig As DataTable = reportRow.Table

                ' BeginEdit and EndEdit group the column writes into one edit of the row.
                reportRow.BeginEdit()

                ' E.g. a ComparisonTblName of "PortDetail" makes the key column "PortDetailGUID"
                ' and its twin "PortDetailGUID_CAIRS".
                Dim pkFieldName As String = syncData.ComparisonTblName & "GUID"
                For colIndex As Integer = 0 To reportResultTblConfig.Columns.Count - 1
                    Dim reportResultColName As String = reportResultTblConfig.Columns(colIndex).ColumnName
                    If reportResultColName = pkFieldName Then
                        reportRow(colIndex) = currentRow("GUID")
                        reportRow(pkFieldName & "_CAIRS") = currentRow("GUID")
                    Else
                        Dim switchCompareCol As String = reportResultColName & "_CAIRS"
                        Dim switchCompareTblConfig As DataColumn = reportResultTblConfig.Columns(switchCompareCol)
                        ' Report columns with no "_CAIRS" twin are left untouched.
                        If reportResultTblConfig.Columns.Contains(switchCompareCol) Then
                            ' A type mismatch is only written to the sync log; the copy is still
                            ' attempted.
                            If reportResultTblConfig.Columns(switchCompareCol).DataType IsNot currentRow.Table.Columns(reportResultColName).DataType Then
                                m_syncLog.UpdateSyncDetails(SyncArgs.SyncLogGuid, String.Format("The data types between {0} and {1} do not match up  between the current data and the report data.", reportResultColName, switchCompareCol), SyncArgs.Performance)
                            End If
                            reportRow(switchCompareCol) = currentRow(reportResultColName)
                            Dim updateReportResultValue As Boolean = True
                            ' Internally compared columns keep the switch value, and a null CAIRS
                            ' value never wipes out a value the switch supplied.
                            If syncData.InternalColumnsToCompare.Contains(reportResultColName) OrElse currentRow(reportResultColName) Is DBNull.Value Then
                                updateReportResultValue = False
                            End If
                            If updateReportResultValue Then
                                If reportResultTblConfig.Columns(reportResultColName).DataType IsNot currentRow.Table.Columns(reportResultColName).DataType Then
                                    m_syncLog.UpdateSyncDetails(SyncArgs.SyncLogGuid, String.Format("The data types between {0} and {1} do not match up between the current data and the report data.", reportResultColName, reportResultColName), SyncArgs.Performance)
                                End If
                                reportRow(colIndex) = currentRow(reportResultColName)
                            End If
                        End If
                    End If
                Next
                reportRow.EndEdit()
            Finally
                ' The Finally stops the timer even when a copy throws.
                SyncArgs.Performance.StopTimer("Comparison - Check Switch Records - Populate Row")
            End Try
        End Sub

#End Region

#Region "Compare Data"

#Region "Insert Compare Data"

        ''' <summary>
        ''' Works in two steps: it deletes every row of the table named by data.TableName whose
        ''' SyncProjectGuid equals syncProjectGuid, then writes all rows of data into that table.
        ''' The DataTable's name must therefore be the database table name.
        ''' </summary>
        Public Sub InsertComparedDataTable(ByVal syncProjectGuid As Guid, ByVal data As DataTable)
            ' Reports major progress step 6.
            CESSwitchSyncHelper.UpdateMajorProgress(SyncArgs.SyncLogGuid, 6, "Insert Compared Data", SyncArgs.Performance)

            'Delete old results
            Dim dao As New DAOHelper.DAOCommandBuilder(Me.BaseDaoHelper)
            dao.AddRawSQLText("DELETE FROM " & data.TableName & " WHERE ")
            dao.AddSQLExpression(SwitchSyncCommonFields.SyncProjectGuid.ToString, "=", syncProjectGuid, DbType.Guid)
            Using cmd As DbCommand = dao.BuildDbCommand(True)
                ' The extended timeout applies to the delete, which can touch many rows.
                cmd.CommandTimeout = DisplayBuilder.CommandTimeoutExtended
                Me.BaseDaoHelper.DB.ExecuteNonQuery(cmd)
            End Using


            'insert new results
            dao = New DAOHelper.DAOCommandBuilder(Me.BaseDaoHelper)
            ' On SQL Server the rows are bulk copied; for other databases a data adapter writes
            ' them row by row.
            If Me.BaseDaoHelper.GetDBType = DBField.EnumDBType.SQLServer Then
                Using conn As SqlClient.SqlConnection = CType(Me.BaseDaoHelper.DB.CreateConnection, SqlClient.SqlConnection)
                ' SqlBulkCopy built on an existing connection needs that connection open.
                If conn.State <> ConnectionState.Open Then conn.Open()
                Using sqlBC As New SqlClient.SqlBulkCopy(conn)
                    sqlBC.DestinationTableName = data.TableName
                    Dim schemaObj As IClsDatabaseSchema
                    schemaObj = Unique.CAIRS.Common.Schema.Utility.GetSchemaClassFromTableName(data.TableName)
                    ' Each schema field is mapped to the column of the same name, so data must
                    ' contain a column for every field in the schema class of that table.
                    For Each field As DBField In DirectCast(schemaObj, Utilities.IClsDataDefinition).DataFields
                        sqlBC.ColumnMappings.Add(field.PermName, field.PermName)
                    Next
                    ' Allows up to 3600 seconds for the copy and sends rows to the server 500 at a
                    ' time.
                    sqlBC.BulkCopyTimeout = 3600
                    sqlBC.BatchSize = 500
                    sqlBC.WriteToServer(data)
                End Using
                End Using
            Else
                Using da As DbDataAdapter = Me.BaseDaoHelper.GetAdapterWithCommandBuilder
                    ' With AcceptChangesDuringUpdate off, rows keep their RowState after Update,
                    ' so data can still be inspected or written again.
                    da.AcceptChangesDuringUpdate = False
                    dao.AddRawSQLText("SELECT * FROM " & data.TableName)
                    da.SelectCommand = dao.BuildDbCommand(True)
                    da.SelectCommand.Connection = BaseDaoHelper.DB.CreateConnection
                    ' Update sends each row according to its RowState, so only rows still marked
                    ' Added produce inserts.
                    da.Update(data)
                End Using
            End If

        End Sub

#End Region

#Region "Comparison Steps"

#Region " Compare to cairs.net table "

#Region " Compare "

#Region "Compare - Check Switch Records"

        ''' <summary>
        ''' Runs the switch-side pass every time and the CAIRS-side pass only for a Compare_All
        ''' project, sharing one XX port GUID between them.
        ''' </summary>
        Private Overloads Sub CompareAgainstCurrent( _
            ByVal cairsDataView As DataView, _
            ByVal switchDataView As DataView, _
            ByVal colsToIgnoreOnCompare As StringCollection, _
            ByVal syncData As SyncComparisonData)
            UpdateServiceLog("Begin Switch to Cairs Data comparison", DTO.Table.ServiceManagerLogging.NotificationLevel.Standard)
            UpdateServiceLog("Records In Cairs: " & switchDataView.Count, DTO.Table.ServiceManagerLogging.NotificationLevel.Standard)

            ' The XX port GUID is worked out once here, so the per-row searches in both passes do
            ' not repeat the lookup.
            Dim xxPortGUID As Guid = GetXXPortGuid(cairsDataView, switchDataView, syncData)

            CompareAgainstCurrent_CheckSwitchRecords(cairsDataView, switchDataView, colsToIgnoreOnCompare, syncData, xxPortGUID)

            If SyncArgs.CompType = DTO.Table.SwitchSyncProject.ComparisonType.Compare_All Then
                CompareAgainstCurrent_CheckCairsRecords(cairsDataView, switchDataView, colsToIgnoreOnCompare, syncData, xxPortGUID)
            End If
        End Sub

        ''' <summary>
        ''' Returns the XX port GUID only for a DMS100 or MarconiBackbone switch comparing
        ''' ConfiguredSetButtonDetails, and Guid.Empty in every other case.
        ''' </summary>
        Private Function GetXXPortGuid(ByVal cairsDataView As DataView, ByVal switchDataView As DataView,
                                       ByVal syncData As SyncComparisonData) As Guid
            SyncArgs.Performance.StartTimer("Get XX Port GUID")
            Try
                ' VB gives And higher precedence than Or, so this reads as (DMS100 and
                ' ConfiguredSetButtonDetails) or (MarconiBackbone and ConfiguredSetButtonDetails).
                If SwitchType = DTO.Table.Switch.SwitchType.DMS100 And syncData.ComparisonTblName = "ConfiguredSetButtonDetails" Or SwitchType = DTO.Table.Switch.SwitchType.MarconiBackbone And syncData.ComparisonTblName = "ConfiguredSetButtonDetails" Then

                    Return CS2100_GetXXPortGUID(cairsDataView, switchDataView)

                End If
                Return Guid.Empty
            Finally
                SyncArgs.Performance.StopTimer("Get XX Port GUID")
            End Try
        End Function

        ''' <summary>
        ''' Compares the switch row with each row that matched on keys and returns True when any of
        ''' them equals it in all compared columns. Every equal row marks the switch row as matched
        ''' (Record_State 0, Processing_State 2) and copies its values across, so with two equal
        ''' rows the second row's values are the ones left behind.
        ''' </summary>
        Private Function CompareAgainstCurrent__FindMatchingRow(ByVal switchRow As DataRow,
            ByVal matchRows() As DataRowView,
            ByVal switchDataView As DataView,
            ByVal colsToIgnoreOnCompare As StringCollection,
            ByVal syncData As SyncComparisonData) As Boolean
            'find a matching row

            SyncArgs.Performance.StartTimer("Comparison - Check Switch Records - Find Matching Row")
            Dim MatchFoundInThisRecord As Boolean = False
            For matchRowIndex As Integer = 0 To matchRows.Count - 1
                Dim matchRow As DataRowView = matchRows(matchRowIndex)
                If CompareRows(matchRow, switchRow, colsToIgnoreOnCompare, syncData.InternalColumnsToCompare) Then
                    MatchFoundInThisRecord = True
                    ' add values from the matching row to the switchgridview row to put them on display
                    switchRow.Item(SwitchSyncCommonFields.Record_State.ToString) = 0
                    switchRow.Item(SwitchSyncCommonFields.Processing_State.ToString) = 2
                    Dim sourceCols As DataColumnCollection = matchRows(matchRowIndex).Row.Table.Columns
                    For columnIndex As Integer = 0 To sourceCols.Count - 1
                        Dim targetColName As String = sourceCols(columnIndex).ColumnName
                        ' The CAIRS "GUID" lands in "<ComparisonTblName>GUID", which links the
                        ' switch row to the existing record in place of the placeholder made by
                        ' DoComparison_BuildSwitchDataTable_ManageGUIDField.
                        If targetColName = "GUID" Then targetColName = syncData.ComparisonTblName & "GUID"
                        If Not switchDataView.Table.Columns.Contains(targetColName) Then
                            ' A CAIRS column the switch table lacks is added as a String column,
                            ' so it can take any value type.
                            switchDataView.Table.Columns.Add(targetColName, GetType(System.String))
                        End If
                        switchRow.Item(targetColName) = matchRow(sourceCols(columnIndex).ColumnName)

                    Next
                End If
            Next
            SyncArgs.Performance.StopTimer("Comparison - Check Switch Records - Find Matching Row")
            Return MatchFoundInThisRecord
        End Function

        ''' <summary>
        ''' For each switch row, looks up CAIRS rows with the same keys and sets Record_State: 0
        ''' through CompareAgainstCurrent__FindMatchingRow when all data agrees, 1 when keys match
        ''' but data differs, and 2 when no keys match. It reports major progress step 3 and checks
        ''' for cancellation once per row.
        ''' </summary>
        Private Sub CompareAgainstCurrent_CheckSwitchRecords( _
            ByVal cairsDataView As DataView, _
            ByVal switchDataView As DataView, _
            ByVal colsToIgnoreOnCompare As StringCollection, _
            ByVal syncData As SyncComparisonData, _
            ByVal xxPortGUID As Guid)
            'loop through the records looking for matches / no matches

            SyncArgs.Performance.StartTimer("Comparison - Check Switch Records")
            ' BeginLoadData suspends notifications and index upkeep on the CAIRS table during the
            ' pass; EndLoadData below restores them.
            cairsDataView.Table.BeginLoadData()
            Try
                CESSwitchSyncHelper.UpdateMajorProgress(SyncArgs.SyncLogGuid, 3, "Comparison - Check Switch Records", SyncArgs.Performance)

                Dim reportResultRow As DataRow
                Dim matchRows() As DataRowView

                For ctr As Integer = 0 To switchDataView.Count - 1

                    ' The underlying DataRow is changed in place, so every state and value written
                    ' here ends up in ReportResults.
                    reportResultRow = switchDataView.Item(ctr).Row

                    UpdateCompareProgress(ctr, switchDataView.Count, "Switch Record: ", syncData)

                    ThrowErrorIfSyncCancelled()

                    'see if this row matches on the keys 
                    matchRows = FindMatchingRows(cairsDataView, switchDataView(ctr), xxPortGUID)

                    If matchRows.Any Then
                        ' a match on the keys was found.
                        Dim MatchFoundInThisRecord As Boolean = CompareAgainstCurrent__FindMatchingRow(reportResultRow, matchRows, switchDataView, colsToIgnoreOnCompare, syncData)

                        If Not MatchFoundInThisRecord Then
                            ' the keys match but the data differs, so mark it as a difference
                            reportResultRow.Item(SwitchSyncCommonFields.Record_State.ToString) = 1

                            Dim totalMatches As Integer = matchRows.Count
                            ' Only a single key match is filled in; e.g. with two CAIRS rows
                            ' sharing the keys, the switch row stays at state 1 with just its own
                            ' values, since neither CAIRS row can be chosen.
                            If totalMatches = 1 Then
                                'If there is exactly one cairs record that matches on the keys, will pre-fill any switch "null" information that exists in the cairs record
                                CompareAgainstCurrent_CheckSwitchRecords_OverwriteSwitchNulls(reportResultRow, matchRows(0), syncData)

                                'add the current record information into the report output row
                                PopulateCurrentRowIntoReportRow(syncData, matchRows(0).Row, reportResultRow)
                            End If
                        End If
                    Else
                        ' trap this result that we could not find a match for
                        reportResultRow.Item(SwitchSyncCommonFields.Record_State.ToString) = 2
                    End If

                Next
                ' Resets any row filter left on the two views, so the next pass and later code see
                ' all their rows.
                CompareAgainstCurrent_ClearDataViewFilters(cairsDataView, switchDataView)

                cairsDataView.Table.EndLoadData()
                ThrowErrorIfSyncCancelled()

            Finally
                SyncArgs.Performance.StopTimer("Comparison - Check Switch Records")
            End Try


        End Sub

        ''' <summary>
        ''' Builds one line per column in the form "Name: 'value'", e.g. "Port_Name: 'XX'", which
        ''' gives a readable dump of a whole row.
        ''' </summary>
        Private Function EnumerateRowData(ByVal dr As DataRow) As String
            Dim result As StringBuilder
            result = New StringBuilder
            For Each c As DataColumn In dr.Table.Columns
                result.AppendLine(c.ColumnName & ": '" & StringManip.ObjectToString(dr.Item(c)) & "'")
            Next
            Return result.ToString
        End Function


        ''' <summary>
        ''' The switch table must hold a column for every CAIRS column name after "GUID" is mapped
        ''' to "&lt;ComparisonTblName&gt;GUID"; reading a missing column throws. E.g. a switch
        ''' Description of DBNull and a CAIRS Description of "Lobby" leaves "Lobby" in the switch
        ''' row.
        ''' </summary>
        Private Sub CompareAgainstCurrent_CheckSwitchRecords_OverwriteSwitchNulls(ByVal switchRow As DataRow, ByVal matchRow As DataRowView, ByVal syncData As SyncComparisonData)
            'If there is a null in the switchRow, but there is data from the current record, fill it in with the value from the current record
            '   (except for columns that are compared internally)
            SyncArgs.Performance.StartTimer("Comparison - Overwrite Switch Nulls")
            For Each column As DataColumn In matchRow.Row.Table.Columns
                Dim colName As String = column.ColumnName
                If colName = "GUID" Then colName = syncData.ComparisonTblName & "GUID"

                If switchRow.Item(colName) Is DBNull.Value AndAlso matchRow(column.ColumnName) IsNot DBNull.Value Then
                    'check if column is one of those to compare internally, if not, fill in switch record.
                    If Not syncData.InternalColumnsToCompare.Contains(colName) Then
                        switchRow.Item(colName) = matchRow(column.ColumnName)
                    End If
                End If
            Next
            SyncArgs.Performance.StopTimer("Comparison - Overwrite Switch Nulls")
        End Sub

        ''' <summary>
        ''' Passes only the position and the total to the major progress; recordLabel and syncData
        ''' are not used here.
        ''' </summary>
        Private Sub UpdateCompareProgress(ByVal rowIndex As Integer, ByVal totalRows As Integer, ByVal recordLabel As String, ByVal syncData As SyncComparisonData)
            CESSwitchSyncHelper.IncrementMajorProcess(SyncArgs.SyncLogGuid, rowIndex, totalRows)
        End Sub

        ''' <summary>
        ''' Called once per row in each loop, so a cancellation stops a pass within one record.
        ''' </summary>
        Protected Sub ThrowErrorIfSyncCancelled()
            CESSwitchSyncHelper.ThrowErrorIfSyncCancelled(SyncArgs.SyncLogGuid)
        End Sub

#End Region

#Region "Compare - Check cairs.net records"

        ''' <summary>
        ''' Reverse pass, run only for Compare_All: each CAIRS row with no key match in the switch
        ''' view becomes a new switch-table row with Record_State 3. It reports major progress step
        ''' 4 and checks for cancellation on every row.
        ''' </summary>
        Private Sub CompareAgainstCurrent_CheckCairsRecords( _
            ByVal cairsDataView As DataView, _
            ByVal switchCompareDataView As DataView, _
            ByVal colsToIgnoreOnCompare As StringCollection, _
            ByVal syncData As SyncComparisonData, _
            ByVal xxPortGUID As Guid)

            Dim matchRows() As DataRowView

            SyncArgs.Performance.StartTimer("Comparison - Check cairs.net records")
            CESSwitchSyncHelper.UpdateMajorProgress(SyncArgs.SyncLogGuid, 4, "Comparison - Check cairs.net records", SyncArgs.Performance)
            For cairsItr As Integer = 0 To cairsDataView.Count - 1
                Dim cairsRow As DataRowView = cairsDataView(cairsItr)
                'update status of progress bar
                UpdateCompareProgress(cairsItr, cairsDataView.Count, "Cairs Record: ", syncData)

                ThrowErrorIfSyncCancelled()

                'see if there is a matching record
                matchRows = FindMatchingRows(switchCompareDataView, cairsRow, xxPortGUID)
                If Not matchRows.Any Then
                    'there is no record that matches this cairs record in the switch result.
                    CompareAgainstCurrent_CheckCairsRecords_AddCairsRecordNotInSwitch(cairsRow, cairsDataView, switchCompareDataView, syncData)
                End If
            Next

            CompareAgainstCurrent_ClearDataViewFilters(cairsDataView, switchCompareDataView)

            ThrowErrorIfSyncCancelled()

            SyncArgs.Performance.StopTimer("Comparison - Check cairs.net records")
        End Sub


        ''' <summary>
        ''' The new row holds the CAIRS values only in "_CAIRS" columns, so its own switch-side
        ''' columns stay at their defaults and the row reads as present in CAIRS but missing from
        ''' the switch.
        ''' </summary>
        Private Sub CompareAgainstCurrent_CheckCairsRecords_AddCairsRecordNotInSwitch( _
            ByVal cairsRow As DataRowView, _
            ByVal cairsDataView As DataView, _
            ByVal switchCompareDataView As DataView, _
            ByVal syncData As SyncComparisonData)
            ' there is no record that matches this cairs record in the switch result.
            SyncArgs.Performance.StartTimer("Comparison - Check cairs.net records - Add not in switch")
            Dim compareRow As DataRow
            compareRow = switchCompareDataView.Table.NewRow
            Dim pairColName As String
            For Each dc As DataColumn In cairsDataView.Table.Columns

                pairColName = CompareAgainstCurrent_CheckCairsRecords_ResolveColumnName(dc, cairsDataView, syncData)
                AddStringColumnIfMissing(switchCompareDataView.Table, pairColName)
                compareRow.Item(pairColName) = cairsRow(dc.ColumnName)

            Next
            'make and assign a guid to the compare table guid column
            compareRow.Item("GUID") = Guid.NewGuid

            compareRow.Item(SwitchSyncCommonFields.Record_State.ToString) = 3

            ' Adding to the table behind the switch view puts the row into ReportResults, so it is
            ' kept with the other results.
            switchCompareDataView.Table.Rows.Add(compareRow)
            SyncArgs.Performance.StopTimer("Comparison - Check cairs.net records - Add not in switch")

        End Sub
        ''' <summary>
        ''' Adds a String column only when no column of that name exists, so repeated calls for the
        ''' same name do nothing.
        ''' </summary>
        Private Sub AddStringColumnIfMissing(ByVal dt As DataTable, ByVal columnName As String)
            If dt.Columns.Contains(columnName) Then Return
            dt.Columns.Add(columnName, GetType(System.String))
        End Sub

        ''' <summary>
        ''' Maps a CAIRS column to its twin in the switch table, e.g. "Port_Name" gives
        ''' "Port_Name_CAIRS" and, with a ComparisonTblName of "PortDetail", "GUID" gives
        ''' "PortDetailGUID_CAIRS".
        ''' </summary>
        Private Function CompareAgainstCurrent_CheckCairsRecords_ResolveColumnName(ByVal cairsColumn As DataColumn, ByVal cairsDataView As DataView, ByVal syncData As SyncComparisonData) As String
            Dim pairColName As String = cairsColumn.ColumnName

            If pairColName = "GUID" Then pairColName = syncData.ComparisonTblName & "GUID"
            pairColName = pairColName & "_CAIRS"

            Return pairColName
        End Function


#End Region

        ''' <summary>
        ''' An empty RowFilter puts every row of each view back in sight.
        ''' </summary>
        Private Sub CompareAgainstCurrent_ClearDataViewFilters(ByVal cairsDataView As DataView, ByVal switchDataView As DataView)
            switchDataView.RowFilter = ""
            cairsDataView.RowFilter = ""
        End Sub

#End Region

#End Region

        ''' <summary>
        ''' Returns the GUID of the XX port that belongs to the switch associated with the switch records.
        ''' </summary>
        Private Function CS2100_GetXXPortGUID(ByVal cairsDataView As DataView, ByVal switchDataView As DataView) As Guid
            ' These schema objects supply the table and field names used to build the query below.
            Dim pd As New Common.Schema.PortDetail
            Dim pg As New Common.Schema.PortGroup
            Dim sw As New Common.Schema.Switch
            ' Takes the switch GUID from the first row of the switch table, so that table must
            ' have at least one row.
            Dim associatedSwitchGuid As Guid = GuidHelper.ObjectToGuid(switchDataView.Table.Rows(0).Item(pg.Fn(Common.Schema.PortGroup.Fields.SwitchGUID, False)))

            Dim dao As New DAOHelper(Nothing, Nothing, Nothing)
            'get XX PortGuid for the current summary record
            Dim xxPortDA As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(dao)
            ' Selects the GUID of the port named "XX" on that switch, going from the port detail
            ' to its port group and then to the switch.
            xxPortDA.AddRawSQLText("SELECT " & pd.Fn(Common.Schema.PortDetail.Fields.GUID, True))
            xxPortDA.AddRawSQLText(" FROM " & pd.TableName & " INNER JOIN ")
            xxPortDA.AddRawSQLText(pg.TableName & " ON " & pd.Fn(Common.Schema.PortDetail.Fields.PortGroupGUID, True))
            xxPortDA.AddRawSQLText(" = " & pg.Fn(Common.Schema.PortGroup.Fields.GUID, True) & " INNER JOIN ")
            xxPortDA.AddRawSQLText(sw.TableName & " ON " & pg.Fn(Common.Schema.PortGroup.Fields.SwitchGUID, True))
            xxPortDA.AddRawSQLText(" = " & sw.Fn(Common.Schema.Switch.Fields.GUID, True))
            xxPortDA.AddRawSQLText(" WHERE ")
            xxPortDA.AddRawSQLText("(")
            xxPortDA.AddSQLExpression(pd.Fn(Common.Schema.PortDetail.Fields.Port_Name, False), "=", "XX", DbType.String)
            xxPortDA.AddRawSQLText(") AND (")
            xxPortDA.AddSQLExpression(sw.Fn(Common.Schema.Switch.Fields.GUID, True), "=", associatedSwitchGuid, DbType.Guid)
            xxPortDA.AddRawSQLText(")")

            Using cmd As DbCommand = xxPortDA.BuildDbCommand(True)
                ' ExecuteScalar returns the first column of the first row, so if several ports
                ' match, only the first GUID is returned.
                Return GuidHelper.TryCastGuid(dao.DB.ExecuteScalar(cmd))
            End Using
        End Function


        ''' <summary>
        ''' Builds an empty results table from SchemaObject; derived classes may override it to
        ''' supply a different table shape.
        ''' </summary>
        Protected Overridable Function GetReportResultsTable() As DataTable
            Return Unique.CAIRS.Common.Schema.Helpers.Utility.GetDataTableFromSchema(Me.SchemaObject, True, False)
        End Function

        ''' <summary>
        ''' Replaces ReportResults with a fresh table and rebuilds the view over it, so results from
        ''' an earlier run are not carried into this one.
        ''' </summary>
        Private Sub InitReportResultsTable()
            ReportResults = GetReportResultsTable()
            m_reportResultView = New DataView(ReportResults)
            m_filterResults = GetReportResultsFilter()
            If m_filterResults IsNot Nothing Then
                m_reportResultView.Sort = m_filterResults.BuildSortString()
            End If
        End Sub

        ''' <summary>
        ''' Default of Nothing leaves the report result view unsorted.
        ''' </summary>
        Protected Overridable Function GetReportResultsFilter() As FilterFields
            Return Nothing
        End Function

        ''' <summary>
        ''' First step of a run: it builds the SyncComparisonData that the later steps take, resets
        ''' ReportResults, loads Associations, and then calls the BeforeBeginCompare hook.
        ''' </summary>
        Private Function DoComparison_Initialize(ByVal reportData As DataTable, ByVal comparisonTblName As String, ByVal dumpRange As String, ByVal processHelper As ServiceLogHelper) As SyncComparisonData
            Dim syncData As New SyncComparisonData(reportData, comparisonTblName, dumpRange, processHelper)
            SyncArgs.Performance.StartTimer("Initialize Comparison")
            InitReportResultsTable()
            ' Defaults set here stamp every row added later, including the CAIRS-only rows from
            ' the reverse pass, with the current sync project and Processing_State 0.
            ReportResults.Columns(SwitchSyncCommonFields.SyncProjectGuid.ToString).DefaultValue = SyncArgs.SyncProjectGuid
            ReportResults.Columns(SwitchSyncCommonFields.Processing_State.ToString).DefaultValue = 0

            'all res fields in report results need to allow nulls for full compare purposes
            For intCol As Integer = 0 To ReportResults.Columns.Count - 1
                ' Rows fill only part of the columns; a CAIRS-only row, for instance, fills only
                ' its "_CAIRS" columns, so required columns would reject it.
                ReportResults.Columns(intCol).AllowDBNull = True
            Next
            Associations = GetSyncAssocationTable()
            BeforeBeginCompare()
            SyncArgs.Performance.StopTimer("Initialize Comparison")
            Return syncData
        End Function

        ''' <summary>
        ''' Turns each switch report row into a ReportResults row: it assigns GUIDs, fills the
        ''' mapped fields, and then adds the row only when BeforeAddRow allows it and
        ''' BringInRecordFromSwitch is still True. It reports major progress step 2 and checks for
        ''' cancellation on every row.
        ''' </summary>
        Private Sub DoComparison_BuildSwitchDataTable(ByVal syncData As SyncComparisonData)
            SyncArgs.Performance.StartTimer("Build Switch Comparison Table")
            Try
                CESSwitchSyncHelper.UpdateMajorProgress(SyncArgs.SyncLogGuid, 2, "Build Switch Comparison Table",
                                                        SyncArgs.Performance)
                m_ServiceLogHelper = syncData.ProcessHelper
                UpdateServiceLog("Building Data From SwitchReport: " & syncData.ReportData.Rows.Count & " Records",
                                 DTO.Table.ServiceManagerLogging.NotificationLevel.Standard)
                'populate the reportresults table with the results pulled from the switch 
                Dim total As Integer = syncData.ReportData.Rows.Count

                For rowIndex As Integer = 0 To total - 1
                    ' Reset for every row, so a derived class that turns one record away does not
                    ' also reject the rows after it.
                    BringInRecordFromSwitch = True 'may be set to false by a child class if desired
                    UpdateCompareProgress(rowIndex, total, "Building Switch Report: ", syncData)

                    ThrowErrorIfSyncCancelled()

                    Dim sourceDataRow As DataRow = syncData.ReportData.Rows(rowIndex)
                    ' NewRow does not attach the row; a row that is never added is simply dropped.
                    Dim reportResultsRow As DataRow = ReportResults.NewRow
                    'set the value of the unique key for the row (ensures that it will be unique)

                    DoComparison_BuildSwitchDataTable_ManageGUIDField(reportResultsRow, syncData)
                    'update the associated values
                    DoComparison_BuildSwitchDataTable_UpdateAssociatedValues(sourceDataRow, reportResultsRow, syncData)

                    ' AndAlso calls BeforeAddRow first, so a change it makes to
                    ' BringInRecordFromSwitch still counts in the same test.
                    If BeforeAddRow(reportResultsRow, m_reportResultView,
                                    syncData.ReportData.Rows(rowIndex)) AndAlso BringInRecordFromSwitch Then
                        'manage the addition of the row
                        DoComparison_BuildSwitchDataTable_ManageAddRow(sourceDataRow, reportResultsRow, syncData)
                    End If

                Next
            Finally
                SyncArgs.Performance.StopTimer("Build Switch Comparison Table")
            End Try
        End Sub

        ''' <summary>
        ''' For a CS2100 switch comparing ConfiguredSetButtonDetails outside a full sync, a row is
        ''' added only when FilterReportResults passes it against the dump range; in every other
        ''' case the row is always added.
        ''' </summary>
        Private Sub DoComparison_BuildSwitchDataTable_ManageAddRow(ByVal sourceDataRow As DataRow,
                                                                   ByVal reportResultsRow As DataRow, ByVal syncData As SyncComparisonData)
            SyncArgs.Performance.StartTimer("Build Switch Comparison Table - Manage Add Row")

            'Special case.. check to see if dump range or xx has been given on configured set
            '--if numberplan given, link generated for configuredsetbuttondetail will be blank--
            '--if Xx flag given, link generated for configured set button detail will be set to flag
            If SwitchType = DTO.Table.Switch.SwitchType.CS2100 AndAlso syncData.ComparisonTblName =
               "ConfiguredSetButtonDetails" AndAlso Not syncData.IsFullSync Then
                Dim result = FilterReportResults(sourceDataRow, syncData.DumpRange)

                If result = True Then
                    ReportResults.Rows.Add(reportResultsRow)
                End If
            Else
                ReportResults.Rows.Add(reportResultsRow)
            End If
            SyncArgs.Performance.StopTimer("Build Switch Comparison Table - Manage Add Row")
        End Sub

        ''' <summary>
        ''' Hook run once per switch row; the object it returns is handed to each InsertValueIntoRow
        ''' call for that row. The default returns Nothing.
        ''' </summary>
        Protected Overridable Function InsertValueIntoRow_PrefetchCommonData(ByVal sourceDataRow As DataRow,
                                                                             ByVal reportResultsRow As DataRow, ByVal syncData As SyncComparisonData) As Object
            Return Nothing
        End Function

        ''' <summary>
        ''' Walks the association rows and, for each internal column that ReportResults has, calls
        ''' InsertValueIntoRow to fill it from the switch row.
        ''' </summary>
        Private Sub DoComparison_BuildSwitchDataTable_UpdateAssociatedValues(ByVal sourceDataRow As DataRow,
                                                                             ByVal reportResultsRow As DataRow, ByVal syncData As SyncComparisonData)
            SyncArgs.Performance.StartTimer("Build Switch Comparison Table - Update Associated Values")
            Try
                Dim contextState As Object = InsertValueIntoRow_PrefetchCommonData(sourceDataRow, reportResultsRow,
                                                                                   syncData)
                For Each assocRow As DataRow In Me.Associations.Rows
                    Dim switchFieldName As String =
                            StringManip.ObjectToString(
                                assocRow(Common.Schema.SwitchSyncFieldAssociation.Fields.InternalColumnName.ToString))
                    'this should never be the case.. but stops the duplicate guid generation. 
                    If switchFieldName = "GUID" Then Continue For

                    Dim switchTableName As String =
                            StringManip.ObjectToString(
                                assocRow(Common.Schema.SwitchSyncFieldAssociation.Fields.ExternalColumnName.ToString))

                    If ReportResults.Columns.Contains(switchFieldName) Then

                        'add the value from the switch sourceDataRow into the reportResultsRow at the specified field
                        InsertValueIntoRow(sourceDataRow, reportResultsRow, syncData, switchFieldName, switchTableName,
                                           assocRow, contextState)

                    ElseIf switchTableName = View.ConfiguredSetButtonDetails.SpecialFields.SwitchReportView.ToString() AndAlso
                       ReportResults.Columns.Contains(switchTableName) AndAlso
                       assocRow.Item(Common.Schema.SwitchSyncFieldAssociation.Fields.InternalTableName.ToString()).ToString =
                       "PrimaryNumberOnSet" Then
                        'work around to handle the special case of the XX port
                        InsertValueIntoRow(sourceDataRow, reportResultsRow, syncData, switchFieldName, switchTableName,
                                           assocRow, contextState)
                    End If

                    ' Once the flag is cleared, for example inside InsertValueIntoRow, the
                    ' remaining associations are skipped for this row.
                    If Not BringInRecordFromSwitch Then Exit For
                Next
            Finally
                SyncArgs.Performance.StopTimer("Build Switch Comparison Table - Update Associated Values")
            End Try
        End Sub

        ''' <summary>
        ''' Gives the row a new GUID and, when the table has a "&lt;ComparisonTblName&gt;GUID"
        ''' column, a second new GUID there; the second one is replaced when the row later matches a
        ''' CAIRS record.
        ''' </summary>
        Private Sub DoComparison_BuildSwitchDataTable_ManageGUIDField(ByVal reportResultsRow As DataRow, ByVal syncData As SyncComparisonData)
            'generateGUID
            reportResultsRow.Item("GUID") = Guid.NewGuid
            If ReportResults.Columns.Contains(syncData.ComparisonTblName & "GUID") Then
                reportResultsRow.Item(syncData.ComparisonTblName & "GUID") = Guid.NewGuid
            End If
        End Sub

        ''' <summary>
        ''' Loads the current records for the switch, narrows them when needed, builds sorted views
        ''' of both sides, runs the comparison, and then calls AfterComparison with the full-sync
        ''' flag.
        ''' </summary>
        Private Sub DoComparison_CompareSwitchToCairsData(ByVal syncData As SyncComparisonData)
            SyncArgs.Performance.StartTimer("Build cairs to switch comparison")
            Try
                'Do Comparison

                Dim currentResults = GetCurrentResults(SyncArgs.SwitchGuid)

                currentResults = DoComparison_CompareSwitchToCairsData_FilterIfNeeded(syncData, currentResults)
                Dim colsToIgnoreOnCompare = GetColumnsToIgnore()

                ' Get filters that restrict import from switch, for processing table
                m_filterFields = GetFilterFields()

                Dim cairsDataView As DataView = CreateResultDataView(currentResults)
                'create view from report results table.
                Dim switchDataView As DataView = CreateResultDataView(ReportResults)

                CompareAgainstCurrent(cairsDataView, switchDataView, colsToIgnoreOnCompare, syncData)
                AfterComparison(syncData.IsFullSync)
            Finally
                SyncArgs.Performance.StopTimer("Build cairs to switch comparison")
            End Try

        End Sub


        ''' <summary>
        ''' Wraps a table in a new view sorted by m_filterFields when that is set, and unsorted
        ''' otherwise.
        ''' </summary>
        Private Function CreateResultDataView(ByVal dtResult As DataTable) As DataView
            SyncArgs.Performance.StartTimer("Build cairs to switch comparison - Create Result Data View")
            Try
                Dim resultDataView As DataView = New DataView(dtResult)
                If m_filterFields IsNot Nothing Then
                    resultDataView.Sort = m_filterFields.BuildSortString()
                End If
                Return resultDataView
            Finally
                SyncArgs.Performance.StopTimer("Build cairs to switch comparison - Create Result Data View")
            End Try
        End Function

        ''' <summary>
        ''' Filters the current data that is compared against the switch data
        ''' --currently only when in CS2100 doing a sync filtered to only the TG Dump Ranges--
        ''' NOTE: Not to be confused with FilterReportResults
        ''' </summary>
        ''' <param name="syncData"></param>
        ''' <param name="currentResults"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function DoComparison_CompareSwitchToCairsData_FilterIfNeeded(ByVal syncData As SyncComparisonData, ByVal currentResults As DataTable) As DataTable
            ' Narrows the current records only for a CS2100 switch comparing
            ' ConfiguredSetButtonDetails with a dump range that is neither empty nor "X"; the test
            ' uses UCase, so "x" also skips the filter.
            If SwitchType = DTO.Table.Switch.SwitchType.CS2100 AndAlso syncData.ComparisonTblName =
               "ConfiguredSetButtonDetails" AndAlso syncData.DumpRange <> "" AndAlso UCase(syncData.DumpRange) <> "X" Then
                Dim numbers As List(Of Guid) = CreateSqlQueryNumberPlanListing(syncData.DumpRange)
                currentResults = DoComparison_FilterByNumberList_CAIRS(currentResults, numbers)
            End If
            Return currentResults
        End Function

        ''' <summary>
        ''' Forwards the message to the service log helper, and does nothing while
        ''' m_ServiceLogHelper is Nothing.
        ''' </summary>
        Private Overloads Sub UpdateServiceLog(ByVal message As String,
                                               ByVal notificationLevel As DTO.Table.ServiceManagerLogging.NotificationLevel)
            If m_ServiceLogHelper IsNot Nothing Then
                m_ServiceLogHelper.UpdateMessage(message, notificationLevel)
            End If
        End Sub

#End Region

#End Region

    End Class

End Class
