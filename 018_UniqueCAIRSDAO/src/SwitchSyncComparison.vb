' Compares switch report data with the records already stored for one switch, per record type, for
' a switch sync. ComparisonBase holds the shared state: the sync arguments, the field-association
' rows, the DAO helper and the report results table. It also supplies helpers that map report
' columns onto internal columns, read the associations and filter rows by a directory-number
' range. Each derived class loads the current rows for its table, names the columns to ignore and
' the fields to match on, and overrides hooks where the default matching is not enough. The
' hunt-group-member and port comparisons fill their group tables in BeforeBeginCompare, and their
' GetCurrentResults enumerates those tables, so that hook must run first.
Imports System.Text
Imports System.Collections.Specialized
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.Helpers
Imports Unique.DTO.Table.Switch
Imports Unique.Utilities
Imports Unique.Utilities.ObjectHelper
Imports Unique.Utilities.Extensions

Partial Public Class SwitchSync
    Implements IDAOHandler


#Region "Nested type: ComparisonBase"

    Partial Public MustInherit Class ComparisonBase
        Inherits Unique.Utilities.BaseClass.DisposableBase

#Region "PROPERTIES"
        ''' <summary>
        ''' Carries the switch GUID, sync log GUID, sync project GUID, user privileges and
        ''' performance watch that every query, log call and timer in these classes reads. Only
        ''' ComparisonBase can assign it.
        ''' </summary>
        Public Property SyncArgs() As SwitchSyncArgs
            Get
                Return m_syncArgs
            End Get
            Private Set(ByVal value As SwitchSyncArgs)
                m_syncArgs = value
            End Set
        End Property
        ''' <summary>
        ''' Association rows read through the InternalColumnName, ExternalColumnName and
        ''' DefaultValue columns, which map a report column or expression onto an internal column.
        ''' </summary>
        Public Property Associations() As DataTable
            Get
                Return m_associations
            End Get
            Private Set(ByVal value As DataTable)
                m_associations = value
            End Set
        End Property
        ''' <summary>
        ''' Read-only, and disposed by DoDispose, so this object owns the helper and no query may
        ''' run after disposal.
        ''' </summary>
        Public ReadOnly Property BaseDaoHelper() As DAOHelper
            Get
                Return m_baseDaoHelper
            End Get
        End Property
        ''' <summary>
        ''' The sync action string, which each derived constructor passes on as msSyncAction.
        ''' </summary>
        Public Property ModelStateSyncAction() As String
            Get
                Return m_msSyncAction
            End Get
            Set(ByVal value As String)
                m_msSyncAction = value
            End Set
        End Property
        ''' <summary>
        ''' Also disposed by DoDispose together with the association table.
        ''' </summary>
        Public Property ReportResults() As DataTable
            Get
                Return m_ReportResults
            End Get
            Private Set(ByVal value As DataTable)
                m_ReportResults = value
            End Set
        End Property
        Public Property SchemaObject() As IClsDataDefinition
            Get
                Return m_schemaObject
            End Get
            Private Set(ByVal value As IClsDataDefinition)
                m_schemaObject = value
            End Set
        End Property

#End Region

#Region " CONSTRUCTOR  "

        Public Property SwitchType() As Unique.DTO.Table.Switch.SwitchType
            Get
                Return m_switchType
            End Get
            Private Set(ByVal value As Unique.DTO.Table.Switch.SwitchType)
                m_switchType = value
            End Set
        End Property

        ''' <summary>
        ''' Appends text to the sync log entry keyed by SyncArgs.SyncLogGuid, so SyncArgs must be
        ''' set before any call; performance is optional and defaults to Nothing.
        ''' </summary>
        Friend Sub UpdateSyncLog(ByVal text As String, Optional ByVal performance As PerformanceWatch = Nothing)
            m_syncLog.UpdateSyncDetails(SyncArgs.SyncLogGuid, text, performance)
        End Sub

#End Region

#Region " Abstract Method and Protected method for derive class  "

        ''' <summary>
        ''' Turns a dump range into a SQL condition on Directory_Number and returns the GUIDs of the
        ''' matching number plan listings on this switch. "1000&amp;&amp;1999" gives
        ''' Directory_Number&gt;='1000' AND Directory_Number&lt;='1999', while "1000" or
        ''' "1000&amp;&amp;" gives Directory_Number='1000'.
        ''' </summary>
        Private Function CreateSqlQueryNumberPlanListing(ByVal dumpRange As String) As List(Of Guid)
            Dim sqlval As String
            Dim strNumber As String = CType(Unique.CAIRS.Common.Schema.NumberPlanListing.Fields.Directory_Number, Unique.CAIRS.Common.Schema.NumberPlanListing.Fields).ToString()
            Dim startvalue As String = ""
            Dim endvalue As String = ""
            ' InStr is 1-based and returns 0 when "&&" is absent. The start is the key-1
            ' characters before it, and the end starts two characters after it, which skips both
            ' ampersands.
            Dim key As Integer = InStr(dumpRange, "&&")
            If key > 0 Then
                startvalue = Left(dumpRange, key - 1)
                endvalue = Mid(dumpRange, key + 2)
            Else
                startvalue = dumpRange
            End If
            If (endvalue = "") Then
                ' Doubling every single quote keeps a quote inside the range text within the SQL
                ' literal, so "O'1" becomes 'O''1'.
                sqlval = strNumber & "='" & Replace(startvalue, "'", "''") & "'"
            Else
                sqlval = strNumber & ">='" & Replace(startvalue, "'", "''") & "' AND " & strNumber & "<='" & Replace(endvalue, "'", "''") & "'"
            End If
            ' The switch restriction is added by the query helper, so the result only holds
            ' listings of SyncArgs.SwitchGuid.
            Dim dtList As DataTable = GetNumberPlanListingBySwitchTable_sqlDirectoryNumber(sqlval)
            Dim listGuid As New List(Of Guid)
            For Each row As DataRow In dtList.Rows
                ' CType to Guid throws on a DBNull GUID, so every returned row must carry a GUID.
                listGuid.Add(CType(row.Item("GUID"), System.Guid))
            Next
            Return listGuid
        End Function
        ''' <summary>
        ''' The switch GUID goes in through AddSQLExpression, but sqlDirectoryNumbers is appended as
        ''' raw text. Callers must therefore pass a complete condition with its quotes already
        ''' escaped, as CreateSqlQueryNumberPlanListing does.
        ''' </summary>
        Private Function GetNumberPlanListingBySwitchTable_sqlDirectoryNumber(ByVal sqlDirectoryNumbers As String) As DataTable

            Dim cmdBuilder As New DAOHelper.DAOCommandBuilder(BaseDaoHelper)
            Dim objNumberPlanListingBySwitch As New Unique.CAIRS.Common.Schema.View.NumberPlanListingBySwitch

            cmdBuilder.AddRawSQLText($"SELECT GUID FROM {objNumberPlanListingBySwitch.ViewName} WHERE ")
            cmdBuilder.AddSQLExpression(objNumberPlanListingBySwitch.Fn(Unique.CAIRS.Common.Schema.View.NumberPlanListingBySwitch.Fields.SwitchGUID), "=", SyncArgs.SwitchGuid, DbType.Guid)
            cmdBuilder.AddRawSQLText(" AND ")
            cmdBuilder.AddRawSQLText(sqlDirectoryNumbers)

            Dim dt As DataTable = Nothing
            ' dt starts as Nothing, and the table returned is whatever FillTable leaves in it.
            DataTableLoader.FillTable(dt, BaseDaoHelper, cmdBuilder.BuildDbCommand(True))
            Return dt
        End Function

        ''' <summary>
        ''' Filters in two passes. The first keeps rows whose NumberPlanListingGUID is in listGUID
        ''' and whose LineDefinitionGUID is null, and collects their NumberPlanMainGUID values. The
        ''' second keeps every row of currentResults that has one of those main GUIDs. The result is
        ''' all rows that share a number plan main with an unassigned line in the list.
        ''' </summary>
        Private Function DoComparison_FilterByNumberList_CAIRS(ByVal currentResults As DataTable, ByVal listGUID As List(Of Guid)) As DataTable
            Dim DirectoryLineFilterByNumberList As DataTable = Me.FilterDTbyList_CAIRS(currentResults, listGUID, CType(Unique.CAIRS.Common.Schema.DirectoryLine.Fields.NumberPlanListingGUID, Unique.CAIRS.Common.Schema.DirectoryLine.Fields).ToString)

            Dim NumberPlanGUID As New List(Of Guid)
            Dim objSetMainToDirectoryLine As New Unique.CAIRS.Common.Schema.View.SetMainToDirectoryLine
            Dim Field_NumberPlanGUID As String

            ' The column is read under the name returned by Fn(..., False), and the second pass
            ' looks it up by the enum name. Both must name the same column of currentResults.
            Field_NumberPlanGUID = objSetMainToDirectoryLine.Fn(Unique.CAIRS.Common.Schema.View.SetMainToDirectoryLine.Fields.NumberPlanMainGUID, False)
            For Each row As DataRow In DirectoryLineFilterByNumberList.Rows
                ' A kept row with a null NumberPlanMainGUID throws here. Duplicate GUIDs may be
                ' collected, but they only repeat Contains hits.
                NumberPlanGUID.Add(CType(row.Item(Field_NumberPlanGUID), System.Guid))
            Next
            Dim NumberPlanFilterByNumberList As DataTable = Me.FilterDTbyList_CAIRS(currentResults, NumberPlanGUID, CType(Unique.CAIRS.Common.Schema.View.SetMainToDirectoryLine.Fields.NumberPlanMainGUID, Unique.CAIRS.Common.Schema.View.SetMainToDirectoryLine.Fields).ToString)
            Return NumberPlanFilterByNumberList
        End Function

        ''' <summary>
        ''' Clone copies only the schema, so the result starts empty with the same columns.
        ''' Columns(fieldName) returns Nothing for an unknown name, and reading Ordinal then throws.
        ''' Rows with a null key are skipped, and each Contains call scans listGUID, so the cost
        ''' grows with rows times list length.
        ''' </summary>
        Private Function FilterDTbyList_CAIRS(ByVal dtNeedToFilter As DataTable, ByVal listGUID As List(Of Guid), ByVal fieldName As String) As DataTable
            Dim filterNotFoundDt As DataTable = dtNeedToFilter.Clone
            Dim iCol As Integer = filterNotFoundDt.Columns(fieldName).Ordinal
            Dim valueGuid As Guid
            For Each row As DataRow In dtNeedToFilter.Rows
                If row.Item(iCol) Is DBNull.Value Then Continue For
                valueGuid = CType(row.Item(iCol), System.Guid)
                If listGUID.Contains(valueGuid) = True Then
                    ' When filtering on NumberPlanListingGUID, a listed row is kept only if its
                    ' LineDefinitionGUID is null, which means it has no line definition yet.
                    ' Filtering on any other field keeps every listed row.
                    If fieldName = CType(Unique.CAIRS.Common.Schema.DirectoryLine.Fields.NumberPlanListingGUID, Unique.CAIRS.Common.Schema.DirectoryLine.Fields).ToString Then
                        If row.Item(CType(Unique.CAIRS.Common.Schema.DirectoryLine.Fields.LineDefinitionGUID, Unique.CAIRS.Common.Schema.DirectoryLine.Fields).ToString) Is DBNull.Value = True Then
                            ' ItemArray copies the values into a new row of the clone; the source
                            ' row is never moved.
                            filterNotFoundDt.Rows.Add(row.ItemArray)
                        End If
                    Else
                        filterNotFoundDt.Rows.Add(row.ItemArray)
                    End If
                End If
            Next
            ' AcceptChanges marks the copied rows Unchanged, so the filtered table does not show
            ' them as pending additions.
            filterNotFoundDt.AcceptChanges()
            Return filterNotFoundDt
        End Function

        Private Function FilterReportResults(ByVal drSwitchReportData As DataRow, ByVal dumpRange As String) As Boolean
            ' A DBNull STNO becomes "" through ToString and is handled as an empty set number.
            Dim strHiPathNumber As String = drSwitchReportData.Item(Unique.CAIRS.Common.Schema.Utility.SwitchReportFields.HiPath.ConfiguredSet.STNO.ToString).ToString
            Dim strBegin As String = ""
            Dim strEnd As String = ""
            ' Range bounds and the set number are converted with CInt, so they must all be
            ' numeric. For "1000&&1999", a set "1500" passes and "2000" fails. Without "&&", or
            ' with an empty end part, the set must equal the start text exactly. An empty set
            ' never falls within a range.
            Dim intKey As Integer = InStr(dumpRange, "&&")
            ' The empty-end test comes before the empty-set test, so "1000&&" compares text
            ' exactly and never reaches CInt.
            Dim flgResult As Boolean = False
            If intKey > 0 Then
                strBegin = Left(dumpRange, intKey - 1)
                strEnd = Mid(dumpRange, intKey + 2)
                If strEnd = "" Then Return strHiPathNumber = strBegin
                If strHiPathNumber = "" Then Return flgResult
                If CInt(strHiPathNumber) < CInt(strBegin) Then Return flgResult
                If CInt(strHiPathNumber) > CInt(strEnd) Then Return flgResult
                flgResult = True
            Else
                If strHiPathNumber = dumpRange Then
                    flgResult = True
                End If
            End If
            Return flgResult
        End Function

        ''' <summary>
        ''' Reports major progress step 5 to the sync log; overrides can add their own finishing
        ''' work.
        ''' </summary>
        Protected Overridable Sub AfterComparison(ByVal isFullSync As Boolean)
            CESSwitchSyncHelper.UpdateMajorProgress(SyncArgs.SyncLogGuid, 5, "Finalizing Comparison Process", SyncArgs.Performance)
        End Sub
        ''' <summary>
        ''' A hook for narrowing the row filter used to find a matching current row. The base
        ''' returns the filter unchanged, and ComparisonPortDetail narrows it by directory number.
        ''' </summary>
        Protected Overridable Function PortSyncBRI(ByVal filter As String, ByVal currentDataView As DataView, ByVal matchRow As DataRowView) As String
            Return filter
        End Function

        ''' <summary>
        ''' Fills one internal column of the results row for one association. If externalName is a
        ''' column of the report row, the trimmed text is copied. If it is an expression, the
        ''' evaluated value is used. Otherwise the association's DefaultValue is written. Only the
        ''' first two cases add the column to InternalColumnsToCompare, so a defaulted column is not
        ''' registered for comparison by this call.
        ''' </summary>
        Protected Overridable Sub InsertValueIntoRow(ByVal reportRow As DataRow, ByVal ReportResultsRow As DataRow, ByVal syncData As SyncComparisonData, ByVal internalName As String, ByVal externalName As String, ByVal association As DataRow, ByVal prefetchData As Object)

            ' The Finally block stops the timer even when a lookup throws, and the start and stop
            ' labels must match exactly for the timing to pair up.
            SyncArgs.Performance.StartTimer("Build Switch Comparison Table - Update Associated Values - Insert Value")
            Try
                If reportRow.Table.Columns.Contains(externalName) Then
                    If (syncData.InternalColumnsToCompare.Contains(internalName) = False) Then
                        syncData.InternalColumnsToCompare.Add(internalName)
                    End If
                    ' A DBNull report cell becomes "" through ToString, so a missing value is
                    ' compared as an empty string.
                    ReportResultsRow.Item(internalName) = reportRow.Item(externalName).ToString.Trim
                ElseIf Me.ContainsExpression(externalName) Then
                    If (syncData.InternalColumnsToCompare.Contains(internalName) = False) Then
                        syncData.InternalColumnsToCompare.Add(internalName)
                    End If
                    ReportResultsRow.Item(internalName) = Me.GetValueFromExpression(reportRow, externalName)
                Else
                    Dim DefaultValue As Object = association.Item(CType(Unique.CAIRS.Common.Schema.SwitchSyncFieldAssociation.Fields.DefaultValue, Unique.CAIRS.Common.Schema.SwitchSyncFieldAssociation.Fields).ToString)
                    ReportResultsRow.Item(internalName) = DefaultValue
                End If
            Finally
                SyncArgs.Performance.StopTimer("Build Switch Comparison Table - Update Associated Values - Insert Value")
            End Try
        End Sub
        ''' <summary>
        ''' Loads all associations of SyncArgs.SyncProjectGuid that have either a DefaultValue or an
        ''' ExternalColumnName. Rows with both null are left out, so every returned row has
        ''' something to write.
        ''' </summary>
        Private Function GetSyncAssocationTable() As DataTable
            Dim cmdBuilder As New DAOHelper.DAOCommandBuilder(BaseDaoHelper)
            Dim objSwitchSyncFieldAssociation As New Unique.CAIRS.Common.Schema.SwitchSyncFieldAssociation

            cmdBuilder.AddRawSQLText("SELECT * FROM " & objSwitchSyncFieldAssociation.TableName & " WHERE ")
            cmdBuilder.AddSQLExpression(objSwitchSyncFieldAssociation.Fn(Unique.CAIRS.Common.Schema.SwitchSyncFieldAssociation.Fields.SwitchSyncProjectGuid, False), "=", SyncArgs.SyncProjectGuid, DbType.Guid)
            ' The parentheses keep the OR inside the AND with the project filter. Without them,
            ' any row with a non-null ExternalColumnName would match regardless of project.
            cmdBuilder.AddRawSQLText(" and " & "(" & CType(Unique.CAIRS.Common.Schema.SwitchSyncFieldAssociation.Fields.DefaultValue, Unique.CAIRS.Common.Schema.SwitchSyncFieldAssociation.Fields).ToString & " is not null or " & CType(Unique.CAIRS.Common.Schema.SwitchSyncFieldAssociation.Fields.ExternalColumnName, Unique.CAIRS.Common.Schema.SwitchSyncFieldAssociation.Fields).ToString & " is not null)")
            Dim dt As DataTable = Nothing
            DataTableLoader.FillTable(dt, BaseDaoHelper, cmdBuilder.BuildDbCommand(True))
            Return dt
        End Function

        ''' <summary>
        ''' Releases the three objects this instance owns. After this, BaseDaoHelper can no longer
        ''' be used for the queries above.
        ''' </summary>
        Protected Overrides Sub DoDispose()
            DisposeExistingObject(Me.Associations)
            DisposeExistingObject(BaseDaoHelper)
            DisposeExistingObject(ReportResults)
        End Sub

