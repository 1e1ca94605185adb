' Serves raw connectivity import rows through the shared DAO base and turns them into processed
' CrossImportDetail rows. TranslateConnectivityData runs two stages under one service log:
' TranslateRawData, then ConnectivityImportHelper.TranslateProcessedData. TranslateRawData picks
' either the single cross group named by the "GUID" entry of the model state or every distinct
' Cross value whose rows still have Handled null. It hands each group to
' TranslateRawData_DoCrossConnect, which resolves every raw row to building, terminal, connection
' and path GUIDs and builds processed rows. A group is all-or-nothing: its processed rows are
' saved only if every raw row succeeds, and every raw row gets the same Handled status.
Option Explicit On
Option Strict On

Imports Microsoft.VisualBasic
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports System.Data.Common
Imports System.Collections.Generic
Imports System.Linq
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Helpers.DAOCore
Imports Unique.CAIRS.Common.Helpers.DAOCore.Log

Friend Class ConnectivityImportRawDetail
    Inherits DAOBase

    ''' <summary>
    ''' Per-row lookup result. Any GUID not resolved stays Guid.Empty. Being a class, it is shared
    ''' by reference, so HasFailed set inside CreateNewRow is seen by the caller's loop.
    ''' </summary>
    Private Class ImportGuidValues
        Public HasFailed As Boolean
        Public GuidBuilding As Guid
        Public GuidTerminal As Guid
        Public GuidCable As Guid
        Public GuidPair As Guid
    End Class

    Public Sub New()
        MyBase.New(GetSettings)
    End Sub


    Private Shared Function GetSettings() As DAOBaseHelper
        Dim _Settings As New DAOBaseHelper(New Unique.CAIRS.Common.Actions.ConnectivityImportRawDetail, "Connectivity Import Raw Detail")

        ' Raw rows are read from and written to CrossImportRawDetail, while list sorting and
        ' display use the raw-detail view schema.
        _Settings.SourceSchema = New CrossImportRawDetail()

        With New Unique.CAIRS.Common.Schema.View.ConnectivityImportRawDetail
            _Settings.PrimarySortField = .Fn(Unique.CAIRS.Common.Schema.View.ConnectivityImportRawDetail.Fields.Import_Status)
            _Settings.SecondarySortField = .Fn(Unique.CAIRS.Common.Schema.View.ConnectivityImportRawDetail.Fields.Connection_Name) & "," & .Fn(Unique.CAIRS.Common.Schema.View.ConnectivityImportRawDetail.Fields.Terminal_Name) & "," & .Fn(Unique.CAIRS.Common.Schema.View.ConnectivityImportRawDetail.Fields.Path_Number)
        End With

        _Settings.Displays.InsertUpdate = "ConnectivityImportRawDetail.InsertUpdate"
        _Settings.Displays.List = "ConnectivityImportRawDetail.List"

        Return _Settings
    End Function

    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Unique.Utilities.ModelState)
        Select Case p_modelState.ActionKey
            Case "ConnectivityImportRawDetail.LIST.ByConnectivity"
                DoListByConnectivity(p_modelState)
            Case "ConnectivityImportRawDetail.INSERT.Translate"
                ' The Translate action passes the instance's own m_UserPrivs.
                ' TranslateConnectivityData is Friend and reassigns m_UserPrivs, so callers
                ' outside this class can supply privileges.
                TranslateConnectivityData(p_modelState, m_UserPrivs)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    Private Sub DoListByConnectivity(ByVal p_modelState As ModelState)
        Dim _schConnectivityImportDetail As New Unique.CAIRS.Common.Schema.View.ConnectivityImportRawDetail
        ' Ordered by Cross_Site, then Assigned_Site, then Import_Notes; the Cross_Site column name
        ' is also passed to DoList.
        DoList(p_modelState, m_settings.Displays.List, _schConnectivityImportDetail.Fn(Unique.CAIRS.Common.Schema.View.ConnectivityImportRawDetail.Fields.Cross_Site), " ORDER BY " & _schConnectivityImportDetail.Fn(Unique.CAIRS.Common.Schema.View.ConnectivityImportRawDetail.Fields.Cross_Site) & "," & _schConnectivityImportDetail.Fn(Unique.CAIRS.Common.Schema.View.ConnectivityImportRawDetail.Fields.Assigned_Site) & "," & _schConnectivityImportDetail.Fn(Unique.CAIRS.Common.Schema.View.ConnectivityImportRawDetail.Fields.Import_Notes))
    End Sub

    Protected Overrides Sub DoSummaryList(ByVal p_modelState As Utilities.ModelState)
        MyBase.DoSummaryList(p_modelState)

        Dim _ds As DataSet = CType(p_modelState.HashTable("DataSet"), DataSet)
        If ADOMod.IsDatasetWithRows(_ds) = False Then Return

        Dim _dt As DataTable = _ds.Tables(0)

        Dim _sch As New Unique.CAIRS.Common.Schema.View.ConnectivityImportRawDetail

        'Pagination drop downs
        If (_dt.Columns.Contains(_sch.Fn(Unique.CAIRS.Common.Schema.View.ConnectivityImportRawDetail.Fields.ImportStatus_SortOrder))) Then
            ' Drop-downs depend on ImportStatus_SortOrder, the same column the group-by override
            ' appends.
            Dim _dropDowns As New DropDowns(_ds, _dt, m_UserPrivs, p_modelState)
            _dropDowns.BuildDropDown(String.Empty, _sch, Nothing, Nothing, p_modelState, Nothing, False)
        End If
    End Sub

    Protected Overrides Function DoSummaryList_GroupByFields(ByVal p_modelState As ModelState, ByVal displayKey As String) As String
        Dim _GroupBy As String = MyBase.DoSummaryList_GroupByFields(p_modelState, displayKey)

        Dim _sch As New Unique.CAIRS.Common.Schema.View.ConnectivityImportRawDetail
        Dim _Status_SortOrder As String = _sch.Fn(Unique.CAIRS.Common.Schema.View.ConnectivityImportRawDetail.Fields.ImportStatus_SortOrder)
        ' Substring test, so ImportStatus_SortOrder is appended once after the base grouping and
        ' never duplicated.
        If (_GroupBy.Contains(_Status_SortOrder) = False) Then
            _GroupBy &= "," & _Status_SortOrder
        End If

        Return _GroupBy
    End Function


    Friend Sub TranslateConnectivityData(ByVal p_modelState As ModelState, ByVal p_userPrivs As Privileges)
        m_UserPrivs = p_userPrivs

        ' The log helper is disposed at the end of the Using block even if a stage throws. The raw
        ' stage finishes before the processed stage starts, and an empty message is posted last.
        Using _serviceLogHelper As New ServiceLogHelper(p_modelState, Nothing, True)
            _serviceLogHelper.UpdateMessage("Translating Raw Data...", Unique.DTO.Table.ServiceManagerLogging.NotificationLevel.Standard)
            TranslateRawData(p_modelState, _serviceLogHelper)
            _serviceLogHelper.UpdateMessage("Translating Processed Data...", Unique.DTO.Table.ServiceManagerLogging.NotificationLevel.Standard)
            ConnectivityImportHelper.TranslateProcessedData(p_modelState, _serviceLogHelper)
            _serviceLogHelper.UpdateMessage("", Unique.DTO.Table.ServiceManagerLogging.NotificationLevel.Standard)
        End Using
    End Sub

    Protected Overrides Sub DoInsertBegin(p_modelState As ModelState)
        MyBase.DoInsertBegin(p_modelState)

        'Modifying the captions
        CType(p_modelState.HashTable("DataSet"), DataSet).Tables(0).Columns(CrossImportRawDetail.Fields.Cross.ToString).Caption = "Cross Connect (Item Number or Name)"
    End Sub

    Private Sub TranslateRawData(ByVal p_modelState As ModelState, ByVal progressHelper As ServiceLogHelper)
        Dim _daoHelper As New DAOHelper(Nothing, Nothing, Nothing)

        Dim _schProcessedData As New CrossImportDetail
        Dim _schRawData As New CrossImportRawDetail

        ' A non-empty GUID translates just that cross group. When it yields Guid.Empty, every
        ' cross group still having raw rows with Handled null is processed.
        Dim _guidRawDataRecord As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))
        Dim _dbConnection As DbConnection = _daoHelper.DB.CreateConnection()
        ' Opened here and closed in the Finally below on every path, including when a group
        ' throws.
        _dbConnection.Open()

        Try
            If _guidRawDataRecord <> Guid.Empty Then
                TranslateRawData_DoCrossConnect(p_modelState, _guidRawDataRecord, _schRawData, _schProcessedData, _daoHelper)
            Else
                Dim _dbCommandNotImported As DbCommand = TranslateRawData_BuildNotImportedCommand(_schRawData, _daoHelper)
                Dim _dt As DataTable = _daoHelper.FillDataTable(_dbCommandNotImported, _schRawData.TableName, False, False)
                If ADOMod.IsDataTableWithRows(_dt) = True Then
                    Dim _count As Integer = 0
                    For Each _dr As DataRow In _dt.Rows
                        ' Checked once per group, so a pause or shutdown takes effect between
                        ' groups, never in the middle of one.
                        Unique.Meta.Process.DbPause.CheckPauseOrShutdown()

                        _count += 1
                        'Every 100 we refresh UI, every 1000 we also log to file
                        If _count Mod 100 = 0 Then
                            Dim _logToFileToo As Boolean = (_count Mod 1000 = 0)
                            progressHelper.UpdateCurrentRecord(_count, _logToFileToo)
                        End If

                        ' Column 0 is the single Cross column the not-imported query selects.
                        _guidRawDataRecord = CType(_dr(0), Guid)

                        TranslateRawData_DoCrossConnect(p_modelState, _guidRawDataRecord, _schRawData, _schProcessedData, _daoHelper)
                    Next
                End If
            End If

        Finally
            If _dbConnection.State = ConnectionState.Open Then _dbConnection.Close()
        End Try
    End Sub

    Private Function TranslateRawData_BuildNotImportedCommand(ByVal schRawData As CrossImportRawDetail, _
                                                              ByVal helperDAO As DAOHelper) As DbCommand
        ' Yields SELECT Cross FROM the raw table WHERE Handled IS null GROUP BY Cross, one row per
        ' pending group. DoCrossConnect sets Handled on every row of a group it reaches, so a
        ' translated group, whether it succeeded or failed, drops out of this query.
        Dim _commandBuilder As New DAOHelper.DAOCommandBuilder(helperDAO)

        Dim _Cross As String = schRawData.Fn(CrossImportRawDetail.Fields.Cross, False)
        _commandBuilder.AddRawSQLText("SELECT ")
        _commandBuilder.AddRawSQLText(_Cross)
        _commandBuilder.AddRawSQLText(" FROM ")
        _commandBuilder.AddRawSQLText(schRawData.TableName)
        _commandBuilder.AddRawSQLText(" WHERE ")
        _commandBuilder.AddSQLExpression(schRawData.Fn(CrossImportRawDetail.Fields.Handled, False), " IS ", DBNull.Value, DbType.Byte)
        _commandBuilder.AddRawSQLText(" GROUP BY ")
        _commandBuilder.AddRawSQLText(_Cross)

        Return _commandBuilder.BuildDbCommand(True)
    End Function

    Private Sub TranslateRawData_DoCrossConnect(ByVal p_modelState As ModelState, _
                                                ByVal recordGUID As Guid, _
                                                ByVal schRawData As CrossImportRawDetail, _
                                                ByVal schProcessed As CrossImportDetail, _
                                                ByVal helperDAO As DAOHelper)

        ' The same search item is built from the raw schema's Cross column name and reused against
        ' the processed table below, so both tables must name that column alike.
        Dim _searchString As New Unique.Utilities.Search.Item(schRawData.Fn(CrossImportRawDetail.Fields.Cross, False), "=", recordGUID, DbType.Guid, "", SimpleSqlFunctionType.None)

        Dim _dtRawData As DataTable = MyBase.DoSelectWithoutDisplay(schRawData.TableName, _searchString, False, Nothing, 0, "*", Nothing, False)
        ' A cross value with no raw rows is skipped without any write.
        If Not ADOMod.IsDataTableWithRows(_dtRawData) Then Return

        Dim _isMarkedLast As Boolean
        Dim _dtProcessed As DataTable = MyBase.DoSelectWithoutDisplay(schProcessed.TableName, _searchString, True, Nothing, 0, "*", Nothing, False)
        ' Processed rows already present for this cross mean the group was imported before, so its
        ' raw rows are only marked Successful with notes cleared, with no lookups.
        If ADOMod.IsDataTableWithRows(_dtProcessed) Then _isMarkedLast = True

        Dim _positionHandled As Integer = _dtRawData.Columns(schRawData.Fn(CrossImportRawDetail.Fields.Handled, False)).Ordinal
        Dim _positionNotes As Integer = _dtRawData.Columns(schRawData.Fn(CrossImportRawDetail.Fields.Notes, False)).Ordinal

        If _isMarkedLast = True Then
            For Each _drRawData As DataRow In _dtRawData.Rows
                _drRawData.Item(_positionHandled) = DTO.Table.CrossImportRawDetail.ImportStatus.Successful
                _drRawData.Item(_positionNotes) = DBNull.Value
            Next
        Else
            Dim _strRawDataError As String = String.Empty
            Dim _positionSiteGuid As Integer = _dtRawData.Columns(schRawData.Fn(CrossImportRawDetail.Fields.Site, False)).Ordinal
            Dim _positionBuilding As Integer = _dtRawData.Columns(schRawData.Fn(CrossImportRawDetail.Fields.BuildingAddress, False)).Ordinal
            Dim _positionTerminal As Integer = _dtRawData.Columns(schRawData.Fn(CrossImportRawDetail.Fields.Terminal, False)).Ordinal
            Dim _positionCable As Integer = _dtRawData.Columns(schRawData.Fn(CrossImportRawDetail.Fields.ConnectionCable, False)).Ordinal
            Dim _positionPair As Integer = _dtRawData.Columns(schRawData.Fn(CrossImportRawDetail.Fields.Pair, False)).Ordinal

            ' After the loop this holds the result of the last row examined, which is the failing
            ' row when the loop exits early.
            Dim _guidValues As New ImportGuidValues
            For Each _drRawData As DataRow In _dtRawData.Rows
                _guidValues = TranslateRawData_DoCrossConnect_GetGuids(_drRawData, helperDAO, _positionBuilding, _positionTerminal, _positionCable, _positionPair, _positionNotes, _positionSiteGuid)
                ' First check catches a lookup failure; the second catches a failure inside
                ' CreateNewRow, which flips HasFailed on the same object. Rows after the first
                ' failure are neither looked up nor copied.
                If _guidValues.HasFailed = True Then Exit For

                TranslateRawData_DoCrossConnect_CreateNewRow(_guidValues, _drRawData, _dtProcessed, schRawData, schProcessed)

                If _guidValues.HasFailed = True Then Exit For
            Next

            Dim _statusStruct As DTO.Table.CrossImportRawDetail.ImportStatus
            ' Only a fully successful group saves its processed rows. On failure, rows already
            ' added to _dtProcessed are simply never written.
            If _guidValues.HasFailed = False Then
                MyBase.DoUpdateWithoutDisplay(_dtProcessed, Nothing)
                _statusStruct = DTO.Table.CrossImportRawDetail.ImportStatus.Successful
            ElseIf _guidValues.HasFailed = True Then
                _statusStruct = DTO.Table.CrossImportRawDetail.ImportStatus.Failed
            End If

            ' Every raw row in the group gets the same status. On failure the failing row keeps
            ' its own note and others with no note get the group message.
            For Each _drInfo As DataRow In _dtRawData.Rows()
                _drInfo.Item(_positionHandled) = _statusStruct
                If _statusStruct = DTO.Table.CrossImportRawDetail.ImportStatus.Failed AndAlso _
                    _drInfo.Item(_positionNotes) Is DBNull.Value Then
                    _drInfo.Item(_positionNotes) = "Failed because one of the record in this cross connect group failed."
                End If
            Next

        End If
        ' Saved on every path that reached here, persisting Handled and Notes, which is what
        ' removes the group from the pending query.
        MyBase.DoUpdateWithoutDisplay(_dtRawData, Nothing)
    End Sub

    ''' <summary>
    ''' Copies raw fields into a new processed row: ID, CableEmployeeNumber to OfficialName, Cross,
    ''' Style to Comments, LastUpdate to Update and ZCablePair to Path. It then adds the resolved
    ''' pair and terminal. Rows.Add is the last step, so any exception leaves the row out, marks the
    ''' group failed through values, and writes the message to the raw row's Notes.
    ''' </summary>
    Private Sub TranslateRawData_DoCrossConnect_CreateNewRow(ByVal values As ImportGuidValues, _
                                                             ByVal drRaw As DataRow, _
                                                             ByVal dtProcessed As DataTable, _
                                                             ByVal schRawData As CrossImportRawDetail, _
                                                             ByVal schProcessed As CrossImportDetail)
        Try
            Dim _drProcessed As DataRow = dtProcessed.NewRow

            _drProcessed(schProcessed.Fn(CrossImportDetail.Fields.ID, False)) = drRaw(schRawData.Fn(CrossImportRawDetail.Fields.ID, False))
            _drProcessed(schProcessed.Fn(CrossImportDetail.Fields.OfficialName, False)) = drRaw(schRawData.Fn(CrossImportRawDetail.Fields.CableEmployeeNumber, False))
            _drProcessed(schProcessed.Fn(CrossImportDetail.Fields.Cross, False)) = drRaw(schRawData.Fn(CrossImportRawDetail.Fields.Cross, False))
            _drProcessed(schProcessed.Fn(CrossImportDetail.Fields.Comments, False)) = drRaw(schRawData.Fn(CrossImportRawDetail.Fields.Style, False))
            _drProcessed(schProcessed.Fn(CrossImportDetail.Fields.Update, False)) = drRaw(schRawData.Fn(CrossImportRawDetail.Fields.LastUpdate, False))

            _drProcessed(schProcessed.Fn(CrossImportDetail.Fields.Path, False)) = drRaw(schRawData.Fn(CrossImportRawDetail.Fields.ZCablePair, False))

            ' GuidPair is still Guid.Empty when the pair text was blank.
            _drProcessed(schProcessed.Fn(CrossImportDetail.Fields.CrossConnect, False)) = GuidHelper.GuidToDbObject(values.GuidPair)
            ' Assigned as a plain Guid because a row reaches here only after GetGuids found a
            ' terminal, so it is never Guid.Empty.
            _drProcessed(schProcessed.Fn(CrossImportDetail.Fields.ConnectedTerminal, False)) = values.GuidTerminal

            dtProcessed.Rows.Add(_drProcessed)

        Catch ex As Exception
            values.HasFailed = True
            drRaw(schRawData.Fn(CrossImportRawDetail.Fields.Notes, False)) = _
                    "The new record could not be generated due to the following error: " & ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Resolves in a fixed order: building, terminal, connection, then path. Each step runs only
    ''' while no error is recorded, so the first problem stops the rest. The building is found by
    ''' name within the raw row's site, and the terminal within that building. A named connection is
    ''' found by name alone, and the path by number within the connection. The Finally writes any
    ''' error into the row's Notes and sets HasFailed; the caller saves the raw table.
    ''' </summary>
    Private Function TranslateRawData_DoCrossConnect_GetGuids(ByVal drRaw As DataRow, _
                                                              ByVal helperDAO As DAOHelper, _
                                                              ByVal posBuilding As Integer, _
                                                              ByVal posTerminal As Integer, _
                                                              ByVal posCable As Integer, _
                                                              ByVal posPair As Integer, _
                                                              ByVal posNotes As Integer, _
                                                              ByVal posSiteGuid As Integer) As ImportGuidValues
        Dim _strError As String = String.Empty
        Dim _results As New ImportGuidValues
        Try
            Dim _importSiteGUID As Guid = GuidHelper.ObjectToGuid(drRaw(posSiteGuid))
            Dim _strBuilding As String = drRaw(posBuilding).ToString
            Dim _strTerminal As String = drRaw(posTerminal).ToString
            Dim _strCable As String = drRaw(posCable).ToString
            Dim _strPair As String = drRaw(posPair).ToString

            'Get building guid
            If _strBuilding = String.Empty Then
                _strError = "Missing building"
            End If
            If _strError = String.Empty Then
                Dim _buildingSearch As New Unique.Utilities.Search.Group(SearchOperator.[And])
                With _buildingSearch
                    .AddItemToSearch(New Unique.Utilities.Search.Item(Unique.CAIRS.Common.Schema.Building.Fields.Building_Name.ToString, "=", _strBuilding, DbType.String, "", SimpleSqlFunctionType.None))
                    .AddItemToSearch(New Unique.Utilities.Search.Item(Unique.CAIRS.Common.Schema.Building.Fields.SiteGUID.ToString, "=", _importSiteGUID, DbType.Guid, "", SimpleSqlFunctionType.None))
                    _results.GuidBuilding = GuidHelper.ObjectToGuid(ExecuteScalarBySearch(helperDAO, "Building", Unique.CAIRS.Common.Schema.Building.Fields.GUID.ToString, _
                                                              _buildingSearch, False, False))
                    If _results.GuidBuilding = Guid.Empty Then _strError = "Building " & _strBuilding & " was not found."
                End With
            End If

            If _strError = String.Empty Then
                'Get terminal guid
                If _strTerminal = String.Empty Then
                    ' A blank terminal uses the building's only terminal. For example, a building
                    ' with two terminals returns Guid.Empty, and the row fails with the terminal
                    ' name shown blank.
                    _results.GuidTerminal = LookupDefaultTerminal(_results.GuidBuilding, helperDAO)
                Else
                    Dim _terminalSearch As New Unique.Utilities.Search.Group(SearchOperator.[And])
                    With _terminalSearch
                        .AddItemToSearch(New Unique.Utilities.Search.Item(Unique.CAIRS.Common.Schema.Terminal.Fields.Terminal.ToString, "=", _strTerminal, DbType.String, "", SimpleSqlFunctionType.None))
                        .AddItemToSearch(New Unique.Utilities.Search.Item(Unique.CAIRS.Common.Schema.Terminal.Fields.Building.ToString, "=", _results.GuidBuilding, DbType.Guid, "", SimpleSqlFunctionType.None))
                        _results.GuidTerminal = GuidHelper.ObjectToGuid(ExecuteScalarBySearch(helperDAO, "Terminal", Unique.CAIRS.Common.Schema.Terminal.Fields.ID.ToString, _
                                                              _terminalSearch, False, False))
                    End With
                End If
                If _results.GuidTerminal = Guid.Empty Then
                    _strError = "Terminal " & _strTerminal & " was not found."
                End If
            End If

            If _strError = String.Empty Then
                'Get cable guid
                If _strCable = String.Empty Then
                    ' A blank connection is looked up by default only when a path number is given.
                    ' With both blank, the connection stays Guid.Empty and the row still passes.
                    If Not _strPair = String.Empty Then _results.GuidCable = LookupDefaultConnection(_results.GuidTerminal, helperDAO)
                Else
                    ' This lookup uses the single-item overload and matches the ConnectionGroup
                    ' name only, without the terminal or building.
                    _results.GuidCable = GuidHelper.ObjectToGuid(ExecuteScalarBySearch(helperDAO, "ConnectionGroup", Unique.CAIRS.Common.Schema.ConnectionGroup.Fields.ID.ToString, _
                                                New Unique.Utilities.Search.Item(Unique.CAIRS.Common.Schema.ConnectionGroup.Fields.ConnectionGroup.ToString, "=", _strCable, DbType.String, "", SimpleSqlFunctionType.None), False))
                End If

                ' With pair blank, this step is skipped and the row passes with
                ' GuidPair left as Guid.Empty. A default connection found above is checked
                ' here like a named one.
                If Not _strPair = String.Empty Then
                    If _results.GuidCable = Guid.Empty Then
                        ' When the default connection was not unique, the message shows a blank
                        ' connection name.
                        _strError = "Connection " & _strCable & " was not found."
                    Else
                        'Try to see if pair exists
                        Try
                            Dim _pairSearch As New Unique.Utilities.Search.Group(SearchOperator.[And])
                            With _pairSearch
                                ' CInt throws for non-numeric text such as "A1". The row then
                                ' fails, and the pair text appears in its note.
                                .AddItemToSearch(New Unique.Utilities.Search.Item(Unique.CAIRS.Common.Schema.ConnectionPath.Fields.ConnectionIndex.ToString, "=", CInt(_strPair), DbType.Int32, "", SimpleSqlFunctionType.None))
                                .AddItemToSearch(New Unique.Utilities.Search.Item(Unique.CAIRS.Common.Schema.ConnectionPath.Fields.ConnectionGroup.ToString, "=", _results.GuidCable, DbType.Guid, "", SimpleSqlFunctionType.None))
                                _results.GuidPair = GuidHelper.ObjectToGuid(ExecuteScalarBySearch(helperDAO, "ConnectionPath", Unique.CAIRS.Common.Schema.ConnectionPath.Fields.ID.ToString, _
                                                                      _pairSearch, False, False))
                            End With

                        Catch ex As Exception
                            _strError = "Failed to load connection path, " & _strPair & ".  The following error occurred while attempting to load this data:  " & ex.Message
                        End Try

                        If _results.GuidPair = Guid.Empty Then
                            _strError = "Path " & _strPair & " was not found in connection " & _strCable & "."
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ' Any other exception, for example while reading the site GUID, becomes the row's
            ' note.
            _strError = "Importing this record has failed due to the following error:  " & ex.Message
        Finally
            If _strError <> String.Empty Then
                drRaw(posNotes) = _strError
                _results.HasFailed = True
            End If
        End Try

        Return _results
    End Function

    ''' <summary>
    ''' Selects every terminal ID in the building. Exactly one match is returned; zero or several
    ''' give Guid.Empty.
    ''' </summary>
    Private Function LookupDefaultTerminal(ByVal p_BuildingGUID As Object, _
                                           ByVal p_DAOHelper As DAOHelper) As Guid
        Dim _connection As DbConnection = p_DAOHelper.DB.CreateConnection

        Dim _commandBuilder As New DAOHelper.DAOCommandBuilder(p_DAOHelper)
        _commandBuilder.AddRawSQLText("SELECT " & Unique.CAIRS.Common.Schema.Terminal.Fields.ID.ToString & _
            " FROM Terminal WHERE ")
        _commandBuilder.AddSQLExpression(Unique.CAIRS.Common.Schema.Terminal.Fields.Building.ToString, "=", p_BuildingGUID, DbType.Guid)

        Dim _dt As DataTable = p_DAOHelper.FillDataTable(_commandBuilder.BuildDbCommand(True), "Temp", False, False)
        If _dt.Rows.Count = 1 Then
            Return GuidHelper.ObjectToGuid(_dt.Rows(0)(0))
        Else
            Return Guid.Empty
        End If
    End Function

    Private Function LookupDefaultConnection(ByVal p_TerminalGUID As Object, _
                                             ByVal p_DAOHelper As DAOHelper) As Guid
        Dim _connection As DbConnection = p_DAOHelper.DB.CreateConnection

        Dim _commandBuilder As New DAOHelper.DAOCommandBuilder(p_DAOHelper)
        ' Collects the distinct connection groups of paths linked to the terminal through
        ' ConnectionMultiple. Exactly one group is used as the default; zero or several give
        ' Guid.Empty.
        _commandBuilder.AddRawSQLText("SELECT DISTINCT " & Unique.CAIRS.Common.Schema.ConnectionPath.Fields.ConnectionGroup.ToString & _
                                      " FROM ConnectionPath" & _
                                      " INNER JOIN ConnectionMultiple" & _
                                      " ON " & New Unique.CAIRS.Common.Schema.ConnectionMultiple().Fn(Unique.CAIRS.Common.Schema.ConnectionMultiple.Fields.ConnectionPath, True) & "=" _
                                      & New Unique.CAIRS.Common.Schema.ConnectionPath().Fn(Unique.CAIRS.Common.Schema.ConnectionPath.Fields.ID, True) & _
                                      " WHERE ")
        _commandBuilder.AddSQLExpression(Unique.CAIRS.Common.Schema.ConnectionMultiple.Fields.Terminal.ToString, "=", p_TerminalGUID, DbType.Guid)

        Dim _dt As DataTable = p_DAOHelper.FillDataTable(_commandBuilder.BuildDbCommand(True), "Temp", False, False)
        If _dt.Rows.Count = 1 Then
            Return GuidHelper.ObjectToGuid(_dt.Rows(0)(0))
        Else
            Return Guid.Empty
        End If
    End Function

End Class
