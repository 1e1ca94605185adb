' Data access for cross connects (connectivity records). The constructor registers the
' CrossConnect schema, its display keys and the parent field with DAOBase. ManageCustomActionKey
' routes action-key strings to private handlers and passes unknown keys to the base class. Select
' and insert-begin fill one DataSet with the main row plus the terminal, path and import-detail
' tables and their dropdown tables, all read through DAOHelper command builders. The DataSet save
' writes CrossJack and CrossConnect, then CrossTerminal and CrossPath, inside one transaction, by
' syncing the posted view tables onto freshly loaded table rows. Import, repair and
' duplicate-cleanup actions reuse these routines, and nested helper classes carry prepared
' commands, dropdown settings and import columns.
Imports System.Data.Common
Imports System.Text

Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.Utility
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Common.Display.Defaults
Imports Unique.CAIRS.Common.Helpers.Facilities

Imports Unique.CoreBase
Imports Unique.CoreBase.Root

Imports Unique.CoreBase.Root.DAOCore

Imports Unique.Framework.Connectivity
Imports Unique.Framework.Connectivity.Model
Imports Unique.Framework.Connectivity.Data

''' <summary>
''' Several list handlers overwrite the inherited m_settings before calling the base list routine,
''' and DoUpdate and DoSelectByAssignment can replace m_UserPrivs. So the settings and privileges on
''' an instance reflect whichever handler ran last on it.
''' </summary>
Friend Class Connectivity
    Inherits DAOBase

#Region " New "

    ''' <summary>
    ''' GetSettings is Shared because its result is needed as the argument to MyBase.New, where VB
    ''' does not allow instance members to be called.
    ''' </summary>
    Public Sub New()
        MyBase.New(GetSettings)
    End Sub

    Private Shared Function GetSettings() As DAOBaseHelper
        ' Every action key handled in ManageCustomActionKey starts with the same 'Connectivity'
        ' text passed here.
        Dim settings As New DAOBaseHelper(New Common.Actions.Connectivity, "Connectivity")
        settings.SourceSchema = New Schema.CrossConnect
        settings.Displays.InsertUpdate = "Connectivity.InsertUpdate"
        ' CrossConnectEdit.List is allowed as an edit display; DoListEditByBuilding lists with the
        ' matching CrossConnectEdit display class.
        settings.Displays.LstAllowedEditDisplay.Add("CrossConnectEdit.List")
        ' A single DisplayList instance supplies both the list class and the list display key, so
        ' the two cannot drift apart.
        Dim dispListClass As New Display.Keys.Connectivity.DisplayList()
        settings.Displays.ListClass = dispListClass
        settings.Displays.List = dispListClass.DisplayKey
        ' The default parent filter is the list view's AssignmentGUID column. DoListByPath,
        ' DoListByBuilding, DoListByConnectionWithBP and DoListFillPercentage replace it on
        ' m_settings before they list.
        settings.ParentGuidFieldName = dispListClass.SchemaRef.Fn(View.ConnectivityListView.Fields.AssignmentGUID, False)
        ' Selecting a cross connect does not take a record lock.
        settings.SkipRecordLockOnSelect = True
        Return settings
    End Function

#End Region

#Region "Overrides"

    ''' <summary>
    ''' Dispatches on the exact action-key string. Any key not listed, including a misspelled one,
    ''' is handed to DAOBase.ManageCustomActionKey instead of failing here.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)
        Select Case p_modelState.ActionKey
            ' The 'ByConnectionGroup' key is served by DoListByPath, which lists the paths of a
            ' connection.
            Case "Connectivity.LIST.ByConnectionGroup"
                Me.DoListByPath(p_modelState)

            ' Uses the same ByBuilding display as DoListByBuilding, but filters on the connection
            ' GUID instead of the building GUID.
            Case "Connectivity.LIST.ListByConnectionGroupWithBP"
                Me.DoListByConnectionWithBP(p_modelState)

            Case "Connectivity.LIST.ByBuilding"
                Me.DoListByBuilding(p_modelState)

            Case "Connectivity.LIST.EditByBuilding"
                Me.DoListEditByBuilding(p_modelState)

            Case "Connectivity.UPDATE.EditByBuilding"
                Me.DoUpdateEditByBuilding(p_modelState)

            Case "Connectivity.LIST.ByFillPercentage"
                Me.DoListFillPercentage(p_modelState)

            Case "Connectivity.SELECT.ByPath"
                Me.DoSelectByPath(p_modelState)

            Case "Connectivity.SELECT.ByAssignment"
                Me.DoSelectByAssignment(p_modelState)

            ' GETDROPDOWN is filed under UPDATE, yet it only reads: it places one dropdown table
            ' in the model state under 'DataSet'.
            Case "Connectivity.UPDATE.GETDROPDOWN"
                Me.DoGetDropdown(p_modelState)

            Case "Connectivity.UPDATE.GetInBP"
                Me.DoGetInBindingPost(p_modelState)

            Case "Connectivity.DELETE.RemoveDuplicateCrossTerminals"
                Me.DoRemoveDuplicateCrossTerminals(p_modelState)

            Case "Connectivity.LIST.MainWithPort"
                Me.DoListMainWithPort(p_modelState)

            Case "Connectivity.LIST.ListTotalNumberOfPairs"
                Me.DoListTotalNumberOfPairs(p_modelState)

            Case "Connectivity.UPDATE.RepairImportedConnectivity"
                Me.DoRepairImportedConnectivity(p_modelState)

            ' Import is split in two. INSERT.BEGIN.Import hands out an insert template with the
            ' leg columns added, and INSERT.Import turns the filled template into a saved cross
            ' connect.
            Case "Connectivity.INSERT.BEGIN.Import"
                Me.DoImportInsertBegin(p_modelState)

            Case "Connectivity.INSERT.Import"
                Me.DoImportInsert(p_modelState)

            Case "Connectivity.LIST.BuildingsByDistance"
                Me.ListBuildingsByDistance(p_modelState)

            Case "Connectivity.DELETE.ReverseAllCrossConnects"
                Me.ReverseAllCrossConnects(p_modelState)

            Case "Connectivity.DELETE.ReverseSingleCrossConnect"
                Me.ReverseSingleCrossConnect(p_modelState)

            Case "Connectivity.UPDATE.AddMissingTerminalConnection"
                Me.AddMissingTerminalConnection(p_modelState)

            Case "Connectivity.SELECT.ByRelatedRecord"
                Me.DoSelectByRelatedRecord(p_modelState)

            ' Standard keys such as SELECT, INSERT and UPDATE reach this class through the
            ' overridden DoSelect, DoInsert, DoInsertBegin and DoUpdate.
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)

        End Select
    End Sub

#End Region

#Region "User Actions"

    Private Sub AddMissingTerminalConnection(ByVal p_modelState As Utilities.ModelState)

        ' The framework call returns the number of TerminalConnection rows it inserted.
        Dim result As Integer = Framework.Connectivity.StandardActions.AddMissingTerminalConnection(p_modelState)

        ' The same count is returned twice: as the raw ReturnValue and inside the ReturnMessage
        ' text.
        p_modelState.HashTable.Item("ReturnValue") = result
        p_modelState.HashTable.Item("ReturnMessage") = String.Format("Inserted {0} record(s) in TerminalConnection table", result)

    End Sub

    ''' <summary>
    ''' Both reverse handlers pass the whole model state to the framework, which reads its inputs
    ''' from it and writes its outputs back into it.
    ''' </summary>
    Private Sub ReverseAllCrossConnects(ByVal p_modelState As Utilities.ModelState)
        Framework.Connectivity.StandardActions.ReverseAllCrossConnects(p_modelState)
    End Sub

    Private Sub ReverseSingleCrossConnect(ByVal p_modelState As Utilities.ModelState)
        Framework.Connectivity.StandardActions.ReverseSingleCrossConnect(p_modelState)
    End Sub

    Private Sub ListBuildingsByDistance(ByVal p_modelState As Utilities.ModelState)
        ' Loads the native SQL Server types assemblies from the application base directory before
        ' the nearest-building query runs in this process.
        SqlServerTypes.Utilities.LoadNativeAssembliesIfNeeded(AppDomain.CurrentDomain.BaseDirectory)
        ' Missing or unparsable coordinates fall back to zero, so the search then centres on
        ' latitude 0, longitude 0 rather than failing.
        Dim latitude As Decimal = Utilities.ConvHelper.TryDecimal(p_modelState.HashTable("Latitude"), Decimal.Zero)
        Dim longitude As Decimal = Utilities.ConvHelper.TryDecimal(p_modelState.HashTable("Longitude"), Decimal.Zero)
        ' CustomDTOValue carries a Boolean flag for this action. When it is absent or not
        ' parsable, the flag is False.
        Dim limitDistanceToConnectionsWithBuildingPairs As Boolean = Utilities.ConvHelper.TryBoolean(p_modelState.HashTable("CustomDTOValue"), False)

        ' The Decimal coordinates are narrowed to Double for the framework call. For example,
        ' 45.123456 is passed as the nearest Double value.
        Dim returnedDataSet As DataSet = Framework.Connectivity.StandardActions.LoadNearestBuildingList(CType(latitude, Double), CType(longitude, Double), limitDistanceToConnectionsWithBuildingPairs)
        p_modelState.HashTable("DataSet") = returnedDataSet
    End Sub