#End Region
    End Class

#End Region

#Region "Nested type: ComparisonHuntGroupMember"

    ''' <summary>
    ''' Compares hunt group members across all hunt groups of the switch and resolves report hunt
    ''' group numbers and member numbers to GUIDs. It creates a missing hunt group during the
    ''' comparison when its primary line can be found.
    ''' </summary>
    Friend Class ComparisonHuntGroupMember
        Inherits ComparisonBase

        ''' <summary>
        ''' Maps a hunt group number to its GUID. A Guid.Empty value marks a number whose hunt group
        ''' could not be created, so later rows are flagged without another lookup.
        ''' </summary>
        Private m_huntGroup As Hashtable
        Private m_memberCol As String
        Private m_memberRow As DataRow
        Private m_positionCol As String

#Region "Properties"

        Public Property HuntGroups() As Hashtable
            Get
                Return m_huntGroup
            End Get
            Private Set(ByVal value As Hashtable)
                m_huntGroup = value
            End Set
        End Property
        ''' <summary>
        ''' Names the report column that holds the member's directory number. It stays Nothing when
        ''' the association has no external column, and VB treats Nothing as equal to "", so that
        ''' case also takes the expression path.
        ''' </summary>
        Public Property MemberColumn() As String
            Get
                Return m_memberCol
            End Get
            Private Set(ByVal value As String)
                m_memberCol = value
            End Set
        End Property
        ''' <summary>
        ''' The DirectoryLineGUID association row; its ExternalColumnName is evaluated as an
        ''' expression when MemberColumn is "".
        ''' </summary>
        Public Property MemberRow() As DataRow
            Get
                Return m_memberRow
            End Get
            Private Set(ByVal value As DataRow)
                m_memberRow = value
            End Set
        End Property
        ''' <summary>
        ''' Holds the report column mapped to Position, and stays Nothing when that association has
        ''' no external column.
        ''' </summary>
        Public Property PositionColumn() As String
            Get
                Return m_positionCol
            End Get
            Private Set(ByVal value As String)
                m_positionCol = value
            End Set
        End Property

