' Converts staged cross-connect import rows (CrossImportDetail) into CrossTerminal and CrossPath
' records and writes each row's import status back. ProcessImportData handles either the one cross
' connect whose GUID is in the model state's hash table or every cross connect with pending rows,
' and ProcessCrossConnect handles each one on its own. Rows are wrapped in ImportRecordHelper
' objects and grouped per terminal and cable into ImportGroupHelper objects. The groups are
' chained in load order, so each path takes its in multiple from the next terminal, then turned
' into records and inserted in one transaction. All lookups and writes share the connection opened
' in InitCommands and released on Dispose, and a failure marks that cross connect's rows Failed
' instead of stopping the run.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Helpers.DAOCore
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Utilities
Imports Unique.Utilities.BaseClass
Imports Unique.Framework
Imports Unique.Framework.Logging
Imports Unique.Framework.Connectivity
Imports Unique.Framework.Connectivity.Data
Imports Unique.Meta.Process
Imports Unique.DTO.Table

''' <summary>
''' Owns the shared connection and lookup commands for one import run; the nested helper classes
''' reach those commands through the instance passed to them, so it must stay undisposed while they
''' are in use.
''' </summary>
Friend Class ConnectivityImportHelper
    Inherits DisposableBase

#Region "Objects and Properties"

    ''' <summary>
    ''' Read once per run; when True, AssociateToNextGroup lets a path that has no multiple in the
    ''' next terminal pass as long as both terminals are in the same room.
    ''' </summary>
    Friend ReadOnly GroupByRoomSetting As Boolean
    Private ProgressHelper As Log.ServiceLogHelper
    ''' <summary>
    ''' Its HashTable may carry a "GUID" entry that limits the run to one cross connect.
    ''' </summary>
    Private ModelImport As ModelState

    ''' <summary>
    ''' Opened on creation in InitCommands and shared by every lookup, the insert transaction and
    ''' the status updates.
    ''' </summary>
    Private Cnx As IConnectionManager
    Private CmdTerminalLookup As DAODataCommand.StandardLoadSingle(Of DTO.Table.Terminal.DTOBasic)
    ''' <summary>
    ''' Friend so ImportGroupHelper and ImportRecordHelper can find the multiple of a terminal on a
    ''' path through CmdHelper.
    ''' </summary>
    Friend CmdMultipleLookup As ConnectionMultipleLookupCommand
    ''' <summary>
    ''' Used by ImportRecordHelper to take a path's cable from its connection group.
    ''' </summary>
    Friend CmdPathLookup As DAODataCommand.StandardLoadSingle(Of DTO.Table.ConnectionPath.DTOBasic)

#End Region

    Public Sub New(p_modelState As ModelState, p_progressHelper As Log.ServiceLogHelper)
        ModelImport = p_modelState
        ProgressHelper = p_progressHelper

        ' Read with a default of False, so a missing setting requires every path to exist in both
        ' neighbouring terminals.
        GroupByRoomSetting = SystemSetting.LoadStandard.GetBoolean("Group_Terminals_By_Room", False)

        ' If this throws, InitCommands has already released anything it created, so the
        ' constructor leaves nothing open.
        InitCommands()
    End Sub

    ''' <summary>
    ''' The Using block guarantees the connection and commands are disposed even when
    ''' ProcessImportData throws.
    ''' </summary>
    Public Shared Sub TranslateProcessedData(p_modelState As ModelState, progressHelper As Log.ServiceLogHelper)
        Using helper As New ConnectivityImportHelper(p_modelState, progressHelper)
            helper.ProcessImportData()
        End Using
    End Sub

    Private Sub InitCommands()
        ' Created in dependency order: the connection first, then the commands bound to it.
        Try
            Cnx = DAOFactory.CreateGeneralConnectionManager(ConnectionInitializationBehavior.OpenOnCreate, Nothing)
            CmdTerminalLookup = New DAODataCommand.StandardLoadSingle(Of DTO.Table.Terminal.DTOBasic)(Cnx, DAODataCommand.ArgsBaseQueryInfo.NewWithLists)
            CmdMultipleLookup = New ConnectionMultipleLookupCommand(Cnx)
            CmdPathLookup = New DAODataCommand.StandardLoadSingle(Of DTO.Table.ConnectionPath.DTOBasic)(Cnx, DAODataCommand.ArgsBaseQueryInfo.NewWithLists)
        Catch
            ' A constructor that throws never hands back an object to dispose, so partly built
            ' resources are released here before the exception is rethrown.
            DisposeCommands()
            Throw
        End Try
    End Sub
    Private Sub DisposeCommands()
        ' Fields are set to Nothing after disposal so no disposed object stays reachable from this
        ' helper.
        ObjectHelper.DisposeExistingObject(Cnx)
        Cnx = Nothing

        ObjectHelper.DisposeExistingObject(CmdTerminalLookup)
        CmdTerminalLookup = Nothing

        ObjectHelper.DisposeExistingObject(CmdMultipleLookup)
        CmdMultipleLookup = Nothing

        ObjectHelper.DisposeExistingObject(CmdPathLookup)
        CmdPathLookup = Nothing
    End Sub
    Protected Overrides Sub DoDispose()
        DisposeCommands()
    End Sub


#Region "Process Import Data"

    Public Sub ProcessImportData()
        'Process single record by GUID if passed in
        Dim myGUID As Guid
        ' Guid.Empty from the conversion selects the branch that processes every pending cross
        ' connect.
        myGUID = GuidHelper.ObjectToGuid(ModelImport.HashTable.Item("GUID"))
        If myGUID <> Guid.Empty Then
            'process single record that was passed in to import service.
            ProcessCrossConnect(myGUID)
        Else
            ' The full list is read and its reader closed before any cross connect is processed,
            ' so status updates made during processing do not affect the set being iterated.
            Dim lstCrossGuid = LoadNotImportedCrossGuidList()

            Dim recordCount = 0

            For Each recordGuid In lstCrossGuid
                'process "all" records "not already import".  SHOULD NEVER BE IMPORTING "all"... limitation of current structure
                ManageProgress(recordCount)
                ProcessCrossConnect(recordGuid)
            Next
        End If
    End Sub

    Private Sub ProcessCrossConnect(recordGuid As Guid)
        ' Rows come back ordered by Terminal_Position then Path_Position; that order decides both
        ' the group order and the chain from one terminal to the next.
        Dim lstXImport As List(Of DTO.Table.CrossImportDetail.DTOBasic) = LoadSingleCrossImportList(recordGuid)
        ' With no detail rows there is nothing to convert or mark, so the cross connect is skipped
        ' without any write.
        If lstXImport.Any = False Then
            Exit Sub
        End If

        Try
            ' Existing CrossTerminal or CrossPath rows mean the cross connect was converted
            ' before; rows are then only marked Successful so records are not created twice.
            Dim alreadyConverted = LoadIsAlreadyConverted(recordGuid)

            If alreadyConverted Then
                ' Passing Nothing with changeNotes True clears the notes, the same as the
                ' String.Empty used after a fresh conversion.
                ChangeImportStatus(lstXImport, DTO.Table.CrossImportRawDetail.ImportStatus.Successful, True, Nothing)
            Else
                'Group like connectivity
                Dim lstSorted As New List(Of ImportGroupHelper)
                ' Also validates each row, so a path with no multiple on its terminal throws here
                ' and fails the whole cross connect.
                GroupConnectivity(lstXImport, lstSorted)

                'when sorted, assign first mutiple guid and related multiple guids

                Dim lstXTerm As New List(Of DTO.Table.CrossTerminal.DTOBasic)
                Dim lstXPath As New List(Of DTO.Table.CrossPath.DTOBasic)
                ' Groups keep the order from GroupConnectivity; the first becomes the chain's
                ' start and each later group is linked to the one before it.
                Dim lstSorted2 = SortAndRelateImportGroupList(lstSorted)
                ' Records are only built in memory here; nothing reaches the database until
                ' UpdateXTermAndXPathInDatabase commits.
                CreateXTermAndXPathRecords(lstSorted2, lstXTerm, lstXPath)
                UpdateXTermAndXPathInDatabase(lstXTerm, lstXPath)

                'done with import so clear the notes
                ChangeImportStatus(lstXImport, DTO.Table.CrossImportRawDetail.ImportStatus.Successful, True, String.Empty)
            End If
        Catch ex As Exception
            ' Exceptions from validation, chaining, record building or the insert transaction all
            ' land here; the run continues with the next cross connect.
            Logging.StandardActions.LogServiceException(ex, "Importing Processed Connectivity", Diagnostics.EventLogEntryType.Error, "cairs.net", 0, Nothing)
            ' Every row of the cross connect gets the same Failed status and message, whichever
            ' row caused the failure.
            ChangeImportStatus(lstXImport, DTO.Table.CrossImportRawDetail.ImportStatus.Failed, True, ex.Message)
        Finally
            ' Runs on success and failure alike, so row statuses are saved even after a rollback;
            ' these updates go through the connection outside the insert transaction.
            UpdateImportRecords(lstXImport)
        End Try

    End Sub

    Private Sub UpdateXTermAndXPathInDatabase(lstXTerm As List(Of DTO.Table.CrossTerminal.DTOBasic), lstXPath As List(Of DTO.Table.CrossPath.DTOBasic))
        ' All inserts for one cross connect share this transaction, so a failure leaves neither
        ' terminals nor paths behind.
        Cnx.BeginTransaction()

        Try
            'Create XTerm Records            
            For Each xTerm In lstXTerm
                ' Terminals go in before paths because each CrossPath carries the GUID of the
                ' CrossTerminal it belongs to.
                Cnx.ExecutionManager.Insert(xTerm)
            Next

            'Create XPath Records
            For Each xPath In lstXPath
                Cnx.ExecutionManager.Insert(xPath)
            Next

            Cnx.CommitTransaction()
        Catch
            ' Rolled back before rethrowing so ProcessCrossConnect can log and mark the rows
            ' Failed.
            Cnx.RollbackTransaction()
            Throw
        End Try

    End Sub
    Private Sub CreateXTermAndXPathRecords(lstSorted As List(Of ImportGroupHelper), lstXTerm As List(Of DTO.Table.CrossTerminal.DTOBasic), lstXPath As List(Of DTO.Table.CrossPath.DTOBasic))

        ' One CrossTerminal per group in list order; example: groups for T1 and T2 get positions 1
        ' and 2, and CShort throws an overflow past 32767 groups.
        Dim xTermPositionCount = lstSorted.Count
        For i = 1 To xTermPositionCount
            Dim importGroup = lstSorted(i - 1)

            Dim dbXT As New DTO.Table.CrossTerminal.DTOBasic With {
                .GUID = Guid.NewGuid,
                .CrossConnectGUID = importGroup.CrossConnectGuid,
                .Position = CShort(i),
                .TerminalGUID = importGroup.TerminalGuid
            }
            lstXTerm.Add(dbXT)

            ' Path positions restart at 1 for each terminal and count only rows that still have a
            ' path.
            Dim xPathPositionCount = 0
            ' Enumerates the group's remaining rows, so rows taken out by AssociateToNextGroup
            ' create no path here.
            For Each importRecord In importGroup
                ' Rows with no path, including rows whose path was cleared by
                ' ImportGroupHelper.Remove, give a terminal entry without a CrossPath.
                If importRecord.PathGuid = Guid.Empty Then
                    Continue For
                End If

                'create all xpaths in importGroup
                xPathPositionCount += 1

                ' InMultipleGUID and MultipleGUID come from the chain built in
                ' SortAndRelateImportGroupList: the next terminal's multiple and this terminal's
                ' own multiple on the path.
                Dim dbXP As New DTO.Table.CrossPath.DTOBasic With {
                    .GUID = Guid.NewGuid,
                    .ConnectionPathGUID = importRecord.PathGuid,
                    .CrossConnectGUID = importRecord.ImportDataRow.CrossConnectGUID,
                    .CrossTerminalGUID = dbXT.GUID,
                    .InMultipleGUID = importRecord.InMultipleGuid,
                    .MultipleGUID = importRecord.OutMultipleGuid,
                    .PathUsageGUID = importRecord.ImportDataRow.PathUsageGUID
                }

                'Per Consensus on 4/22/2015, if cable is multichannel then create an xpath w/ a MultiChannelGUID
                ' to prepare terminal for multichannel
                If IsPathMultiChannel(importRecord.PathGuid) Then
                    ' A new GUID per path, not shared between paths of the same terminal.
                    dbXP.MultiChannelGUID = Guid.NewGuid
                End If

                ' CByte throws an overflow past 255 paths on one terminal, which fails the cross
                ' connect.
                dbXP.Position = CByte(xPathPositionCount)
                lstXPath.Add(dbXP)

            Next
        Next

    End Sub

    ''' <summary>
    ''' Follows the path to its connection group and that group to its connection type, returning
    ''' the type's MultipleChannel flag; it runs three queries for each path row.
    ''' </summary>
    Private Function IsPathMultiChannel(pathGuid As Guid) As Boolean
        Using cmdPath = New DAODataCommand.StandardLoadSingle(Of DTO.Table.ConnectionPath.DTOBasic)
            Dim pathDTO = cmdPath.ForceLoadDataByGuid(pathGuid)
            Using cmdCable = New DAODataCommand.StandardLoadSingle(Of DTO.Table.ConnectionGroup.DTOBasic)
                Dim cableDTO = cmdCable.ForceLoadDataByGuid(pathDTO.ConnectionGroupGUID)
                Using cmdCType = New DAODataCommand.StandardLoadSingle(Of DTO.Table.ConnectionType.DTOBasic)
                    Dim cTypeDTO = cmdCType.ForceLoadDataByGuid(cableDTO.ConnectionTypeGUID)
                    Return cTypeDTO.MultipleChannel
                End Using
            End Using
        End Using
    End Function

    Private Function AlreadySorted(lstImport As List(Of ImportGroupHelper)) As Boolean
        'check first path to see if InMultipleGuid is populated?
        For Each item In lstImport
        Next

        Return False
    End Function
    ''' <summary>
    ''' Example with rows T1:P1, T1:P2, T2:P1, T2:P2: T1's rows get out multiples M(T1,P1) and
    ''' M(T1,P2), linking to T2 sets their in multiples to M(T2,P1) and M(T2,P2) and strips both
    ''' paths from T2's group, so only T1 produces CrossPath rows.
    ''' </summary>
    Private Function SortAndRelateImportGroupList(lstImport As List(Of ImportGroupHelper)) As List(Of ImportGroupHelper)
        Dim lstSorted As New List(Of ImportGroupHelper)

        Dim prevGroup As ImportGroupHelper = Nothing
        ' Groups are linked only to their immediate neighbour in list order; no reordering happens
        ' here.
        For Each curGroup In lstImport
            If prevGroup Is Nothing Then
                ' The first terminal has no previous terminal, so its rows use their own multiple
                ' as the out multiple.
                curGroup.SetFirstMultiples()
            Else
                ' Throws when a path or room rule fails between the two terminals, which fails the
                ' whole cross connect.
                prevGroup.AssociateToNextGroup(curGroup)
            End If
            lstSorted.Add(curGroup)
            prevGroup = curGroup
        Next

        ' Holds the input groups in the same order.
        Return lstSorted
    End Function
    Private Function SortImportGroupListOld(lstImport As List(Of ImportGroupHelper)) As List(Of ImportGroupHelper)
        '! the sorting currently depends on the grouping of paths... currently only works if ALL paths from all terminals are in the same group.
        'this version will have the proper sorting, but the grouping WILL BE a problem.

        Dim lstSorted As New List(Of ImportGroupHelper)


        If AlreadySorted(lstImport) = False Then

            'find terminals with the least number of connectionPaths
            Dim startItem = lstImport(0)
            For Each item In lstImport
                'get the terminal with least number of connection paths AND 
                'ignore if terminal.RecordCount = 0 (due to sorted items having all connection paths removed from group)
                If startItem.RecordCount = 0 Then
                    startItem = item
                ElseIf item.RecordCount > 0 AndAlso item.RecordCount < startItem.RecordCount Then
                    startItem = item
                End If
            Next
            'Move startItem to the beginning of list.
            lstImport.Remove(startItem)
            lstImport.Insert(0, startItem)
        End If

        For Each groupTerminal In lstImport
            'Do For of terminals in order (starting with found terminal)

            If lstSorted.Count = 0 Then
                lstSorted.Add(groupTerminal)
            End If

            If lstSorted.Count = lstImport.Count Then
                Exit For
            End If

            Dim startSort = lstSorted(0)
            Dim prevSort = lstSorted(lstSorted.Count - 1)

            Dim activeSort = prevSort
            Dim wasFound As Boolean
            Do
                wasFound = False

                'Do For each group in Import that is not in Sorted list.

                For Each remaingGroup In lstImport
                    If lstSorted.Contains(remaingGroup) Then
                        Continue For
                    End If

                    If activeSort Is prevSort Then
                        wasFound = activeSort.RelateInMultiples(remaingGroup)
                        If wasFound Then
                            lstSorted.Add(remaingGroup)
                        Else
                            wasFound = remaingGroup.RelateInMultiples(activeSort)
                            If wasFound Then
                                lstSorted.Insert(0, remaingGroup)
                            End If
                        End If
                    Else

                        wasFound = remaingGroup.RelateInMultiples(activeSort)
                        If wasFound Then
                            'add at beginning of list
                            lstSorted.Insert(0, remaingGroup)
                        End If
                    End If

                    If wasFound Then
                        Exit For
                    End If


                Next


                If wasFound Then
                    Exit Do
                End If


                If activeSort Is startSort Then
                    Exit Do
                End If
                activeSort = startSort
            Loop

        Next


        Return lstSorted
    End Function

    ''' <summary>
    ''' Each row joins the first existing group with the same terminal and a compatible cable,
    ''' otherwise starts a new group, so groups appear in the order of their first row.
    ''' </summary>
    Private Function GroupConnectivity(lstDTOImport As List(Of DTO.Table.CrossImportDetail.DTOBasic), lstImport As List(Of ImportGroupHelper)) As Boolean

        For Each drRecord In lstDTOImport
            Dim wasFound As Boolean = False

            Dim importHlpr As New ImportRecordHelper(drRecord, Me)
            ' Throws when the row has a path but its terminal has no multiple on it.
            importHlpr.Validate()

            wasFound = GroupConnectivity_AddToExisting(lstImport, importHlpr)

            If wasFound = False Then
                'add new group record
                Dim groupHelper As New ImportGroupHelper(importHlpr, Me)
                ' A new group loads its terminal through CmdTerminalLookup and takes the row's
                ' cable, which is empty when the row has no path.
                lstImport.Add(groupHelper)
            End If
        Next

        Return True
    End Function

    Private Function GroupConnectivity_AddToExisting(lstImport As List(Of ImportGroupHelper), myImport As ImportRecordHelper) As Boolean
        ' Only the first matching group takes the row, even if a later group would also match.
        For Each groupHelper In lstImport
            'Does CrossGroup match ="if!" so get out.
            If groupHelper.AddIfSameCrossGroup(myImport) = True Then
                Return True
            End If
        Next

        Return False
    End Function

    Private Sub UpdateImportRecords(lstDTOImport As List(Of DTO.Table.CrossImportDetail.DTOBasic))
        ' One update per row, all through the shared connection.
        Using cmdCrossUpdate As New DAODataCommand.StandardUpdate(Of DTO.Table.CrossImportDetail.DTOBasic)(Cnx)
            For Each rec In lstDTOImport
                cmdCrossUpdate.Update(rec)
            Next
        End Using
    End Sub

    Private Sub ChangeImportStatus(lstDTOImport As List(Of DTO.Table.CrossImportDetail.DTOBasic), newStatus As DTO.Table.CrossImportRawDetail.ImportStatus, changeNotes As Boolean, Optional newNotes As String = Nothing)
        ' Lets callers pass Nothing to mean clear the notes; with changeNotes False the notes are
        ' left alone whatever is passed.
        If changeNotes AndAlso newNotes Is Nothing Then
            newNotes = String.Empty
        End If

        For Each rec In lstDTOImport
            rec.ImportStatus = newStatus
            If changeNotes Then
                rec.ImportNotes = newNotes
            End If
        Next
    End Sub

    Private Function LoadSingleCrossImportList(recordGuid As Guid) As List(Of DTO.Table.CrossImportDetail.DTOBasic)
        Dim argTerms = DAODataCommand.ArgsBaseQueryInfo.NewWithLists
        ' Only rows of this cross connect; the sort order below is what the chain of terminals
        ' relies on.
        argTerms.SearchGroup.Items.Add(New Search.Item("CrossConnectGUID", "=", recordGuid, DbType.Guid, "", Search.SimpleSqlFunctionType.None))
        argTerms.OrderByDefaultList.Add(New DAODataCommand.SortItem("Terminal_Position"))
        argTerms.OrderByDefaultList.Add(New DAODataCommand.SortItem("Path_Position"))

        Using cmdXImport As New DAODataCommand.StandardLoadByCriteria(Of DTO.Table.CrossImportDetail.DTOBasic)(Cnx, argTerms)

            ' May return an empty list, which ProcessCrossConnect treats as nothing to do.
            Return cmdXImport.LoadAll
        End Using
    End Function

    Private Function LoadIsAlreadyConverted(recordGuid As Guid) As Boolean

        ' Checks terminals first and paths only when no terminal is found; either kind is enough
        ' to call the cross connect converted.
        using cmdXTerm as New DAODataCommand.StandardLoadByRelatedGuid(Of DTO.Table.CrossTerminal.DTOBasic)(Cnx, DAODataCommand.ArgsBaseQueryInfo.NewWithLists)
            cmdXTerm.SearchGuidFieldName = "CrossConnectGUID"
            dim dto = cmdXTerm.GetNullDTO
            ' Only existence matters; the loaded record itself is not used.
            If cmdXTerm.TryLoadFirst(recordGuid, dto) Then
                Return True
            End If
        end using


        using cmdXPath as new DAODataCommand.StandardLoadByRelatedGuid(Of DTO.Table.CrossPath.DTOBasic)(Cnx, DAODataCommand.ArgsBaseQueryInfo.NewWithLists)
            cmdXPath.SearchGuidFieldName = "CrossConnectGUID"
            dim dto = cmdXPath.GetNullDTO
            if cmdXPath.TryLoadFirst(recordGuid, dto) then
                Return True
            end if
        end using

        Return False
    End Function
    ''' <summary>
    ''' ByRef so the caller's counter advances; example: at counts 100, 200 and so on progress is
    ''' reported, and at 1000, 2000 and so on the report also forces a database update.
    ''' </summary>
    Private Sub ManageProgress(ByRef recordCount As Integer)
        ' Runs for every record, before the count check, so pause and shutdown are honoured
        ' between any two cross connects.
        DbPause.CheckPauseOrShutdown()

        recordCount += 1
        If recordCount Mod 100 <> 0 Then Exit Sub

        Dim forceDbUpdate As Boolean = ((recordCount Mod 1000) = 0)
        ProgressHelper.UpdateCurrentRecord(recordCount, forceDbUpdate)

    End Sub


    ''' <summary>
    ''' Loads List{Guid} of Connection Cross Objects that do not yet have any detail import records logged
    ''' </summary>
    Private Function LoadNotImportedCrossGuidList() As List(Of Guid)
        ' Raw SQL is built in parts; GROUP BY collapses the detail rows to one entry per cross
        ' connect.
        Dim cmd = Cnx.CreateCommandBuilder
        Dim pkName = "CrossConnectGUID"

        cmd.AddRawSQLText("SELECT ")
        cmd.AddRawSQLText(pkName)
        cmd.AddRawSQLText(" FROM ")
        cmd.AddRawSQLText("CrossImportDetail")
        cmd.AddRawSQLText(" WHERE ")
        ' Only cross connects with at least one detail row whose Import_Status is null are picked,
        ' so rows already marked Successful or Failed are not retried.
        cmd.AddSQLNullExpression("Import_Status", " IS ")
        cmd.AddRawSQLText(" GROUP BY ")
        cmd.AddRawSQLText(pkName)

        Using myCmd = cmd.BuildDbCommand(True)
            Using drImport = myCmd.ExecuteReader
                Dim lstGuid As New List(Of Guid)
                Do While drImport.Read
                    ' The single selected column is read as a GUID.
                    lstGuid.Add(drImport.GetGuid(0))
                Loop
                Return lstGuid
            End Using

        End Using
    End Function
#End Region


#Region "Class ImportGroupHelper"

    ''' <summary>
    ''' One group is one terminal plus one cable within a cross connect, holding the rows that
    ''' become that terminal's CrossPath records; enumerating it yields its current rows.
    ''' </summary>
    Private Class ImportGroupHelper
        Implements IEnumerable(Of ImportRecordHelper)

        Public TerminalDTO As DTO.Table.Terminal.DTOBasic
        ''' <summary>
        ''' Taken from the first row; every row added later has the same terminal.
        ''' </summary>
        Public TerminalGuid As Guid
        ''' <summary>
        ''' May start empty and be filled in by the first later row that has a cable.
        ''' </summary>
        Public CableGuid As Guid
        Public CrossConnectGuid As Guid

        Private LstAllRows As List(Of ImportRecordHelper)
        ''' <summary>
        ''' Keys are path GUIDs, so a path appears at most once per group; rows without a path are
        ''' kept in LstAllRows only.
        ''' </summary>
        Private DictPathGuid As Dictionary(Of Guid, ImportRecordHelper)
        Private CmdHelper As ConnectivityImportHelper

        Public Sub New(drFirst As ImportRecordHelper, p_helper As ConnectivityImportHelper)
            CmdHelper = p_helper

            LstAllRows = New List(Of ImportRecordHelper)
            DictPathGuid = New Dictionary(Of Guid, ImportRecordHelper)

            TerminalGuid = drFirst.ImportDataRow.TerminalGUID
            ' Loaded up front because InSameRoom needs building, room and floor.
            TerminalDTO = CmdHelper.CmdTerminalLookup.ForceLoadDataByGuid(TerminalGuid)
            CableGuid = drFirst.CableGuid
            CrossConnectGuid = drFirst.ImportDataRow.CrossConnectGUID

            DoAddToGroup(drFirst)

        End Sub

        ''' <summary>
        ''' True only when both terminals share building, floor and a non-empty room value; an empty
        ''' room never matches.
        ''' </summary>
        Public Function InSameRoom(itemToCompare As ImportGroupHelper) As Boolean
            'NOTE: same room settings are used for ALL other connectivity options too.  May need to create an override for cable-mount2, etc. if clients do not like the setting (due to different rach-mount heights).

            Dim terminal1 = Me.TerminalDTO
            Dim terminal2 = itemToCompare.TerminalDTO

            'if terminals not in same building
            If terminal1.BuildingGUID <> terminal2.BuildingGUID Then Return False

            'if terminals do not have a room value
            If String.IsNullOrEmpty(terminal1.Room) Then Return False
            If String.IsNullOrEmpty(terminal2.Room) Then Return False

            'if terminals do not have the same room and floor values
            If terminal1.Room <> terminal2.Room Then Return False
            If terminal1.Floor <> terminal2.Floor Then Return False

            'else 
            Return True
        End Function

        ''' <summary>
        ''' Terminals must match; cables match when equal or when either is empty. Example: a group
        ''' with an empty cable meeting a row on cable C takes C, so a later row on cable D starts a
        ''' new group.
        ''' </summary>
        Public Function InSameCrossGroup(itemToCompare As ImportRecordHelper) As Boolean

            If Me.TerminalGuid <> itemToCompare.ImportDataRow.TerminalGUID Then
                Return False
            End If

            If Me.CableGuid <> itemToCompare.CableGuid Then
                'compare empty cables 
                If Me.CableGuid = Guid.Empty Then
                    Me.CableGuid = itemToCompare.CableGuid
                    Return True
                ElseIf itemToCompare.CableGuid = Guid.Empty Then
                    Return True
                Else
                    Return False
                End If
            End If

            Return True

        End Function

        ''' <summary>
        ''' Rows without a path joining a group that already has rows are not kept; their notes are
        ''' cleared and the row still counts as handled.
        ''' </summary>
        Public Function AddIfSameCrossGroup(drImport As ImportRecordHelper) As Boolean
            If Me.InSameCrossGroup(drImport) = False Then
                Return False
            End If

            If Me.LstAllRows.Count > 0 AndAlso drImport.PathGuid = Guid.Empty Then
                drImport.UpdateErrorForRow(String.Empty)
                Return True
            End If

            'Do Add
            Me.DoAddToGroup(drImport)

            Return True
        End Function

        ''' <summary>
        ''' A row whose path is already in the group is dropped without error; path-less rows that
        ''' reach here are always added.
        ''' </summary>
        Private Sub DoAddToGroup(drImport As ImportRecordHelper)
            'add path and row to dicts
            If drImport.PathGuid <> Guid.Empty Then
                If DictPathGuid.ContainsKey(drImport.PathGuid) Then
                    Exit Sub
                Else
                    DictPathGuid.Add(drImport.PathGuid, drImport)
                End If
            End If

            LstAllRows.Add(drImport)
        End Sub


        Public Function RelateInMultiples(groupToRelate As ImportGroupHelper) As Boolean
            For Each myItem In LstAllRows
                If myItem.FindInMultiple(groupToRelate) = False Then
                    Return False
                End If
            Next
            Return True
        End Function

        Public Sub UpdateErrorMultipleNotFound()
            For Each myItem In LstAllRows
                myItem.UpdateErrorMultipleNotFound()
            Next
        End Sub

        ''' <summary>
        ''' Enumerates LstAllRows directly, so changing the group during a For Each over it throws.
        ''' </summary>
        Public Function GetEnumerator() As IEnumerator(Of ImportRecordHelper) Implements IEnumerable(Of ImportRecordHelper).GetEnumerator
            Return LstAllRows.GetEnumerator
        End Function
        Public Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return LstAllRows.GetEnumerator
        End Function

        Public Function RecordCount() As Integer
            Return LstAllRows.Count
        End Function

        ''' <summary>
        ''' Removes the path from the dictionary either way; a group with one row keeps that row but
        ''' clears its path and cable, so it yields no CrossPath while its terminal stays in the
        ''' output.
        ''' </summary>
        Public Sub Remove(item As ImportRecordHelper)
            DictPathGuid.Remove(item.PathGuid)
            If LstAllRows.Count > 1 Then
                LstAllRows.Remove(item)
            Else
                item.CableGuid = Guid.Empty
                item.PathGuid = Guid.Empty
            End If
        End Sub

        ''' <summary>
        ''' Used only for the first group in the chain.
        ''' </summary>
        Friend Sub SetFirstMultiples()
            For Each item In LstAllRows
                item.SetFirstMultiple()
            Next
        End Sub

        ''' <summary>
        ''' Sets this group's in multiples from nextGroup, removes the shared paths from nextGroup,
        ''' then gives nextGroup's remaining rows their out multiple, so nextGroup is ready to be
        ''' the previous group on the next call.
        ''' </summary>
        Friend Sub AssociateToNextGroup(nextGroup As ImportGroupHelper)
            ' A terminal with no paths can only be linked by room.
            If DictPathGuid.Any = False Then
                'the terminal does not have any ports, check to see if terminal is in the SAME ROOM
                If Not Me.InSameRoom(nextGroup) Then
                    Throw New UniqueException("The next terminal is not in the same room, and there are no connection paths in the current terminal.")
                End If
            End If

            For Each item In LstAllRows
                ' Path-less rows have no multiple to link.
                If item.PathGuid = Guid.Empty Then Continue For

                Dim nextItem As ImportRecordHelper = Nothing
                ' Fast case: both terminals carry the same path in this cross connect.
                If nextGroup.DictPathGuid.TryGetValue(item.PathGuid, nextItem) Then
                    'InMultipleGuid for THIS terminal is Out multiple for NEXT terminal
                    item.InMultipleGuid = nextItem.RelatedMultipleGuid
                    'remove nextItem because a terminal should only do "joint" logic once per set of terminals
                    'ex 1,2,3
                    'logic is "1 is linked to 2 and 2 is linked to 3"
                    'so only do "1 is linked to 2" NOT ALSO "2 is linked to 1"
                    nextGroup.Remove(nextItem)

                Else
                    ' Otherwise check whether the next terminal has a multiple on this path even
                    ' though no import row lists it.
                    Dim nextMultiple = CmdHelper.CmdMultipleLookup.TryLoadData(nextGroup.TerminalGuid, item.PathGuid)
                    If nextMultiple Is Nothing Then
                        'the path does not have a connection in the NEXT terminal
                        If CmdHelper.GroupByRoomSetting = False Then
                            Throw New UniqueException("The terminal cannot be associated to the next terminal.  Connection Path must exist in both terminals.  Group by room system setting is False.")
                        Else
                            ' With grouping by room on, a missing multiple is allowed only between
                            ' terminals in the same room; the row's in multiple then stays empty.
                            If Not Me.InSameRoom(nextGroup) Then
                                Throw New UniqueException("The terminal cannot be associated to the next terminal.  Connection Path must exist in both terminals, or both terminals must be in the same room.")
                            End If
                        End If
                    Else
                        item.InMultipleGuid = nextMultiple.GUID
                    End If
                End If
            Next


            ' Runs after the removals, so rows taken by the shared-path case get no out multiple
            ' here.
            For Each item In nextGroup.LstAllRows
                'nextGroup.OutMultiple is nextGroup.RelatedMultiple == We want to build As/Os where the nextGroup is the As Out Multiple
                'nextGroup.RelatedMultiple == nextGroup.InMultiple
                item.OutMultipleGuid = item.RelatedMultipleGuid
            Next

        End Sub

    End Class
