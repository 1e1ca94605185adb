' Reads and writes switch sync records through ModelState requests passed to
' CoreManager.Value.Transfer.DoTransfer, where each request is named by a query key and carries
' its inputs and outputs in its HashTable. Status checks start from the most recent sync log of a
' project, whose numeric status code becomes a SwitchSyncStatus. The Select Case blocks then
' decide whether a sync or a script may be running, or whether a new sync may start. Before a run,
' ThrowErrorIfUnableToStartSync rejects unsupported switch types and busy statuses.
' LoadAndPrepareScriptData then loads the script, its parameters and default arguments, merges
' them and stamps the result with a new request GUID, and InsertSyncLogMain writes the opening log
' row that later status checks read back.
Imports Unique.CoreBase.Root
Imports Unique.CoreBase.DTO.Transfer
Imports Unique.DTO.Table
Imports Unique.Utilities


Namespace Helpers.SwitchSync
Public Class SyncDataHelper

#Region "Sync Status DTO helpers"

    ''' <summary>
    ''' Returns null if there are no DTOs.
    ''' </summary>
    Public Shared Function TryGetLastSyncLogDTO( _
                    ByVal projectGuid As Guid) As SwitchSyncLog.DTOBasic
        Dim ms As New ModelState("SwitchSyncLog.SELECT.GetLastSyncLogDTO")
        ms.HashTable.Add("GUID", projectGuid)
        CoreManager.Value.Transfer.DoTransfer(ms)

        Dim lsDto As List(Of SwitchSyncLog.DTOBasic) = _
                   CType(ms.HashTable("DTOList"), List(Of SwitchSyncLog.DTOBasic))

        ' There could be no returned DTOs if this switchsyncproject
        ' has never successfully run a sync before.
        If Enumerable.Any(lsDto) = False Then
            Return Nothing
        Else
            ' The stored selection decides the row order, so which log counts as the last one
            ' depends on that query; this method takes whatever DTO comes first.
            Return Enumerable.First(lsDto)
        End If
    End Function

    ''' <summary>
    ''' With no log, or no status code, Successful is the fallback, so a project that has never run
    ''' reads as idle and ValidateSyncStatusOkayToRun lets its first sync start.
    ''' </summary>
    Public Shared Function GetLastRunSyncStatus(ByVal projectGuid As Guid) _
                                                  As SwitchSyncLog.SwitchSyncStatus
        Dim dtoStatus As SwitchSyncLog.DTOBasic = _
                                 SyncDataHelper.TryGetLastSyncLogDTO(projectGuid)

        Return GetSyncStatusFromLogDTO(dtoStatus, SwitchSyncLog.SwitchSyncStatus.Successful)
    End Function

    Public Shared Function GetSyncStatusFromLogDTO(ByVal dtoLog As SwitchSyncLog.DTOBasic, _
                 Optional ByVal defaultStatus As SwitchSyncLog.SwitchSyncStatus _
                                                = SwitchSyncLog.SwitchSyncStatus.Successful) _
                                                 As SwitchSyncLog.SwitchSyncStatus
        ' A missing DTO and a DTO whose SyncStatus has no value are treated alike, and both yield
        ' defaultStatus.
        If dtoLog Is Nothing Then
            Return defaultStatus
        End If

        If dtoLog.SyncStatus Is Nothing Then
            Return defaultStatus
        Else
            ' The stored integer is cast straight to the enum, so a code with no named member
            ' passes through unchanged and reaches the Case Else branches of CouldSyncBeRunning
            ' and ValidateSyncStatusOkayToRun, which both throw.
            Return CType(dtoLog.SyncStatus.Value, SwitchSyncLog.SwitchSyncStatus)
        End If
    End Function

    ''' <summary>
    ''' This function should be used to determine if the code
    ''' should call the sync cancellation process (which will stop
    ''' the switchscript and any other processes currently running).
    ''' </summary>
    ''' <param name="status"></param>
    ''' <returns></returns>
    Public Shared Function CouldSyncBeRunning( _
                        ByVal status As SwitchSyncLog.SwitchSyncStatus) As Boolean
        ' Cancelling, WaitingForScript, Executing, ReadyToImportData and StartingProcess count as
        ' possibly running, and the other named statuses count as idle or finished.
        Select Case status
            Case SwitchSyncLog.SwitchSyncStatus.Cancelling
                Return True
            Case SwitchSyncLog.SwitchSyncStatus.Successful
                Return False
            Case SwitchSyncLog.SwitchSyncStatus.WaitingForScript
                Return True
            Case SwitchSyncLog.SwitchSyncStatus.Paused, _
                 SwitchSyncLog.SwitchSyncStatus.Unsuccessful
                Return False
            Case SwitchSyncLog.SwitchSyncStatus.Executing
                Return True
            Case SwitchSyncLog.SwitchSyncStatus.NotSetup, _
                 SwitchSyncLog.SwitchSyncStatus.ManuallyUpdatedStatus, _
                 SwitchSyncLog.SwitchSyncStatus.ScheduledScriptReadyToBeRun
                Return False
            Case SwitchSyncLog.SwitchSyncStatus.ReadyToImportData, _
                 SwitchSyncLog.SwitchSyncStatus.StartingProcess
                Return True
            ' Any code not matched above throws rather than guessing, so a new status member must
            ' be given a case here.
            Case Else
                Throw New System.ApplicationException( _
                             "Unable to determine if sync could be running.")
        End Select

    End Function

    ''' <summary>
    ''' This function ensures the script isn't currently running.
    ''' </summary>
    Public Shared Function CouldScriptBeRunning( _
                        ByVal dtoLog As SwitchSyncLog.DTOBasic) As Boolean
        If dtoLog Is Nothing Then
            Return False
        End If

        ' GetValueOrDefault turns a missing RequestID into Guid.Empty, so a missing request id and
        ' an empty one both mean no script.
        If dtoLog.RequestID.GetValueOrDefault = Guid.Empty Then
            Return False
        End If

        Dim status As SwitchSyncLog.SwitchSyncStatus = _
               GetSyncStatusFromLogDTO(dtoLog, SwitchSyncLog.SwitchSyncStatus.Successful)

        ' Only Executing and WaitingForScript count here, a narrower set than CouldSyncBeRunning,
        ' which also treats Cancelling, ReadyToImportData and StartingProcess as running.
        Select Case status
            Case SwitchSyncLog.SwitchSyncStatus.Executing
                Return True
            Case SwitchSyncLog.SwitchSyncStatus.WaitingForScript
                Return True
            Case Else
                Return False
        End Select
    End Function

#End Region

    Public Shared Sub ThrowErrorIfUnableToStartSync( _
                        ByVal dtoProject As SwitchSyncProject.DTOBasic)
        ' The switch type is checked first, so an unsupported type is rejected before the status
        ' lookup makes any transfer call.
        ValidateSyncSwitchType(dtoProject)
        ValidateSyncStatusOkayToRun(dtoProject)
    End Sub

    Private Shared Sub ValidateSyncSwitchType( _
                        ByVal dtoProject As SwitchSyncProject.DTOBasic)
        ' Switch types not listed fall through without error and are allowed to sync.
        Select Case dtoProject.SwitchType
            Case DTO.Table.Switch.SwitchType.AS5300
                Throw New System.ApplicationException( _
                     "Live syncs cannot be performed for AS5300 switch types " & _
                     "from this area.")

            Case DTO.Table.Switch.SwitchType.Unified_Communications_Manager
                Throw New System.ApplicationException( _
                     "Live syncs cannot be performed for " & _
                     "Unified Communications Manager switch types from this area.")

            Case DTO.Table.Switch.SwitchType.CALTETIX_3C, DTO.Table.Switch.SwitchType.CALTETIX_UM8700
                Throw New System.ApplicationException( _
                     "Live syncs cannot be performed for " & _
                     "CALTETIX switch types from this area.")

            Case DTO.Table.Switch.SwitchType.Unknown
                Throw New System.ApplicationException( _
                     "Unknown switch type cannot be synced.")

        End Select
    End Sub

    Private Shared Sub ValidateSyncStatusOkayToRun( _
                        ByVal dtoProject As SwitchSyncProject.DTOBasic)
        ' Ensure script cannot be run multiple times.
        Dim dtoStatus As SwitchSyncLog.SwitchSyncStatus = _
                              SyncDataHelper.GetLastRunSyncStatus(dtoProject.GUID)

        ' Example: a project with no log gets Successful from GetLastRunSyncStatus and passes,
        ' while one whose last log says Executing throws the still-running message.
        Select Case dtoStatus
            Case SwitchSyncLog.SwitchSyncStatus.NotSetup
                Throw New System.ApplicationException("Data Sync not set up " & _
                     "properly, finish setup before accessing this item.")

            ' These statuses have no body, so they are the only ones that let the sync go ahead.
            Case SwitchSyncLog.SwitchSyncStatus.Successful, _
                 SwitchSyncLog.SwitchSyncStatus.ManuallyUpdatedStatus, _
                 SwitchSyncLog.SwitchSyncStatus.Paused, _
                 SwitchSyncLog.SwitchSyncStatus.Unsuccessful, _
                 SwitchSyncLog.SwitchSyncStatus.ScheduledScriptReadyToBeRun

            Case SwitchSyncLog.SwitchSyncStatus.WaitingForScript
                Throw New System.ApplicationException("Sync cannot start " & _
                       "because the previous sync has not executed yet.")

            Case SwitchSyncLog.SwitchSyncStatus.Executing
                Throw New System.ApplicationException("Sync cannot start " & _
                       "because the previous switch script is still running.")

            Case SwitchSyncLog.SwitchSyncStatus.ReadyToImportData
                Throw New System.ApplicationException("Sync cannot start " & _
                          "because the previous sync is still running.")

            ' Cancelling and unknown values land here.
            Case Else
                Throw New System.ApplicationException("Unable to run sync while " & _
                          "another sync is in progress.")
        End Select
    End Sub

#Region "Script Loading"

    ''' <summary>
    ''' RequestGuid equals the RequestId written into the prepared rows of Data, so callers can
    ''' match the request to its script tables.
    ''' </summary>
    Public Class ScriptRequestData
        Public RequestGuid As Guid
        Public Data As DataSet
    End Class

    Public Shared Function LoadAndPrepareScriptData( _
                     ByVal dtoProject As SwitchSyncProject.DTOBasic, _
                     ByVal singleSetSyncNumber As String) As ScriptRequestData
        Dim dat As New ScriptRequestData
        Dim sd As ScriptData = SyncDataHelper.LoadScripts(dtoProject)
        Dim ds As DataSet = sd.Merge

        ' The steps run in a fixed order on one DataSet: merge, then add the request columns and
        ' relation, then apply the default arguments. The merged set must therefore contain the
        ' SwitchScriptMain and SwitchScriptParameter tables that preparation looks up.
        dat.RequestGuid = SyncDataHelper.PrepareScriptData(ds)
        sd.ApplyDefaultValues(ds, singleSetSyncNumber)
        dat.Data = ds

        Return dat
    End Function

    ''' <summary>
    ''' Makes three separate transfer calls: the script and its parameters are looked up by the
    ''' project's ScriptGUID, while the default arguments are looked up by the project's own GUID.
    ''' </summary>
    Public Shared Function LoadScripts(ByVal dtoProject As SwitchSyncProject.DTOBasic) As ScriptData
        Dim scriptData As New ScriptData

        scriptData.DsScriptMain = LoadScriptMain(dtoProject)
        scriptData.DsSwitchParam = LoadScriptParameters(dtoProject)
        scriptData.DsDefaultValues = LoadScriptDefaultValues(dtoProject)

        Return scriptData
    End Function

    Private Shared Function LoadScriptMain(ByVal dtoProject As SwitchSyncProject.DTOBasic) As DataSet
        Dim ms As New ModelState("SwitchScript.SELECT")
        ' ScriptGUID.Value throws InvalidOperationException when the nullable has no value, so a
        ' project must have a script assigned before loading.
        ms.HashTable.Add("GUID", dtoProject.ScriptGUID.Value)
        CoreManager.Value.Transfer.DoTransfer(ms)
        Return CType(ms.HashTable("DataSet"), DataSet)
    End Function

    Private Shared Function LoadScriptParameters( _
                    ByVal dtoProject As SwitchSyncProject.DTOBasic) As DataSet
        Dim ms As New ModelState("SwitchScriptParameter.LIST")
        ms.HashTable("GUID") = dtoProject.ScriptGUID.Value
        CoreManager.Value.Transfer.DoTransfer(ms)
        Return CType(ms.HashTable("DataSet"), DataSet)
    End Function

    Private Shared Function LoadScriptDefaultValues( _
                   ByVal dtoProject As SwitchSyncProject.DTOBasic) As DataSet
        Dim ms As New ModelState("SwitchSyncScriptArgs.SELECT")
        ms.HashTable.Add("GUID", dtoProject.GUID)
        CoreManager.Value.Transfer.DoTransfer(ms)

        Return DirectCast(ms.HashTable("DataSet"), DataSet)
    End Function

#End Region


    ''' <summary>
    ''' Maps each row of the given recurrence DataSet to a DTO through TransferFromDataSet, and
    ''' makes no transfer call of its own.
    ''' </summary>
    Public Shared Function GetRecurrenceDTOList( _
                dsRecurrence As DataSet) As List(Of SwitchSyncRecurrenceMain.DTOBasic)
        Dim trans As New TransferFromDataSet(Of SwitchSyncRecurrenceMain.DTOBasic)

        Return trans.TransferFromDataSet(dsRecurrence)
    End Function

#Region "DataSet Preparation"

    ''' <summary>
    ''' The dsMerged is modified to add new tables and relationships
    ''' according to the data needs of the switchsyncscript.
    ''' </summary>
    Public Shared Function PrepareScriptData(ByVal dsMerged As DataSet) As Guid
        Return PrepareScriptData_AddFieldsAndRelationships(dsMerged)
    End Function

    ''' <summary>
    ''' Run this once per DataSet, because a second call would add RequestId and the other columns
    ''' again and fail on the duplicate column names.
    ''' </summary>
    Private Shared Function PrepareScriptData_AddFieldsAndRelationships( _
            ByVal dsMerged As DataSet) As Guid
        Dim reqGuid As Guid = Guid.NewGuid
        Dim ds As DataSet = dsMerged

        ' Columns added with only a name, such as RequestBtnNumber, get the String type by
        ' DataColumnCollection default.
        With ds.Tables("SwitchScriptMain").Columns
            ' Add columns for filtering amongst script selectors.
            .Add("RequestId", GetType(Guid))

            ' This value will get filled in when the switchscript runs.
            .Add("RequestBtnNumber")
            .Add("RequestBtnType")

            .Add("Schedule", GetType(DateTime))
        End With

        With ds.Tables("SwitchScriptParameter").Columns
            .Add("RequestId", GetType(Guid))
            .Add("RequestBtnNumber")
            .Add("RequestBtnType")
            .Add("Value")
        End With

        With ds.Tables("SwitchScriptMain")
            ' Only the first SwitchScriptMain row is stamped, so that table must hold at least one
            ' row, while every parameter row gets the same request GUID below.
            .Rows(0).Item("RequestId") = reqGuid
        End With

        With ds.Tables("SwitchScriptParameter")
            For i As Integer = 0 To .Rows.Count - 1
                .Rows(i).Item("RequestId") = reqGuid
            Next
        End With

        ' The two tables are related by the script GUID.
        With ds
            ' Relations.Add with these arguments also creates constraints. Script GUIDs must
            ' therefore be unique in SwitchScriptMain, and each non-null parameter ScriptGUID must
            ' match one of them, or the call throws.
            .Relations.Add("RequestIDRelate", _
               .Tables("SwitchScriptMain").Columns(Schema.SwitchScriptMain.Fields.GUID.ToString), _
               .Tables("SwitchScriptParameter").Columns( _
                        Schema.SwitchScriptParameter.Fields.ScriptGUID.ToString()))
        End With

        Return reqGuid
    End Function

    Public Shared Function LoadSyncProject( _
                    ByVal projectGuid As Guid) As SwitchSyncProject.DTOBasic
        Dim ms As New ModelState("SwitchSyncProject.SELECT")
        ms.HashTable.Add("GUID", projectGuid)
        CoreManager.Value.Transfer.DoTransfer(ms)
        Dim ds As DataSet = CType(ms.HashTable("DataSet"), DataSet)

        Return GetSyncProjectDTO(ds)
    End Function

    Public Shared Function GetSyncProjectDTO( _
                        ByVal dsProject As DataSet) As SwitchSyncProject.DTOBasic
        Dim trans As New TransferFromDataSet(Of SwitchSyncProject.DTOBasic)

        ' Enumerable.First throws when the DataSet yields no DTO, so an unknown project GUID ends
        ' in an exception rather than Nothing.
        Return Enumerable.First(trans.TransferFromDataSet(dsProject))
    End Function

    Public Shared Sub InsertSyncLogMain(ByVal args As StartSyncArgs, _
                ByVal switchDumpRange As String, ByVal syncDetailMessage As String, _
                Optional ByVal requestGuid As Guid? = Nothing)
        Dim fn As New SwitchSyncLog.SchemaName

        'Insert Primary record.
        Dim dt As DataTable = Schema.Helpers.Utility.GetDataTableFromSchema( _
            New Schema.SwitchSyncLog, False, False)
        ' Relaxed so that the DBNull written to the date column below is accepted when the row is
        ' added.
        dt.Columns(fn.FnDateTime).AllowDBNull = True

        ' An empty SyncLogGuid is replaced with a new GUID set on args, and that value becomes the
        ' log row's key.
        If args.SyncLogGuid = Guid.Empty Then
            args.SyncLogGuid = Guid.NewGuid
        End If

        Dim dr As DataRow = dt.NewRow
        dr.Item(fn.FnGUID) = args.SyncLogGuid
        dr.Item(fn.FnSwitchGUID) = args.DTOProject.SwitchGUID
        dr.Item(fn.FnSwitchType) = args.DTOProject.SwitchType
        dr.Item(fn.FnSyncType) = args.DTOProject.Action
        dr.Item(fn.FnRequestID) = GuidHelper.GuidToDbObject(requestGuid)
        ' With a request GUID the log starts as WaitingForScript, which counts as a running script
        ' and blocks a new start. Without one it starts as StartingProcess (the code of
        ' ReadyToImportData), which the service compares at once and which blocks a start as a sync
        ' still running. Because RequestID stays empty, CouldScriptBeRunning never reports it
        ' as running.
        If requestGuid.HasValue Then
            dr.Item(fn.FnSyncStatus) = SwitchSyncLog.SwitchSyncStatus.WaitingForScript
        Else
            dr.Item(fn.FnSyncStatus) = SwitchSyncLog.SwitchSyncStatus.StartingProcess
        End If
        dr.Item(fn.FnSyncDetails) = syncDetailMessage
        dr.Item(fn.FnDateTime) = DBNull.Value
        dr.Item(fn.FnRecordsOutofSync) = DBNull.Value
        dr.Item(fn.FnSyncProjectGUID) = args.DTOProject.GUID
        dr.Item(fn.FnSyncParameters) = switchDumpRange
        dt.Rows.Add(dr)

        Dim ds As New DataSet
        ds.Tables.Add(dt)

        Using ms As New ModelState("SwitchSyncLog.INSERT")
            ms.HashTable.Add("DataSet", ds)
            ' Advanced parameters travel in the same insert request under DTOList, and only when
            ' args reports that it has any.
            If args.HasAdvancedParameters Then
                ms.HashTable.Item("DTOList") = args.AdvancedParameters
            End If
            CoreManager.Value.Transfer.DoTransfer(ms)
        End Using
    End Sub

#End Region
End Class
End Namespace