#End Region

#Region "CONSTRUCTOR"

        Public Sub New(ByVal schemaObj As IClsDataDefinition, ByVal args As SwitchSyncArgs, ByVal msSyncAction As String)
            MyBase.New(schemaObj, args, msSyncAction)
        End Sub

#End Region

#Region "IMPLEMENTED ABSTRACT METHODS"

        ''' <summary>
        ''' Adds the member table's own key to the standard ignore list, so key values do not take
        ''' part in the column comparison.
        ''' </summary>
        Protected Overrides Function GetColumnsToIgnore() As Specialized.StringCollection
            Const HuntGroupMemberPrimaryKey As String = "SwitchHuntGroupMemberGUID"

            Dim retVal As StringCollection = GetStandardColumnsToIgnore()
            retVal.AddRange(New String() {HuntGroupMemberPrimaryKey})
            Return retVal
        End Function

        ''' <summary>
        ''' Builds an empty table with the SwitchHuntGroupMember schema and merges in the members of
        ''' every hunt group in HuntGroups. The switch scope therefore comes from HuntGroups rather
        ''' than the switchGuid argument. Merge matches rows by primary key when the schema defines
        ''' one and appends them otherwise.
        ''' </summary>
        Protected Overrides Function GetCurrentResults(ByVal switchGuid As Guid) As DataTable
            Dim Rtn As DataTable

            Rtn = Unique.CAIRS.Common.Schema.Helpers.Utility.GetDataTableFromSchema(New Unique.CAIRS.Common.Schema.SwitchHuntGroupMember, False, False)
            For Each dicInfo As DictionaryEntry In HuntGroups
                Dim huntgroupMember As New HuntGroupMember
                Dim dtTemp As DataTable
                ' Each HuntGroups value must be a Guid, or the CType throws.
                dtTemp = huntgroupMember.DoListByGroup(CType(dicInfo.Value, System.Guid))
                Rtn.Merge(dtTemp)
            Next

            Return Rtn

        End Function

        ''' <summary>
        ''' A member is matched on its directory line together with its position, so the same line
        ''' at two positions counts as two members.
        ''' </summary>
        Protected Overrides Function GetFilterFields() As FilterFields
            Return FilterFields.NewFilter({Unique.CAIRS.Common.Schema.SwitchHuntGroupMember.Fields.DirectoryLineGUID.ToString, Unique.CAIRS.Common.Schema.SwitchHuntGroupMember.Fields.Position.ToString})
        End Function