#End Region

#Region "Class ImportRecordHelper"

    ''' <summary>
    ''' Wraps one CrossImportDetail row with the GUIDs resolved for it; its database reads go
    ''' through the owning helper's commands.
    ''' </summary>
    Private Class ImportRecordHelper
        Public CableGuid As Guid
        ''' <summary>
        ''' The multiple of this row's own terminal on its path; empty when the row has no path.
        ''' </summary>
        Public RelatedMultipleGuid As Guid
        ''' <summary>
        ''' Set on the first terminal by SetFirstMultiple and on later terminals by
        ''' AssociateToNextGroup; written to CrossPath.MultipleGUID.
        ''' </summary>
        Public OutMultipleGuid As Guid
        ''' <summary>
        ''' The next terminal's multiple on the same path; written to CrossPath.InMultipleGUID.
        ''' </summary>
        Public InMultipleGuid As Guid
        Public ImportDataRow As DTO.Table.CrossImportDetail.DTOBasic
        Public PathGuid As Guid
        Private CmdHelper As ConnectivityImportHelper

        Public Sub New(dtoImport As DTO.Table.CrossImportDetail.DTOBasic, p_helper As ConnectivityImportHelper)
            CmdHelper = p_helper
            ImportDataRow = dtoImport
            ' A null path becomes Guid.Empty, which marks a terminal row without a connection
            ' path.
            PathGuid = ImportDataRow.ConnectionPathGUID.GetValueOrDefault
            ' Both loads read PathGuid, so it must be set first.
            TryLoadCableGuid()
            TryLoadRelatedMultipleGuid()
        End Sub

        ''' <summary>
        ''' Rows without a path always pass.
        ''' </summary>
        Public Sub Validate()
            If RelatedMultipleGuid = Guid.Empty AndAlso PathGuid <> Guid.Empty Then
                Throw New UniqueException("This connection path does not appear in this terminal.  Multiple does not exist.")
            End If
        End Sub

        Private Sub TryLoadCableGuid()
            If PathGuid = Guid.Empty Then
                Exit Sub
            End If

            ' The cable is taken as the path's ConnectionGroupGUID.
            Dim myPath = CmdHelper.CmdPathLookup.ForceLoadDataByGuid(PathGuid)
            CableGuid = myPath.ConnectionGroupGUID
        End Sub

        Private Sub TryLoadRelatedMultipleGuid()
            RelatedMultipleGuid = TryLoadMultipleGuid(ImportDataRow.TerminalGUID, PathGuid)
        End Sub

        Private Function TryLoadMultipleGuid(terminalGuid As Guid, lookupPathGuid As Guid) As Guid
            ' Skips the query for path-less rows.
            If lookupPathGuid = Guid.Empty Then
                Return Guid.Empty
            End If

            Dim multi = CmdHelper.CmdMultipleLookup.TryLoadData(terminalGuid, lookupPathGuid)
            If multi Is Nothing Then
                Return Guid.Empty
            Else
                Return multi.GUID
            End If
        End Function

        Public Function FindInMultiple(relatedGroup As ImportGroupHelper) As Boolean
            InMultipleGuid = TryLoadMultipleGuid(relatedGroup.TerminalGuid, Me.PathGuid)
            Return (InMultipleGuid <> Guid.Empty)
        End Function

        Public Sub UpdateErrorMultipleNotFound()
            UpdateErrorForRow("This record does not have a logical connection to another terminal in this connectivity.")
        End Sub

        ''' <summary>
        ''' Notes are written on the DTO only; UpdateImportRecords saves them.
        ''' </summary>
        Public Sub UpdateErrorForRow(newErrorMessage As String)
            ImportDataRow.ImportNotes = StringManip.ObjectToString(newErrorMessage)
        End Sub

        ''' <summary>
        ''' Used on the first terminal, which has no previous terminal to supply an out multiple.
        ''' </summary>
        Friend Sub SetFirstMultiple()
            OutMultipleGuid = RelatedMultipleGuid
        End Sub
    End Class

#End Region

End Class

''' <summary>
''' Finds the ConnectionMultiple row (terminal appearance) of a terminal on a connection path;
''' the import uses it to chain a path to the next terminal. The path's rows are loaded through the
''' helper's connection and the one on the terminal is returned, or Nothing when there is none.
''' </summary>
Friend Class ConnectionMultipleLookupCommand
    Inherits DisposableBase

    ''' <summary>
    ''' Loads every multiple on one path; the terminal filter is applied in TryLoadData.
    ''' </summary>
    Private m_cmdByPath As DAODataCommand.StandardLoadByRelatedGuid(Of DTO.Table.ConnectionMultiple.DTOBasic)

    Public Sub New(cnx As IConnectionManager)
        m_cmdByPath = New DAODataCommand.StandardLoadByRelatedGuid(Of DTO.Table.ConnectionMultiple.DTOBasic)(cnx, DAODataCommand.ArgsBaseQueryInfo.NewWithLists)
        m_cmdByPath.SearchGuidFieldName = DTO.Table.ConnectionMultiple.SchemaDef.FdConnectionPathGUID
    End Sub

    Public Function TryLoadData(terminalGuid As Guid, pathGuid As Guid) As DTO.Table.ConnectionMultiple.DTOBasic
        ' An empty GUID on either side gives Nothing without querying.
        If terminalGuid = Guid.Empty OrElse pathGuid = Guid.Empty Then Return Nothing
        ' Each call queries the database; if a terminal appears on the path more than once, the
        ' first multiple loaded wins.
        For Each multiple As DTO.Table.ConnectionMultiple.DTOBasic In m_cmdByPath.LoadAll(pathGuid)
            If multiple.TerminalGUID = terminalGuid Then Return multiple
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Releases only the command; the connection belongs to ConnectivityImportHelper.
    ''' </summary>
    Protected Overrides Sub DoDispose()
        ObjectHelper.DisposeExistingObject(m_cmdByPath)
        m_cmdByPath = Nothing
    End Sub
End Class