#End Region

    ''' <summary>
    ''' Turns a related record GUID, found in HashTable('GUID'), into its Assignment GUID through
    ''' the given Assignment field. It overwrites 'GUID' with that value and then selects by
    ''' assignment on a new instance, using the caller's privileges. The original record GUID is not
    ''' written back, so after the call 'GUID' holds the assignment GUID.
    ''' </summary>
    Friend Shared Sub GetConnectivityByRecordInModel(ByVal p_modelState As Utilities.ModelState, ByVal p_userPrivs As Common.Privileges, ByVal fn As Common.Schema.Assignment.Fields)

        Dim recordGuid As Guid = Utilities.GuidHelper.ObjectToGuid(p_modelState.HashTable.Item("GUID"))
        Dim assignGuid As Guid

        Try

            ' fn.ToString gives the Assignment column name that is matched against recordGuid.
            assignGuid = GetAssignmentGuidByRecordGuid(recordGuid, fn.ToString)

            p_modelState.HashTable.Item("GUID") = assignGuid

            Dim dao As New Connectivity

            dao.DoSelectByAssignment(p_modelState, p_userPrivs)

        Catch ex As Exception
            ' Any failure, whether in the lookup or in the select itself, is reported with the
            ' record GUID and the field name, so the message shows which lookup was attempted.
            Throw New Utilities.UniqueException("Error getting connectivity information: " & "Record ID = " & recordGuid.ToString & ", Field Name = " & fn.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Loads the first Assignment row whose column fnRecordGuid equals recordGuid and returns that
    ''' row's GUID. If several assignments point at the same record, the one returned by
    ''' ForceLoadFirst wins.
    ''' </summary>
    Friend Shared Function GetAssignmentGuidByRecordGuid(ByVal recordGuid As Guid, ByVal fnRecordGuid As String) As Guid

        Using dao As New Root.DAOCore.DAODataCommand.StandardLoadByRelatedGuid(Of DTO.Table.Assignment.DTOBasic)
            dao.SearchGuidFieldName = fnRecordGuid
            Dim linkDTO As DTO.Table.Assignment.DTOBasic = dao.ForceLoadFirst(recordGuid)
            Return linkDTO.GUID
        End Using

    End Function

#Region "List"

    ''' <summary>
    ''' Reads the assignment GUID from the HashTable entry named after the view's AssignmentGUID
    ''' field. It returns every matching ConnectionPathAssignmentList row, with all columns, under
    ''' 'DataTable'. No counting happens here: the rows are returned as they are.
    ''' </summary>
    Private Sub DoListTotalNumberOfPairs(ByVal p_modelState As Utilities.ModelState)

        Dim schAssignList As New View.ConnectionPathAssignmentList
        Dim assignmentGUID As Guid
        Dim searchItem As Utilities.Search.Item
        Dim dtTemp As DataTable

        assignmentGUID = Utilities.GuidHelper.ObjectToGuid(p_modelState.HashTable(schAssignList.Fn(View.ConnectionPathAssignmentList.Fields.AssignmentGUID)))
        ' The filter is one equality item on AssignmentGUID, passed with a typed Guid parameter.
        searchItem = New Utilities.Search.Item(schAssignList.Fn(View.ConnectionPathAssignmentList.Fields.AssignmentGUID), "=", assignmentGUID, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None)
        dtTemp = MyBase.DoSelectWithoutDisplay(schAssignList.ViewName, searchItem, True, Nothing, 0, "*", Nothing, False)

        'Get the pair count for this assigment
        p_modelState.HashTable("DataTable") = dtTemp
    End Sub

    Private Sub DoListMainWithPort(ByVal p_modelState As Utilities.ModelState)
        ' The base list with the MainWithPort display fills 'DataSet'. The rest of this method
        ' only adds to that result.
        MyBase.DoList(p_modelState, New Display.Keys.Connectivity.DisplayListMainWithPort, True)

        If p_modelState.HashTable.Contains("DataSet") = True Then
            Dim ds As DataSet = CType(p_modelState.HashTable("DataSet"), DataSet)
            ' Only the first row of the first table is examined. Its assignment supplies
            ' 'PortName' and 'Set_Devices' through two separate scalar queries.
            If Utilities.ADOMod.IsDatasetWithRows(ds) = True Then

                Dim schConnectivityMainWithPort As New View.ConnectivityMainWithPort
                Dim connMain As New Common.Helpers.Facilities.ConnectivityMainWithPort(schConnectivityMainWithPort, Nothing)
                connMain.Table = ds.Tables(0)
                If connMain.SetCurrentRowToFirstRow = True Then
                    ' The IsDBNull test runs first, so the Guid comparison after AndAlso sees a
                    ' real value. Guid.Empty is treated like having no assignment, and then
                    ' neither key is set.
                    If IsDBNull(connMain.AssignmentGUID) = False AndAlso connMain.AssignmentGUID <> Guid.Empty Then
                        Dim portName As String = GetAssignmentPort_GUID(connMain.AssignmentGUID)
                        p_modelState.HashTable("PortName") = portName
                        Dim set_Device As String = GetAssignmentName_GUID(connMain.AssignmentGUID)
                        p_modelState.HashTable("Set_Devices") = set_Device
                    End If
                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' Builds 'SELECT &lt;Port&gt; FROM AssignmentList WHERE GUID = …', with the GUID sent as a
    ''' typed parameter. A missing row (Nothing) and a NULL port both return an empty string.
    ''' </summary>
    Private Function GetAssignmentPort_GUID(ByVal assignmentGUID As Guid) As String
        Dim schAssignmentList As New View.AssignmentList
        Dim dao As New DAOHelper(Nothing, Nothing, Nothing)
        Dim sqlBuilder As New DAOHelper.DAOCommandBuilder(dao)
        sqlBuilder.AddRawSQLText(String.Concat("SELECT ", schAssignmentList.Fn(View.AssignmentList.Fields.Port), " FROM AssignmentList WHERE "))
        sqlBuilder.AddSQLExpression("GUID", "=", assignmentGUID, DbType.Guid)

        Dim result As Object = dao.DB.ExecuteScalar(sqlBuilder.BuildDbCommand(True))
        If result Is DBNull.Value OrElse result Is Nothing Then
            Return ""
        Else
            Return CStr(result)
        End If
    End Function

    ''' <summary>
    ''' Same query shape as GetAssignmentPort_GUID, but reads Item_Number_or_Name. It also returns
    ''' '' when the row is missing or the value is NULL.
    ''' </summary>
    Private Function GetAssignmentName_GUID(ByVal assignmentGUID As Guid) As String
        Dim schAssignmentList As New View.AssignmentList
        Dim dao As New DAOHelper(Nothing, Nothing, Nothing)
        Dim sqlBuilder As New DAOHelper.DAOCommandBuilder(dao)
        sqlBuilder.AddRawSQLText(String.Concat("SELECT ", schAssignmentList.Fn(View.AssignmentList.Fields.Item_Number_or_Name), " FROM AssignmentList WHERE "))
        sqlBuilder.AddSQLExpression("GUID", "=", assignmentGUID, DbType.Guid)

        Dim result As Object = dao.DB.ExecuteScalar(sqlBuilder.BuildDbCommand(True))
        If result Is DBNull.Value OrElse result Is Nothing Then
            Return ""
        Else
            Return CStr(result)
        End If
    End Function

    ''' <summary>
    ''' For each CrossConnect where isConnectivitySameAsImport reports a match, it deletes that
    ''' cross connect's CrossTerminal rows and clears BuildingSiteGUID and BuildingGUID on its
    ''' import details. It then asks the window service to run 'Transfer Imported Cross Connects'
    ''' now. The outcome is reported only through ReturnMessage; nothing is thrown to the caller.
    ''' </summary>
    Private Sub DoRepairImportedConnectivity(ByVal p_modelState As Utilities.ModelState)
        Dim dbCmdNotification As String = ""
        Dim dbCmdError As String = ""
        Dim intTotalAffectedRecords As Integer = 0

        Try
            'get CrossConnect
            Dim dtCrossConnect As DataTable = GetCrossConnect()
            Dim schCrossConnect As New Schema.CrossConnect
            Dim connectivitySameAsImport As Boolean = False

            'loop through CrossConnect
            If dtCrossConnect.Rows.Count <> 0 Then

                'get Connectivity
                Using myCmdCrossConnect As New CrossConnectCommands
                    Dim crossConnectGUID As Guid

                    For Each drCrossConnect As DataRow In dtCrossConnect.Rows

                        crossConnectGUID = Utilities.GuidHelper.ObjectToGuid(drCrossConnect(schCrossConnect.Fn(Schema.CrossConnect.Fields.GUID, False)))

                        'Determine if the connectivity matches exactly with import detail data
                        connectivitySameAsImport = isConnectivitySameAsImport(myCmdCrossConnect, crossConnectGUID)
                        If connectivitySameAsImport = True Then

                            'delete the CrossTerminals
                            myCmdCrossConnect.DeleteCrossTerminal.crossConnectGUID = crossConnectGUID
                            ' The terminal delete and the import-detail update run as separate
                            ' commands with no enclosing transaction, so each takes effect as soon
                            ' as it executes.
                            myCmdCrossConnect.DeleteCrossTerminal.DeleteDataTable()

                            'update the Cross Connect import detail (remove BP IDs)
                            myCmdCrossConnect.UpdateCrossImportDetail.crossConnectGUID = crossConnectGUID
                            myCmdCrossConnect.UpdateCrossImportDetail.UpdateDataTable()

                            ' Counts cross connects repaired, not rows changed. For example, three
                            ' matching cross connects give 3, however many terminal rows were
                            ' removed.
                            intTotalAffectedRecords += 1

                        End If 'is connectivity same as import detail

                    Next

                End Using 'myCmdCrossConnect

            End If 'If dtCrossConnect.Rows.Count <> 0 Then

            ' A failure to schedule the transfer is only a notification. The deletes and updates
            ' already executed stay in place.
            Try
                'set schedule record to run process now
                Dim ws As New WindowService
                ws.SetServiceRecordToRunProcessNow("Transfer Imported Cross Connects")

            Catch ex As Exception
                dbCmdNotification = "Failed to set the Transfer Imported Cross Connects process to run now."

            End Try

        Catch ex As Exception
            ' An exception anywhere in the loop stops it there. Work already done for earlier
            ' cross connects remains, because no transaction wraps the loop.
            dbCmdError = "The repair was not completed successfully." & vbCrLf & ex.ToString

        End Try

        'build the return message
        If String.IsNullOrEmpty(dbCmdNotification) And String.IsNullOrEmpty(dbCmdError) Then
            p_modelState.HashTable.Item("ReturnMessage") = "Number of records affected = " & intTotalAffectedRecords
        ElseIf String.IsNullOrEmpty(dbCmdNotification) = False Then
            p_modelState.HashTable.Item("ReturnMessage") = "The operation completed successfully." & vbCrLf & dbCmdNotification
        ElseIf String.IsNullOrEmpty(dbCmdError) = False Then
            p_modelState.HashTable.Item("ReturnMessage") = dbCmdError
        End If

    End Sub

    ''' <summary>
    ''' Returns a single GUID column for every CrossConnect row, or a new empty DataTable when no
    ''' DataSet is returned.
    ''' </summary>
    Private Function GetCrossConnect() As DataTable

        Dim schCrossConnect As New Schema.CrossConnect
        Dim dao As New DAOHelper(Nothing, Nothing, Nothing)
        Dim dbCmd As New DAOHelper.DAOCommandBuilder(dao)
        Dim dtCrossConnect As New DataTable
        Dim ds As DataSet

        dbCmd.AddRawSQLText(String.Concat("SELECT ", schCrossConnect.Fn(Schema.CrossConnect.Fields.GUID, False), " FROM CrossConnect"))

        ds = dao.DB.ExecuteDataSet(dbCmd.BuildDbCommand(True))

        If ds Is DBNull.Value OrElse ds Is Nothing Then
            Return dtCrossConnect
        Else
            Return ds.Tables(0)
        End If

    End Function

    ''' <summary>
    ''' Fills the CrossPath and CrossImportDetail tables for the given GUID through the shared
    ''' commands. It runs SameConnectivityCheck with the tables in both orders, and the second run
    ''' happens only when the first returns True. The result decides whether the repair touches this
    ''' cross connect.
    ''' </summary>
    Private Function isConnectivitySameAsImport(ByVal myCmdCrossConnect As CrossConnectCommands, ByVal crossConnectGUID As Guid) As Boolean

        Dim dtCrossPath As New DataTable
        Dim dtCrossImportDetail As New DataTable
        Dim schCrossPath As New Schema.CrossPath
        Dim schCrossImportDetail As New Schema.CrossImportDetail

        'get CrossPath for the cross connect ID
        myCmdCrossConnect.ListCrossPath.CrossConnectGUID = crossConnectGUID
        dtCrossPath = myCmdCrossConnect.ListCrossPath.ExecuteDataTable

        'get CrossImportDetail for the cross connect ID
        myCmdCrossConnect.ListCrossImportDetail.CrossConnectGUID = crossConnectGUID
        dtCrossImportDetail = myCmdCrossConnect.ListCrossImportDetail.ExecuteDataTable

        ' The two calls swap the roles of the tables and their path columns, so each table is
        ' checked against the other.
        Dim result As Boolean = SameConnectivityCheck(dtCrossPath, schCrossPath.Fn(Schema.CrossPath.Fields.ConnectionPathGUID, False), dtCrossImportDetail, schCrossImportDetail.Fn(Schema.CrossImportDetail.Fields.ConnectionPath, False))
        If result = True Then
            result = SameConnectivityCheck(dtCrossImportDetail, schCrossImportDetail.Fn(Schema.CrossImportDetail.Fields.ConnectionPath, False), dtCrossPath, schCrossPath.Fn(Schema.CrossPath.Fields.ConnectionPathGUID, False))
        End If

        Return result

    End Function

    ''' <summary>
    ''' Compares GUIDs read from firstCol of dtFirst with GUIDs from secondCol of dtSecond, using
    ''' ObjectToGuid on both sides and stopping the inner scan at the first equal value.
    ''' </summary>
    Private Function SameConnectivityCheck(ByVal dtFirst As DataTable, ByVal firstCol As String, ByVal dtSecond As DataTable, ByVal secondCol As String) As Boolean

        Dim firstTCGuid As Guid
        Dim secondTCGuid As Guid

        Dim match As Boolean = False

        ' An empty dtFirst skips everything and returns True, so two empty tables count as the
        ' same.
        If dtFirst.Rows.Count <> 0 Then
            For Each drFirst As DataRow In dtFirst.Rows
                match = False
                firstTCGuid = Utilities.GuidHelper.ObjectToGuid(drFirst(firstCol))

                If dtSecond.Rows.Count <> 0 Then

                    For Each drSecond As DataRow In dtSecond.Rows
                        secondTCGuid = Utilities.GuidHelper.ObjectToGuid(drSecond(secondCol))

                        If firstTCGuid = secondTCGuid Then
                            match = True
                            Exit For
                        End If

                    Next

                Else
                    ' A non-empty dtFirst against an empty dtSecond returns False as soon as the
                    ' first row is read.
                    Return False

                End If

            Next

            If match = False Then
                Return False
            End If

        End If

        Return True

    End Function

    ''' <summary>
    ''' Streams every CrossTerminal row, sorted by CrossConnectGUID then Frame, and compares each
    ''' row with the one just read before it. Two neighbouring rows with the same CrossConnectGUID
    ''' and Sequence count as a duplicate pair. The earlier row is deleted if no CrossPath row
    ''' references it, otherwise the later one if it is unreferenced, otherwise neither. The number
    ''' of rows deleted is reported in 'Notification_Message'.
    ''' </summary>
    Private Sub DoRemoveDuplicateCrossTerminals(ByVal p_modelState As Utilities.ModelState)
        Dim dao As New DAOHelper(Nothing, Nothing, Nothing)
        Dim sqlBuilderDelete As DAOHelper.DAOCommandBuilder
        Dim sqlBuilderSelect As DAOHelper.DAOCommandBuilder
        Dim schCrossTerminal As New Schema.CrossTerminal

        '***Select all Cross Terminal data***
        sqlBuilderSelect = New DAOHelper.DAOCommandBuilder(dao)
        sqlBuilderSelect.AddRawSQLText("SELECT * FROM ")
        sqlBuilderSelect.AddRawSQLText(schCrossTerminal.TableName)
        sqlBuilderSelect.AddRawSQLText(" ORDER BY ") '<sort to better find logical duplicates>
        sqlBuilderSelect.AddRawSQLText(schCrossTerminal.Fn(Schema.CrossTerminal.Fields.CrossConnectGUID, False))
        sqlBuilderSelect.AddCommaToSQLText()
        sqlBuilderSelect.AddRawSQLText(schCrossTerminal.Fn(Schema.CrossTerminal.Fields.Frame, False))

        'counts
        Dim intTotalDuplicates As Integer = 0
        Dim intReturnValue As Integer = 0

        'Cache CrossConnectGUIDs in use & process each record
        Using crossTerminalsCommand As DbCommand = sqlBuilderSelect.BuildDbCommand(True)
            'Begin building the Delete Command
            sqlBuilderDelete = New DAOHelper.DAOCommandBuilder(dao)
            sqlBuilderDelete.AddRawSQLText("DELETE FROM ")
            sqlBuilderDelete.AddRawSQLText(schCrossTerminal.TableName)
            sqlBuilderDelete.AddRawSQLText(" WHERE ")
            ' The delete is built once with a Guid.Empty placeholder parameter. Each deletion
            ' below sets Parameters(0) to the target GUID and executes the same command again.
            sqlBuilderDelete.AddSQLExpression(schCrossTerminal.Fn(Schema.CrossTerminal.Fields.GUID, False), "=", Guid.Empty, DbType.Guid)

            Using crossTerminalDeleteCommand As DbCommand = sqlBuilderDelete.BuildDbCommand(True)

                Using connection As DbConnection = dao.DB.CreateConnection()

                    connection.Open()

                    ' The reader runs on this explicitly opened connection. The delete command is
                    ' executed through dao.DB and is not assigned this connection.
                    crossTerminalsCommand.Connection = connection

                    Using reader As IDataReader = dao.DB.ExecuteReader(crossTerminalsCommand)

                        ' Column ordinals are resolved once from the schema field names, so the
                        ' loop reads by index.
                        Dim guidOrdinal As Integer = reader.GetOrdinal(schCrossTerminal.Fn(Schema.CrossTerminal.Fields.GUID, False))
                        Dim crossConnectGuidOrdinal As Integer = reader.GetOrdinal(schCrossTerminal.Fn(Schema.CrossTerminal.Fields.CrossConnectGUID, False))
                        Dim seqOrdinal As Integer = reader.GetOrdinal(schCrossTerminal.Fn(Schema.CrossTerminal.Fields.Sequence, False))
                        Dim frameOrdinal As Integer = reader.GetOrdinal(schCrossTerminal.Fn(Schema.CrossTerminal.Fields.Frame, False))

                        ' The first row is compared against these Guid.Empty values, so it counts
                        ' as a duplicate only if its CrossConnectGUID and Sequence are both
                        ' Guid.Empty.
                        Dim lastCrossConnectGuid As Guid = Guid.Empty
                        Dim lastSeq As Guid = Guid.Empty
                        Dim lastCrossTerminalGuid As Guid = Guid.Empty

                        While reader.Read()
                            ' GetGuid throws on a NULL value, so the scan completes only if
                            ' CrossConnectGUID, Sequence and GUID are non-null in every
                            ' CrossTerminal row.
                            Dim currentCrossConnectGuid As Guid = reader.GetGuid(crossConnectGuidOrdinal)
                            Dim currentSeq As Guid = reader.GetGuid(seqOrdinal)
                            Dim currentCrossTerminalGuid As Guid = reader.GetGuid(guidOrdinal)

                            If currentCrossConnectGuid = lastCrossConnectGuid Then
                                If currentSeq = lastSeq Then
                                    'terminals are duplicates by Cross Connect & Sequence

                                    'verify nothing else in system is using this terminal or frame

                                    If RecordInUse(dao, lastCrossTerminalGuid, "CrossPath", Schema.CrossPath.Fields.TerminalConnectionGUID.ToString) = False Then
                                        'the last record is used by nothing and thus may be removed
                                        crossTerminalDeleteCommand.Parameters(0).Value = lastCrossTerminalGuid
                                        ' ExecuteNonQuery returns the number of rows removed by
                                        ' this GUID delete, and that value is added to the total
                                        ' below.
                                        intReturnValue = dao.DB.ExecuteNonQuery(crossTerminalDeleteCommand)
                                    ElseIf RecordInUse(dao, currentCrossTerminalGuid, "CrossPath", Schema.CrossPath.Fields.TerminalConnectionGUID.ToString) = False Then
                                        'the current record is used by nothing and thus may be removed
                                        crossTerminalDeleteCommand.Parameters(0).Value = currentCrossTerminalGuid
                                        intReturnValue = dao.DB.ExecuteNonQuery(crossTerminalDeleteCommand)
                                    Else
                                        'both current & last records are in use & should not be removed
                                        intReturnValue = 0
                                    End If

                                    'count the total number of deletes & add to the affected records
                                    intTotalDuplicates += intReturnValue

                                End If

                            End If

                            'assign current values to last values
                            lastCrossConnectGuid = currentCrossConnectGuid
                            ' The tracked row moves forward on every read, including right after a
                            ' delete, so each comparison is strictly between neighbouring rows in
                            ' the sorted order.
                            lastSeq = currentSeq
                            lastCrossTerminalGuid = currentCrossTerminalGuid

                        End While

                    End Using

                End Using

            End Using

        End Using

        'set the message & record count
        p_modelState.HashTable.Item("Notification_Message") = "Total duplicates removed: " & intTotalDuplicates.ToString

    End Sub

    Private Sub DoGetInBindingPost(ByVal p_modelState As Utilities.ModelState)
        Try
            ' Any failure in the worker is rethrown as a UniqueException with a user-facing text,
            ' keeping the original exception as the inner exception.
            DoGetInBindingPost_DoWork(p_modelState)
        Catch ex As Exception
            Throw New Utilities.UniqueException("An error occurred while attempting to load the in binding post data.  In binding post data has not been loaded for some connection paths.", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns ConnectionMultiple rows, plus the in-frame name, for the path and terminal GUIDs
    ''' posted under the ConnectivityPathList field names. A LEFT OUTER JOIN to TerminalFrame keeps
    ''' multiples that have no in frame; their Frame_Name is NULL.
    ''' </summary>
    Private Sub DoGetInBindingPost_DoWork(ByVal p_modelState As Utilities.ModelState)

        'Pickup whole Path GUID
        Dim pathGuidFieldName As String = View.ConnectivityPathList.Fields.ConnectionPathGUID.ToString
        Dim tempX As Object = p_modelState.HashTable(pathGuidFieldName)
        Dim pathGuidValue As Guid
        ' A missing key leaves Guid.Empty, because Nothing assigned to a Guid gives its default
        ' value. The filter then matches empty GUIDs instead of being dropped. DirectCast requires
        ' a boxed Guid, so a string value would throw.
        If tempX Is Nothing Then
            pathGuidValue = Nothing
        Else
            pathGuidValue = DirectCast(tempX, Guid)
        End If
        Dim searchPath As Guid = pathGuidValue

        'Pickup Terminal Guid (could be nothing or empty)
        Dim terminalGuidFieldName As String = View.ConnectivityPathList.Fields.TerminalGUID.ToString
        Dim tempY As Object = p_modelState.HashTable(terminalGuidFieldName)
        Dim terminalGuidValue As Guid
        If tempY Is Nothing Then
            terminalGuidValue = Nothing
        Else
            terminalGuidValue = DirectCast(tempY, Guid)
        End If
        Dim searchTerm As Guid = terminalGuidValue

        'Create Schema
        Dim schConnectionMult As New Schema.ConnectionMultiple
        Dim schTerminalFrame As New Schema.TerminalFrame

        'Get DAO
        Dim dao As New DAOHelper(Nothing, Nothing, Nothing)
        Dim sqlBuilder As New DAOHelper.DAOCommandBuilder(dao)

        'Begin Query
        sqlBuilder.AddRawSQLText("SELECT ")
        ' Selects every ConnectionMultiple column plus Frame_Name, so each returned row carries
        ' the multiple's own fields and the frame's name.
        sqlBuilder.AddRawSQLText(schConnectionMult.TableName & ".*")
        sqlBuilder.AddCommaToSQLText()
        sqlBuilder.AddRawSQLText(schTerminalFrame.Fn(Schema.TerminalFrame.Fields.Frame_Name, False))
        sqlBuilder.AddRawSQLText(" FROM ")
        sqlBuilder.AddRawSQLText(schConnectionMult.TableName)
        sqlBuilder.AddRawSQLText(" LEFT OUTER JOIN ")
        sqlBuilder.AddRawSQLText(schTerminalFrame.TableName)
        sqlBuilder.AddRawSQLText(" ON ")
        sqlBuilder.AddRawSQLText(schConnectionMult.Fn(Schema.ConnectionMultiple.Fields.InFrameGUID, True))
        sqlBuilder.AddRawSQLText("=")
        sqlBuilder.AddRawSQLText(schTerminalFrame.Fn(Schema.TerminalFrame.Fields.GUID, True))
        sqlBuilder.AddRawSQLText(" ")

        'Filter to those matching both terminal and path
        Dim searchGroup As New Utilities.Search.Group(Utilities.Search.SearchOperator.And)
        searchGroup.AddItemToSearch(New Utilities.Search.Item(schConnectionMult.Fn(Schema.ConnectionMultiple.Fields.ConnectionPathGUID, False), "=", searchPath, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None))
        searchGroup.AddItemToSearch(New Utilities.Search.Item(schConnectionMult.Fn(Schema.ConnectionMultiple.Fields.TerminalGUID, False), "=", searchTerm, DbType.Guid, schConnectionMult.TableName, Utilities.Search.SimpleSqlFunctionType.None))

        'Add Where Clause
        sqlBuilder.AddWhereClauseFromSearchGroup(searchGroup, True)

        Dim table As DataTable = dao.FillDataTable(sqlBuilder.BuildDbCommand(True), schConnectionMult.TableName, True, False)
        ' The table is named after ConnectionMultiple and returned under 'DataTable'.
        p_modelState.HashTable("DataTable") = table

    End Sub

    Private Sub DoListByPath(ByVal p_modelState As Utilities.ModelState)
        ' Repoints the shared m_settings to list by ConnectionGUID, sorted by Path_Number, with a
        ' named display and no list class. These values remain on the instance for any later call.
        m_settings.ParentGuidFieldName = View.ConnectionPathAssignmentList.Fields.ConnectionGUID.ToString
        m_settings.PrimarySortField = View.ConnectionPathAssignmentList.Fields.Path_Number.ToString
        m_settings.Displays.List = "Connectivity.List.PathsByAssignment"
        m_settings.Displays.ListClass = Nothing
        MyBase.DoList(p_modelState)
    End Sub

    Private Sub DoListByBuilding(ByVal p_modelState As Utilities.ModelState)
        ' Filters by BuildingGUID. The primary and secondary sort fields are set on m_settings
        ' before the call that builds the ORDER BY clause.
        m_settings.ParentGuidFieldName = View.BuildingAssignmentList.Fields.BuildingGUID.ToString
        m_settings.PrimarySortField = View.BuildingAssignmentList.Fields.Item_Number_or_Name.ToString
        m_settings.SecondarySortField = View.BuildingAssignmentList.Fields.Port.ToString
        m_settings.Displays.List = "Connectivity.List.ByBuilding"

        ' This DoList overload receives the display key, the parent field and the ORDER BY text
        ' explicitly instead of a display class.
        MyBase.DoList(p_modelState, "Connectivity.List.ByBuilding", m_settings.ParentGuidFieldName, DoList_OrderByClause())
    End Sub

    Private Sub DoListByConnectionWithBP(ByVal p_modelState As Utilities.ModelState)
        ' Identical to DoListByBuilding except that the parent filter is the connection GUID.
        m_settings.ParentGuidFieldName = View.BuildingAssignmentList.Fields.ConnectionGUID.ToString
        m_settings.PrimarySortField = View.BuildingAssignmentList.Fields.Item_Number_or_Name.ToString
        m_settings.SecondarySortField = View.BuildingAssignmentList.Fields.Port.ToString
        m_settings.Displays.List = "Connectivity.List.ByBuilding"

        MyBase.DoList(p_modelState, "Connectivity.List.ByBuilding", m_settings.ParentGuidFieldName, DoList_OrderByClause())
    End Sub

    ''' <summary>
    ''' Works out what kind of record HashTable('GUID') names by probing Building, then
    ''' ConnectionGroup, then Terminal for a row with that GUID. The first hit picks the filter
    ''' column, and for a connection group also a different display. It then lists without a parent
    ''' field and trims the returned table in memory to the rows whose filter column equals the
    ''' GUID.
    ''' </summary>
    Private Sub DoListFillPercentage(ByVal p_modelState As Utilities.ModelState)

        ' CType turns a missing entry into Guid.Empty. Any other non-Guid value throws an
        ' InvalidCastException.
        Dim keyGuid As Guid = CType(p_modelState.HashTable("GUID"), Guid)
        Dim dao As DAOHelper, fieldName As String
        dao = New DAOHelper(Nothing, Nothing, Nothing)
        m_settings.Displays.List = "Connectivity.List.ByFillPercentage"

        ' The order of the probes matters: a GUID present in more than one of these tables is
        ' treated as belonging to the first table that has it.
        If RecordInUse(dao, keyGuid, "Building", "GUID") = True Then
            fieldName = View.BuildingFillPercentage.AdditionalFields.BuildingGUID.ToString
        ElseIf Me.RecordInUse(dao, keyGuid, "ConnectionGroup", "GUID") = True Then
            fieldName = View.BaseFillPercentage.Fields.ConnectionGUID.ToString
            m_settings.Displays.List = "Connectivity.List.ByConnectionFillPercentage"
        ElseIf Me.RecordInUse(dao, keyGuid, "Terminal", "GUID") = True Then
            fieldName = View.BuildingFillPercentage.AdditionalFields.TerminalGUID.ToString
        Else
            ' A GUID found in none of the three tables stops the report before any list query
            ' runs.
            Throw New Utilities.UniqueException("There is no data associated for a Connection Fill Percentage Report.  Connection paths and terminals must be associated to provide this data.")
        End If

        ' The base list is not given a parent field; the filtering is done on the returned rows
        ' below.
        m_settings.ParentGuidFieldName = String.Empty
        m_settings.Displays.ListClass = Nothing
        MyBase.DoList(p_modelState)

        Dim value As Guid = CType(p_modelState.HashTable("GUID"), Guid)

        Dim dt As DataTable
        dt = CType(p_modelState.HashTable("DataSet"), DataSet).Tables(0)
        ' SQLExpr builds a DataTable.Select filter for fieldName = value. The matching rows are
        ' copied into an empty clone that has the same columns.
        Dim filteredRows() As DataRow = dt.Select(Utilities.ADOMod.SQLExpr(fieldName, "=", value, GetType(Guid)))
        Dim filteredTable As DataTable = dt.Clone
        For Each dr As DataRow In filteredRows
            filteredTable.ImportRow(dr)
        Next
        ' Clearing and then merging the filtered copy keeps the same DataTable object inside the
        ' DataSet, so the 'DataSet' result now holds only the filtered rows.
        dt.Clear()
        dt.Merge(filteredTable)

    End Sub

#End Region

#Region "Select"

    ''' <summary>
    ''' Extends the base select, which fills the main Connectivity table, in several steps. It loads
    ''' terminals, paths and import details for the record's GUID and flags whether raw or processed
    ''' import data exist. It relaxes two NOT NULL constraints and embeds a serialized
    ''' Connectivity.LIST model state. When asked, it also builds a connectivity network model into
    ''' 'CustomDTOValue'.
    ''' </summary>
    Protected Overrides Sub DoSelect(ByVal p_modelState As Utilities.ModelState)

        MyBase.DoSelect(p_modelState)

        ' The ambiguous-search group is passed to every DisplayBuilder fill, so the dropdowns use
        ' the same custom filter.
        Dim customDropDownSearch As Utilities.Search.Group = DoAction_GetAmbiguousSearchIfFound(p_modelState)

        'Get the Cross GUID
        Dim ds As DataSet = CType(p_modelState.HashTable("DataSet"), DataSet)
        ' The GUID is read from the first row of the first table by the literal column name, so
        ' the base select must have returned a row or this line throws.
        Dim crossGuid As Guid = CType(ds.Tables.Item(0).Rows.Item(0).Item("GUID"), Guid) 'Using hard coded field names in case schema changes

        'All tables/views filled with data - except for dropdowns

        'Build the sql query for each of the tables & views on the screen
        DoSelect_FillRemainingData(crossGuid, ds, customDropDownSearch, p_modelState)

        Dim dao As New DAOHelper(Nothing, Nothing, Nothing)

        ' RecordInUse works here as an existence check: whether any row of the named table
        ' references this cross connect in the given column.
        Dim rawDataExists As Boolean = RecordInUse(dao, crossGuid, "CrossImportRawDetail", Schema.CrossImportRawDetail.Fields.CrossConnectGUID.ToString)
        Dim importDataExists As Boolean = RecordInUse(dao, crossGuid, "CrossImportDetail", Schema.CrossImportDetail.Fields.ConnectionGUID.ToString)

        p_modelState.HashTable("CrossConnect_RawImportDataExists") = rawDataExists
        p_modelState.HashTable("CrossConnect_ProcessedImportDataExists") = importDataExists

        'Since the page is expecting DBNULL in a GroupID field, remove the DefaultValue property
        'If the user does not leave the no-group insert field at False (the default value) - this error will be thrown anyway
        CType(p_modelState.HashTable("DataSet"), DataSet).Tables("Connectivity").Columns(View.Connectivity.Fields.Connection_Sequence.ToString).AllowDBNull = True
        CType(p_modelState.HashTable("DataSet"), DataSet).Tables("ConnectivityTerminalList").Columns(View.ConnectivityTerminalList.Fields.Terminal.ToString).AllowDBNull = True


        ' A separate model state runs the standard list for this cross connect. First the list
        ' class on the shared m_settings is reset to a new DisplayList, replacing whatever a
        ' custom list handler left there.
        Dim msConnectivityList As New Utilities.ModelState("Connectivity.LIST")
        msConnectivityList.HashTable("GUID") = crossGuid
        m_settings.Displays.ListClass = New Display.Keys.Connectivity.DisplayList
        Me.DoList(msConnectivityList)

        Dim sm As New Utilities.Serialize
        ' The list result travels inside this select's response, serialized as a model state under
        ' 'Modelstate'.
        p_modelState.HashTable("Modelstate") = sm.SerializeModelState(msConnectivityList, True)


        Dim LoadConnectivityObject As Boolean = Utilities.ConvHelper.TryBoolean(p_modelState.HashTable("LoadConnectivityObject"), False)

        ' The single network is built from this model state. ModelDetail is then cleared, so the
        ' model placed in CustomDTOValue holds the built network but not the model state.
        ' ConnectivityLoader.LoadNetwork completes it as the selected item.
        If LoadConnectivityObject = True Then
            Dim model As New MultipleConnectivityModel
            Dim singleModel As New SingleConnectivityModel

            singleModel.ModelDetail = p_modelState
            singleModel.BuildNetworkFromModelDetail()
            singleModel.ModelDetail = Nothing

            model.ItemList = New ObjectModel.ObservableCollection(Of SingleConnectivityModel)
            model.ItemList.Add(singleModel)
            model.SelectedItem = singleModel

            ConnectivityLoader.LoadNetwork(model)

            p_modelState.HashTable("CustomDTOValue") = model
        End If

    End Sub

    ''' <summary>
    ''' Creates one unopened connection shared by the three fill steps. DbDataAdapter.Fill opens and
    ''' closes a closed connection by itself, so each query runs on it in turn, adding its tables to
    ''' the same DataSet.
    ''' </summary>
    Private Sub DoSelect_FillRemainingData(ByVal crossGuid As Guid, ByVal dsCross As DataSet, ByVal customDropDownSearch As Utilities.Search.Group, ByVal p_modelState As Utilities.ModelState)

        'Build the sql query for each of the tables & views on the screen
        Dim daoHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim dbConnection As DbConnection = daoHelper.DB.CreateConnection()

        DoSelect_FillCrossTerminal(crossGuid, dsCross, daoHelper, dbConnection, customDropDownSearch, p_modelState)
        DoSelect_FillCrossPath(crossGuid, dsCross, daoHelper, dbConnection, customDropDownSearch, p_modelState)
        DoSelect_FillConnectivityImportDetail(crossGuid, dsCross, daoHelper, dbConnection, customDropDownSearch, p_modelState)

    End Sub

    ''' <summary>
    ''' With a real GUID, fills the ConnectivityTerminalList rows for the cross connect, ordered by
    ''' Position. With Guid.Empty, used by insert-begin, it loads only the table schema, giving an
    ''' empty table with the source column types. It then marks TerminalGUID as a dropdown column,
    ''' fills the terminal and building dropdown tables, and lets DisplayBuilder add the remaining
    ''' properties.
    ''' </summary>
    Private Sub DoSelect_FillCrossTerminal(ByVal crossGuid As Guid, ByVal dsCross As DataSet, ByVal daoHelper As DAOHelper, ByVal dbConnection As DbConnection, ByVal customDropDownSearch As Utilities.Search.Group, ByVal p_modelState As Utilities.ModelState)

        Dim schCrossTrnl As New View.ConnectivityTerminalList()
        Dim viewName As String = schCrossTrnl.ViewName

        Dim dao As New DAOHelper.DAOCommandBuilder(daoHelper)
        dao.AddRawSQLText("SELECT * FROM ")
        dao.AddRawSQLText(viewName)

        ' Left as Nothing for Guid.Empty, so neither a WHERE clause nor a search group is passed
        ' on for this view.
        Dim conTrmSearchGroup As Utilities.Search.Group = Nothing
        If crossGuid <> Guid.Empty Then
            conTrmSearchGroup = New Utilities.Search.Group(Utilities.Search.SearchOperator.And)
            conTrmSearchGroup.AddItemToSearch(New Utilities.Search.Item(schCrossTrnl.Fn(View.ConnectivityTerminalList.Fields.CrossConnectGUID), "=", crossGuid, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None))
            dao.AddWhereClauseFromSearchGroup(conTrmSearchGroup, True)

            dao.AddRawSQLText(" ORDER BY ")
            dao.AddRawSQLText(schCrossTrnl.Fn(View.ConnectivityTerminalList.Fields.Position))
        End If

        Dim dbCmdCross As DbCommand = dao.BuildDbCommand(True)
        Dim dbAdapterCross As DbDataAdapter = daoHelper.GetAdapterWithCommandBuilder()
        dbAdapterCross.SelectCommand = dbCmdCross
        dbAdapterCross.SelectCommand.Connection = dbConnection

        If crossGuid = Guid.Empty Then
            ' FillSchema with SchemaType.Source copies the database column metadata, such as data
            ' types, lengths and AllowDBNull, onto the empty table.
            dbAdapterCross.FillSchema(dsCross, SchemaType.Source, viewName)
        Else
            dbAdapterCross.Fill(dsCross, viewName)
        End If

        'Get terminal table
        Dim dtCross As DataTable = dsCross.Tables(viewName)

        'Disable dropdowns
        Dim dcTerminal As DataColumn = dtCross.Columns(schCrossTrnl.Fn(View.ConnectivityTerminalList.Fields.TerminalGUID))
        Display.Properties.ColumnIsDropdown(dcTerminal) = True

        'fill terminal dropdown
        Dim searchItem As New Utilities.Search.Item(schCrossTrnl.Fn(View.ConnectivityTerminalList.Fields.CrossConnectGUID), "=", crossGuid, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None)
        DoSelect_FillCrossTerminal_FillTerminalDropdown(dsCross, daoHelper, dbConnection, schCrossTrnl, searchItem)

        'Add buildings to dropdown for terminals deleted from those buildings
        DoSelect_FillCrossTerminal_FillMissingBuildingsInDropdown(dsCross, daoHelper, dbConnection, schCrossTrnl, searchItem)

        'fill other dropdowns
        Dim dispBuilder As New DisplayBuilder(daoHelper, String.Empty)
        ' DisplayBuilder receives the view's search group together with the ambiguous search and
        ' the user privileges, and fills the other dropdown properties of this view.
        dispBuilder.FillPropertiesWithoutDisplay(dsCross, schCrossTrnl, conTrmSearchGroup, customDropDownSearch, m_UserPrivs, p_modelState)

    End Sub

    ''' <summary>
    ''' Dropdown tables are named from the column they serve, so the fill below and any later lookup
    ''' agree on the same table name.
    ''' </summary>
    Private Function DoSelect_FillCrossTerminal_TerminalDropdownName(ByVal schCrossTrnl As View.ConnectivityTerminalList) As String
        Return DropDowns.DropDownTableName(schCrossTrnl.Fn(View.ConnectivityTerminalList.Fields.TerminalGUID))
    End Function

    ''' <summary>
    ''' Builds a dropdown query of Terminal GUID and Terminal_Name, inner-joined to
    ''' ConnectivityTerminalList and restricted by the supplied search item.
    ''' </summary>
    Private Function DoSelect_FillCrossTerminal_TerminalDropdown(ByVal daoHelper As DAOHelper, ByVal schCrossTrnl As View.ConnectivityTerminalList, ByVal searchItem As Utilities.Search.Item) As DAOHelper.DAOCommandBuilder
        Dim dropName As String = DoSelect_FillCrossTerminal_TerminalDropdownName(schCrossTrnl)
        Dim schTerminal As New Schema.Terminal

        Dim daoDropCmd As DAOHelper.DAOCommandBuilder = DropDowns.BuildGenericDropdownSelectSql(daoHelper, schTerminal.Fn(Schema.Terminal.Fields.GUID, False), New String() {schTerminal.Fn(Schema.Terminal.Fields.Terminal_Name, False)}, schTerminal.TableName, True)

        daoDropCmd.AddRawSQLText(Utilities.ADOMod.SQLInnerJoin(schTerminal.TableName, schTerminal.Fn(Schema.Terminal.Fields.GUID, False), schCrossTrnl.ViewName, schCrossTrnl.Fn(View.ConnectivityTerminalList.Fields.TerminalGUID), False, Nothing, False))
        daoDropCmd.AddRawSQLText(" WHERE ")
        daoDropCmd.AddSQLExpression(searchItem)

        Return daoDropCmd
    End Function

    Private Sub DoSelect_FillCrossTerminal_FillTerminalDropdown(ByVal ds As DataSet, ByVal daoHelper As DAOHelper, ByVal dbConnection As DbConnection, ByVal schCrossTrnl As View.ConnectivityTerminalList, ByVal searchItem As Utilities.Search.Item)

        Dim dropName As String = DoSelect_FillCrossTerminal_TerminalDropdownName(schCrossTrnl)
        Dim daoDropCmd As DAOHelper.DAOCommandBuilder = DoSelect_FillCrossTerminal_TerminalDropdown(daoHelper, schCrossTrnl, searchItem)
        Dim dbAdapter As DbDataAdapter = daoHelper.GetAdapterWithCommandBuilder

        dbAdapter.SelectCommand = daoDropCmd.BuildDbCommand(True)
        dbAdapter.SelectCommand.Connection = dbConnection
        ' The dropdown table is added to the same DataSet under the name derived from
        ' TerminalGUID.
        dbAdapter.Fill(ds, dropName)

    End Sub

    ''' <summary>
    ''' Makes sure each building referenced by a loaded terminal row appears in the building
    ''' dropdown. Existing dropdown entries are indexed by GUID, and each missing building's name is
    ''' fetched with one reusable parameterised query and appended. Example: the dropdown holds A
    ''' and B, and terminal rows reference A, C and C. One query fetches C's name and a C row is
    ''' added; the second C row finds C in the dictionary and runs no query.
    ''' </summary>
    Private Sub DoSelect_FillCrossTerminal_FillMissingBuildingsInDropdown(ByVal ds As DataSet, ByVal daoHelper As DAOHelper, ByVal dbConnection As DbConnection, ByVal schCrossTrnl As View.ConnectivityTerminalList, ByVal searchItem As Utilities.Search.Item)

        'Get the list of buildings currently in the dropdown
        Dim schBuilding As New Schema.Building

        Dim bldgSearchSql As New DAOHelper.DAOCommandBuilder(daoHelper)
        bldgSearchSql.AddRawSQLText("SELECT ")
        bldgSearchSql.AddRawSQLText(schBuilding.Fn(Schema.Building.Fields.Building_Name, False))
        bldgSearchSql.AddRawSQLText(" FROM ")
        bldgSearchSql.AddRawSQLText(schBuilding.TableName)
        bldgSearchSql.AddWhereClause()
        ' Built once with a Guid.Empty placeholder; Parameters(0) is reset for each missing
        ' building.
        bldgSearchSql.AddSQLExpression(schBuilding.Fn(Schema.Building.Fields.GUID, False), "=", Guid.Empty, DbType.Guid)

        Dim dbCmdBuild As DbCommand = bldgSearchSql.BuildDbCommand(True)
        dbCmdBuild.Connection = dbConnection

        Dim schDrop As New DropdownTableStandard(Display.Properties.DropDownTableName(View.Connectivity.Fields.BuildingGUID.ToString))
        Dim dtBldgDrop As DataTable = ds.Tables(schDrop.TableOrViewName)
        Dim dictBuilding As New Dictionary(Of Guid, String)
        For Each drBuilding As DataRow In dtBldgDrop.Rows
            Dim thisBuildingGuid As Guid = Utilities.GuidHelper.ObjectToGuid(drBuilding(schDrop.FnValueKey))
            If dictBuilding.ContainsKey(thisBuildingGuid) = True Then
                'This should never happen because the drop down contains distinct buildings
            Else
                'add to the dictionary - no DB hit required
                dictBuilding.Add(thisBuildingGuid, Utilities.StringManip.ObjectToCStr(drBuilding(schDrop.FnDataValue)))
            End If
        Next

        'Get all cross terminal buildings from the connectivity view
        Dim dtConnectivity As DataTable = ds.Tables(schCrossTrnl.ViewName)
        Dim intOrdinalGuid As Integer = dtConnectivity.Columns(schCrossTrnl.Fn(View.ConnectivityTerminalList.Fields.BuildingGUID)).Ordinal

        For Each drConnectivity As DataRow In dtConnectivity.Rows
            ' DirectCast needs a non-null Guid, so a terminal row with a NULL BuildingGUID throws
            ' here.
            Dim thisBuildingGuid As Guid = DirectCast(drConnectivity.Item(intOrdinalGuid), Guid)
            If dictBuilding.ContainsKey(thisBuildingGuid) = True Then
                'do nothing
            Else
                'look-up building name & add it to the drop down
                dbCmdBuild.Parameters.Item(0).Value = thisBuildingGuid
                Dim bldgName As String = Utilities.StringManip.ObjectToCStr(daoHelper.DB.ExecuteScalar(dbCmdBuild))

                'add it to the dictionary
                dictBuilding.Add(thisBuildingGuid, bldgName)

                'add it to the dropdown table
                Dim drNewDrop As DataRow = dtBldgDrop.NewRow
                drNewDrop.Item(schDrop.FnValueKey) = thisBuildingGuid
                drNewDrop.Item(schDrop.FnDataValue) = bldgName
                dtBldgDrop.Rows.Add(drNewDrop)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Same pattern as the terminal fill, applied to ConnectivityPathList. It builds the
    ''' cross-connect filter, fills the rows (or the schema only), adds the connection group and
    ''' path dropdowns limited to values on this cross connect, then lets DisplayBuilder fill the
    ''' remaining properties.
    ''' </summary>
    Private Sub DoSelect_FillCrossPath(ByVal crossGuid As Guid, ByVal dsCross As DataSet, ByVal daoHelper As DAOHelper, ByVal dbConnection As DbConnection, ByVal customDropDownSearch As Utilities.Search.Group, ByVal p_modelState As Utilities.ModelState)

        Dim schCrossPath As New View.ConnectivityPathList()
        Dim searchCross As Utilities.Search.Group = Me.DoSelect_FillCrossPath_GetSearchCriteria(crossGuid, schCrossPath)
        DoSelect_FillCrossPath_FillPrimaryData(crossGuid, dsCross, daoHelper, dbConnection, schCrossPath, searchCross)
        DoSelect_FillCrossPath_ConnectionGroupDropdown(crossGuid, dsCross, schCrossPath, daoHelper, dbConnection)
        DoSelect_FillCrossPath_ConnectionPathDropdown(crossGuid, dsCross, schCrossPath, daoHelper, dbConnection)

        Dim dispBuilder As New DisplayBuilder(daoHelper, String.Empty)
        dispBuilder.FillPropertiesWithoutDisplay(dsCross, schCrossPath, searchCross, customDropDownSearch, m_UserPrivs, p_modelState)

    End Sub

    ''' <summary>
    ''' Returns Nothing for Guid.Empty, so no filter exists. Otherwise it returns a single
    ''' ConnectionGUID = crossGuid item.
    ''' </summary>
    Private Function DoSelect_FillCrossPath_GetSearchCriteria(ByVal crossGuid As Guid, ByVal schCrossPath As View.ConnectivityPathList) As Utilities.Search.Group
        Dim results As Utilities.Search.Group = Nothing
        If crossGuid <> Guid.Empty Then
            results = New Utilities.Search.Group(Utilities.Search.SearchOperator.And)
            Dim fn As String = schCrossPath.Fn(View.ConnectivityPathList.Fields.ConnectionGUID)
            results.AddItemToSearch(New Utilities.Search.Item(fn, "=", crossGuid, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None))
        End If
        Return results
    End Function

    Private Sub DoSelect_FillCrossPath_FillPrimaryData(ByVal crossGuid As Guid, ByVal dsCross As DataSet, ByVal daoHelper As DAOHelper, ByVal dbConnection As DbConnection, ByVal schCrossPath As View.ConnectivityPathList, ByVal searchCross As Utilities.Search.Group)

        Dim daoCross As New DAOHelper.DAOCommandBuilder(daoHelper)
        daoCross.AddRawSQLText("SELECT * FROM ")
        daoCross.AddRawSQLText(schCrossPath.ViewName)
        ' The WHERE and the ORDER BY CableNumberOrder are added only for a real GUID. For
        ' Guid.Empty the command is still built, but only FillSchema runs it, so it reads metadata
        ' and returns no rows.
        If crossGuid <> Guid.Empty Then
            daoCross.AddWhereClauseFromSearchGroup(searchCross, True)
            daoCross.AddRawSQLText(" ORDER BY ")
            daoCross.AddRawSQLText(schCrossPath.Fn(View.ConnectivityPathList.Fields.CableNumberOrder))
        End If
        Dim dbCmdCross As DbCommand = daoCross.BuildDbCommand(True)
        Dim dbAdapterCross As DbDataAdapter = daoHelper.GetAdapterWithCommandBuilder()
        dbAdapterCross.SelectCommand = dbCmdCross
        dbAdapterCross.SelectCommand.Connection = dbConnection

        If crossGuid = Guid.Empty Then
            dbAdapterCross.FillSchema(dsCross, SchemaType.Source, schCrossPath.ViewName)
        Else
            dbAdapterCross.Fill(dsCross, schCrossPath.ViewName)
        End If

    End Sub

    ''' <summary>
    ''' Lists ConnectionGroup GUID and Connection_Name, joined to the path view and limited to this
    ''' cross connect's rows. It then flags the view's ConnectionGroup column as a dropdown. It must
    ''' run after FillPrimaryData because it reads the view table from the DataSet.
    ''' </summary>
    Private Sub DoSelect_FillCrossPath_ConnectionGroupDropdown(ByVal crossGuid As Guid, ByVal dsCross As DataSet, ByVal schCrossPath As View.ConnectivityPathList, ByVal daoHelper As DAOHelper, ByVal dbConnection As DbConnection)

        Dim dbAdapterCross As DbDataAdapter = daoHelper.GetAdapterWithCommandBuilder()
        Dim dropName As String = DropDowns.DropDownTableName(schCrossPath.Fn(View.ConnectivityPathList.Fields.ConnectionGroup))
        Dim schConnectionGroup As New Schema.ConnectionGroup()

        Dim daoDropCmd As DAOHelper.DAOCommandBuilder = DropDowns.BuildGenericDropdownSelectSql(daoHelper, schConnectionGroup.Fn(Schema.ConnectionGroup.Fields.GUID, False), New String() {schConnectionGroup.Fn(Schema.ConnectionGroup.Fields.Connection_Name, False)}, schConnectionGroup.TableName, True)

        daoDropCmd.AddRawSQLText(Utilities.ADOMod.SQLInnerJoin(schConnectionGroup.TableName, schConnectionGroup.Fn(Schema.ConnectionGroup.Fields.GUID, False), schCrossPath.ViewName, schCrossPath.Fn(View.ConnectivityPathList.Fields.ConnectionGroup), False, Nothing, False))
        daoDropCmd.AddRawSQLText(" WHERE ")
        daoDropCmd.AddSQLExpression(schCrossPath.Fn(View.ConnectivityPathList.Fields.ConnectionGUID), "=", crossGuid, DbType.Guid)

        dbAdapterCross.SelectCommand = daoDropCmd.BuildDbCommand(True)
        dbAdapterCross.SelectCommand.Connection = dbConnection
        ' With Guid.Empty the join finds no path rows, so a new record gets an empty connection
        ' group dropdown table.
        dbAdapterCross.Fill(dsCross, dropName)

        'Get path table
        Dim dtCrossPath As DataTable = dsCross.Tables(schCrossPath.ViewName)

        'Disable dropdowns
        Dim dcConGrp As DataColumn = dtCrossPath.Columns(schCrossPath.Fn(View.ConnectivityPathList.Fields.ConnectionGroup))
        Display.Properties.ColumnIsDropdown(dcConGrp) = True

    End Sub

    ''' <summary>
    ''' Counterpart of the connection group dropdown, listing ConnectionPath GUID and Path_Number
    ''' for the paths on this cross connect, and flagging the ConnectionPathGUID column.
    ''' </summary>
    Private Sub DoSelect_FillCrossPath_ConnectionPathDropdown(ByVal crossGuid As Guid, ByVal dsCross As DataSet, ByVal schCrossPath As View.ConnectivityPathList, ByVal daoHelper As DAOHelper, ByVal dbConnection As DbConnection)

        Dim dbAdapterCross As DbDataAdapter = daoHelper.GetAdapterWithCommandBuilder()
        Dim dropName As String = DropDowns.DropDownTableName(schCrossPath.Fn(View.ConnectivityPathList.Fields.ConnectionPathGUID))
        Dim schConnectionPath As New Schema.ConnectionPath()

        Dim daoDropCmd As DAOHelper.DAOCommandBuilder = DropDowns.BuildGenericDropdownSelectSql(daoHelper, schConnectionPath.Fn(Schema.ConnectionPath.Fields.GUID, False), New String() {schConnectionPath.Fn(Schema.ConnectionPath.Fields.Path_Number, False)}, schConnectionPath.TableName, True)

        daoDropCmd.AddRawSQLText(Utilities.ADOMod.SQLInnerJoin(schConnectionPath.TableName, schConnectionPath.Fn(Schema.ConnectionPath.Fields.GUID, False), schCrossPath.ViewName, schCrossPath.Fn(View.ConnectivityPathList.Fields.ConnectionPathGUID), False, Nothing, False))
        daoDropCmd.AddRawSQLText(" WHERE ")
        daoDropCmd.AddSQLExpression(schCrossPath.Fn(View.ConnectivityPathList.Fields.ConnectionGUID), "=", crossGuid, DbType.Guid)

        dbAdapterCross.SelectCommand = daoDropCmd.BuildDbCommand(True)
        dbAdapterCross.SelectCommand.Connection = dbConnection
        dbAdapterCross.Fill(dsCross, dropName)

        'Get path table
        Dim dtCrossPath As DataTable = dsCross.Tables(schCrossPath.ViewName)

        'Disable dropdowns
        Dim dcPath As DataColumn = dtCrossPath.Columns(schCrossPath.Fn(View.ConnectivityPathList.Fields.ConnectionPathGUID))
        Display.Properties.ColumnIsDropdown(dcPath) = True

    End Sub

    Private Sub DoSelect_FillCrossView(ByVal crossGuid As Guid, ByVal dsCross As DataSet)

        'Removed for csc 14440 - modified data view changes

        'Note: You cannot delete the CrossConnect from the ViewConnectivity directly 
        '      For that reason, the table is kept out of the dataSet
        Debug.Assert(False)

    End Sub

    ''' <summary>
    ''' Loads ConnectivityImportDetail rows for the cross connect, ordered by Path_Position, or only
    ''' the schema for Guid.Empty. No dedicated dropdown is built; DisplayBuilder adds whatever
    ''' properties the view defines.
    ''' </summary>
    Private Sub DoSelect_FillConnectivityImportDetail(ByVal crossGuid As Guid, ByVal dsCross As DataSet, ByVal daoHelper As DAOHelper, ByVal dbConnection As DbConnection, ByVal customDropDownSearch As Utilities.Search.Group, ByVal p_modelState As Utilities.ModelState)

        Dim schConnectivityImportDetail As New View.ConnectivityImportDetail()
        Dim searchCross As Utilities.Search.Group = Me.DoSelect_FillConnectivityImportDetail_GetSearchCriteria(crossGuid, schConnectivityImportDetail)
        DoSelect_FillConnectivityImportDetail_FillPrimaryData(crossGuid, dsCross, daoHelper, dbConnection, schConnectivityImportDetail, searchCross)

        Dim dispBuilder As New DisplayBuilder(daoHelper, String.Empty)
        dispBuilder.FillPropertiesWithoutDisplay(dsCross, schConnectivityImportDetail, searchCross, customDropDownSearch, m_UserPrivs, p_modelState)

    End Sub

    ''' <summary>
    ''' Returns Nothing for Guid.Empty; otherwise a single CrossConnectGUID = crossGuid item.
    ''' </summary>
    Private Function DoSelect_FillConnectivityImportDetail_GetSearchCriteria(ByVal crossGuid As Guid, ByVal schConnectivityImportDetail As View.ConnectivityImportDetail) As Utilities.Search.Group
        Dim results As Utilities.Search.Group = Nothing
        If crossGuid <> Guid.Empty Then
            results = New Utilities.Search.Group(Utilities.Search.SearchOperator.And)
            Dim fn As String = schConnectivityImportDetail.Fn(View.ConnectivityImportDetail.Fields.CrossConnectGUID)
            results.AddItemToSearch(New Utilities.Search.Item(fn, "=", crossGuid, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None))
        End If
        Return results
    End Function

    Private Sub DoSelect_FillConnectivityImportDetail_FillPrimaryData(ByVal crossGuid As Guid, ByVal dsCross As DataSet, ByVal daoHelper As DAOHelper, ByVal dbConnection As DbConnection, ByVal schConnectivityImportDetail As View.ConnectivityImportDetail, ByVal searchCross As Utilities.Search.Group)

        Dim daoCross As New DAOHelper.DAOCommandBuilder(daoHelper)
        daoCross.AddRawSQLText("SELECT * FROM ")
        daoCross.AddRawSQLText(schConnectivityImportDetail.ViewName)
        If crossGuid <> Guid.Empty Then
            daoCross.AddWhereClauseFromSearchGroup(searchCross, True)
            daoCross.AddRawSQLText(" ORDER BY ")
            daoCross.AddRawSQLText(schConnectivityImportDetail.Fn(View.ConnectivityImportDetail.Fields.Path_Position))
        End If
        Dim dbCmdCross As DbCommand = daoCross.BuildDbCommand(True)
        Dim dbAdapterCross As DbDataAdapter = daoHelper.GetAdapterWithCommandBuilder()
        dbAdapterCross.SelectCommand = dbCmdCross
        dbAdapterCross.SelectCommand.Connection = dbConnection

        If crossGuid = Guid.Empty Then
            dbAdapterCross.FillSchema(dsCross, SchemaType.Source, schConnectivityImportDetail.ViewName)
        Else
            dbAdapterCross.Fill(dsCross, schConnectivityImportDetail.ViewName)
        End If

    End Sub

    ''' <summary>
    ''' Runs the standard select for a different GUID while keeping the caller's HashTable('GUID').
    ''' The action key is switched to Connectivity.SELECT for good, the GUID is swapped in, DoSelect
    ''' runs, and the original value is written back. If DoSelect throws, the swapped GUID stays in
    ''' the HashTable.
    ''' </summary>
    Private Sub DoSelectByRecord(ByVal p_modelState As Utilities.ModelState, ByVal recordGuid As Guid)
        p_modelState.ActionKey = "Connectivity.SELECT"
        Dim originalGuid As Guid = Utilities.GuidHelper.ObjectToGuid(p_modelState.HashTable.Item("GUID"))
        p_modelState.HashTable.Item("GUID") = recordGuid
        Me.DoSelect(p_modelState)
        p_modelState.HashTable.Item("GUID") = originalGuid
    End Sub

    ''' <summary>
    ''' Looks up a CrossPath row for the posted path GUID. When one exists, it selects through
    ''' DoSelectByRecord and appends the path's assignment list table to the result. Otherwise it
    ''' prepares a new insert and reports whether import details already reference this path.
    ''' </summary>
    Private Sub DoSelectByPath(ByVal p_modelState As Utilities.ModelState)
        Dim searchTerm As Guid
        ' The posted 'GUID' is a ConnectionPath GUID here, not a cross connect GUID.
        searchTerm = CType(p_modelState.HashTable("GUID"), Guid)

        Dim dao As New DAOHelper(Nothing, Nothing, Nothing)
        Dim schCrossPath As New Schema.CrossPath

        Dim filterFieldName As String = schCrossPath.Fn(Schema.CrossPath.Fields.ConnectionPathGUID, False)
        Dim valueFieldName As String = schCrossPath.Fn(Schema.CrossPath.Fields.ConnectionPathGUID, False)
        Dim searchTermItem As New Utilities.Search.Item(schCrossPath.Fn(Schema.CrossPath.Fields.ConnectionPathGUID, False), "=", searchTerm, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None)

        Dim dtFindConnection As DataTable = MyBase.DoSelectWithoutDisplay(schCrossPath.TableName, searchTermItem, False, Nothing, 0, valueFieldName, Nothing, False)

        If Utilities.ADOMod.IsDataTableWithRows(dtFindConnection) = True Then

            Dim drConnection As DataRow = dtFindConnection.Rows(0)
            Dim connectionGuid As Guid = Utilities.GuidHelper.ObjectToGuid(drConnection.Item(valueFieldName))

            'Path In Use
            DoSelectByRecord(p_modelState, connectionGuid)

            If dtFindConnection.Rows.Count > 0 Then
                Dim ds As DataSet = CType(p_modelState.HashTable("DataSet"), DataSet)
                Dim dalConnectionPath As New ConnectionPath
                ' The path's assignment list is returned as an extra table of the same DataSet.
                ds.Tables.Add(dalConnectionPath.DoSelectPathAssignmentListData(searchTerm, True))
            End If

        Else
            'Not In Use
            DoInsertBegin(p_modelState)

            Dim daoImport As New DAOHelper(Nothing, Nothing, Nothing)
            Dim importRecordExist As Boolean = RecordInUse(daoImport, searchTerm, "CrossImportDetail", Schema.CrossImportDetail.Fields.ConnectionPath.ToString)
            ' Tells the client whether CrossImportDetail rows already name this unused path.
            p_modelState.HashTable("CrossConnect_PathImportDataExists") = importRecordExist
        End If

    End Sub

    ''' <summary>
    ''' Friend, so that GetConnectivityByRecordInModel can call it on a new instance. Passing
    ''' privileges replaces m_UserPrivs on this instance; passing Nothing keeps the current value.
    ''' </summary>
    Friend Sub DoSelectByAssignment(ByVal p_modelState As Utilities.ModelState, Optional ByVal userPrivs As Common.Privileges = Nothing)
        Dim searchTerm As Guid
        searchTerm = CType(p_modelState.HashTable("GUID"), Guid)

        Dim dao As New DAOHelper(Nothing, Nothing, Nothing)

        If userPrivs IsNot Nothing Then
            m_UserPrivs = userPrivs
        End If

        DoSelectByAssignment_DoSelection(p_modelState, searchTerm, dao)
    End Sub


    ''' <summary>
    ''' Loads the assignments associated with the posted record. For each one it selects the
    ''' connectivity into its own model state, without the network object, and builds the network
    ''' from it. It then attaches a serialized blank insert-begin model as the template for new
    ''' records. With no items and an allowed assignment type it starts a new item, and forbidden
    ''' new records are removed before the network is loaded.
    ''' </summary>
    Private Sub DoSelectByRelatedRecord(ByVal p_modelState As Utilities.ModelState)

        Dim model As MultipleConnectivityModel = ConnectivityLoader.LoadAssociation(p_modelState)

        For Each net As SingleConnectivityModel In model.ItemList

            Dim newModelState As New Utilities.ModelState("Connectivity.SELECT.ByAssignment")
            newModelState.HashTable("LoadConnectivityObject") = False 'We have a method for that already
            newModelState.HashTable("GUID") = net.AssignmentWrapper.DTO.GUID

            Me.DoSelectByAssignment(newModelState, m_UserPrivs)

            net.ModelDetail = newModelState

            net.BuildNetworkFromModelDetail()
        Next

        'Create a blank model state, to load a set of Dataset structures.
        'This is a bit wasteful, but we don't yet have a completely blank DTO for this (do we?)
        Dim newEntryState As New Utilities.ModelState("Connectivity.INSERT.BEGIN")
        ' Guid.Empty fills give empty tables with full schemas and dropdowns; serializing them
        ' yields the structure a new record starts from.
        Me.DoInsertBegin(newEntryState)
        Dim serializer As New Utilities.Serialize

        model.NewRecordModel = serializer.SerializeModelState(newEntryState, True)

        ' A new record is started only when no assignment was loaded and the model allows this
        ' assignment type.
        If model.ItemList.Count = 0 Then
            If model.IsAssignmentTypeForbidden() = False Then
                model.StartNew()
            End If
        End If

        model.RemoveForbiddenNewRecords()

        ConnectivityLoader.LoadNetwork(model)
    End Sub

    ''' <summary>
    ''' Looks up CrossConnect rows by AssignmentGUID. When one exists, its GUID is read with
    ''' ExecuteScalarByRecord and selected; with several cross connects on one assignment, the row
    ''' the scalar query returns first wins. Otherwise an insert begins with AssignmentGUID preset
    ''' in the HashTable.
    ''' </summary>
    Private Sub DoSelectByAssignment_DoSelection(ByVal p_modelState As Utilities.ModelState, ByVal assignmentGuid As Guid, ByVal daoHelper As DAOHelper)

        Dim schCrossConnect As New Schema.CrossConnect
        Dim fieldName As String = schCrossConnect.Fn(Schema.CrossConnect.Fields.AssignmentGUID, False)
        Dim valueFieldName As String = schCrossConnect.Fn(Schema.CrossConnect.Fields.GUID, False)

        If RecordInUse(daoHelper, assignmentGuid, schCrossConnect.TableName, fieldName) = True Then
            'Assigment In Use

            Dim objrecordGUID As Object = ExecuteScalarByRecord(daoHelper, schCrossConnect.TableName, valueFieldName, assignmentGuid, fieldName, False)
            ' CType requires the scalar to be a boxed Guid; RecordInUse has just confirmed that a
            ' matching row exists.
            Dim recordGuid As Guid = CType(objrecordGUID, Guid)

            DoSelectByRecord(p_modelState, recordGuid)

        Else
            'Not In Use
            Me.DoInsertBegin(p_modelState)
            ' Preset after DoInsertBegin, so the new record is tied to the assignment it was
            ' opened from.
            p_modelState.HashTable("AssignmentGUID") = assignmentGuid
        End If

    End Sub

    ''' <summary>
    ''' The base insert-begin creates the main table. Passing Guid.Empty to the select fill then
    ''' adds schema-only terminal, path and import-detail tables with their dropdowns. The same two
    ''' NOT NULL constraints as in DoSelect are relaxed, so a new record can be posted back without
    ''' those values.
    ''' </summary>
    Protected Overrides Sub DoInsertBegin(ByVal p_modelState As Utilities.ModelState)

        MyBase.DoInsertBegin(p_modelState)

        Dim ds As DataSet = CType(p_modelState.HashTable("DataSet"), DataSet)
        DoSelect_FillRemainingData(Guid.Empty, ds, Me.DoAction_GetAmbiguousSearchIfFound(p_modelState), p_modelState)

        'Since the page is expecting DBNULL in a GroupID field, remove the DefaultValue property
        'If the user does not leave the no-group insert field at False (the default value) - this error will be thrown anyway
        CType(p_modelState.HashTable("DataSet"), DataSet).Tables("Connectivity").Columns(View.Connectivity.Fields.Connection_Sequence.ToString).AllowDBNull = True
        CType(p_modelState.HashTable("DataSet"), DataSet).Tables("ConnectivityTerminalList").Columns(View.ConnectivityTerminalList.Fields.Terminal.ToString).AllowDBNull = True

    End Sub

#End Region

    ''' <summary>
    ''' Builds one dropdown table for the column named in 'Field_Name'. A prebuilt command from the
    ''' settings is used as is. Otherwise a generic or custom SELECT gets a WHERE, a site
    ''' restriction for site-limited non-administrators, an optional GROUP BY and HAVING, and an
    ''' ORDER BY on the first lookup field. For path dropdowns a Boolean in-use column is then
    ''' derived per row.
    ''' </summary>
    Private Sub DoGetDropdown(ByVal p_modelState As Utilities.ModelState)

        ' A column name that DoGetDropdown_GetSettings does not handle makes it throw before any
        ' query runs.
        Dim fieldName As String = CStr(p_modelState.HashTable("Field_Name"))

        Dim ds As New DataSet
        Dim daoDrop As New DAOHelper(Nothing, Nothing, Nothing)
        Dim dbAdapter As DbDataAdapter = daoDrop.GetAdapterWithCommandBuilder
        Dim dbConnection As DbConnection = daoDrop.DB.CreateConnection

        Dim daoDropCmd As DAOHelper.DAOCommandBuilder = Nothing

        Dim dropSetting As DropDropSettings = DoGetDropdown_GetSettings(fieldName, p_modelState)

        ' A custom builder is used as already complete, so none of the clauses below are appended
        ' and the site restriction is not applied to it.
        If dropSetting.CustomSqlBuilder IsNot Nothing Then
            daoDropCmd = dropSetting.CustomSqlBuilder

        Else

            ' In VB an unset (Nothing) string compares equal to String.Empty, so the generic
            ' SELECT is used unless custom text was set. The building pick list is the only place
            ' that sets custom text.
            If dropSetting.CustomSelectQueryText = String.Empty Then
                daoDropCmd = DropDowns.BuildGenericDropdownSelectSql(daoDrop, dropSetting.Relation, True)
            Else
                daoDropCmd = New DAOHelper.DAOCommandBuilder(daoDrop)
                daoDropCmd.AddRawSQLText(dropSetting.CustomSelectQueryText)
            End If

            daoDropCmd.AddWhereClauseFromSearchGroup(dropSetting.SearchGroup, True)

            'if user is limited by site, apply the site restrictions to control the display of the exact available
            If m_UserPrivs.IsSystemAdministrator = False Then
                If m_UserPrivs.IsLimitedBySite = True Then
                    Dim schemaData As New DisplaySchemaData
                    schemaData.SourceSchema = dropSetting.Relation.RelatedSchema
                    ' The site clause is appended with a raw ' AND ' after the WHERE just built
                    ' from the search group.
                    If schemaData.CheckForAndSetupSiteLimit = True Then
                        daoDropCmd.AddRawSQLText(" AND ")
                        daoDropCmd.AddRawSQLText(m_UserPrivs.SiteIDSearchText(dropSetting.Relation.RelatedTable, schemaData.SiteField.NameInView, False))
                    End If
                End If
            End If

            ' In the code shown, a HAVING item is set only by the building pick list, which also
            ' turns on GROUP BY, so HAVING follows a GROUP BY.
            If dropSetting.IncludeGroupByInQuery = True Then
                If dropSetting.CustomGroupByQueryText = String.Empty Then
                    daoDropCmd.AddRawSQLText(DropDowns.BuildGenericDropdownGroupBySql(dropSetting.Relation))
                Else
                    daoDropCmd.AddRawSQLText(dropSetting.CustomGroupByQueryText)
                End If
            End If

            If dropSetting.HavingClauseSearchItem IsNot Nothing Then
                daoDropCmd.AddRawSQLText(" HAVING ")
                daoDropCmd.AddSQLExpression(dropSetting.HavingClauseSearchItem)
            End If

            daoDropCmd.AddRawSQLText(" ORDER BY ")
            ' Orders by the first lookup field, so the relationship must define at least one
            ' lookup field.
            daoDropCmd.AddRawSQLText(dropSetting.Relation.LookupFields(0))

        End If

        dbAdapter.SelectCommand = daoDropCmd.BuildDbCommand(True)
        dbAdapter.SelectCommand.Connection = dbConnection
        dbAdapter.Fill(ds, dropSetting.DropDownName)

        Dim dt As DataTable = ds.Tables(dropSetting.DropDownName)
        ' The result must contain a 'DataVALUE' column, or this line throws. Its caption becomes
        ' the lookup field name.
        dt.Columns("DataVALUE").Caption = dropSetting.Relation.LookupFields(0)

        'special setup for terminals in use flag
        Select Case fieldName
            ' Only the connection path dropdown gets the in-use column, and only when its query
            ' returned CrossConnectGUID. For example, a row with a NULL CrossConnectGUID gets
            ' False, and any value gives True.
            Case View.ConnectivityPathList.Fields.ConnectionPathGUID.ToString

                Dim schMultiple As New View.TerminalAppearanceUsage
                Dim fnCrossConnect As String = schMultiple.Fn(View.TerminalAppearanceUsage.Fields.CrossConnectGUID)

                If dt.Columns.Contains(fnCrossConnect) = True Then

                    'actually add the new field to the drop table
                    Dim inUseCol As DataColumn = dt.Columns.Add(schMultiple.FnInUse, GetType(Boolean))
                    inUseCol.AllowDBNull = True
                    Dim intCrossConnectOrdinal As Integer = dt.Columns(fnCrossConnect).Ordinal

                    For Each dr As DataRow In dt.Rows
                        dr(inUseCol) = Not dr.IsNull(intCrossConnectOrdinal)
                    Next

                End If

        End Select

        p_modelState.HashTable.Add("DataSet", ds)

    End Sub

    ''' <summary>
    ''' Maps the requested column name to dropdown settings. Building and path columns delegate to
    ''' helper methods. The terminal column lists Terminal rows of the building whose GUID arrives
    ''' in HashTable('GUID'), and the connection group column uses the connection pick list. Any
    ''' other column throws.
    ''' </summary>
    Private Function DoGetDropdown_GetSettings(ByVal fieldName As String, ByVal p_modelState As Utilities.ModelState) As DropDropSettings

        Dim objDropSettings As New DropDropSettings
        objDropSettings.SearchGroup = New Utilities.Search.Group(Utilities.Search.SearchOperator.And)

        ' HashTable('GUID') means different things per column. It is a building GUID for the
        ' terminal list and a terminal GUID for the connection group. For the path column it is
        ' looked up as a ConnectionGroup and also matched against OppositeGUID.
        Dim recordGuid As Guid = CType(p_modelState.HashTable("GUID"), Guid)


        Select Case fieldName
            Case View.ConnectivityTerminalList.Fields.BuildingGUID.ToString

                DoGetDropdown_GetSettings_BuildingPickList(p_modelState, objDropSettings)

            Case View.ConnectivityTerminalList.Fields.TerminalGUID.ToString

                'Don't filter here like the code originally did because many cross connects are for
                'groups of buildings & terminals

                Dim schTerminal As New Schema.Terminal
                ' The terminal filter is on building only, so any terminal of that building is
                ' offered.
                objDropSettings.SearchGroup.AddItemToSearch(New Utilities.Search.Item(schTerminal.Fn(Schema.Terminal.Fields.BuildingGUID, False), "=", recordGuid, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None))

                'all other dropdowns
                objDropSettings.Relation = Schema.Terminal.GUIDRelationship()
                objDropSettings.DropDownName = DropDowns.DropDownTableName(View.ConnectivityTerminalList.Fields.TerminalGUID.ToString)

            Case View.ConnectivityPathList.Fields.ConnectionGroup.ToString
                DoGetDropdown_GetSettings_Connection(p_modelState, objDropSettings)

            Case View.ConnectivityPathList.Fields.ConnectionPathGUID.ToString
                DoGetDropdown_GetSettings_Path(p_modelState, objDropSettings)

            Case Else
                Throw New Exception("Unhandled field for connectivity editing")

        End Select


        Return objDropSettings

    End Function

    ''' <summary>
    ''' Produces a prebuilt query. Table1 holds the pick-list group GUIDs that pass the terminal
    ''' filter. Table2 holds the relationship's GUID, its lookup fields and the group GUID from the
    ''' related table. The two are inner-joined on the group GUID and ordered by the first lookup
    ''' field, and the search group filters only Table1.
    ''' </summary>
    Private Sub DoGetDropdown_GetSettings_Connection(ByVal p_modelState As Utilities.ModelState, ByVal objDropSettings As DropDropSettings)

        Dim paramGuid As Guid = CType(p_modelState.HashTable("GUID"), Guid)

        Dim schConnectionPickList As New View.ConnectivityConnectionPickList()

        Dim dao As New DAOHelper(Nothing, Nothing, Nothing)
        Dim terminalField As String = schConnectionPickList.Fn(View.ConnectivityConnectionPickList.Fields.TerminalGUID)

        'allowed list is normal, show all for terminal
        DoGetDropdown_GetSettings__AddTerminalSearch(paramGuid, objDropSettings, terminalField, dao)

        objDropSettings.Relation = View.ConnectivityConnectionPickList.GUIDRelationship()
        objDropSettings.DropDownName = DropDowns.DropDownTableName(View.ConnectivityPathList.Fields.ConnectionGroup.ToString)
        ' Has no effect on the query: CustomSqlBuilder is set below, and DoGetDropdown then uses
        ' that builder unchanged.
        objDropSettings.IncludeGroupByInQuery = True

        'Create base of create with command builder
        Dim dbCmd As New DAOHelper.DAOCommandBuilder(dao)
        'get list of lookup fields
        With objDropSettings.Relation
            ' The column list is written with 'Table2' as the table name, the alias of the derived
            ' table joined further down.
            DropDowns.BuildGenericDropdownSelectSql(dbCmd, .RelatedGUID, .LookupFields, "Table2", False)
        End With

        'Build List using Row Constructors
        Dim terminalGroupField As String = schConnectionPickList.Fn(View.ConnectivityConnectionPickList.Fields.GUID)
        ' The alias prefixes 'Table1' to the field name, so a field named GUID becomes Table1GUID
        ' and stays distinct from Table2's column of the same name.
        Dim terminalGroupAlias As String = "Table1" & schConnectionPickList.Fn(View.ConnectivityConnectionPickList.Fields.GUID)

        dbCmd.AddRawSQLText(" FROM ")
        'Build Table 1
        dbCmd.AddRawSQLText(" (SELECT ")
        dbCmd.AddRawSQLText(terminalGroupField)
        dbCmd.AddRawSQLText(" AS ")
        dbCmd.AddRawSQLText(terminalGroupAlias)
        dbCmd.AddRawSQLText(" FROM ")
        dbCmd.AddRawSQLText(schConnectionPickList.ViewName)
        dbCmd.AddRawSQLText(" AS View1 ")
        dbCmd.AddWhereClauseFromSearchGroup(objDropSettings.SearchGroup, True)
        dbCmd.AddRawSQLText(") AS ")
        dbCmd.AddRawSQLText("Table1")

        dbCmd.AddRawSQLText(" INNER JOIN ")

        'Build Table 2
        dbCmd.AddRawSQLText("(SELECT ")

        With objDropSettings.Relation
            dbCmd.AddRawSQLText(.RelatedGUID)
            For i As Integer = 0 To .LookupFields.Length - 1
                dbCmd.AddRawSQLText(",")
                dbCmd.AddRawSQLText(.LookupFields(i))
            Next i
            dbCmd.AddCommaToSQLText()
            dbCmd.AddRawSQLText(terminalGroupField)
            dbCmd.AddRawSQLText(" FROM ")
            dbCmd.AddRawSQLText(.RelatedTable)
        End With

        dbCmd.AddRawSQLText(") AS ")
        dbCmd.AddRawSQLText("Table2")

        'Where Table1 row = Table2 row
        dbCmd.AddRawSQLText(" ON ")
        dbCmd.AddRawSQLText("Table1")
        dbCmd.AddRawSQLText(".")
        dbCmd.AddRawSQLText(terminalGroupAlias)
        dbCmd.AddRawSQLText("=")
        dbCmd.AddRawSQLText("Table2")
        dbCmd.AddRawSQLText(".")
        dbCmd.AddRawSQLText(terminalGroupField)

        'Add sort statement
        dbCmd.AddRawSQLText(" ORDER BY ")
        dbCmd.AddRawSQLText(objDropSettings.Relation.LookupFields(0))

        objDropSettings.CustomSqlBuilder = dbCmd

    End Sub

    ''' <summary>
    ''' Adds the terminal filter to the dropdown's search group. With the Group_Terminals_By_Room
    ''' setting off, or a found terminal with an empty room, it matches the single terminal.
    ''' Otherwise it ORs together every terminal in the same building, room and (when set) floor,
    ''' plus the given terminal if that query did not return it.
    ''' </summary>
    Private Sub DoGetDropdown_GetSettings__AddTerminalSearch(ByVal terminalGuid As Guid, ByVal objDropSettings As DropDropSettings, ByVal fnTerminalGuid As String, ByVal helperDAO As DAOHelper)

        'where terminal related dropdown
        Dim schTerminal As New Common.Helpers.Facilities.Terminal(New Schema.Terminal(), Nothing)
        Dim terminalSearch As New Utilities.Search.Item(schTerminal.SchemaRef.Fn(Schema.Terminal.Fields.GUID, False), "=", terminalGuid, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None)
        ' Reads only Floor and Room for the terminal; these decide the branch below and the
        ' grouping filters.
        Dim dtTerminal As DataTable = DoSelectWithoutDisplay(schTerminal.SchemaRef.TableName, terminalSearch, False, Nothing, 0, schTerminal.SchemaRef.Fn(Schema.Terminal.Fields.Floor, False) & "," & schTerminal.SchemaRef.Fn(Schema.Terminal.Fields.Room, False), Nothing, False)

        'This is not in a Using statement. Dispose will just return an Empty record.
        schTerminal.Table = dtTerminal
        If Utilities.ADOMod.IsDataTableWithRows(dtTerminal) = True Then
            schTerminal.CurrentRow = dtTerminal.Rows(0)
        End If

        ' A missing or unparsable setting counts as False, which means no room grouping.
        Dim grpTermRoomBasedOnConstant As Boolean = Utilities.ConvHelper.TryBoolean(SystemSettings.GetSystemSetting("Group_Terminals_By_Room"), False)

        'schTerminal.Room = "" means terminal.Room is not filled in, the room value is NULL
        If grpTermRoomBasedOnConstant = False OrElse (schTerminal.CurrentRow IsNot Nothing AndAlso schTerminal.Room = String.Empty) Then
            'old way, do not group by room
            objDropSettings.SearchGroup.AddItemToSearch(New Utilities.Search.Item(fnTerminalGuid, "=", terminalGuid, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None))

        Else
            'Group the terminals of the same building, room and floor

            'This field is not in a dropdown
            Dim terminalBuildingGuid As Guid = Utilities.GuidHelper.ObjectToGuid(ExecuteScalarByRecord(helperDAO, "Terminal", Schema.Terminal.Fields.BuildingGUID.ToString, terminalGuid, "GUID", False))

            Dim searchGroup As New Utilities.Search.Group(Utilities.Search.SearchOperator.And)
            searchGroup.AddItemToSearch(New Utilities.Search.Item(schTerminal.SchemaRef.Fn(Schema.Terminal.Fields.BuildingGUID, False), "=", terminalBuildingGuid, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None))
            ' Room is compared as an exact string. Floor is added only when it is non-empty, so an
            ' empty floor matches terminals on any floor of that room.
            searchGroup.AddItemToSearch(New Utilities.Search.Item(schTerminal.SchemaRef.Fn(Schema.Terminal.Fields.Room, False), "=", schTerminal.Room, DbType.String, "", Utilities.Search.SimpleSqlFunctionType.None))

            If schTerminal.Floor <> String.Empty Then
                searchGroup.AddItemToSearch(New Utilities.Search.Item(schTerminal.SchemaRef.Fn(Schema.Terminal.Fields.Floor, False), "=", schTerminal.Floor, DbType.String, "", Utilities.Search.SimpleSqlFunctionType.None))
            End If

            dtTerminal = DoSelectWithoutDisplay(schTerminal.SchemaRef.TableName, searchGroup, False, Nothing, 0, schTerminal.SchemaRef.Fn(Schema.Terminal.Fields.GUID, False), Nothing, False, False)

            'This is not in a Using statement. Dispose will just return an Empty record.
            schTerminal.Table = dtTerminal

            ' An OR group. For example, a room holding terminals T1 and T2 gives (field = T1 OR
            ' field = T2), which is ANDed with the items already in the search group.
            Dim terminalRoomGroup As New Utilities.Search.Group(Utilities.Search.SearchOperator.Or)
            Dim currentTerminalFound As Boolean = False

            For Each drTerminal As DataRow In dtTerminal.Rows
                schTerminal.CurrentRow = drTerminal

                If schTerminal.GUID = terminalGuid Then
                    currentTerminalFound = True
                End If

                terminalRoomGroup.AddItemToSearch(New Utilities.Search.Item(fnTerminalGuid, "=", schTerminal.GUID, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None))
            Next

            'If the terminal drop down is based on the group by room, it excludes the current 
            'terminal if it has become an inactive terminal.
            'We have to add the current terminal record to the drop down list and the group by room logic
            ' will still take effect once this terminal gets back to active terminal status. 
            If currentTerminalFound = False Then
                terminalRoomGroup.AddItemToSearch(New Utilities.Search.Item(fnTerminalGuid, "=", terminalGuid, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None))
            End If

            ' Adds the whole OR group as one nested condition of the outer AND group.
            objDropSettings.SearchGroup.AddGroupToSearch(terminalRoomGroup)

        End If

    End Sub


    ''' <summary>
    ''' First stores the MultipleInConnGroup flag of the connection group in the model state, where
    ''' the path filter reads it. It then builds the base filter for the current terminal. If a next
    ''' building or next terminal is posted, it wraps the filter in a prebuilt join: Table1 holds
    ''' appearance GUIDs that pass the second-location filter, and Table2 holds the path rows that
    ''' pass the first filter, joined on AppearanceGUID.
    ''' </summary>
    Private Sub DoGetDropdown_GetSettings_Path(ByVal p_modelState As Utilities.ModelState, ByVal objDropSettings As DropDropSettings)

        ' Must run before GetObject, which reads the flag this call writes into the HashTable.
        DoGetDropdown_GetSettings_Path_ConnectionMultiChannelSetting(p_modelState)

        Dim schMultiple As New View.TerminalAppearanceUsage
        ' CType needs 'TerminalGUID' to be a Guid or absent. When absent it becomes Guid.Empty,
        ' and with no building passed GetObject then filters on an empty terminal.
        Dim terminalGuid As Guid = CType(p_modelState.HashTable("TerminalGUID"), Guid)
        DoGetDropdown_GetSettings_Path_GetObject(p_modelState, objDropSettings, schMultiple, terminalGuid, Guid.Empty)

        Dim buildingGUID As Guid = Utilities.GuidHelper.ObjectToGuid(p_modelState.HashTable("CrossConnect_NextBuildingGUID"))
        Dim terminalIDFor2ndTerminal As Guid = Utilities.GuidHelper.ObjectToGuid(p_modelState.HashTable("CrossConnect_NextTerminalGUID"))

        If buildingGUID = Guid.Empty AndAlso terminalIDFor2ndTerminal = Guid.Empty Then
            'no secondary location data in system or possibly, one or both data points and unable to be determined
        Else

            Dim dao As New DAOHelper(Nothing, Nothing, Nothing)
            Dim dbcmd As New DAOHelper.DAOCommandBuilder(dao)

            'Create base of create with command builder
            'get list of lookup fields
            With objDropSettings.Relation
                DropDowns.BuildGenericDropdownSelectSql(dbcmd, .RelatedGUID, .LookupFields, "Table2", False)
            End With

            Dim terminalGroupField As String = schMultiple.Fn(View.TerminalAppearanceUsage.Fields.AppearanceGUID)
            Dim terminalGroupAlias As String = "Table1GUID"

            dbcmd.AddRawSQLText(" FROM ")
            'Build Table 1
            dbcmd.AddRawSQLText(" (SELECT ")
            dbcmd.AddRawSQLText(terminalGroupField)
            dbcmd.AddRawSQLText(" AS ")
            dbcmd.AddRawSQLText(terminalGroupAlias)
            dbcmd.AddRawSQLText(" FROM ")

            dbcmd.AddRawSQLText(schMultiple.ViewName)
            dbcmd.AddRawSQLText(" AS View1 ")

            ' A separate settings object collects the second location's filter, so that filter
            ' lands in Table1's WHERE while objDropSettings.SearchGroup filters Table2.
            Dim dropSetting1 As New DropDropSettings
            dropSetting1.SearchGroup = New Utilities.Search.Group(Utilities.Search.SearchOperator.And)


            DoGetDropdown_GetSettings_Path_GetObject(p_modelState, dropSetting1, schMultiple, terminalIDFor2ndTerminal, buildingGUID)

            dbcmd.AddWhereClauseFromSearchGroup(dropSetting1.SearchGroup, True)

            dbcmd.AddRawSQLText(") AS ")
            dbcmd.AddRawSQLText("Table1")

            dbcmd.AddRawSQLText(" INNER JOIN ")

            'Build Table 2
            dbcmd.AddRawSQLText("(SELECT ")

            With objDropSettings.Relation
                dbcmd.AddRawSQLText(.RelatedGUID)
                For i As Integer = 0 To .LookupFields.Length - 1
                    dbcmd.AddRawSQLText(",")
                    dbcmd.AddRawSQLText(.LookupFields(i))
                Next i
                dbcmd.AddRawSQLText(" FROM ")
                dbcmd.AddRawSQLText(.RelatedTable)
            End With

            'Filter values out
            dbcmd.AddWhereClauseFromSearchGroup(objDropSettings.SearchGroup, True)

            dbcmd.AddRawSQLText(") AS ")
            dbcmd.AddRawSQLText("Table2")

            'Where Table1 row = Table2 row
            dbcmd.AddRawSQLText(" ON ")
            dbcmd.AddRawSQLText("Table1")
            dbcmd.AddRawSQLText(".")
            dbcmd.AddRawSQLText(terminalGroupAlias)
            dbcmd.AddRawSQLText("=")
            dbcmd.AddRawSQLText("Table2")
            dbcmd.AddRawSQLText(".")
            dbcmd.AddRawSQLText(terminalGroupField)

            'Add sort statement
            dbcmd.AddRawSQLText(" ORDER BY ")
            dbcmd.AddRawSQLText(objDropSettings.Relation.LookupFields(0))

            objDropSettings.CustomSqlBuilder = dbcmd
        End If

    End Sub

    ''' <summary>
    ''' Looks up the ConnectionTypeGUID of the connection group whose GUID is HashTable('GUID') and
    ''' reads that type's MultipleInConnGroup flag. The flag is False when no type row or value
    ''' exists. It is stored in the HashTable under the field name.
    ''' </summary>
    Private Sub DoGetDropdown_GetSettings_Path_ConnectionMultiChannelSetting(ByVal p_modelState As Utilities.ModelState)

        'note, this method is only called when connectivity is being inserted & edited

        Dim paramGuid As Guid = CType(p_modelState.HashTable("GUID"), Guid)

        Using dao As New DAOHelper(Nothing, Nothing, Nothing)
            Dim connGroupGUID As Guid = Utilities.GuidHelper.ObjectToGuid(ExecuteScalarByRecord(dao, "ConnectionGroup", Schema.ConnectionGroup.Fields.ConnectionTypeGUID.ToString, paramGuid, "GUID", False))

            Dim schConnectionType As New Schema.ConnectionType
            Dim daoSearch As New Utilities.Search.Item(schConnectionType.Fn(Schema.ConnectionType.Fields.GUID, False), "=", connGroupGUID, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None)

            Dim dtTemp As DataTable = DoSelectWithoutDisplay(schConnectionType.TableName, daoSearch, False, Nothing, 0, "*", Nothing, False)

            Dim selValue As Boolean = False
            Dim fnMultipleInConnGroup As String = schConnectionType.Fn(Schema.ConnectionType.Fields.MultipleInConnGroup, False)

            If Utilities.ADOMod.IsDataTableWithRows(dtTemp) = True Then
                Dim dr As DataRow = dtTemp.Rows(0)
                selValue = Utilities.ConvHelper.TryBoolean(dr(fnMultipleInConnGroup), False)

            End If
            p_modelState.HashTable(fnMultipleInConnGroup) = selValue

        End Using

    End Sub

    ''' <summary>
    ''' Builds the TerminalAppearanceUsage filter in layers. OppositeGUID must equal the record
    ''' GUID. Then comes the terminal (with optional room grouping), else the building, else an
    ''' empty terminal. Only rows with a non-deleted assignment in device use pass, and unless the
    ''' connection type allows multiples, only rows with no cross connect or the posted
    ''' CrossConnectGUID. Finally it sets the path relationship and the dropdown name.
    ''' </summary>
    Private Sub DoGetDropdown_GetSettings_Path_GetObject(ByVal p_modelState As Utilities.ModelState, ByVal objDropSettings As DropDropSettings, ByVal schMultiple As View.TerminalAppearanceUsage, ByVal terminalGuid As Guid, ByVal buildingGuid As Guid)

        'note, the getdropdown can be called during Insert, Insert Begin, & Insert Begin with populated records and on update
        'in all cases, the this model state has a populated GUID field
        'on update however, the connection id is within RedirectToEdit

        Dim exisingRecordGuid As Guid = CType(p_modelState.HashTable("GUID"), Guid)

        ' CType reads 'GUID' as a Guid; when absent it becomes Guid.Empty and OppositeGUID is
        ' matched against that.
        objDropSettings.SearchGroup.AddItemToSearch(New Utilities.Search.Item(schMultiple.Fn(View.TerminalAppearanceUsage.Fields.OppositeGUID), "=", exisingRecordGuid, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None))

        Dim fieldnameTerminal As String = schMultiple.Fn(View.TerminalAppearanceUsage.Fields.TerminalGUID)

        If terminalGuid <> Guid.Empty Then
            'where terminal related dropdown
            Using dao As New DAOHelper(Nothing, Nothing, Nothing)

                DoGetDropdown_GetSettings__AddTerminalSearch(terminalGuid, objDropSettings, fieldnameTerminal, dao)

            End Using
        ElseIf buildingGuid <> Guid.Empty Then
            objDropSettings.SearchGroup.AddItemToSearch(New Utilities.Search.Item(schMultiple.Fn(View.TerminalAppearanceUsage.Fields.BuildingGUID), "=", buildingGuid, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None))
        Else
            ' With neither a terminal nor a building, the filter is TerminalGUID = Guid.Empty
            ' rather than leaving the location unfiltered.
            objDropSettings.SearchGroup.AddItemToSearch(New Utilities.Search.Item(fieldnameTerminal, "=", Guid.Empty, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None))
        End If



        objDropSettings.SearchGroup.AddItemToSearch(New Utilities.Search.Item(schMultiple.Fn(View.TerminalAppearanceUsage.Fields.AssignmentDeleted), "=", False, DbType.Boolean, "", Utilities.Search.SimpleSqlFunctionType.None))
        objDropSettings.SearchGroup.AddItemToSearch(New Utilities.Search.Item(schMultiple.Fn(View.TerminalAppearanceUsage.Fields.AssignmentDeviceUse), "=", True, DbType.Boolean, "", Utilities.Search.SimpleSqlFunctionType.None))


        'in the case of an insert, exclude items already used by your oppositeguid
        'in the case of an update, exclude the current record from the dropdown ONLY if IsMultipleInConnGroup by ConnectionType is {False} (populated from ConnectionType table)
        Dim isMultipleInConnGroup As Boolean = Utilities.ConvHelper.TryBoolean(p_modelState.HashTable(Schema.ConnectionType.Fields.MultipleInConnGroup.ToString), False)

        If isMultipleInConnGroup = False Then

            ' CType needs 'CrossConnectGUID' to be a Guid or absent. When absent it becomes
            ' Guid.Empty, which leaves the NULL test as the effective filter.
            Dim crossConnectGuid As Guid = CType(p_modelState.HashTable("CrossConnectGUID"), Guid)
            Dim assignmentSearchGroup As New Utilities.Search.Group(Utilities.Search.SearchOperator.Or)
            ' ' IS ' with DBNull.Value produces the NULL test. The OR keeps free appearances and
            ' the ones this cross connect already holds.
            assignmentSearchGroup.AddItemToSearch(New Utilities.Search.Item(schMultiple.Fn(View.TerminalAppearanceUsage.Fields.CrossConnectGUID), " IS ", DBNull.Value, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None))
            assignmentSearchGroup.AddItemToSearch(New Utilities.Search.Item(schMultiple.Fn(View.TerminalAppearanceUsage.Fields.CrossConnectGUID), "=", crossConnectGuid, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None))


            objDropSettings.SearchGroup.AddGroupToSearch(assignmentSearchGroup)

        End If

        objDropSettings.Relation = View.TerminalAppearanceUsage.PathGUIDRelationship()
        objDropSettings.DropDownName = DropDowns.DropDownTableName(View.ConnectivityPathList.Fields.ConnectionPathGUID.ToString) 'Need to use some name from the same schema as the dropdown
    End Sub

    ''' <summary>
    ''' Builds a custom SELECT of every pick-list view field except ConnectionPathGUID, aliasing
    ''' GUID as ValueKEY and Building_Name as DataVALUE, and groups by the same fields. With paths
    ''' in 'PathGuidList', rows are ORed over those paths and HAVING keeps buildings reached by all
    ''' of them. Without paths, it narrows by the posted terminal's building and room/floor, or by
    ''' the terminal itself when it has no room. A posted Site_GUID adds a site filter.
    ''' </summary>
    Private Sub DoGetDropdown_GetSettings_BuildingPickList(ByVal p_modelState As Utilities.ModelState, ByVal objDropSettings As DropDropSettings)

        'Do not group by name & site & use Guid instead
        'Set the appropriate settings
        Dim schConnectionBuildingPickList As New View.ConnectivityBuildingPickList()
        objDropSettings.Relation = View.ConnectivityBuildingPickList.GUIDRelationship()
        objDropSettings.DropDownName = DropDowns.DropDownTableName(View.ConnectivityTerminalList.Fields.BuildingGUID.ToString)

        Dim selectFields As New System.Text.StringBuilder
        selectFields.Append("SELECT ")
        DoGetDropdown_GetSettings_BuildingPickList_FillSelectedFields(selectFields, schConnectionBuildingPickList, True)
        objDropSettings.CustomSelectQueryText = selectFields.ToString

        Dim groupFields As New System.Text.StringBuilder
        groupFields.Append(" GROUP BY ")
        DoGetDropdown_GetSettings_BuildingPickList_FillSelectedFields(groupFields, schConnectionBuildingPickList, False)
        objDropSettings.CustomGroupByQueryText = groupFields.ToString
        ' Grouping collapses the pick-list rows of each building across paths, so COUNT in the
        ' HAVING clause counts its path rows.
        objDropSettings.IncludeGroupByInQuery = True

        'Filter by the selected paths here (grouping to make sure all buildings are included in all selected paths)
        'No paths selected? Filter by the building, room & floor of the terminal displayed on screen
        Dim pathField As String = schConnectionBuildingPickList.Fn(View.ConnectivityBuildingPickList.Fields.ConnectionPathGUID)
        Dim tempItem As Utilities.Search.Item
        Dim pathGroup As New Utilities.Search.Group(Utilities.Search.SearchOperator.Or)
        Dim listPaths As List(Of Guid) = GetPathGuidListFromModel(p_modelState)

        For Each pathGuid As Guid In listPaths
            tempItem = New Utilities.Search.Item(pathField, "=", pathGuid, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None)
            pathGroup.AddItemToSearch(tempItem)
        Next

        ' A non-empty OR group means paths were posted, and the terminal branch is skipped.
        If pathGroup.Items.Any() = True Then
            objDropSettings.SearchGroup.AddGroupToSearch(pathGroup)
        Else
            Dim terminalGUID As Guid = Utilities.GuidHelper.ObjectToGuid(p_modelState.HashTable("TerminalGUID"))
            If terminalGUID <> Guid.Empty Then
                'We have the building for that terminal already - so let's grab the building's rooms & floors
                Dim terminalDTO As DTO.Table.Terminal.DTOBasic = Me.TryLoadTerminalDTO(terminalGUID)
                Dim buildingDTO As DTO.Table.Building.DTOBasic = Me.TryLoadBuildingDTO(terminalDTO)
                Dim buildingGUID As Guid = Me.TryGetBuildingGuidFromDTO(buildingDTO)

                'Get the building GUID from the terminal GUID
                objDropSettings.SearchGroup.AddItemToSearch(New Utilities.Search.Item(schConnectionBuildingPickList.Fn(View.ConnectivityBuildingPickList.Fields.GUID), "=", buildingGUID, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None))

                'Filter the allowed list of buildings here by the any other restraining fields (floor, room)
                If terminalDTO Is Nothing OrElse String.IsNullOrEmpty(terminalDTO.Room) Then
                    'If there is no room listed (room is NULL), just select the terminal for initial load
                    objDropSettings.SearchGroup.AddItemToSearch(New Utilities.Search.Item(schConnectionBuildingPickList.Fn(View.ConnectivityBuildingPickList.Fields.TerminalGUID), "=", terminalGUID, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None))
                Else
                    'If there is a room; filter by room & floor for the next building/site lookup
                    objDropSettings.SearchGroup.AddItemToSearch(New Utilities.Search.Item(schConnectionBuildingPickList.Fn(View.ConnectivityBuildingPickList.Fields.Room), "=", terminalDTO.Room, DbType.String, "", Utilities.Search.SimpleSqlFunctionType.None))
                    If String.IsNullOrEmpty(terminalDTO.Floor) = False Then
                        objDropSettings.SearchGroup.AddItemToSearch(New Utilities.Search.Item(schConnectionBuildingPickList.Fn(View.ConnectivityBuildingPickList.Fields.Floor), "=", terminalDTO.Floor, DbType.String, "", Utilities.Search.SimpleSqlFunctionType.None))
                    End If

                End If
            End If
        End If

        'Filter the allowed list of buildings here by the site
        Dim connectionSiteGuid As Guid = Utilities.GuidHelper.ObjectToGuid(p_modelState.HashTable("Site_GUID"))
        If connectionSiteGuid <> Guid.Empty Then
            tempItem = New Utilities.Search.Item(schConnectionBuildingPickList.Fn(View.ConnectivityBuildingPickList.Fields.SiteGUID), "=", connectionSiteGuid, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None)
            objDropSettings.SearchGroup.AddItemToSearch(tempItem)
        End If

        'Add having search item if grouping by group
        If pathGroup.Items.Count > 0 Then
            ' HAVING example: three selected paths give COUNT(path field) = 3, so a building
            ' reached by only two of them is dropped. Duplicate pick-list rows for the same
            ' building and path would each be counted.
            tempItem = New Utilities.Search.Item("COUNT(" & pathField & ")", "=", "Count" & pathField, listPaths.Count, DbType.Int32, "", Utilities.Search.SimpleSqlFunctionType.None)
            objDropSettings.HavingClauseSearchItem = tempItem
        End If

    End Sub

    Private Function TryLoadTerminalDTO(ByVal terminalGuid As Guid) As DTO.Table.Terminal.DTOBasic

        Using dao As New Root.DAOCore.DAODataCommand.StandardLoadSingle(Of DTO.Table.Terminal.DTOBasic)

            Dim dto As DTO.Table.Terminal.DTOBasic = dao.TryLoadDataByGuid(terminalGuid)
            Return dto

        End Using

    End Function

    ''' <summary>
    ''' Follows the terminal to its BuildingGUID and loads that building; a Nothing terminal returns
    ''' Nothing without a query.
    ''' </summary>
    Private Function TryLoadBuildingDTO(ByVal terminalDTO As DTO.Table.Terminal.DTOBasic) As DTO.Table.Building.DTOBasic

        If terminalDTO Is Nothing Then
            Return Nothing
        End If

        Dim buildingDTO As DTO.Table.Building.DTOBasic = Me.TryLoadBuildingDTO(terminalDTO.BuildingGUID)
        Return buildingDTO

    End Function

    Private Function TryLoadBuildingDTO(ByVal buildingGuid As Guid) As DTO.Table.Building.DTOBasic

        Using dao As New Root.DAOCore.DAODataCommand.StandardLoadSingle(Of DTO.Table.Building.DTOBasic)

            Dim dto As DTO.Table.Building.DTOBasic = dao.TryLoadDataByGuid(buildingGuid)
            Return dto

        End Using

    End Function

    Private Function TryGetBuildingGuidFromDTO(ByVal buildingDTO As DTO.Table.Building.DTOBasic) As Guid

        ' Guid.Empty stands for no building; the caller uses it directly as a filter value.
        If buildingDTO Is Nothing Then
            Return Guid.Empty
        End If

        Return buildingDTO.GUID

    End Function

    ''' <summary>
    ''' DirectCast of a missing entry gives Nothing, which is replaced by an empty list. A value of
    ''' another type throws.
    ''' </summary>
    Private Function GetPathGuidListFromModel(ByVal p_modelState As Utilities.ModelState) As List(Of Guid)

        Dim returnedList As List(Of Guid) = DirectCast(p_modelState.HashTable("PathGuidList"), List(Of Guid))
        If returnedList Is Nothing Then
            returnedList = New List(Of Guid)
        End If
        Return returnedList

    End Function

    ''' <summary>
    ''' Appends the view's fields, except ConnectionPathGUID, to the given builder, separated by
    ''' commas. For a SELECT, GUID gets ' AS ValueKEY' and Building_Name ' AS DataVALUE', and ' FROM
    ''' view' follows. For GROUP BY the plain names are written. Example with fields GUID,
    ''' Building_Name, ConnectionPathGUID and Site: 'GUID AS ValueKEY,Building_Name AS
    ''' DataVALUE,Site FROM &lt;view&gt;' versus 'GUID,Building_Name,Site'.
    ''' </summary>
    Private Function DoGetDropdown_GetSettings_BuildingPickList_FillSelectedFields(ByVal sqlSelect As System.Text.StringBuilder, ByVal schBuildMult As View.ConnectivityBuildingPickList, ByVal ForSelect As Boolean) As String
        Dim fn As String = schBuildMult.Fn(View.ConnectivityBuildingPickList.Fields.ConnectionPathGUID)

        'Add the necessary fields
        Dim isFirstField As Boolean
        For Each dbField As Utilities.DBField In schBuildMult.ViewFields

            If dbField.NameInView <> View.ConnectivityBuildingPickList.Fields.ConnectionPathGUID.ToString Then
                ' isFirstField becomes True once a field is written, so a comma goes before every
                ' later field.
                If isFirstField = True Then
                    sqlSelect.Append(",")
                End If

                sqlSelect.Append(dbField.NameInView)
                isFirstField = True
            End If

            'Add aliases as necessary for a select
            If ForSelect = True Then
                Select Case dbField.NameInView
                    Case View.ConnectivityBuildingPickList.Fields.GUID.ToString
                        sqlSelect.Append(" AS ")
                        sqlSelect.Append("ValueKEY")

                    Case View.ConnectivityBuildingPickList.Fields.Building_Name.ToString
                        sqlSelect.Append(" AS ")
                        sqlSelect.Append("DataVALUE")

                    Case View.ConnectivityBuildingPickList.Fields.Site.ToString
                        'Skip the site alias field

                    Case View.ConnectivityBuildingPickList.Fields.TerminalGUID.ToString
                        'Do something here if necessary

                End Select

            End If
        Next

        'Add the From Clause
        If ForSelect = True Then
            sqlSelect.Append(" FROM ")
            sqlSelect.Append(schBuildMult.ViewName)
        End If

        'Return the sql
        Return sqlSelect.ToString()

    End Function


#Region "List Edit"
    Private Sub DoListEditByBuilding(ByVal p_modelState As Utilities.ModelState)
        ' Lists with the CrossConnectEdit display class, the display registered as allowed for
        ' editing in GetSettings.
        MyBase.DoList(p_modelState, New Display.Keys.CrossConnectEdit.DisplayList, True)
    End Sub
#End Region

#Region "Update Edit"
    ''' <summary>
    ''' Saves a bulk edit. The posted rows are converted to DTOs in their current and original
    ''' versions. Then, in one transaction, each CrossConnect row is updated, and where the jack
    ''' identity changed, the original CrossJack row is deleted and a new one inserted.
    ''' CommitTransaction is reached only after every row succeeds; an exception skips the commit.
    ''' </summary>
    Private Sub DoUpdateEditByBuilding(ByVal p_modelState As Utilities.ModelState)
        'Originals
        Dim ds As DataSet = CType(p_modelState.HashTable("DataSet"), DataSet)

        Dim lstDTOChanges As List(Of DTO.View.Connectivity.DTOBasic) = CoreBase.DTO.Transfer.From.DataSet(Of DTO.View.Connectivity.DTOBasic)(ds)
        Dim lstDTOOriginals As List(Of DTO.View.Connectivity.DTOBasic) = CoreBase.DTO.Transfer.From.DataSet(Of DTO.View.Connectivity.DTOBasic)(ds, DataRowVersion.Original)

        ' Originals are keyed by GUID, and GetOriginalCross uses the dictionary indexer, so a
        ' changed row with no original of the same GUID raises KeyNotFoundException.
        Dim dictOriginal As Dictionary(Of Guid, DTO.View.Connectivity.DTOBasic) = CrossDTOListToDictionary(lstDTOOriginals)

        'Update all changes

        Using conn As IConnectionManager = DAOFactory.CreateGeneralConnectionManager(ConnectionInitializationBehavior.OpenWithTransaction, Nothing)

            Using cmdUpdate As New Root.DAOCore.DAODataCommand.StandardUpdate(Of DTO.Table.CrossConnect.DTOBasic)(conn)
                Using cmdInsertJack As New Root.DAOCore.DAODataCommand.StandardInsert(Of DTO.Table.CrossJack.DTOBasic)(conn)
                    Using cmdDeleteJack As New Root.DAOCore.DAODataCommand.StandardDelete(Of DTO.Table.CrossJack.DTOBasic)(conn)

                        For Each dtoChange As DTO.View.Connectivity.DTOBasic In lstDTOChanges

                            Dim dtoOriginal As DTO.View.Connectivity.DTOBasic = Me.GetOriginalCross(dtoChange, dictOriginal)

                            Dim jackChanged As Boolean = Me.HasJackChanged(dtoOriginal, dtoChange)

                            ' The delete runs before the insert, so the old jack is gone before a
                            ' new one with the same building, floor, room or jack value is
                            ' written.
                            If jackChanged = True Then
                                Me.DoDeleteJack(dtoOriginal, cmdDeleteJack)
                            End If

                            'Save main
                            Dim dtoMainChange As DTO.Table.CrossConnect.DTOBasic = Me.CrossViewToMainDTO(dtoChange)
                            ' The CrossConnect update happens for every row, whether or not its
                            ' jack changed.
                            cmdUpdate.Update(dtoMainChange)

                            'Save jack
                            If jackChanged = True Then
                                Me.DoInsertJack(dtoChange, cmdInsertJack)
                            End If

                        Next

                        conn.CommitTransaction()

                    End Using

                End Using
            End Using

        End Using

    End Sub

    ''' <summary>
    ''' Does nothing when the original row had no jack. Otherwise it deletes the CrossJack row built
    ''' from the original's values and reports a failure with the jack, floor and room named.
    ''' </summary>
    Private Sub DoDeleteJack(ByVal originalDTO As DTO.View.Connectivity.DTOBasic, ByVal cmdDeleteJack As Root.DAOCore.DAODataCommand.StandardDelete(Of DTO.Table.CrossJack.DTOBasic))

        'Only Delete a Jack if it is in the original and something was entered
        If String.IsNullOrEmpty(originalDTO.Jack) = True Then
            Return
        End If

        'Get the jack dto
        Dim jackDTO As DTO.Table.CrossJack.DTOBasic = Me.CrossViewToJackDTO(originalDTO)

        Try
            'Attempt to delete
            cmdDeleteJack.Delete(jackDTO)

        Catch ex As Exception

            'If deleting fails, allow user to see view
            Throw New Utilities.UniqueException(String.Format("Failed to delete jack, {0} for floor {1}, room {2}.", originalDTO.Jack, originalDTO.Floor, originalDTO.Room), ex)

        End Try

    End Sub

    ''' <summary>
    ''' The indexer is used instead of Add, so a repeated GUID overwrites the earlier entry rather
    ''' than throwing.
    ''' </summary>
    Private Function CrossDTOListToDictionary(ByVal lstDTO As List(Of DTO.View.Connectivity.DTOBasic)) As Dictionary(Of Guid, DTO.View.Connectivity.DTOBasic)
        Dim dict As New Dictionary(Of Guid, DTO.View.Connectivity.DTOBasic)(lstDTO.Count)
        For Each dto As DTO.View.Connectivity.DTOBasic In lstDTO
            dict(dto.GUID) = dto
        Next
        Return dict
    End Function

    Private Function GetOriginalCross(ByVal changeDTO As DTO.View.Connectivity.DTOBasic, ByVal dictOriginal As Dictionary(Of Guid, DTO.View.Connectivity.DTOBasic)) As DTO.View.Connectivity.DTOBasic

        Return dictOriginal(changeDTO.GUID)

    End Function

    ''' <summary>
    ''' Checks in order. Different jack text returns True. Equal but empty returns False. An equal
    ''' jack with a different room, floor or building returns True. For example, jack 'J1' moved
    ''' from room 101 to 102 returns True, so the jack row is deleted and reinserted. String.Equals
    ''' is ordinal, so 'j1' versus 'J1' counts as a change.
    ''' </summary>
    Private Function HasJackChanged(ByVal originalDTO As DTO.View.Connectivity.DTOBasic, ByVal changeDTO As DTO.View.Connectivity.DTOBasic) As Boolean

        If String.Equals(originalDTO.Jack, changeDTO.Jack) = False Then
            Return True
        ElseIf String.IsNullOrEmpty(changeDTO.Jack) = True Then
            'Jack was already equal and empty in both cases
            Return False
        ElseIf String.Equals(originalDTO.Room, changeDTO.Room) = False Then
            Return True
        ElseIf String.Equals(originalDTO.Floor, changeDTO.Floor) = False Then
            Return True
        ElseIf originalDTO.BuildingGUID <> changeDTO.BuildingGUID Then
            Return True
        Else
            Return False
        End If

    End Function

#End Region

#Region "Insert"

    ''' <summary>
    ''' Inserts a CrossConnect row for each posted view row, plus a CrossJack row when a jack is
    ''' given, all in one transaction committed after the loop. A jack without a floor or room
    ''' throws before the commit.
    ''' </summary>
    Protected Overrides Sub DoInsert(ByVal p_modelState As Utilities.ModelState)

        Dim ds As DataSet = CType(p_modelState.HashTable("DataSet"), DataSet)
        Dim lstDTO As List(Of DTO.View.Connectivity.DTOBasic) = CoreBase.DTO.Transfer.From.DataSet(Of DTO.View.Connectivity.DTOBasic)(ds)

        Using conn As IConnectionManager = DAOFactory.CreateGeneralConnectionManager(ConnectionInitializationBehavior.OpenWithTransaction, Nothing)

            Using cmdInsertCross As New Root.DAOCore.DAODataCommand.StandardInsert(Of DTO.Table.CrossConnect.DTOBasic)(conn)
                Using cmdInsertJack As New Root.DAOCore.DAODataCommand.StandardInsert(Of DTO.Table.CrossJack.DTOBasic)(conn)

                    For Each dtoCross As DTO.View.Connectivity.DTOBasic In lstDTO

                        'Save Cross
                        Dim dtoMainCross As DTO.Table.CrossConnect.DTOBasic = CrossViewToMainDTO(dtoCross)
                        cmdInsertCross.Insert(dtoMainCross)

                        'Save Jack
                        DoInsertJack(dtoCross, cmdInsertJack)

                    Next dtoCross

                    conn.CommitTransaction()

                End Using

            End Using

        End Using

    End Sub

    ''' <summary>
    ''' A row with no jack needs nothing. Otherwise floor and room are required before the insert is
    ''' tried, and an insert failure is reported as a probable duplicate jack in that room.
    ''' </summary>
    Private Sub DoInsertJack(ByVal viewDTO As DTO.View.Connectivity.DTOBasic, ByVal cmdJack As Root.DAOCore.DAODataCommand.StandardInsert(Of DTO.Table.CrossJack.DTOBasic))

        'If no jack nothing to do
        If String.IsNullOrEmpty(viewDTO.Jack) = True Then
            Return
        End If

        'Throw an error if the jack requires a floor or room and is not set
        If String.IsNullOrEmpty(viewDTO.Floor) = True Then
            Throw New Utilities.UniqueException(String.Format("Floor is required when adding a jack.  Failed to insert jack, {0} for room {1}.", viewDTO.Jack, viewDTO.Room))
        End If

        If String.IsNullOrEmpty(viewDTO.Room) = True Then
            Throw New Utilities.UniqueException(String.Format("Room is required when adding a jack.  Failed to insert jack, {0} on floor {1}.", viewDTO.Jack, viewDTO.Floor))
        End If

        'Get jack record from dto
        Dim dtoJack As DTO.Table.CrossJack.DTOBasic = Me.CrossViewToJackDTO(viewDTO)

        Try
            'Attempt insert
            cmdJack.Insert(dtoJack)

        Catch ex As Exception

            'If inserting fails, allow user to see view
            Throw New Utilities.UniqueException(String.Format("Failed to insert jack, {0} for floor {1}, room {2}.  This may be due to a duplicate jack in this same room.  Please rename the jack and try again.", viewDTO.Jack, viewDTO.Floor, viewDTO.Room), ex)

        End Try

    End Sub

    ''' <summary>
    ''' Copies the listed CrossConnect columns from the view DTO into a new table DTO. Columns not
    ''' listed here, such as AssignmentGUID, are not copied.
    ''' </summary>
    Private Function CrossViewToMainDTO(ByVal viewDTO As DTO.View.Connectivity.DTOBasic) As DTO.Table.CrossConnect.DTOBasic

        Dim tableDTO As New DTO.Table.CrossConnect.DTOBasic

        tableDTO.GUID = viewDTO.GUID
        tableDTO.BuildingGUID = viewDTO.BuildingGUID
        tableDTO.AlternateLocation = viewDTO.AlternateLocation
        tableDTO.ConnectivityMisc1 = viewDTO.ConnectivityMisc1
        tableDTO.ConnectivityMisc2 = viewDTO.ConnectivityMisc2
        tableDTO.ConnectivityMisc3 = viewDTO.ConnectivityMisc3
        tableDTO.DedicatedPlant = viewDTO.DedicatedPlant
        tableDTO.DedicatedPortGUID = viewDTO.DedicatedPortGUID
        tableDTO.Elevation = viewDTO.Elevation
        tableDTO.Floor = viewDTO.Floor
        tableDTO.Latitude = viewDTO.Latitude
        tableDTO.Longitude = viewDTO.Longitude
        tableDTO.Room = viewDTO.Room

        Return tableDTO

    End Function

    ''' <summary>
    ''' The jack row links to the cross connect through CrossConnectGUID = view GUID. It repeats
    ''' building, floor and room, the same values HasJackChanged compares.
    ''' </summary>
    Private Function CrossViewToJackDTO(ByVal viewDTO As DTO.View.Connectivity.DTOBasic) As DTO.Table.CrossJack.DTOBasic

        Dim tableDTO As New DTO.Table.CrossJack.DTOBasic

        tableDTO.CrossConnectGUID = viewDTO.GUID
        tableDTO.BuildingGUID = viewDTO.BuildingGUID
        tableDTO.Floor = viewDTO.Floor
        tableDTO.Room = viewDTO.Room
        tableDTO.Jack = viewDTO.Jack

        Return tableDTO

    End Function

#End Region

#Region "Update"

    ''' <summary>
    ''' Has two paths. Without a connectivity model in 'CustomDTOValue', it saves the posted DataSet
    ''' directly, details included. With a model, for each changed network it syncs
    ''' ConnectionSequence into the assignment, saves the assignment and then the network's DataSet,
    ''' and inserts, updates or deletes the CrossNetworkDevicePort link to match
    ''' NetworkDevicePortGUID. Deleted networks detach dedicated cross connects and mark their
    ''' assignment deleted.
    ''' </summary>
    Protected Overrides Sub DoUpdate(ByVal p_modelState As Utilities.ModelState)

        'First, update the Connectivity Path model
        Dim model As MultipleConnectivityModel = CType(p_modelState.HashTable("CustomDTOValue"), MultipleConnectivityModel)


        If model Is Nothing Then
            'We did not use the CAB editor, only the specific connectivity edit.

            Me.DoUpdate(p_modelState, m_UserPrivs, True, True)
            Return
        End If

        'Save the Assignment dtos that were possibly modified (AssignmentGuid and ConnectionSequence).

        For Each net As SingleConnectivityModel In model.ItemList
            ' Networks without ModelDetail were not reloaded for editing and are skipped entirely.
            If net.ModelDetail Is Nothing Then
                Continue For 'unchanged. Already loaded
            End If

            net.UpdateAssignmentGuid()

            Dim connDTO As DTO.View.Connectivity.DTOBasic = net.TryGetMainDTO()

            ' The sequence is copied only when present, when the assignment is not deleted, and
            ' when the value differs. For example, view 3 against assignment 2 sets 3 and flags
            ' HasChanges.
            If connDTO.ConnectionSequence.HasValue = True Then
                If net.AssignmentWrapper.IsDeleted = False Then
                    If connDTO.ConnectionSequence.Value <> net.AssignmentWrapper.DTO.ConnectionSequence Then
                        net.AssignmentWrapper.DTO.ConnectionSequence = connDTO.ConnectionSequence.Value
                        net.AssignmentWrapper.HasChanges = True
                    End If
                End If
            End If

            If net.AssignmentWrapper.HasAnyChanges Then
                net.AssignmentWrapper.SaveDTO()
            End If

            ' deleteIfNotDedicated is False in the model path, so an unassigned, not-dedicated
            ' cross connect is saved here rather than deleted.
            Me.DoUpdate(net.ModelDetail, m_UserPrivs, True, False)

            Dim netPortGuid As Nullable(Of Guid) = connDTO?.NetworkDevicePortGUID
            ' When no port is set, Guid.Empty is passed as the port to the lookup.
            Dim connNetDev As DTO.Table.CrossNetworkDevicePort.DTOBasic = Framework.NetworkDevice.QueryConnectionByPortAndJackGuid.TryLoad(netPortGuid.GetValueOrDefault, connDTO.GUID, False)

            If netPortGuid.HasValue Then
                If connNetDev Is Nothing Then
                    connNetDev = New DTO.Table.CrossNetworkDevicePort.DTOBasic
                    connNetDev.GUID = Guid.NewGuid
                    connNetDev.CrossConnectGUID = connDTO.GUID
                    connNetDev.NetworkDevicePortGUID = netPortGuid.Value
                    Root.DAOCore.DAODataCommand.CommonTableQuery(Of DTO.Table.CrossNetworkDevicePort.DTOBasic).Insert(connNetDev)
                Else
                    If connNetDev.NetworkDevicePortGUID <> netPortGuid.Value Then
                        connNetDev.NetworkDevicePortGUID = netPortGuid.Value
                        Root.DAOCore.DAODataCommand.CommonTableQuery(Of DTO.Table.CrossNetworkDevicePort.DTOBasic).Update(connNetDev)
                    End If
                End If

            Else
                ' A link that exists while the view has no port is deleted by its own GUID.
                If connNetDev IsNot Nothing Then
                    Using cmdDelete As New Root.DAOCore.DAODataCommand.StandardDeleteSingle(Of DTO.Table.CrossNetworkDevicePort.DTOBasic)
                        cmdDelete.Delete(connNetDev.GUID)
                    End Using
                End If
            End If

        Next

        For Each delta As SingleConnectivityModel In model.DeletedList
            Dim connView As DTO.View.Connectivity.DTOBasic = delta.TryGetMainDTO()
            If connView IsNot Nothing Then
                ' Cross connects marked as dedicated plant are kept but unlinked: AssignmentGUID
                ' is set to Nothing and saved. Not-dedicated ones are not changed here.
                If connView.DedicatedPlant <> DTO.Table.CrossConnect.DedicatedPlant.Not_Dedicated Then
                    Dim mainCross As DTO.Table.CrossConnect.DTOBasic = Root.DAOCore.DAODataCommand.CommonQuery(Of DTO.Table.CrossConnect.DTOBasic).Single(connView.GUID)
                    mainCross.AssignmentGUID = Nothing
                    Root.DAOCore.DAODataCommand.CommonTableQuery(Of DTO.Table.CrossConnect.DTOBasic).Update(mainCross)
                End If

            End If
            ' The assignment is marked deleted and saved whether or not a main DTO was found.
            delta.AssignmentWrapper.IsDeleted = True
            delta.AssignmentWrapper.SaveDTO()
        Next

    End Sub


    ''' <summary>
    ''' Validates and saves one cross connect's DataSet. Imported data first has its path positions
    ''' offset, and a deleted main row is refused. Unassigned, not-dedicated records may be deleted,
    ''' which is signalled by an exception. Then the main row and jack, and optionally the terminals
    ''' and paths, are written in one transaction. Every failure passes through
    ''' DoUpdate_ThrowPathInUseError, which always ends by throwing.
    ''' </summary>
    Friend Overloads Sub DoUpdate(ByVal p_modelState As Utilities.ModelState, ByVal p_userPrivs As Common.Privileges, ByVal alsoUpdateDetails As Boolean, Optional ByVal deleteIfNotDedicated As Boolean = True)

        ' Stores the privileges on the instance, where later handlers on this object use them.
        m_UserPrivs = p_userPrivs

        ' Only data flagged as an import gets the position offset, before anything is saved.
        If p_modelState.HashTable.ContainsKey("ImportConstant_CrossConnect") = True AndAlso CBool(p_modelState.HashTable("ImportConstant_CrossConnect")) = True Then
            Me.Import_SetAbsoluteCrossPathPosition(p_modelState)
        End If

        Dim dispHelper As New DisplayBuilderHelper

        Dim ds As DataSet = CType(p_modelState.HashTable("DataSet"), DataSet)

        'Quick look
        Dim crossGuid As Guid
        ' Row 0 of table 0 is taken as the main cross connect row, and its GUID keys every later
        ' query.
        Dim drMain As DataRow = ds.Tables(0).Rows(0)
        crossGuid = CType(drMain("GUID"), Guid)

        ' A deleted main row is refused before any database work.
        If drMain.RowState = DataRowState.Deleted Then
            Throw New Exception("Cross connects may not be deleted from this location.")
        End If

        drMain = Nothing

        Try

            If deleteIfNotDedicated Then
                ' Runs outside the transaction opened below; a delete it performs is executed on
                ' its own command.
                DoUpdate_DeleteConnectivityIfNotDedicatedOrAssigned(ds, crossGuid)
            End If

            'All updates run in one transaction
            Dim daoHelper As New DAOHelper(Nothing, Nothing, Nothing)
            Dim connection As DbConnection = daoHelper.DB.CreateConnection
            connection.Open()

            Try

                ' The main row and jack are written first, then the details; a failure in either
                ' rolls back both.
                Dim transaction As DbTransaction = connection.BeginTransaction

                Try

                    'Save Primary Info - since connected to model state can be done first
                    DoUpdate_UpdatePrimaryConnectivity(ds, crossGuid, daoHelper, transaction) 'Cross View

                    If alsoUpdateDetails = True Then
                        DoUpdate_UpdateConnectivityPath(ds, crossGuid, daoHelper, transaction) 'Other Views
                    End If

                    transaction.Commit()

                Catch ex As Exception
                    transaction.Rollback()

                    ' UniqueException text is meant for users and is kept in the new message.
                    ' Other exceptions are wrapped with a generic text.
                    If TypeOf (ex) Is Utilities.UniqueException Then
                        Throw New Utilities.UniqueException("Error updating connectivity - " & ex.Message, ex)
                    Else
                        Throw New ApplicationException("Error updating connectivity", ex)
                    End If
                End Try

            Finally
                connection.Close()

            End Try

        Catch ex As Exception
            ' Every exception from the block, including EmptyConnectivityDeleted, reaches this
            ' handler, which always ends by throwing.
            DoUpdate_ThrowPathInUseError(p_modelState, ds, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Returns quietly when there is no row, the plant is dedicated, or an assignment is set. A new
    ''' (Added) row that reaches the end is rejected with a message naming the Not_Dedicated value.
    ''' An existing row is deleted from CrossConnect, and EmptyConnectivityDeleted is thrown so the
    ''' save goes no further.
    ''' </summary>
    Private Sub DoUpdate_DeleteConnectivityIfNotDedicatedOrAssigned(ByVal dsDataToAdd As DataSet, ByVal crossGuid As Guid)

        Dim cable As New Common.Helpers.Facilities.Connectivity(dsDataToAdd.Tables(0))
        If cable.SetCurrentRowToFirstRow(False) = False Then
            Return
        End If

        If cable.DedicatedPlant <> DTO.Table.CrossConnect.DedicatedPlant.Not_Dedicated Then
            Return
        End If

        If cable.AssignmentGUID <> Guid.Empty Then
            Return
        End If

        If cable.CurrentRow.RowState = DataRowState.Added Then
            ' RemoveUnderscoresFromText turns the enum name into readable text for the message.
            Throw New ApplicationException("When adding dedicated plant, the dedicated plant field cannot be set to " & Utilities.StringManip.RemoveUnderscoresFromText(DTO.Table.CrossConnect.DedicatedPlant.Not_Dedicated.ToString))
        End If


        DeleteMainConnectivity(crossGuid)

        Throw New Core.Business.Facilities.Connectivity.EmptyConnectivityDeleted()

    End Sub

    ''' <summary>
    ''' Turns a failed save into a specific message when a posted path is already used by another
    ''' cross connect. For each non-deleted path row, it queries ConnectivityPathList for the same
    ''' path on a different ConnectionGUID. The first hit is reported as 'Connection &lt;group&gt;,
    ''' path &lt;number&gt; is currently in use'. With no path table, no rows or no conflict, the
    ''' original exception is rethrown.
    ''' </summary>
    Private Sub DoUpdate_ThrowPathInUseError(ByVal p_modelState As Utilities.ModelState, ByVal dsDataToAdd As DataSet, ByVal ex As Exception)

        Dim schConnectivityPathList As New View.ConnectivityPathList
        Dim dtConnectivityPathList As DataTable = dsDataToAdd.Tables(schConnectivityPathList.ViewName)
        If Utilities.ADOMod.IsDataTableWithRows(dtConnectivityPathList) = False Then
            'No data in path list table - return original error
            Throw ex
        End If

        'get column ordinals required for this part of the method
        Dim fnPathGuid As String = schConnectivityPathList.Fn(View.ConnectivityPathList.Fields.ConnectionPathGUID)
        Dim fnConnectionGuid As String = schConnectivityPathList.Fn(View.ConnectivityPathList.Fields.ConnectionGUID)

        Dim intPathOrdinal As Integer = dtConnectivityPathList.Columns(fnPathGuid).Ordinal
        Dim intConnectionOrdinal As Integer = dtConnectivityPathList.Columns(fnConnectionGuid).Ordinal

        'check each row of the path list view to see if the path is used with a connection other than the current connection
        For Each drConnectivityPathList As DataRow In dtConnectivityPathList.Rows

            ' Deleted rows cannot be read in their current version, so they are skipped.
            If drConnectivityPathList.RowState = DataRowState.Deleted Then
                'row is in process of being deleted - skip it
                Continue For
            End If

            Dim pathGuid As Guid = CType(drConnectivityPathList.Item(intPathOrdinal), Guid)
            Dim crossGuid As Guid = CType(drConnectivityPathList.Item(intConnectionOrdinal), Guid)

            'throw the error if the cross path is used by some other connection aside from the current screen
            Dim searchGroup As New Utilities.Search.Group(Utilities.Search.SearchOperator.And)
            Dim searchItemPath As New Utilities.Search.Item(fnPathGuid, "=", pathGuid, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None)
            searchGroup.AddItemToSearch(searchItemPath)

            Dim searchItemConnection As New Utilities.Search.Item(fnConnectionGuid, "<>", crossGuid, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None)
            searchGroup.AddItemToSearch(searchItemConnection)

            Dim dtAlternateConnection As DataTable = DoSelectWithoutDisplay(schConnectivityPathList.ViewName, searchGroup, False, Nothing, 0, "*", Nothing, False, False)
            If Utilities.ADOMod.IsDataTableWithRows(dtAlternateConnection) = False Then
                Continue For
            End If

            Dim schConnectionPath As New Schema.ConnectionPath
            Dim searchItem As New Utilities.Search.Item(schConnectionPath.Fn(Schema.ConnectionPath.Fields.GUID, False), "=", pathGuid, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None)
            Dim dtConnectionPath As DataTable = DoSelectWithoutDisplay(schConnectionPath.TableName, searchItem, False, Nothing, 0, "*", Nothing, False)
            If Utilities.ADOMod.IsDataTableWithRows(dtConnectionPath) = False Then
                ' A conflict whose ConnectionPath row cannot be read is still reported as a path
                ' in use, without naming it.
                Throw New ApplicationException("One or more paths selected is currently in use.  The system cannot determine which path.", ex)
            End If

            Dim drConnectionPath As DataRow = dtConnectionPath.Rows(0)
            ' Path_Number is read as an Integer.
            Dim pathName As Integer = CInt(drConnectionPath.Item(schConnectionPath.Fn(Schema.ConnectionPath.Fields.Path_Number, False)))
            Dim connectionGroupGuid As Guid = CType(drConnectionPath.Item(schConnectionPath.Fn(Schema.ConnectionPath.Fields.ConnectionGroupGUID, False)), Guid)

            Dim schConnectionGroup As New Schema.ConnectionGroup
            Dim connectionGroup As String = Utilities.StringManip.ObjectToString(ExecuteScalarByRecord(schConnectionGroup.TableName, schConnectionGroup.Fn(Schema.ConnectionGroup.Fields.ConnectionGroupName, False), connectionGroupGuid, "GUID", False))
            If connectionGroup = String.Empty Then
                ' A group with no name gives the literal '(unknown)' in the message.
                connectionGroup = "(unknown)"
            End If

            Throw New Utilities.UniqueException("Connection " & connectionGroup & ", path " & pathName.ToString & " is currently in use." & "  " & "Please select a different path.", ex)

        Next

        Throw ex

    End Sub


    ''' <summary>
    ''' Reads the highest CableNumberOrder for each ConnectionPathGUID and TerminalConnectionGUID
    ''' pair in CrossPath. Then, for each posted path row that finds a match through the Select
    ''' filter below, it adds that maximum to the row's CableNumberOrder. For example, posted order
    ''' 0 with an existing maximum of 4 becomes 4.
    ''' </summary>
    Private Sub Import_SetAbsoluteCrossPathPosition(ByVal p_modelState As Utilities.ModelState)
        Dim daoHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim dbConnection As DbConnection = daoHelper.DB.CreateConnection

        Dim daoCross As New DAOHelper.DAOCommandBuilder(daoHelper)
        daoCross.AddRawSQLText("SELECT MAX(")
        daoCross.AddRawSQLText(Schema.CrossPath.Fields.CableNumberOrder.ToString)
        daoCross.AddRawSQLText(") AS MAXPOS")
        daoCross.AddCommaToSQLText()

        daoCross.AddRawSQLText(Schema.CrossPath.Fields.ConnectionPathGUID.ToString)
        daoCross.AddCommaToSQLText()

        daoCross.AddRawSQLText(Schema.CrossPath.Fields.TerminalConnectionGUID.ToString)
        daoCross.AddRawSQLText(" FROM CrossPath")

        daoCross.AddRawSQLText(" GROUP BY ")
        daoCross.AddRawSQLText(Schema.CrossPath.Fields.ConnectionPathGUID.ToString)
        daoCross.AddCommaToSQLText()
        daoCross.AddRawSQLText(Schema.CrossPath.Fields.TerminalConnectionGUID.ToString)

        Dim dtCrossPathView As DataTable = daoHelper.FillDataTable(daoCross.BuildDbCommand(True), "CrossPath", False, False)
        ' CaseSensitive True makes the string comparisons in the Select filter below exact.
        dtCrossPathView.CaseSensitive = True

        Dim dtConnPathList As DataTable = CType(p_modelState.HashTable("DataSet"), DataSet).Tables("ConnectivityPathList")
        For Each drPathListRow As DataRow In dtConnPathList.Rows
            Dim drRowAr() As DataRow = dtCrossPathView.Select(Schema.CrossPath.Fields.ConnectionPathGUID.ToString _
                                           & "='" & drPathListRow.Item(View.ConnectivityPathList.Fields.ConnectionGUID.ToString).ToString _
                                           & "' and " & Schema.CrossPath.Fields.TerminalConnectionGUID.ToString & "='" & drPathListRow.Item(View.ConnectivityPathList.Fields.ConnectionGUID.ToString).ToString & "'")

            If drRowAr.Length > 0 Then
                drPathListRow(View.ConnectivityPathList.Fields.CableNumberOrder.ToString) = CInt(drPathListRow(View.ConnectivityPathList.Fields.CableNumberOrder.ToString)) + CInt(drRowAr(0).Item("MAXPOS"))
            End If

        Next
    End Sub


    'SAVING CODE ********************************************** 

    Private Sub DoUpdate_UpdatePrimaryConnectivity(ByVal dsDataToAdd As DataSet, ByVal crossGuid As Guid, ByVal daoHelper As DAOHelper, ByVal dbTrans As DbTransaction)

        Dim schConnectivity As New View.Connectivity()
        Dim dtMainView As DataTable = dsDataToAdd.Tables(schConnectivity.ViewName)
        Dim dbAdapter As DbDataAdapter

        'Delete the existing jack data (to allow for a change)
        Dim schCrossJack As New Schema.CrossJack
        Dim dtJack As New DataTable(schCrossJack.TableName)
        dbAdapter = DoUpdate_FillCrossData(daoHelper, dtJack, schCrossJack.Fn(Schema.CrossJack.Fields.CrossConnectGUID, False), crossGuid, dbTrans, False)
        DoUpdate_DeleteJack(dtJack, schCrossJack, crossGuid, dtMainView, schConnectivity, dbAdapter)


        'Update the Cross Connect information
        Dim schCrossTable As New Schema.CrossConnect
        Dim dtCross As New DataTable(schCrossTable.TableName)
        dbAdapter = DoUpdate_FillCrossData(daoHelper, dtCross, schCrossTable.Fn(Schema.CrossConnect.Fields.GUID, False), crossGuid, dbTrans, False)
        ' Copies the view columns whose schema table is CrossConnect into the loaded row. With no
        ' row loaded, a new row is created and attached, so the save becomes an insert.
        UpdateRowFromView(dtCross, dtMainView, schConnectivity, False, True)

        'Save the Crosstable changes
        Try
            UpdateSourceWithAllChanges(dtCross, dbAdapter)
        Catch ex As Exception
            If IsJackError(ex.Message) = True Then
                ThrowDuplicateJackException(ex)
            Else
                Throw ex
            End If
        End Try


        'Add back the jack updates

        'Save the Jack Table changes
        dtJack = New DataTable(schCrossJack.TableName)
        ' Reloaded after the delete so dtJack reflects the transaction's current state before the
        ' jack is written again.
        dbAdapter = DoUpdate_FillCrossData(daoHelper, dtJack, schCrossJack.Fn(Schema.CrossJack.Fields.CrossConnectGUID, False), crossGuid, dbTrans, False)
        DoUpdate_SaveJackData(dtJack, schCrossJack, crossGuid, dtMainView, schConnectivity, dbAdapter)

    End Sub

    ''' <summary>
    ''' Normalises terminal positions, then syncs the terminal and path tables against the database
    ''' rows. It saves in a fixed order: terminal changes and inserts, path changes and inserts,
    ''' path deletes, then terminal deletes. A path row carries a TerminalConnectionGUID, so
    ''' terminals are inserted before paths and deleted after them.
    ''' </summary>
    Private Sub DoUpdate_UpdateConnectivityPath(ByVal dsDataToAdd As DataSet, ByVal crossGuid As Guid, ByVal daoHelper As DAOHelper, ByVal dbTrans As DbTransaction)

        'Note - cannot rely on row order of view tables because data comes in via webservice randomly
        ReorderTerminalPosition(dsDataToAdd)

        Dim dtCUH As CrossUpdateHelper = DoUpdate_UpdateConnectivityPath_Terminal(dsDataToAdd, crossGuid, daoHelper, dbTrans)
        Dim dtCUHpath As CrossUpdateHelper = DoUpdate_UpdateConnectivityPath_Path(dsDataToAdd, crossGuid, daoHelper, dbTrans)

        'Save the Terminal changes
        UpdateSourceWithAllChanges(dtCUH.dtMain.GetChanges(DataRowState.Modified), dtCUH.dbAdapter)
        UpdateSourceWithAllChanges(dtCUH.dtMain.GetChanges(DataRowState.Added), dtCUH.dbAdapter)

        UpdateSourceWithAllChanges(dtCUHpath.dtMain.GetChanges(DataRowState.Modified), dtCUHpath.dbAdapter)
        UpdateSourceWithAllChanges(dtCUHpath.dtMain.GetChanges(DataRowState.Added), dtCUHpath.dbAdapter)

        UpdateSourceWithAllChanges(dtCUHpath.dtMain.GetChanges(DataRowState.Deleted), dtCUHpath.dbAdapter)

        UpdateSourceWithAllChanges(dtCUH.dtMain.GetChanges(DataRowState.Deleted), dtCUH.dbAdapter)

    End Sub


    ''' <summary>
    ''' Renumbers terminal positions one after another, starting from the first non-deleted row's
    ''' value, and writes the new number only into added or modified rows. For example, non-deleted
    ''' rows with 5, 9 (modified) and 2 (added) become 5, 6 and 7. An unchanged row keeps its stored
    ''' value but still uses up a number.
    ''' </summary>
    Private Sub ReorderTerminalPosition(ByRef dsDataToAdd As DataSet)
        Dim schTerminalView As New View.ConnectivityTerminalList
        Dim dtTerminalView As DataTable = dsDataToAdd.Tables(schTerminalView.ViewName)

        Dim pos As Integer
        Dim newRecGrp As Boolean = True

        For Each drTerminalView As DataRow In dtTerminalView.Rows

            If drTerminalView.RowState = DataRowState.Deleted Then
                'Deleted rows take no position
            Else
                If newRecGrp = True Then
                    If drTerminalView.RowState <> DataRowState.Deleted Then 'row was not deleted
                        ' Column ordinal 2 is read as the position column, so the view's column
                        ' order must keep it in that place.
                        pos = CInt(drTerminalView.Item(2))
                        newRecGrp = False 'first updated or inserted record of group
                    End If
                End If

                If drTerminalView.RowState = DataRowState.Added OrElse drTerminalView.RowState = DataRowState.Modified Then
                    drTerminalView.Item(2) = pos

                End If

                pos += 1

            End If

        Next
    End Sub


    ''' <summary>
    ''' Loads the CrossTerminal rows of the cross connect with full schema, giving the key the
    ''' command builder needs. It syncs them from the view, deleting rows that are missing from the
    ''' view, and returns the table and adapter without saving.
    ''' </summary>
    Private Function DoUpdate_UpdateConnectivityPath_Terminal(ByVal dsDataToAdd As DataSet, ByVal crossGuid As Guid, ByVal daoHelper As DAOHelper, ByVal dbTrans As DbTransaction) As CrossUpdateHelper
        Dim schTerminalView As New View.ConnectivityTerminalList
        Dim schTerminal As New Schema.CrossTerminal
        Dim dtTerminal As DataTable = dsDataToAdd.Tables(schTerminalView.ViewName)
        Dim dtUpdate As New DataTable(schTerminal.TableName)
        Dim returnValue As New CrossUpdateHelper

        'Get the current terminal data
        returnValue.dbAdapter = DoUpdate_FillCrossData(daoHelper, dtUpdate, schTerminal.Fn(Schema.CrossTerminal.Fields.CrossConnectGUID, False), crossGuid, dbTrans, True)

        'Sync terminals from the View to the Main Table
        SyncTableFromView(dtUpdate, dtTerminal, schTerminalView, schTerminalView.Fn(View.ConnectivityTerminalList.Fields.GUID), schTerminal.Fn(Schema.CrossTerminal.Fields.GUID, False), Connectivity.MissingViewRowAction.DeleteRow, Nothing)

        'Save the Terminal changes
        returnValue.dtMain = dtUpdate

        Return returnValue
    End Function

    ''' <summary>
    ''' Loads CrossPath rows with full schema and syncs them from the path view, keyed on
    ''' ConnectionPathGUID. ThrowError makes a database row found in neither the current nor the
    ''' original view abort the save.
    ''' </summary>
    Private Function DoUpdate_UpdateConnectivityPath_Path(ByVal dsDataToAdd As DataSet, ByVal crossGuid As Guid, ByVal daoHelper As DAOHelper, ByVal dbTrans As DbTransaction) As CrossUpdateHelper

        Dim schCrossPathView As New View.ConnectivityPathList
        Dim schCrossPath As New Schema.CrossPath
        Dim dtCrossPathView As DataTable = dsDataToAdd.Tables(schCrossPathView.ViewName)
        Dim dtUpdate As New DataTable(schCrossPath.TableName)
        Dim returnValue As New CrossUpdateHelper

        'Get the current cross path data
        returnValue.dbAdapter = DoUpdate_FillCrossData(daoHelper, dtUpdate, schCrossPath.Fn(Schema.CrossPath.Fields.ConnectionPathGUID, False), crossGuid, dbTrans, True)

        'Sync path from the View to the Main Table
        Dim intCrossPathRowsSaved As Integer = SyncTableFromView(dtUpdate, dtCrossPathView, schCrossPathView, schCrossPathView.Fn(View.ConnectivityPathList.Fields.ConnectionPathGUID), schCrossPath.Fn(Schema.CrossPath.Fields.ConnectionPathGUID, False), Connectivity.MissingViewRowAction.ThrowError, schCrossPath.Fn(Schema.CrossPath.Fields.PathEndGUID, False))

        'Save the Cross Path changes
        returnValue.dtMain = dtUpdate

        Return returnValue

    End Function

    ''' <summary>
    ''' Deletes the CrossConnect row by GUID with its own command, apart from the update transaction
    ''' opened later.
    ''' </summary>
    Private Sub DeleteMainConnectivity(ByVal xConnGuid As Guid)
        'Create the Delete command
        Dim daoHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim dao As New DAOHelper.DAOCommandBuilder(daoHelper)
        Dim schCrossConnect As New Schema.CrossConnect

        dao.AddRawSQLText("DELETE FROM ")
        dao.AddRawSQLText(schCrossConnect.TableName)
        dao.AddWhereClause()
        dao.AddSQLExpression(schCrossConnect.Fn(Schema.CrossConnect.Fields.GUID, False), "=", xConnGuid, DbType.Guid)

        Dim dbCmd As DbCommand = dao.BuildDbCommand(True)

        Dim intResult As Integer = daoHelper.DB.ExecuteNonQuery(dbCmd)

    End Sub

    ''' <summary>
    ''' Selects every column of the table named by dt.TableName where the key column equals
    ''' crossGuid, on the transaction's connection and inside the transaction, so earlier steps'
    ''' uncommitted changes are visible. Returns the adapter; its command builder generates the
    ''' commands that UpdateSourceWithAllChanges uses later.
    ''' </summary>
    Private Function DoUpdate_FillCrossData(ByVal daoHelper As DAOHelper _
                                            , ByVal dt As DataTable _
                                            , ByVal crossGuidField As String _
                                            , ByVal crossGuid As Guid _
                                            , ByVal dataTransaction As DbTransaction _
                                            , Optional ByVal includeSchemaInTable As Boolean = False _
                                        ) As DbDataAdapter

        'Create the select command
        Dim dao As New DAOHelper.DAOCommandBuilder(daoHelper)

        dao.AddRawSQLText("SELECT * ")
        dao.AddRawSQLText("FROM " & dt.TableName)

        dao.AddRawSQLText(" WHERE ")
        dao.AddSQLExpression(crossGuidField, "=", crossGuid, DbType.Guid)

        Dim dbCmd As DbCommand = dao.BuildDbCommand(True)
        dbCmd.Connection = dataTransaction.Connection
        dbCmd.Transaction = dataTransaction

        'Get the select data
        Dim dbAdapter As DbDataAdapter = daoHelper.GetAdapterWithCommandBuilder
        dbAdapter.SelectCommand = dbCmd

        If includeSchemaInTable Then
            ' FillSchema adds the primary key and column constraints, which the generated UPDATE
            ' and DELETE statements need to identify rows.
            dbAdapter.FillSchema(dt, SchemaType.Source)
        End If

        dbAdapter.Fill(dt)

        Return dbAdapter
    End Function

    ''' <summary>
    ''' Reads the jack from the view's first row. A blank or NULL jack deletes the existing jack
    ''' row, if any. Otherwise the view fields are copied by simple name into the jack row, which is
    ''' created with CrossConnectGUID when none exists, and saved. Duplicate-key and NULL-column
    ''' failures on CrossJack become user messages.
    ''' </summary>
    Private Sub DoUpdate_SaveJackData(ByVal dtJack As DataTable, ByVal schJack As Schema.CrossJack, ByVal crossGuid As Guid, ByVal dtCrossView As DataTable, ByVal schCrossView As View.Connectivity, ByVal dbAdapter As DbDataAdapter)

        'if jack is empty, delete the record
        Dim vJack As Object = dtCrossView.Rows(0).Item(schCrossView.Fn(View.Connectivity.Fields.Jack, False))

        ' Trim makes a jack of only spaces count as empty.
        If vJack Is DBNull.Value OrElse Trim(vJack.ToString) = String.Empty Then
            If dtJack.Rows.Count > 0 Then
                dtJack.Rows(0).Delete()
            End If
        Else
            'Use batched Jack information to update the jack table
            Dim drJack As DataRow

            ' updateUsingSimpleNameComparison True copies any view field whose PermName exists in
            ' CrossJack, whatever its table. Attaching is off so CrossConnectGUID can be set
            ' before the row is added.
            drJack = UpdateRowFromView(dtJack, dtCrossView, schCrossView, True, False)
            If drJack.RowState = DataRowState.Detached Then
                drJack.Item(schJack.Fn(Schema.CrossJack.Fields.CrossConnectGUID, False)) = crossGuid
                dtJack.Rows.Add(drJack)
            End If

        End If

        Try
            UpdateSourceWithAllChanges(dtJack, dbAdapter)
        Catch ex As Exception
            If IsJackError(ex.Message) = True Then
                ThrowDuplicateJackException(ex)
            Else
                If IsFloorRoomMissingWithJackError(ex.Message) Then
                    Throw New Utilities.UniqueException("When a jack is entered, both a floor and a room are required.  This is necessary for managing jacks.  Jacks cannot be duplicated within the same building, floor, and room.")
                Else
                    Throw ex
                End If
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Marks the first loaded jack row deleted and saves it at once; with no jack row nothing is
    ''' sent.
    ''' </summary>
    Private Sub DoUpdate_DeleteJack(ByVal dtJack As DataTable, ByVal schJack As Schema.CrossJack, ByVal crossGuid As Guid, ByVal dtCrossView As DataTable, ByVal schCrossView As View.Connectivity, ByVal dbAdapter As DbDataAdapter)

        If dtJack.Rows.Count > 0 Then
            dtJack.Rows(0).Delete()
        End If

        If (dtJack.GetChanges() IsNot Nothing) Then
            UpdateSourceWithAllChanges(dtJack, dbAdapter)
        End If
    End Sub

    ''' <summary>
    ''' Recognises the error by its message text: it must contain 'duplicate key in object' and
    ''' 'CrossJack'. A message worded differently returns False and is rethrown unchanged.
    ''' </summary>
    Private Function IsJackError(ByVal errorMessage As String) As Boolean

        If errorMessage.Contains("duplicate key in object") Then
            If errorMessage.Contains("CrossJack") Then
                Return True
            End If
        End If

        Return False
    End Function

    ''' <summary>
    ''' Same text test for a NULL insert into a CrossJack column, which the caller reports as a
    ''' missing floor or room.
    ''' </summary>
    Private Function IsFloorRoomMissingWithJackError(ByVal errorMessage As String) As Boolean

        If errorMessage.Contains("Cannot insert the value NULL into column") Then
            If errorMessage.Contains("CrossJack") Then
                Return True
            End If
        End If

        Return False
    End Function

    Private Sub ThrowDuplicateJackException(ByVal innerException As Exception)
        Throw New Utilities.UniqueException("The jack selected is already in use.  Please select a different jack.", innerException)
    End Sub

    ''' <summary>
    ''' Copies the first view row into the first row of dtOriginal, or into a new row when that
    ''' table is empty. A view column is copied when the schema lists it and either the field's
    ''' table is dtOriginal's table or simple-name comparison is on. The target is the field's
    ''' PermName column, which must exist. New rows are attached only when requested.
    ''' </summary>
    Friend Function UpdateRowFromView(ByVal dtOriginal As DataTable, ByVal dtView As DataTable, ByVal schView As Schema.IClsDatabaseView, Optional ByVal updateUsingSimpleNameComparison As Boolean = False, Optional ByVal attachNewRowAfterUpdate As Boolean = True) As DataRow

        Dim schViewFields As Utilities.DBFieldCollection = schView.ViewFields
        Dim drResult As DataRow

        If dtOriginal.Rows.Count = 0 Then
            drResult = dtOriginal.NewRow
        Else
            drResult = dtOriginal.Rows(0)
        End If

        Dim dbField As Utilities.DBField
        ' Only row 0 of the view is read; the view table holds the single main record.
        Dim dr As DataRow = dtView.Rows(0)
        For Each dc As DataColumn In dtView.Columns
            If schViewFields.Contains(dc.ColumnName) = True Then
                dbField = schViewFields(dc.ColumnName)

                If dbField.TableName = dtOriginal.TableName OrElse updateUsingSimpleNameComparison = True Then
                    If dtOriginal.Columns.Contains(dbField.PermName) Then
                        drResult(dbField.PermName) = dr(dc)
                    End If
                End If

            End If
        Next

        If attachNewRowAfterUpdate Then
            If drResult.RowState = DataRowState.Detached Then
                dtOriginal.Rows.Add(drResult)
            End If
        End If

        Return drResult
    End Function


    ''' <summary>
    ''' Updates the sourceTableToUpdate table from the view table using the fields in the schema
    ''' </summary>
    ''' <param name="sourceTableToUpdate">The table being updated.</param>
    ''' <param name="viewTable">The view table with the changes being used to update the sourceTableToUpdate table.</param>
    ''' <param name="schView">The view schema.</param>
    ''' <param name="viewKeyGuidField">The unique field in the view table used as a key to identify row to update</param>
    ''' <param name="sourceKeyGuidField">The unique field in the source table used as a key to identify rows to update</param>
    ''' <param name="actionForMissingViewRow">What to do when a source row has no corresponding row in the view table. Default is to throw an exception.</param>
    ''' <param name="fnFieldToIgnoreIfNotNull">Currently not used.</param>
    ''' <returns>Returns the number of updated and added records</returns>
    ''' <remarks></remarks>
    Friend Function SyncTableFromView(ByVal sourceTableToUpdate As DataTable _
        , ByVal viewTable As DataTable _
        , ByVal schView As Schema.IClsDatabaseView _
        , ByVal viewKeyGuidField As String _
        , ByVal sourceKeyGuidField As String _
        , Optional ByVal actionForMissingViewRow As MissingViewRowAction = MissingViewRowAction.ThrowError _
        , Optional ByVal fnFieldToIgnoreIfNotNull As String = Nothing _
    ) As Integer

        'Only save an update from the view if updated or inserted rows were returned by the view
        If viewTable.GetChanges Is Nothing Then Return viewTable.Rows.Count

        Dim drTable As DataRow, drView As DataRow

        ' delList collects source rows matched by deleted view rows. updated records the keys of
        ' view rows still present, so a key that is both deleted and re-added in the view keeps
        ' its source row.
        Dim delList As New List(Of DataRow)
        Dim updated As New HashSet(Of Guid)
        Dim intRowCount As Integer = 0

        'Mark rows for delete or update
        For Each drView In viewTable.Rows
            Dim drs() As DataRow
            Dim rowGuid As Guid

            ' A deleted view row is looked up by its Original version, because ADO.NET does not
            ' allow reading the current version of a deleted DataRow. Keys are matched with
            ' SQLExpr filters on the source table.
            If drView.RowState = DataRowState.Deleted Then
                'It is deleted, select based on original guid since current is null
                drs = sourceTableToUpdate.Select(Utilities.ADOMod.SQLExpr(sourceKeyGuidField, drView(viewKeyGuidField, DataRowVersion.Original).ToString, True, "=", False, "", True))
            Else
                drs = sourceTableToUpdate.Select(Utilities.ADOMod.SQLExpr(sourceKeyGuidField, drView(viewKeyGuidField).ToString, True, "=", False, "", True))
                rowGuid = CType(drView(viewKeyGuidField), Guid)
                If Not updated.Contains(rowGuid) Then
                    updated.Add(rowGuid)
                End If
            End If

            ' A new detached row is created for each view row, then replaced by the first matching
            ' source row when one exists.
            drTable = sourceTableToUpdate.NewRow

            'Replace with existing row in table
            For Each drTable In drs
                ' Leaves the loop at once; it only moves the first match, if any, into drTable.
                Exit For
            Next

            If drView.RowState = DataRowState.Deleted Then ' deleted

                'Put all deleted records in the batch, assuming that the order issued matches the order in the original table
                For Each drTable In drs
                    delList.Add(drTable)
                Next
            Else

                ' Counts non-deleted view rows, whether they update an existing row or add a new
                ' one.
                intRowCount += 1

                Dim dbField As Utilities.DBField
                Dim schViewFields As Utilities.DBFieldCollection = schView.ViewFields

                'Fill the values with the view values
                For Each dc As DataColumn In viewTable.Columns
                    If schViewFields.Contains(dc.ColumnName) Then
                        dbField = schViewFields(dc.ColumnName)
                        ' Only fields that belong to the source table, according to the schema,
                        ' are copied, and only into columns the source table has.
                        If dbField.TableName = sourceTableToUpdate.TableName Then
                            If sourceTableToUpdate.Columns.Contains(dbField.PermName) Then
                                drTable(dbField.PermName) = drView(dc)
                            End If
                        End If
                    End If
                Next

                'Add the new row to the table 
                If drTable.RowState = DataRowState.Detached Then
                    sourceTableToUpdate.Rows.Add(drTable)
                End If

            End If

        Next

        ' Deletes are applied after all updates. For example, view key X deleted and then re-added
        ' leaves source row X in place, updated from the re-added row.
        For Each dr As DataRow In delList
            If updated.Contains(CType(dr(sourceKeyGuidField), Guid)) = False Then
                dr.Delete()
            End If
        Next

        'Restore missing rows - the view only sends changed rows, so rows not in the view
        'are looked up in the original (rejected) copy of the view table
        Dim dtDeletes As DataTable = viewTable.Copy
        dtDeletes.BeginLoadData()
        ' RejectChanges on the copy brings back deleted rows and drops added ones, so dtDeletes
        ' holds the view as it was originally loaded.
        dtDeletes.RejectChanges()
        dtDeletes.EndLoadData()
        ' SkipRow skips this whole pass, including deletes of source rows that appear only in the
        ' original view.
        If actionForMissingViewRow <> MissingViewRowAction.SkipRow Then
            For Each dr As DataRow In sourceTableToUpdate.Rows
                If dr.RowState = DataRowState.Deleted Then Continue For
                Dim keyGuid As String = dr(sourceKeyGuidField).ToString
                ' Select on a DataTable ignores deleted rows by default. A key whose view row was
                ' deleted is then found in dtDeletes, and its source row is deleted.
                Dim drs() As DataRow = viewTable.Select(Utilities.ADOMod.SQLExpr(viewKeyGuidField, keyGuid, True, "=", False, "", True))
                If drs.Length = 0 Then
                    drs = dtDeletes.Select(Utilities.ADOMod.SQLExpr(viewKeyGuidField, keyGuid, True, "=", False, "", True))
                    If drs.Length > 0 Then dr.Delete()
                End If
                ' A source row found in neither the current nor the original view means the data
                ' changed after loading. ThrowError stops the save, and DeleteRow removes the row.
                If drs.Length = 0 Then
                    Select Case actionForMissingViewRow
                        Case MissingViewRowAction.ThrowError
                            Throw New Utilities.UniqueException("The underlying data has changed since this record was loaded." _
                                & "  Changes cannot be saved." _
                                & "  Please reload the record and try again." _
                                & "  If this problem persists, contact your cairs.net administrator.")
                        Case MissingViewRowAction.DeleteRow
                            dr.Delete() 'remove terminals from the cross that are not in the view
                    End Select

                End If
            Next
        End If

        'Return a count of updated and added records
        Return intRowCount
    End Function

    ''' <summary>
    ''' Accepts Nothing, so callers can pass GetChanges results directly. GetChanges returns a copy,
    ''' so the adapter accepts the changes on that copy only, and a second call with the same table
    ''' would send them again.
    ''' </summary>
    Friend Sub UpdateSourceWithAllChanges(ByVal dt As DataTable, ByVal dbAdapter As DbDataAdapter)

        'GetChanges returns only the changed rows
        If dt Is Nothing Then Return
        Dim dtUpdate As DataTable = dt.GetChanges
        If dtUpdate IsNot Nothing Then dbAdapter.Update(dtUpdate)
    End Sub

#End Region

#Region "Import"

    Private Sub DoImportInsertBegin(ByVal p_modelState As Utilities.ModelState)
        ' Starts a normal insert, then adds the import leg columns to the main table for the
        ' client to fill.
        MyBase.DoInsertBegin(p_modelState)
        Dim dtMain As DataTable = CType(p_modelState.HashTable("DataSet"), DataSet).Tables(0)
        ' Adds 120 columns: six fields for each of the 20 legs.
        Connectivity.CrossConnectImportHelper.AppendColumns(dtMain)
    End Sub

    ''' <summary>
    ''' Builds a fresh Connectivity.UPDATE model state from an insert-begin and merges the posted
    ''' main row into it. It generates terminal and path rows from the leg columns and saves through
    ''' DoUpdate. The new state has no CustomDTOValue, so the plain DataSet save runs.
    ''' </summary>
    Private Sub DoImportInsert(ByVal p_modelState As Utilities.ModelState)
        Dim msTarget As New Utilities.ModelState("Connectivity.UPDATE")
        MyBase.DoInsertBegin(msTarget)
        DoImport_CrossConnectMain(p_modelState, msTarget)
        DoImport_CrossConnectTerminalPath(p_modelState, msTarget)
        Me.DoUpdate(msTarget)
    End Sub

    Private Sub DoImport_CrossConnectMain(ByVal p_modelState As Utilities.ModelState, ByVal p_msTarget As Utilities.ModelState)
        Dim dsTarget As DataSet = p_msTarget.GetValueFromHash(Of DataSet)("DataSet")
        Dim dtSource As DataTable = p_modelState.GetValueFromHash(Of DataSet)("DataSet").Tables(0)
        Dim dtTarget As DataTable = dsTarget.Tables(0)
        ' Merge with MissingSchemaAction.Ignore copies only the columns the target already has, so
        ' the leg columns stay in the source table, where they are read next.
        dtTarget.Merge(dtSource, False, MissingSchemaAction.Ignore)
    End Sub

    ''' <summary>
    ''' Walks legs 1 to 20 of the source row. A leg with a terminal name adds a
    ''' ConnectivityTerminalList row at the next position and restarts path numbering. A leg with a
    ''' connection path adds a ConnectivityPathList row under the most recent terminal. GUIDs are
    ''' resolved through lookup helpers that collect errors in sbErrors, and the collected errors
    ''' are thrown together after the helpers are disposed.
    ''' </summary>
    Private Sub DoImport_CrossConnectTerminalPath(ByVal p_modelState As Utilities.ModelState, ByVal p_msTarget As Utilities.ModelState)
        Dim dsTarget As DataSet = p_msTarget.GetValueFromHash(Of DataSet)("DataSet")
        Dim dtSource As DataTable = p_modelState.GetValueFromHash(Of DataSet)("DataSet").Tables(0)
        Dim sbErrors As New StringBuilder
        Dim schCrossConnect As New Schema.CrossConnect

        'Terminal table
        Dim schTerminalList As New View.ConnectivityTerminalList
        ' The terminal and path tables are built from their schemas and added to the target
        ' DataSet, which DoUpdate then reads by view name.
        Dim dtTerminal As DataTable = Common.Schema.Helpers.Utility.GetDataTableFromSchema(schTerminalList, False, False)
        dsTarget.Tables.Add(dtTerminal)

        'Path table
        Dim schPathList As New View.ConnectivityPathList
        Dim dtPath As DataTable = Common.Schema.Helpers.Utility.GetDataTableFromSchema(schPathList, False, False)
        dsTarget.Tables.Add(dtPath)

        Dim importHelper As New Connectivity.CrossConnectImportHelper(dtSource)
        Dim terminalPosition As Integer = 0
        Dim pathPosition As Integer = 0
        Dim drTerminal As DataRow = Nothing
        Dim drPath As DataRow = Nothing
        Dim terminalGuid As Guid = Nothing
        Dim pathGuid As Guid
        Dim dictTerminalNames As New Dictionary(Of Guid, String)
        Dim dictPathNames As New Dictionary(Of Guid, String)
        Dim errorFormat As String = "Terminal Connection Path error: The connection/path '{0}' needs to be assigned to the building/terminal '{1}' using Terminal Connection Path Range import. This will create a record in Connection Multiple table."

        Using terminalLookup As New Common.Helpers.DAOCore.CrossConnect.Import.TerminalLookupHelper(sbErrors)
            Using pathLookup As New Common.Helpers.DAOCore.CrossConnect.Import.ConnectionPathLookupHelper(sbErrors)
                Using multipleLookup As New Common.Helpers.DAOCore.CrossConnect.Import.ConnectionMultipleByTerminalGuidConnectionPathGuid(sbErrors)

                    Dim drPreviousTerminal As DataRow = Nothing

                    ' Example: leg 1 has terminal T1 and path 5, leg 2 has no terminal and path 6,
                    ' leg 3 has terminal T2. T1 gets position 0 with paths at orders 0 and 1, and
                    ' T2 gets position 1.
                    For i As Integer = 1 To CrossConnectImportHelper.TotalCrossConnectLegs

                        'Add the terminal of this leg
                        If Not String.IsNullOrEmpty(importHelper(i)) Then
                            drTerminal = dtTerminal.NewRow
                            drTerminal(schTerminalList.Fn(View.ConnectivityTerminalList.Fields.GUID)) = Guid.NewGuid
                            drTerminal(schTerminalList.Fn(View.ConnectivityTerminalList.Fields.CrossConnectGUID)) = dtSource.Rows(0)(schCrossConnect.Fn(Schema.CrossConnect.Fields.GUID, False))
                            drTerminal(schTerminalList.Fn(View.ConnectivityTerminalList.Fields.Position)) = terminalPosition
                            terminalGuid = terminalLookup.GetTerminalGuid(importHelper(i), importHelper.Building(i), importHelper.BuildingSite(i))
                            ' The name maps feed the error text; a GUID seen twice keeps the last
                            ' name.
                            dictTerminalNames(terminalGuid) = importHelper.Building(i) & "/" & importHelper(i)
                            drTerminal(schTerminalList.Fn(View.ConnectivityTerminalList.Fields.TerminalGUID)) = terminalGuid
                            dtTerminal.Rows.Add(drTerminal)
                            terminalPosition += 1
                            pathPosition = 0
                        End If

                        'Add the path of this leg to the last terminal
                        If importHelper.ConnectionPath(i).HasValue AndAlso drTerminal IsNot Nothing Then
                            pathGuid = pathLookup.GetConnectionPathGuid(importHelper.ConnectionPath(i).Value, importHelper.ConnectionGroup(i), importHelper.ConnectionSite(i))
                            dictPathNames(pathGuid) = importHelper.ConnectionGroup(i) & "/" & importHelper.ConnectionPath(i)

                            drPath = dtPath.NewRow
                            drPath(schPathList.Fn(View.ConnectivityPathList.Fields.GUID)) = Guid.NewGuid
                            drPath(schPathList.Fn(View.ConnectivityPathList.Fields.ConnectionGUID)) = dtSource.Rows(0)(schCrossConnect.Fn(Schema.CrossConnect.Fields.GUID, False))
                            drPath(schPathList.Fn(View.ConnectivityPathList.Fields.ConnectionGUID)) = drTerminal(schTerminalList.Fn(View.ConnectivityTerminalList.Fields.GUID))
                            drPath(schPathList.Fn(View.ConnectivityPathList.Fields.ConnectionPathGUID)) = pathGuid
                            ' A ConnectionMultiple GUID is looked up only when both the path and
                            ' terminal GUIDs are non-empty. A missing multiple is recorded with
                            ' the formatted error text.
                            If Not Utilities.Extensions.IsEmpty(pathGuid) AndAlso Not Utilities.Extensions.IsEmpty(terminalGuid) Then
                                drPath(schPathList.Fn(View.ConnectivityPathList.Fields.MultipleGUID)) = multipleLookup.GetConnectionMultipleGuid(pathGuid, terminalGuid, String.Format(errorFormat, dictPathNames(pathGuid), dictTerminalNames(terminalGuid)))
                            End If
                            drPath(schPathList.Fn(View.ConnectivityPathList.Fields.CableNumberOrder)) = pathPosition
                            pathPosition += 1
                            dtPath.Rows.Add(drPath)
                        End If

                    Next

                    'Check the paths of the previous terminal against the next terminal
                    For Each drTerminalRow As DataRow In dtTerminal.Rows
                        For Each drPathRow As DataRow In dtPath.Rows
                            If drPreviousTerminal IsNot Nothing AndAlso Object.Equals(drPathRow(schPathList.Fn(View.ConnectivityPathList.Fields.ConnectionGUID)), drPreviousTerminal(schTerminalList.Fn(View.ConnectivityTerminalList.Fields.GUID))) Then
                                Dim rowTerminalGuid As Guid = Utilities.GuidHelper.ObjectToGuid(drTerminalRow(schTerminalList.Fn(View.ConnectivityTerminalList.Fields.TerminalGUID)))
                                Dim rowPathGuid As Guid = Utilities.GuidHelper.ObjectToGuid(drPathRow(schPathList.Fn(View.ConnectivityPathList.Fields.ConnectionPathGUID)))
                                If Not Utilities.Extensions.IsEmpty(rowTerminalGuid) AndAlso Not Utilities.Extensions.IsEmpty(rowPathGuid) Then
                                    drPath(schPathList.Fn(View.ConnectivityPathList.Fields.MultipleGUID)) = multipleLookup.GetConnectionMultipleGuid(rowPathGuid, rowTerminalGuid, String.Format(errorFormat, dictPathNames(rowPathGuid), dictTerminalNames(rowTerminalGuid)))
                                End If
                            End If
                        Next
                        drPreviousTerminal = drTerminalRow
                    Next

                End Using
            End Using
        End Using

        ' The lookups write their problems into sbErrors, so every conversion error of the row is
        ' reported in one exception.
        If sbErrors.Length > 0 Then
            sbErrors.Insert(0, "Conversion failed : ")
            Throw New Exception(sbErrors.ToString)
        End If
    End Sub

#End Region


#Region "Related Classes"

    ''' <summary>
    ''' A mutable bag passed between DoGetDropdown and its settings helpers. CustomSqlBuilder, when
    ''' set, replaces the whole generated query. Otherwise Relation, SearchGroup,
    ''' CustomSelectQueryText, the GROUP BY fields and HavingClauseSearchItem shape it. DropDownName
    ''' names the resulting table.
    ''' </summary>
    Friend Class DropDropSettings
        Friend SearchGroup As Utilities.Search.Group
        Friend HavingClauseSearchItem As Utilities.Search.Item
        Friend Relation As Utilities.DBField.SchemaRelationship
        Friend DropDownName As String
        Friend IncludeGroupByInQuery As Boolean
        Friend CustomSelectQueryText As String
        Friend CustomGroupByQueryText As String
        Friend CustomSqlBuilder As DAOHelper.DAOCommandBuilder
    End Class

    ''' <summary>
    ''' Owns the four prepared commands used by the repair action. They are created together with
    ''' the outer instance and disposed together, and each one exposes its single GUID parameter as
    ''' a property.
    ''' </summary>
    Private Class CrossConnectCommands
        Implements IDisposable

        Private m_ListCrossImportDetailCommand As New ListCrossImportDetailCommand
        Private m_ListCrossPathCommand As New ListCrossPathCommand
        Private m_UpdateCrossImportDetailCommand As New UpdateCrossImportDetailCommand
        Private m_DeleteCrossTerminalCommand As New DeleteCrossTerminalCommand

        Public ReadOnly Property ListCrossImportDetail() As ListCrossImportDetailCommand
            Get
                Return m_ListCrossImportDetailCommand
            End Get
        End Property

        Public ReadOnly Property ListCrossPath() As ListCrossPathCommand
            Get
                Return m_ListCrossPathCommand
            End Get
        End Property

        Public ReadOnly Property UpdateCrossImportDetail() As UpdateCrossImportDetailCommand
            Get
                Return m_UpdateCrossImportDetailCommand
            End Get
        End Property

        Public ReadOnly Property DeleteCrossTerminal() As DeleteCrossTerminalCommand
            Get
                Return m_DeleteCrossTerminalCommand
            End Get
        End Property

        Private disposedValue As Boolean = False        ' To detect redundant calls

        ' IDisposable
        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            ' Each command is disposed and set to Nothing once; later Dispose calls find
            ' disposedValue set and do nothing.
            If Not Me.disposedValue Then
                If disposing Then
                    If Not m_ListCrossImportDetailCommand Is Nothing Then
                        m_ListCrossImportDetailCommand.Dispose()
                        m_ListCrossImportDetailCommand = Nothing
                    End If
                    If Not m_ListCrossPathCommand Is Nothing Then
                        m_ListCrossPathCommand.Dispose()
                        m_ListCrossPathCommand = Nothing
                    End If
                    If Not m_UpdateCrossImportDetailCommand Is Nothing Then
                        m_UpdateCrossImportDetailCommand.Dispose()
                        m_UpdateCrossImportDetailCommand = Nothing
                    End If
                    If Not m_DeleteCrossTerminalCommand Is Nothing Then
                        m_DeleteCrossTerminalCommand.Dispose()
                        m_DeleteCrossTerminalCommand = Nothing
                    End If
                End If

            End If
            Me.disposedValue = True
        End Sub

#Region " IDisposable Support "
        ' This code added by Visual Basic to correctly implement the disposable pattern.
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
#End Region

        ''' <summary>
        ''' A prepared 'SELECT ConnectionPath FROM CrossImportDetail WHERE ConnectionGUID = …'.
        ''' CrossConnectGUID reads and writes Parameters(0), and ExecuteDataTable runs the query
        ''' again with the current value.
        ''' </summary>
        Public Class ListCrossImportDetailCommand
            Implements IDisposable

            Private m_dbCmd As DbCommand
            Private m_daoHelper As DAOHelper
            Private m_schCrossImportDetail As New Schema.CrossImportDetail

            Public Sub New()
                m_daoHelper = New DAOHelper(Nothing, Nothing, Nothing)
                Dim dao As New DAOHelper.DAOCommandBuilder(m_daoHelper)

                'Pickup Path GUID
                dao.AddRawSQLText("SELECT " & m_schCrossImportDetail.Fn(Schema.CrossImportDetail.Fields.ConnectionPath, False) & " FROM " & m_schCrossImportDetail.TableName)

                dao.AddRawSQLText(" WHERE ")
                dao.AddSQLExpression(m_schCrossImportDetail.Fn(Schema.CrossImportDetail.Fields.ConnectionGUID, False), "=", Guid.Empty, DbType.Guid)

                m_dbCmd = dao.BuildDbCommand(True)
            End Sub

            Public ReadOnly Property SchCrossImportDetail() As Schema.CrossImportDetail
                Get
                    Return m_schCrossImportDetail
                End Get
            End Property

            Public Property CrossConnectGUID() As Guid
                Get
                    ' Before any value is set, this returns the Guid.Empty placeholder the command
                    ' was built with.
                    Return CType(m_dbCmd.Parameters(0).Value, Guid)
                End Get
                Set(ByVal value As Guid)
                    m_dbCmd.Parameters(0).Value = value
                End Set
            End Property

            Public Function ExecuteDataTable() As DataTable

                Dim dtCrossImportDetail As DataTable = m_daoHelper.FillDataTable(m_dbCmd, m_schCrossImportDetail.TableName, False, False)
                Return dtCrossImportDetail

            End Function


            Private disposedValue As Boolean = False        ' To detect redundant calls

            ' IDisposable
            Protected Overridable Sub Dispose(ByVal disposing As Boolean)
                If Not Me.disposedValue Then
                    If disposing Then
                        If Not m_daoHelper Is Nothing Then
                            m_daoHelper.Dispose()
                            m_daoHelper = Nothing
                        End If
                        If Not m_dbCmd Is Nothing Then
                            m_dbCmd.Dispose()
                            m_dbCmd = Nothing
                        End If
                    End If

                End If
                Me.disposedValue = True
            End Sub

#Region " IDisposable Support "
            ' This code added by Visual Basic to correctly implement the disposable pattern.
            Public Sub Dispose() Implements IDisposable.Dispose
                ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
                Dispose(True)
                GC.SuppressFinalize(Me)
            End Sub
#End Region

        End Class

        ''' <summary>
        ''' Same shape as ListCrossImportDetailCommand, but for CrossPath. It selects
        ''' ConnectionPathGUID with one GUID parameter in its WHERE clause, which is set through
        ''' CrossConnectGUID.
        ''' </summary>
        Public Class ListCrossPathCommand
            Implements IDisposable

            Private m_dbCmd As DbCommand
            Private m_daoHelper As DAOHelper
            Private m_schCrossPath As New Schema.CrossPath

            Public Sub New()
                m_daoHelper = New DAOHelper(Nothing, Nothing, Nothing)
                Dim dao As New DAOHelper.DAOCommandBuilder(m_daoHelper)

                'Pickup Path GUID
                dao.AddRawSQLText("SELECT " & m_schCrossPath.Fn(Schema.CrossPath.Fields.ConnectionPathGUID, False) & " FROM " & m_schCrossPath.TableName)

                dao.AddRawSQLText(" WHERE ")
                dao.AddSQLExpression(m_schCrossPath.Fn(Schema.CrossPath.Fields.ConnectionPathGUID, False), "=", Guid.Empty, DbType.Guid)

                m_dbCmd = dao.BuildDbCommand(True)
            End Sub

            Public ReadOnly Property SchCrossPath() As Schema.CrossPath
                Get
                    Return m_schCrossPath
                End Get
            End Property

            Public Property CrossConnectGUID() As Guid
                Get
                    Return CType(m_dbCmd.Parameters(0).Value, Guid)
                End Get
                Set(ByVal value As Guid)
                    m_dbCmd.Parameters(0).Value = value
                End Set
            End Property

            Public Function ExecuteDataTable() As DataTable

                Dim dtCrossPath As DataTable = m_daoHelper.FillDataTable(m_dbCmd, m_schCrossPath.TableName, False, False)
                Return dtCrossPath

            End Function


            Private disposedValue As Boolean = False        ' To detect redundant calls

            ' IDisposable
            Protected Overridable Sub Dispose(ByVal disposing As Boolean)
                If Not Me.disposedValue Then
                    If disposing Then
                        If Not m_daoHelper Is Nothing Then
                            m_daoHelper.Dispose()
                            m_daoHelper = Nothing
                        End If
                        If Not m_dbCmd Is Nothing Then
                            m_dbCmd.Dispose()
                            m_dbCmd = Nothing
                        End If
                    End If

                End If
                Me.disposedValue = True
            End Sub

#Region " IDisposable Support "
            ' This code added by Visual Basic to correctly implement the disposable pattern.
            Public Sub Dispose() Implements IDisposable.Dispose
                ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
                Dispose(True)
                GC.SuppressFinalize(Me)
            End Sub
#End Region

        End Class

        ''' <summary>
        ''' A prepared UPDATE that sets BuildingSiteGUID and BuildingGUID to NULL on
        ''' CrossImportDetail rows whose ConnectionGUID equals the parameter.
        ''' </summary>
        Public Class UpdateCrossImportDetailCommand
            Implements IDisposable

            Dim m_dbCmd As DbCommand
            Private m_daoHelper As DAOHelper
            Private m_schCrossImportDetail As New Schema.CrossImportDetail

            Public Sub New()
                m_daoHelper = New DAOHelper(Nothing, Nothing, Nothing)
                Dim dao As New DAOHelper.DAOCommandBuilder(m_daoHelper)

                'Clear the building data
                dao.AddRawSQLText("UPDATE CrossImportDetail SET ")

                dao.AddRawSQLText(Schema.CrossImportDetail.Fields.BuildingSiteGUID.ToString & " = NULL")
                dao.AddRawSQLText("," & Schema.CrossImportDetail.Fields.BuildingGUID.ToString & " = NULL")

                dao.AddRawSQLText(" WHERE ")
                dao.AddSQLExpression(Schema.CrossImportDetail.Fields.ConnectionGUID.ToString, "=", Guid.Empty, DbType.Guid)

                m_dbCmd = dao.BuildDbCommand(True)
            End Sub

            Public ReadOnly Property SchCrossImportDetail() As Schema.CrossImportDetail
                Get
                    Return m_schCrossImportDetail
                End Get
            End Property

            Public Property crossConnectGUID() As Guid
                Get
                    Return CType(m_dbCmd.Parameters(0).Value, Guid)
                End Get
                Set(ByVal value As Guid)
                    m_dbCmd.Parameters(0).Value = value
                End Set
            End Property

            ''' <summary>
            ''' Runs outside any transaction; each call takes effect at once.
            ''' </summary>
            Public Sub UpdateDataTable()
                m_daoHelper.DB.ExecuteNonQuery(m_dbCmd)
            End Sub


            Private disposedValue As Boolean = False        ' To detect redundant calls

            ' IDisposable
            Protected Overridable Sub Dispose(ByVal disposing As Boolean)
                If Not Me.disposedValue Then
                    If disposing Then
                        If Not m_daoHelper Is Nothing Then
                            m_daoHelper.Dispose()
                            m_daoHelper = Nothing
                        End If
                        If Not m_dbCmd Is Nothing Then
                            m_dbCmd.Dispose()
                            m_dbCmd = Nothing
                        End If
                    End If

                End If
                Me.disposedValue = True
            End Sub

#Region " IDisposable Support "
            ' This code added by Visual Basic to correctly implement the disposable pattern.
            Public Sub Dispose() Implements IDisposable.Dispose
                ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
                Dispose(True)
                GC.SuppressFinalize(Me)
            End Sub
#End Region

        End Class

        ''' <summary>
        ''' A prepared DELETE of every CrossTerminal row whose CrossConnectGUID equals the
        ''' parameter. The repair runs it before clearing the import details.
        ''' </summary>
        Public Class DeleteCrossTerminalCommand
            Implements IDisposable

            Dim m_dbCmd As DbCommand
            Private m_daoHelper As DAOHelper
            Private m_schCrossTerminal As New Schema.CrossTerminal

            Public Sub New()
                m_daoHelper = New DAOHelper(Nothing, Nothing, Nothing)
                Dim dao As New DAOHelper.DAOCommandBuilder(m_daoHelper)

                'Delete the terminals of the cross connect
                dao.AddRawSQLText("DELETE FROM CrossTerminal")

                dao.AddRawSQLText(" WHERE ")
                dao.AddSQLExpression(Schema.CrossTerminal.Fields.CrossConnectGUID.ToString, "=", Guid.Empty, DbType.Guid)

                m_dbCmd = dao.BuildDbCommand(True)
            End Sub

            Public ReadOnly Property SchCrossTerminal() As Schema.CrossTerminal
                Get
                    Return m_schCrossTerminal
                End Get
            End Property

            Public Property crossConnectGUID() As Guid
                Get
                    Return CType(m_dbCmd.Parameters(0).Value, Guid)
                End Get
                Set(ByVal value As Guid)
                    m_dbCmd.Parameters(0).Value = value
                End Set
            End Property

            Public Sub DeleteDataTable()
                m_daoHelper.DB.ExecuteNonQuery(m_dbCmd)
            End Sub


            Private disposedValue As Boolean = False        ' To detect redundant calls

            ' IDisposable
            Protected Overridable Sub Dispose(ByVal disposing As Boolean)
                If Not Me.disposedValue Then
                    If disposing Then
                        If Not m_daoHelper Is Nothing Then
                            m_daoHelper.Dispose()
                            m_daoHelper = Nothing
                        End If
                        If Not m_dbCmd Is Nothing Then
                            m_dbCmd.Dispose()
                            m_dbCmd = Nothing
                        End If
                    End If

                End If
                Me.disposedValue = True
            End Sub

#Region " IDisposable Support "
            ' This code added by Visual Basic to correctly implement the disposable pattern.
            Public Sub Dispose() Implements IDisposable.Dispose
                ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
                Dispose(True)
                GC.SuppressFinalize(Me)
            End Sub
#End Region

        End Class

    End Class

    ''' <summary>
    ''' Reads up to 20 import legs from row 0 of the given table, through columns named
    ''' '&lt;Field&gt;_&lt;leg&gt;', such as Terminal_3 or Connection_Path_12. The default indexer
    ''' returns the terminal name of a leg.
    ''' </summary>
    Public Class CrossConnectImportHelper

        Public Enum Field
            Building
            Terminal
            Connection_Group
            Connection_Path
            Building_Site
            Connection_Site
        End Enum
        ''' <summary>
        ''' Sets the number of column sets AppendColumns adds and the loop bound in
        ''' DoImport_CrossConnectTerminalPath, so both change together.
        ''' </summary>
        Public Const TotalCrossConnectLegs As Integer = 20
        Private m_dt As DataTable
        Public Sub New(ByVal p_dt As DataTable)
            MyBase.New()
            m_dt = p_dt
        End Sub

        ''' <summary>
        ''' Adds six columns per leg, with Connection_Path typed Integer and the rest String, then
        ''' passes the table's DataSet to the header step.
        ''' </summary>
        Public Shared Sub AppendColumns(ByRef p_dt As DataTable)
            For i As Integer = 1 To TotalCrossConnectLegs
                p_dt.Columns.Add(New DataColumn(CrossConnectImportHelper.Fn(CrossConnectImportHelper.Field.Building_Site, i), GetType(String)))
                p_dt.Columns.Add(New DataColumn(CrossConnectImportHelper.Fn(CrossConnectImportHelper.Field.Building, i), GetType(String)))
                p_dt.Columns.Add(New DataColumn(CrossConnectImportHelper.Fn(CrossConnectImportHelper.Field.Terminal, i), GetType(String)))
                p_dt.Columns.Add(New DataColumn(CrossConnectImportHelper.Fn(CrossConnectImportHelper.Field.Connection_Site, i), GetType(String)))
                p_dt.Columns.Add(New DataColumn(CrossConnectImportHelper.Fn(CrossConnectImportHelper.Field.Connection_Group, i), GetType(String)))
                p_dt.Columns.Add(New DataColumn(CrossConnectImportHelper.Fn(CrossConnectImportHelper.Field.Connection_Path, i), GetType(Integer)))
            Next

            'setup headers
            Display.Utilities.RemoveUnderscoresFromColumnNames(p_dt.DataSet)
        End Sub

        ''' <summary>
        ''' Fn(Field.Connection_Path, 12) gives 'Connection_Path_12', because the enum name keeps
        ''' its underscore.
        ''' </summary>
        Public Shared Function Fn(ByVal p_col As CrossConnectImportHelper.Field, ByVal p_index As Integer) As String

            Return p_col.ToString & "_" & p_index

        End Function

        Default Public ReadOnly Property Terminal(ByVal i As Integer) As String
            Get
                ' Reads only row 0, so m_dt needs at least one row and the leg columns, or Item
                ' throws.
                Return Utilities.StringManip.ObjectToCStr(m_dt.Rows(0).Item(CrossConnectImportHelper.Fn(CrossConnectImportHelper.Field.Terminal, i)))
            End Get
        End Property

        Public ReadOnly Property Building(ByVal i As Integer) As String
            Get
                Return Utilities.StringManip.ObjectToCStr(m_dt.Rows(0).Item(CrossConnectImportHelper.Fn(CrossConnectImportHelper.Field.Building, i)))
            End Get
        End Property

        Public ReadOnly Property BuildingSite(ByVal i As Integer) As String
            Get
                Return Utilities.StringManip.ObjectToCStr(m_dt.Rows(0).Item(CrossConnectImportHelper.Fn(CrossConnectImportHelper.Field.Building_Site, i)))
            End Get
        End Property

        Public ReadOnly Property ConnectionGroup(ByVal i As Integer) As String
            Get
                Return Utilities.StringManip.ObjectToCStr(m_dt.Rows(0).Item(CrossConnectImportHelper.Fn(CrossConnectImportHelper.Field.Connection_Group, i)))
            End Get
        End Property

        ''' <summary>
        ''' Returns a nullable Integer; only a result with HasValue produces a path row during
        ''' import.
        ''' </summary>
        Public ReadOnly Property ConnectionPath(ByVal i As Integer) As Integer?
            Get
                Return Utilities.ConvHelper.TryInteger(m_dt.Rows(0).Item(CrossConnectImportHelper.Fn(CrossConnectImportHelper.Field.Connection_Path, i)))
            End Get
        End Property

        Public ReadOnly Property ConnectionSite(ByVal i As Integer) As String
            Get
                Return Utilities.StringManip.ObjectToCStr(m_dt.Rows(0).Item(CrossConnectImportHelper.Fn(CrossConnectImportHelper.Field.Connection_Site, i)))
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Decides what SyncTableFromView does with a database row that neither the current nor the
    ''' original view table contains: throw, keep it, or delete it.
    ''' </summary>
    Friend Enum MissingViewRowAction
        ThrowError = 0
        SkipRow = 1
        DeleteRow = 2
    End Enum

#End Region

#Region "Overriden Types"

    ''' <summary>
    ''' Pairs a synced table with the adapter that loaded it, so DoUpdate_UpdateConnectivityPath can
    ''' save the table's changes in a chosen order through that adapter's generated commands.
    ''' </summary>
    Private Class CrossUpdateHelper
        Friend dbAdapter As DbDataAdapter
        Friend dtMain As DataTable
    End Class

#End Region

End Class