#End Region

#Region " Overrides base class method  "

        Protected Overrides Sub BeforeBeginCompare()
            Dim obj As New HuntGroup
            ' HuntGroups must be filled here before GetCurrentResults enumerates it; a For Each
            ' over Nothing would throw.
            HuntGroups = obj.HuntGroupsBySwitch(SyncArgs.SwitchGuid, SyncArgs.UserPrivileges)

            'Lookup the column used to specify the hunt group member's position in the hunt group
            Dim drHuntGroupPosition As DataRow = Associations.Select(CType(Unique.CAIRS.Common.Schema.SwitchSyncFieldAssociation.Fields.InternalColumnName, Unique.CAIRS.Common.Schema.SwitchSyncFieldAssociation.Fields).ToString & " = '" & CType(Unique.CAIRS.Common.Schema.SwitchHuntGroupMember.Fields.Position, Unique.CAIRS.Common.Schema.SwitchHuntGroupMember.Fields).ToString & "'")(0)
            If drHuntGroupPosition(CType(Unique.CAIRS.Common.Schema.SwitchSyncFieldAssociation.Fields.ExternalColumnName, Unique.CAIRS.Common.Schema.SwitchSyncFieldAssociation.Fields).ToString) IsNot DBNull.Value Then
                PositionColumn = drHuntGroupPosition(CType(Unique.CAIRS.Common.Schema.SwitchSyncFieldAssociation.Fields.ExternalColumnName, Unique.CAIRS.Common.Schema.SwitchSyncFieldAssociation.Fields).ToString).ToString
            End If

            ' An association row for DirectoryLineGUID must exist for the same reason.
            ' MemberColumn "" marks the ExternalColumnName as an expression, to be evaluated per row rather
            ' than read as a column.
            Me.MemberRow = Associations.Select(CType(Unique.CAIRS.Common.Schema.SwitchSyncFieldAssociation.Fields.InternalColumnName, Unique.CAIRS.Common.Schema.SwitchSyncFieldAssociation.Fields).ToString & " = '" & CType(Unique.CAIRS.Common.Schema.SwitchHuntGroupMember.Fields.DirectoryLineGUID, Unique.CAIRS.Common.Schema.SwitchHuntGroupMember.Fields).ToString & "'")(0)
            If MemberRow(CType(Unique.CAIRS.Common.Schema.SwitchSyncFieldAssociation.Fields.ExternalColumnName, Unique.CAIRS.Common.Schema.SwitchSyncFieldAssociation.Fields).ToString) IsNot DBNull.Value Then
                ' Deciding this once per comparison lets InsertValueIntoRow choose between a
                ' column read and an expression evaluation for each row without repeating the
                ' test.
                If Me.ContainsExpression(CType(MemberRow(CType(Unique.CAIRS.Common.Schema.SwitchSyncFieldAssociation.Fields.ExternalColumnName, Unique.CAIRS.Common.Schema.SwitchSyncFieldAssociation.Fields).ToString), String)) Then
                    Me.MemberColumn = ""
                Else
                    Me.MemberColumn = CType(MemberRow(CType(Unique.CAIRS.Common.Schema.SwitchSyncFieldAssociation.Fields.ExternalColumnName, Unique.CAIRS.Common.Schema.SwitchSyncFieldAssociation.Fields).ToString), String)
                End If
            End If
        End Sub

        ''' <summary>
        ''' The hunt group column resolves or creates the group, and the member column resolves the
        ''' directory line. Every other column falls through to the base mapping. Only the hunt
        ''' group branch registers its column in InternalColumnsToCompare.
        ''' </summary>
        Protected Overrides Sub InsertValueIntoRow(ByVal reportRow As DataRow, ByVal reportResultsRow As DataRow, ByVal syncData As SyncComparisonData, ByVal internalName As String, ByVal externalName As String, ByVal association As DataRow, ByVal prefetchData As Object)
            If internalName = CType(Unique.CAIRS.Common.Schema.SwitchHuntGroupMember.Fields.DirectoryHuntGroupGUID, Unique.CAIRS.Common.Schema.SwitchHuntGroupMember.Fields).ToString Then
                'Need to special case the hunt group GUIDs because we need to build up some information ahead of time.
                'Lookup the hunt group by the hunt group number
                If syncData.InternalColumnsToCompare.Contains(internalName) = False Then
                    syncData.InternalColumnsToCompare.Add(internalName)
                End If
                ' The hunt group number always comes through GetValueFromExpression, even when the
                ' ExternalColumnName is a plain column.
                Dim huntGroupNumber As String = Me.GetValueFromExpression(reportRow, externalName)

                Dim huntGroupGuid As Guid
                ' Hashtable.Contains tests the key, so this matches on the hunt group number as
                ' text.
                If Me.HuntGroups.Contains(huntGroupNumber) Then
                    huntGroupGuid = CType(Me.HuntGroups(huntGroupNumber), Guid)

                    ' A cached Guid.Empty means an earlier row for this number failed to find its
                    ' primary line, so this row is flagged with the number too.
                    If huntGroupGuid = Guid.Empty Then
                        Me.PopulateStatusFieldWithMissingFieldInfo(reportResultsRow, huntGroupNumber, internalName)
                    End If
                Else
                    'Hunt group doesn't exist yet, we need to create it.

                    'Generate a new GUID for the hunt group
                    huntGroupGuid = Guid.NewGuid

                    ' The new GUID is assigned before the insert so the same value can be written
                    ' to the report row and cached. The one-row SwitchHuntGroup table carries the
                    ' GUID, switch, number and primary line to the insert request.
                    Dim dt As DataTable = Unique.CAIRS.Common.Schema.Helpers.Utility.GetDataTableFromSchema(New Unique.CAIRS.Common.Schema.SwitchHuntGroup, False, False)
                    Dim newRow As DataRow = dt.NewRow

                    newRow.Item("GUID") = huntGroupGuid
                    newRow.Item("SwitchGUID") = SyncArgs.SwitchGuid
                    newRow.Item(CType(Unique.CAIRS.Common.Schema.SwitchHuntGroup.Fields.HuntGroupNumber, Unique.CAIRS.Common.Schema.SwitchHuntGroup.Fields).ToString) = huntGroupNumber

                    'Lookup the primary hunt group member associated with this hunt group
                    Dim directoryNumber As String

                    ' The primary line is taken from this same report row's member value, so the
                    ' first row seen for a new hunt group number decides the group's primary
                    ' directory line.
                    If Me.MemberColumn = "" Then
                        directoryNumber = Me.GetValueFromExpression(reportRow, Me.MemberRow(CType(Unique.CAIRS.Common.Schema.SwitchSyncFieldAssociation.Fields.ExternalColumnName, Unique.CAIRS.Common.Schema.SwitchSyncFieldAssociation.Fields).ToString).ToString)
                    Else
                        directoryNumber = reportRow(Me.MemberColumn).ToString
                    End If
                    ' Returns Guid.Empty when no directory number on this switch matches, which
                    ' stops the group from being created.
                    Dim DirectoryLineGuid As Guid = Me.GetDirectoryLineGUIDByNumber(directoryNumber, Me.SyncArgs.SwitchGuid)
                    If DirectoryLineGuid = Guid.Empty Then
                        'Primary member didn't match.  Just flag the entire row.
                        Me.PopulateStatusFieldWithMissingFieldInfo(reportResultsRow, directoryNumber, internalName)
                        ' The number is cached with Guid.Empty so later rows for the same hunt
                        ' group number are flagged by the Guid.Empty check above, without another
                        ' lookup or insert. This row receives Guid.Empty as well, since no hunt
                        ' group row was inserted for it.
                        Me.HuntGroups.Add(huntGroupNumber, Guid.Empty)
                        reportResultsRow(internalName) = Guid.Empty
                        Exit Sub
                    End If

                    newRow.Item(CType(Unique.CAIRS.Common.Schema.SwitchHuntGroup.Fields.PrimaryDirectoryLineGUID, Unique.CAIRS.Common.Schema.SwitchHuntGroup.Fields).ToString) = DirectoryLineGuid
                    ' The row is added only after the primary line is known, so no hunt group is
                    ' inserted without a PrimaryDirectoryLineGUID.
                    dt.Rows.Add(newRow)

                    'Create the hunt group.
                    Dim ds As New DataSet
                    ' The insert request expects the table inside a DataSet stored under the
                    ' "DataSet" key of a "HuntGroup.INSERT" ModelState.
                    ds.Tables.Add(dt)

                    Dim ms As New ModelState("HuntGroup.INSERT")
                    ms.HashTable.Add("DataSet", ds)

                    Dim huntGroupObj As New HuntGroup
                    ' The number is cached only after ProcessRequest returns, so if the insert
                    ' throws, a later row with the same number tries the lookup and insert again.
                    huntGroupObj.ProcessRequest(ms, Me.SyncArgs.UserPrivileges)

                    'Add the new hunt group to the list of known hunt groups for this switch
                    Me.HuntGroups.Add(huntGroupNumber, huntGroupGuid)
                End If

                ' Rows for a number cached as Guid.Empty also receive Guid.Empty here, after being
                ' flagged.
                reportResultsRow(internalName) = huntGroupGuid
            ElseIf internalName = CType(Unique.CAIRS.Common.Schema.SwitchHuntGroupMember.Fields.DirectoryLineGUID, Unique.CAIRS.Common.Schema.SwitchHuntGroupMember.Fields).ToString Then
                Dim strMember As String
                If Me.MemberColumn = "" Then
                    strMember = Me.GetValueFromExpression(reportRow, Me.MemberRow(CType(Unique.CAIRS.Common.Schema.SwitchSyncFieldAssociation.Fields.ExternalColumnName, Unique.CAIRS.Common.Schema.SwitchSyncFieldAssociation.Fields).ToString).ToString)
                Else
                    strMember = reportRow(Me.MemberColumn).ToString
                End If
                ' An unmatched member number is flagged in the status field, but the row is still
                ' written with Guid.Empty.
                Dim DirectoryLineGuid As Guid = Me.GetDirectoryLineGUIDByNumber(strMember, Me.SyncArgs.SwitchGuid)
                If DirectoryLineGuid = Guid.Empty Then
                    Me.PopulateStatusFieldWithMissingFieldInfo(reportResultsRow, strMember, internalName)
                End If
                reportResultsRow(internalName) = DirectoryLineGuid
            Else
                MyBase.InsertValueIntoRow(reportRow, reportResultsRow, syncData, internalName, externalName, association, prefetchData)
            End If
        End Sub

        ''' <summary>
        ''' Looks up a directory line GUID by directory number on one switch. ExecuteScalar returns
        ''' the first column of the first row: Nothing when no row matches and DBNull when the value
        ''' is null, and both become Guid.Empty. With several matches, whichever row the database
        ''' returns first wins.
        ''' </summary>
        Private Function GetDirectoryLineGUIDByNumber(ByVal number As String, ByVal switchGuid As Guid) As Guid
            Dim cmdBuilder As New DAOHelper.DAOCommandBuilder(BaseDaoHelper)
            Dim objDirectoryNumberBySwitch As New Unique.CAIRS.Common.Schema.View.DirectoryNumberBySwitch

            cmdBuilder.AddRawSQLText("SELECT " + objDirectoryNumberBySwitch.Fn(Unique.CAIRS.Common.Schema.View.DirectoryNumberBySwitch.Fields.DirectoryLineGUID, False) + " FROM " + objDirectoryNumberBySwitch.ViewName)
            cmdBuilder.AddRawSQLText(" WHERE ")
            If System.Text.RegularExpressions.Regex.IsMatch(number, "\w{4}\s\s?\d{2}\s\d\s\d{2}\s\d{2}") Then
                cmdBuilder.AddSQLExpression(objDirectoryNumberBySwitch.Fn(Unique.CAIRS.Common.Schema.View.DirectoryNumberBySwitch.Fields.Directory_Number, False), "=", number, DbType.String)
            Else
                cmdBuilder.AddSQLExpression(objDirectoryNumberBySwitch.Fn(Unique.CAIRS.Common.Schema.View.DirectoryNumberBySwitch.Fields.Directory_Number, False), "=", number, DbType.String)
            End If
            cmdBuilder.AddRawSQLText(" AND ")
            cmdBuilder.AddSQLExpression(objDirectoryNumberBySwitch.Fn(Unique.CAIRS.Common.Schema.View.DirectoryNumberBySwitch.Fields.SwitchGUID, False), "=", switchGuid, DbType.Guid)

            Dim obj As Object = BaseDaoHelper.DB.ExecuteScalar(cmdBuilder.BuildDbCommand(True))

            If obj Is Nothing OrElse obj Is DBNull.Value Then
                Return Guid.Empty
            End If

            Return CType(obj, Guid)
        End Function

#End Region

    End Class

#End Region

#Region "Nested type: ComparisonNumberPlanMain"

    ''' <summary>
    ''' Compares the number plan mains linked to the switch, matching report rows to stored rows by
    ''' NumberLabel.
    ''' </summary>
    Public Class ComparisonNumberPlanMain
        Inherits ComparisonBase

#Region "CONSTRUCTOR"

        Public Sub New(ByVal schemaObj As IClsDataDefinition, ByVal args As SwitchSyncArgs, ByVal msSyncAction As String)
            MyBase.New(schemaObj, args, msSyncAction)
        End Sub

#End Region

#Region "IMPLEMENTED ABSTRACT METHODS"

        Protected Overrides Function GetColumnsToIgnore() As Specialized.StringCollection
            ' The main table's key is ignored, so only the mapped data columns are compared.
            Const NumberPlanMainPrimaryKey As String = "NumberPlanMainGUID"

            Dim retVal As StringCollection = GetStandardColumnsToIgnore()
            retVal.AddRange(New String() {NumberPlanMainPrimaryKey})
            Return retVal
        End Function

        Protected Overrides Function GetCurrentResults(ByVal switchGuid As Guid) As DataTable
            Dim cmdBuilder As New DAOHelper.DAOCommandBuilder(BaseDaoHelper)

            'The number plan main table doesn't have a switch GUID in it,
            'it's connected to a switch through the number plan switch association table.
            cmdBuilder.AddRawSQLText("SELECT NumberPlanMain.* FROM NumberPlanMain INNER JOIN ")
            ' The GUID, NumberPlanGUID and SwitchGUID names are written unqualified, so each must
            ' belong to only one of the two joined tables. A main linked to the switch more than
            ' once would appear once per association row.
            cmdBuilder.AddRawSQLText("NumberPlanSwitchAssociation ON " & CType(Unique.CAIRS.Common.Schema.NumberPlanMain.Fields.GUID, Unique.CAIRS.Common.Schema.NumberPlanMain.Fields).ToString + " = ")
            cmdBuilder.AddRawSQLText(CType(Unique.CAIRS.Common.Schema.NumberPlanSwitchAssociation.Fields.NumberPlanGUID, Unique.CAIRS.Common.Schema.NumberPlanSwitchAssociation.Fields).ToString & " WHERE ")
            cmdBuilder.AddSQLExpression("SwitchGUID", "=", switchGuid, DbType.Guid)

            Dim currentResults As DataTable = Nothing
            DataTableLoader.FillTable(currentResults, BaseDaoHelper, cmdBuilder.BuildDbCommand(True))

            Return currentResults
        End Function

        Protected Overrides Function GetFilterFields() As FilterFields
            ' Report rows are matched to current mains on NumberLabel alone.
            Return FilterFields.NewFilter({CType(Unique.CAIRS.Common.Schema.NumberPlanMain.Fields.NumberLabel, Unique.CAIRS.Common.Schema.NumberPlanMain.Fields).ToString})
        End Function

#End Region

    End Class

#End Region

#Region "Nested type: ComparisonPortDetail"

    Partial Public Class ComparisonPortDetail
        Inherits ComparisonBase

#Region "Variables"

#End Region

#Region "CONSTRUCTOR"

        ''' <summary>
        ''' Port groups are loaded later by BeforeBeginCompare, not here.
        ''' </summary>
        Public Sub New(ByVal schemaObj As IClsDataDefinition, ByVal args As SwitchSyncArgs, ByVal msSyncAction As String)
            MyBase.New(schemaObj, args, msSyncAction)
        End Sub

#End Region

#Region "IMPLEMENTED ABSTRACT METHODS"

        Protected Overrides Function GetColumnsToIgnore() As Specialized.StringCollection
            Const PortDetailPrimaryKey As String = "PortDetailGUID"
            Dim retVal As StringCollection = GetStandardColumnsToIgnore()
            retVal.AddRange(New String() {PortDetailPrimaryKey})

            Return retVal
        End Function

        ''' <summary>
        ''' Merges the ports of each group in PortGroups that DoRealListByGroupAndSyncYes returns
        ''' into a table with the PortDetail schema. PortGroups must already be filled by
        ''' BeforeBeginCompare.
        ''' </summary>
        Protected Overrides Function GetCurrentResults(ByVal switchGuid As Guid) As DataTable
            Dim Rtn As DataTable

            Rtn = Unique.CAIRS.Common.Schema.Helpers.Utility.GetDataTableFromSchema(New Unique.CAIRS.Common.Schema.PortDetail, False, False)
            For Each dicInfo As DictionaryEntry In PortGroups
                Dim oPortDetail As New PortDetail
                Dim dtTemp As DataTable
                dtTemp = oPortDetail.DoRealListByGroupAndSyncYes(CType(dicInfo.Value, System.Guid))
                Rtn.Merge(dtTemp)
            Next

            Return Rtn
        End Function

        Protected Overrides Function GetFilterFields() As FilterFields
            ' Report rows are matched to current ports on DisplayPortNumber.
            Return FilterFields.NewFilter({Unique.CAIRS.Common.Schema.PortDetail.Fields.DisplayPortNumber.ToString})
        End Function

#End Region

#Region " Overrides base class method  "

        ''' <summary>
        ''' Builds a row filter on the port number only; portGUID is not part of it. Port "0-1-5"
        ''' gives DisplayPortNumber='0-1-5'.
        ''' </summary>
        Protected Overrides Function GetFilter(ByVal dataViewRow As DataRowView, ByVal portGUID As Guid) As String
            Dim strPortNumber As String = Unique.CAIRS.Common.Schema.PortDetail.Fields.DisplayPortNumber.ToString
            Return strPortNumber & "='" & dataViewRow.Item(strPortNumber).ToString & "'"
        End Function

        ''' <summary>
        ''' A report row with an AssociatedPrimaryDN is matched through row-filter matching, and one
        ''' without a DN uses the base matching. A DBNull DN becomes "" and counts as no DN.
        ''' </summary>
        Protected Overrides Function FindMatchingRows(ByVal dataViewToFilter As DataView, ByVal matchRow As DataRowView, ByVal xxPortGUID As Guid) As DataRowView()
            Dim strDirectoryNumber As String = Unique.CAIRS.Common.Schema.PortDetail.Fields.AssociatedPrimaryDN.ToString
            If String.IsNullOrEmpty(matchRow(strDirectoryNumber).ToString) = False Then
                Return FindMatchingRowsUsingRowFilter(dataViewToFilter, matchRow, xxPortGUID)
            End If

            Return MyBase.FindMatchingRows(dataViewToFilter, matchRow, xxPortGUID)
        End Function

        ''' <summary>
        ''' When the report row has a DN, the filter becomes port and DN together, for example
        ''' DisplayPortNumber='0-1-5' AND AssociatedPrimaryDN='4100'. Setting RowFilter leaves
        ''' currentDataView filtered after the call returns.
        ''' </summary>
        Protected Overrides Function PortSyncBRI(ByVal filter As String, ByVal currentDataView As DataView, ByVal matchRow As DataRowView) As String
            Dim strPortNumber As String = Unique.CAIRS.Common.Schema.PortDetail.Fields.DisplayPortNumber.ToString
            Dim strDirectoryNumber As String = Unique.CAIRS.Common.Schema.PortDetail.Fields.AssociatedPrimaryDN.ToString
            If String.IsNullOrEmpty(matchRow(strDirectoryNumber).ToString) = False Then
                Dim strMatchFilter As New StringBuilder

                strMatchFilter.Append(strPortNumber & "='" & matchRow(strPortNumber).ToString & "'")
                strMatchFilter.Append(" AND ")
                strMatchFilter.Append(strDirectoryNumber & "='" & matchRow(strDirectoryNumber).ToString & "'")

                currentDataView.RowFilter = strMatchFilter.ToString
                ' No current port has this port and DN pair. Only a DN of exactly "A" falls back
                ' to the port-only filter; any other DN keeps the narrowed filter even though it
                ' matches nothing.
                If currentDataView.Count = 0 Then
                    'This port is assigned to a DN.  But we have no record of that DN on the switch, 
                    'so we'll let a duplicate port be imported without a DN.

                    'Not necessary do this when current row is used to in port group/port form
                    If matchRow(strDirectoryNumber).ToString = "A" Then
                        Return filter
                    End If

                End If

                Return strMatchFilter.ToString
            End If

            Return filter
        End Function

        Protected Overrides Sub BeforeBeginCompare()
            Dim dictPortGroup As Hashtable = PortGroup.ListPortGroupsBySwitch(SyncArgs.SwitchGuid, BaseDaoHelper)
            ' PortGroups is read through BaseDaoHelper, so it reflects the same database
            ' connection as the later queries.
            PortGroups = dictPortGroup
        End Sub

        ''' <summary>
        ''' Fills ServiceType with value 0 of MultiModeServiceType, and IsLocked and InventoryItem
        ''' with False, when they are null or Nothing. The base then decides whether the row is
        ''' added.
        ''' </summary>
        Protected Overrides Function BeforeAddRow(ByVal ReportResultsRow As DataRow, ByVal reportResultView As DataView, ByVal reportDataRow As DataRow) As Boolean
            With ReportResultsRow
                'This is to prevent null value for these columns that have not allowed nulls on them.
                If .Item(Unique.CAIRS.Common.Schema.PortDetail.Fields.ServiceType.ToString) Is DBNull.Value OrElse .Item(Unique.CAIRS.Common.Schema.PortDetail.Fields.ServiceType.ToString) Is Nothing Then .Item(Unique.CAIRS.Common.Schema.PortDetail.Fields.ServiceType.ToString) = CType(0, Unique.CAIRS.Common.Schema.PortDetail.MultiModeServiceType)
                If .Item(Unique.CAIRS.Common.Schema.PortDetail.Fields.IsLocked.ToString) Is DBNull.Value OrElse .Item(Unique.CAIRS.Common.Schema.PortDetail.Fields.IsLocked.ToString) Is Nothing Then .Item(Unique.CAIRS.Common.Schema.PortDetail.Fields.IsLocked.ToString) = False
                If .Item(Unique.CAIRS.Common.Schema.PortDetail.Fields.InventoryItem.ToString) Is DBNull.Value OrElse .Item(Unique.CAIRS.Common.Schema.PortDetail.Fields.InventoryItem.ToString) Is Nothing Then .Item(Unique.CAIRS.Common.Schema.PortDetail.Fields.InventoryItem.ToString) = False
            End With
            Return MyBase.BeforeAddRow(ReportResultsRow, reportResultView, reportDataRow)
        End Function

#End Region

    End Class

#End Region


End Class
