' Manages the service manager tables for background services: configuration rows, one status row
' per service, run-time rows that request or schedule runs, and cancellation rows. StandardActions
' creates services together with their status rows, queues run-now requests, and loads services
' into ModelService objects, repairing missing or orphaned status rows as it goes. It also
' computes and logs the next expected run time from the scheduled rows and the cycle period.
' GetServiceByName is the lookup by service action name that the run-now, future-run and
' load-by-name paths use before they touch any other table.
Imports Unique.Utilities
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand

Namespace Helpers.DAOCore.CESServiceManager
Public Class StandardActions

    ''' <summary>
    ''' Returns guid for run request.
    ''' </summary>
    ''' <param name="serviceName"></param>
    ''' <remarks></remarks>
    Public Shared Function SetServiceRecordToRunNow(ByVal serviceName As String) As Guid
        ' The existence and disabled checks both run before any run-time row is read or written,
        ' so a failed check leaves the tables unchanged. A Disabled value of Nothing counts as
        ' enabled.
        Using cmd As New GetServiceByName
            Dim dtoConfig As Unique.DTO.Table.ServiceManagerConfiguration.DTOBasic = cmd.GetNullDTO
            If Not cmd.TryLoadService(serviceName, dtoConfig) Then
                Throw New ApplicationException("Unable to start the process, " & serviceName & ".  The related record does not exist.")
            End If
            If dtoConfig.Disabled.GetValueOrDefault(False) Then
                Throw New Unique.CoreBase.Exceptions.ConfigurationException("Unable to start the process, " & serviceName & ".  This process is currently set as disabled.")
            End If

            ' A pending request is a run-time row with no desired date. Returning its GUID means
            ' repeated run-now calls for the same service share one request instead of queuing
            ' several, and the caller can later look that row up by the GUID.
            Dim dtoRunRequest As Unique.DTO.Table.ServiceManagerRunTime.DTOBasic = TryLoadRunNowRequestByServiceID(dtoConfig.GUID)
            If dtoRunRequest IsNot Nothing Then
                Return dtoRunRequest.GUID
            End If

            ' Only the two GUIDs are set here and no desired run time is assigned, which is the
            ' shape TryLoadRunNowRequestByServiceID matches.
            Using cmdSave As New StandardInsert(Of Unique.DTO.Table.ServiceManagerRunTime.DTOBasic)
                Dim dto As Unique.DTO.Table.ServiceManagerRunTime.DTOBasic = cmdSave.NewDTO
                dto.GUID = System.Guid.NewGuid
                dto.ServiceManagerGUID = dtoConfig.GUID
                cmdSave.Insert(dto)
                Return dto.GUID
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Finds the first run-time row for the service whose Desired_Run_Date_and_Time IS NULL, the
    ''' run-now shape; dated rows are handled by GetNextScheduledRunTime. Both conditions sit in one
    ''' search group.
    ''' </summary>
    Private Shared Function TryLoadRunNowRequestByServiceID(ByVal serviceManagerGuid As System.Guid) As Unique.DTO.Table.ServiceManagerRunTime.DTOBasic
        Dim args As Unique.CoreBase.Root.DAOCore.DAODataCommand.ArgsBaseQueryInfo = ArgsBaseQueryInfo.NewWithLists
        args.SearchGroup.Items.Add(New Utilities.Search.Item("ServiceManagerGUID", "=", serviceManagerGuid, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None))
        args.SearchGroup.Items.Add(New Utilities.Search.Item("Desired_Run_Date_and_Time", " IS ", System.DBNull.Value, DbType.Date, "", Utilities.Search.SimpleSqlFunctionType.None))
        Using cmd As New StandardLoadByCriteria(Of Unique.DTO.Table.ServiceManagerRunTime.DTOBasic)(args)
            Dim dto As Unique.DTO.Table.ServiceManagerRunTime.DTOBasic = cmd.TryLoadFirst
            Return dto
        End Using
    End Function

    ''' <summary>
    ''' Runs the same existence and disabled checks as SetServiceRecordToRunNow, but always inserts
    ''' a new run-time row without looking for a pending one, and returns no GUID to track it.
    ''' </summary>
    Public Shared Sub SetServiceRecordToRunAtFutureDate(ByVal serviceName As String)
        Using cmd As New GetServiceByName
            Dim dtoConfig As Unique.DTO.Table.ServiceManagerConfiguration.DTOBasic = cmd.GetNullDTO
            If Not cmd.TryLoadService(serviceName, dtoConfig) Then
                Throw New ApplicationException("Unable to start the process, " & serviceName & ".  The related record does not exist.")
            End If
            If dtoConfig.Disabled.GetValueOrDefault(False) Then
                Throw New Unique.CoreBase.Exceptions.ConfigurationException("Unable to start the process, " & serviceName & ".  This process is currently set as disabled.")
            End If
            Using cmdSave As New StandardInsert(Of Unique.DTO.Table.ServiceManagerRunTime.DTOBasic)
                Dim dto As Unique.DTO.Table.ServiceManagerRunTime.DTOBasic = cmdSave.NewDTO
                dto.GUID = System.Guid.NewGuid
                dto.ServiceManagerGUID = dtoConfig.GUID
                cmdSave.Insert(dto)
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Builds the full service map in four passes, and their order matters. Configurations come
    ''' first so the later passes can match by GUID, then status rows, then cancellation flags. Last
    ''' come default status rows for any service still without one, so every returned model has a
    ''' Status. Dictionary.Add throws if two configuration rows share a GUID.
    ''' </summary>
    Public Shared Function LoadAllServices() As Dictionary(Of System.Guid, ModelService)

        Dim dic As New Dictionary(Of System.Guid, ModelService)
        Dim list As List(Of Unique.DTO.Table.ServiceManagerConfiguration.DTOBasic) = Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery(Of Unique.DTO.Table.ServiceManagerConfiguration.DTOBasic).List(False)
        Dim config As Unique.DTO.Table.ServiceManagerConfiguration.DTOBasic
        Dim model As ModelService

        For Each config In list
            model = New ModelService
            model.Config = config
            dic.Add(config.GUID, model)
        Next

        'Load status:
        Dim statusList As List(Of Unique.DTO.Table.ServiceManagerStatus.DTOBasic) = _
            Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery(Of Unique.DTO.Table.ServiceManagerStatus.DTOBasic).List(False)
        Dim updateModel As ModelService
        For Each status As Unique.DTO.Table.ServiceManagerStatus.DTOBasic In statusList
            updateModel = Nothing
            ' When two status rows name the same service, the later one in the list replaces the
            ' earlier one in the model.
            If dic.TryGetValue(status.ServiceManagerGUID, updateModel) Then
                updateModel.Status = status
            Else
                'This ID does not exist.  Rather than error on the entire load,
                'remove the orphaned status record.
                Using cmd As New StandardDelete(Of Unique.DTO.Table.ServiceManagerStatus.DTOBasic)
                    cmd.Delete(status)
                End Using
            End If
        Next

        'Determine which services need to be cancelled:
        Dim cancelRequests As List(Of Unique.DTO.Table.ServiceManagerCancellation.DTOBasic) = _
            Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery(Of Unique.DTO.Table.ServiceManagerCancellation.DTOBasic).List(False)
        For Each cancelRecord As Unique.DTO.Table.ServiceManagerCancellation.DTOBasic In cancelRequests
            updateModel = Nothing
            ' Cancellation rows for unknown services are ignored, unlike orphaned status rows,
            ' which are deleted.
            If dic.TryGetValue(cancelRecord.ServiceManagerGUID, updateModel) Then
                updateModel.NeedsCancel = True
            End If
        Next

        'Add records that are missing:
        Using cmd As New StandardInsert(Of Unique.DTO.Table.ServiceManagerStatus.DTOBasic)
            ' The loop assigns only to each model's Status and leaves the dictionary's own entries
            ' as they are, so inserting while enumerating does not disturb the enumeration.
            For Each kp As KeyValuePair(Of System.Guid, ModelService) In dic
                If kp.Value.Status Is Nothing Then
                    'Need to create these....
                    Dim dto As Unique.DTO.Table.ServiceManagerStatus.DTOBasic = GetDefaultNewStatusDTO(kp.Value.Config.GUID)
                    cmd.Insert(dto)
                    kp.Value.Status = dto
                End If
            Next
        End Using
        Return dic

    End Function

    ''' <summary>
    ''' Loads one service by name and throws through ForceLoadService when no configuration row
    ''' matches. If the status row is missing, a default one is inserted and used, so the returned
    ''' model always has both Config and Status. Unlike LoadAllServices, this does not read
    ''' cancellation flags.
    ''' </summary>
    Public Shared Function LoadServiceByName(ByVal serviceActionName As String) As ModelService
        Dim ret As New ModelService
        'Load the config record by name....
        Using cmd As New GetServiceByName
            ret.Config = cmd.ForceLoadService(serviceActionName)
        End Using
        Using cmd As New StandardLoadByRelatedGuid(Of Unique.DTO.Table.ServiceManagerStatus.DTOBasic)
            ' Status rows point at their service through ServiceManagerGUID rather than their own
            ' key, so the related-GUID search names that column.
            cmd.SearchGuidFieldName = "ServiceManagerGUID"
            If Not cmd.TryLoadFirst(ret.Config.GUID, ret.Status) Then
                'Missing record...
                'Create a default status record.
                Using cmdSave As New StandardInsert(Of Unique.DTO.Table.ServiceManagerStatus.DTOBasic)
                    ret.Status = GetDefaultNewStatusDTO(ret.Config.GUID)
                    cmdSave.Insert(ret.Status)
                End Using
            End If
        End Using

        Return ret
    End Function

    ''' <summary>
    ''' Inserts the configuration row before the status row, so if the first insert throws, no
    ''' status row is written. A GUID of Guid.Empty is replaced, letting callers leave it unset. The
    ''' caller's DTO is changed in place and becomes the model's Config.
    ''' </summary>
    Public Shared Function AddService(ByVal dtoConfig As Unique.DTO.Table.ServiceManagerConfiguration.DTOBasic) As ModelService
        If dtoConfig.GUID = System.Guid.Empty Then
            dtoConfig.GUID = System.Guid.NewGuid
        End If

        Using cmd As New StandardInsert(Of Unique.DTO.Table.ServiceManagerConfiguration.DTOBasic)
            cmd.Insert(dtoConfig)
        End Using
        Dim mdl As New ModelService
        mdl.Config = dtoConfig
        'Create our default status record.
        Using cmdSave As New StandardInsert(Of Unique.DTO.Table.ServiceManagerStatus.DTOBasic)
            mdl.Status = GetDefaultNewStatusDTO(dtoConfig.GUID)
            cmdSave.Insert(mdl.Status)
        End Using
        Return mdl

    End Function

    ''' <summary>
    ''' Builds, but does not save, the starting status for a service: Not_Yet_Initialized, stamped
    ''' with the local time. Every caller inserts the result itself.
    ''' </summary>
    Private Shared Function GetDefaultNewStatusDTO(ByVal serviceGuid As System.Guid) As Unique.DTO.Table.ServiceManagerStatus.DTOBasic
        Dim dto As New Unique.DTO.Table.ServiceManagerStatus.DTOBasic
        dto.ServiceManagerGUID = serviceGuid
        dto.LastReportedStatus = Unique.DTO.Table.ServiceManagerLogging.StatusOption.Not_Yet_Initialized
        dto.StatusLastUpdatedDate = DateTime.Now
        Return dto
    End Function

    ''' <summary>
    ''' Always generates a fresh GUID and delegates to the DTO overload for both inserts. The
    ''' defaults give an enabled By_Cycle_Time service.
    ''' </summary>
    Public Shared Function AddService(ByVal serviceActionName As String, ByVal StartWaitTimeSec As Integer, ByVal CyclePeriodSec As Integer, _
    Optional ByVal Disabled As Boolean = False, _
    Optional ByVal StartupType As Unique.DTO.Table.ServiceManagerLogging.StartupType = Unique.DTO.Table.ServiceManagerLogging.StartupType.By_Cycle_Time) As ModelService

        Dim dto As New Unique.DTO.Table.ServiceManagerConfiguration.DTOBasic
        dto.GUID = System.Guid.NewGuid
        dto.ServiceActionName = serviceActionName
        dto.StartWaitTimeSec = StartWaitTimeSec
        dto.CyclePeriodSec = CyclePeriodSec
        dto.Disabled = Disabled
        dto.StartupType = StartupType

        Return AddService(dto)

    End Function

    ''' <summary>
    ''' Writes the model's status and a last-updated date through two separate logging commands
    ''' rather than a full row update. LastReportedStatus must have a value, because .Value on an
    ''' empty Nullable throws InvalidOperationException.
    ''' </summary>
    Public Shared Sub UpdateLastReportedStatusAndDate(ByVal serviceModel As ModelService)
        Using cmdLogging As New Log.UpdateServiceLastReportedStatus
            cmdLogging.Update(serviceModel.Config.GUID, CType(serviceModel.Status.LastReportedStatus.Value, Unique.DTO.Table.ServiceManagerLogging.StatusOption))
        End Using
        Using cmdLogging As New Log.UpdateServiceLastUpdatedDate
            cmdLogging.Update(serviceModel.Config.GUID)
        End Using
    End Sub

    ''' <summary>
    ''' Writes the whole status row from the model, so every status field the model holds replaces
    ''' the stored one.
    ''' </summary>
    Public Shared Sub UpdateStatusRecord(ByVal serviceModel As ModelService)
        Using cmdUpdate As New StandardUpdate(Of Unique.DTO.Table.ServiceManagerStatus.DTOBasic)
            cmdUpdate.Update(serviceModel.Status)
        End Using
    End Sub


    ''' <summary>
    ''' Returns null if there is no valid next run time.
    ''' </summary>
    ''' <param name="serviceModel"></param>
    ''' <remarks></remarks>
    Public Shared Function GetNextScheduledRunTime(ByVal serviceModel As ModelService) As Nullable(Of DateTime)
        ' Builds SELECT TOP 1 Desired_Run_Date_and_Time FROM ServiceManagerRunTime WHERE
        ' ServiceManagerGUID matches AND the date IS NOT NULL ORDER BY that date. The result is
        ' the earliest dated request; undated run-now rows never count here.
        Dim daoManager As Unique.CoreBase.Root.DAOCore.IDAOManager = Unique.CoreBase.Root.DAOCore.DAOFactory.CreateGeneralDAOManager(Nothing)
        Dim cmdBuilder As Unique.CoreBase.Root.DAOCore.ICommandBuilder = daoManager.CreateCommandBuilder
        cmdBuilder.AddSelectClause()
        cmdBuilder.AddTopClause(1)
        cmdBuilder.AddRawSQLText("Desired_Run_Date_and_Time")
        cmdBuilder.AddFromClause()
        cmdBuilder.AddRawSQLText("ServiceManagerRunTime")
        cmdBuilder.AddWhereClause()
        cmdBuilder.AddSQLExpression("ServiceManagerGUID", "=", serviceModel.Config.GUID, DbType.Guid)
        cmdBuilder.AddAndClause()
        cmdBuilder.AddSQLNullExpression("Desired_Run_Date_and_Time", " IS NOT ")
        cmdBuilder.AddOrderByClause()
        cmdBuilder.AddRawSQLText("Desired_Run_Date_and_Time")

        Using cmd As System.Data.Common.DbCommand = cmdBuilder.BuildDbCommand(True)
            Return Utilities.ConvHelper.TryDate( _
                daoManager.ExecutionManager.ExecuteScalar(cmd))
        End Using

    End Function

    ''' <summary>
    ''' Only By_Cycle_Time services get an automatic time. Any other startup type stores the scheduled
    ''' time as found, which may be Nothing.
    ''' </summary>
    Public Shared Sub InitializeNextExpectedRunTime(ByVal serviceModel As ModelService, ByVal defaultStartWaitTimeMs As Integer)

        ' Starts from the earliest dated request. For By_Cycle_Time services, an automatic time of
        ' now plus the cycle period in seconds replaces it when that time is earlier or when there
        ' is no dated request.
        Dim nextRunDTM As Nullable(Of DateTime) = GetNextScheduledRunTime(serviceModel)

        'Now, check to see if we can use an auto-interval:
        Dim cycleMS As Double
        If serviceModel.StartupType = Unique.DTO.Table.ServiceManagerLogging.StartupType.By_Cycle_Time Then
            If serviceModel.Config.CyclePeriodSec.HasValue Then
                cycleMS = serviceModel.Config.CyclePeriodSec.Value
            Else
                ' Without a configured period, the millisecond default is turned into seconds by
                ' integer division: 60000 becomes 60, and 1500 becomes 1.
                cycleMS = defaultStartWaitTimeMs \ 1000
            End If
            ' Example: a 300-second period at 10:00 gives 10:05. A scheduled 10:02 is kept, while
            ' a scheduled 10:30, or no scheduled row at all, yields 10:05.
            Dim nextAutoStartDTM As DateTime = DateAdd(DateInterval.Second, cycleMS, DateTime.Now)
            If nextRunDTM.HasValue Then
                'Verify the auto-start is earlier than a scheduled time:
                If nextAutoStartDTM < nextRunDTM.Value Then
                    'It is, auto start is our next run time:
                    nextRunDTM = nextAutoStartDTM
                End If
            Else
                'There is no scheduled run... use the interval:
                nextRunDTM = nextAutoStartDTM
            End If
        End If

        ' The result is written even when it is Nothing.
        Using cmdLogging As New Log.UpdateServiceNextExpectedRunTime
            cmdLogging.Update(serviceModel.Config.GUID, nextRunDTM)
        End Using
    End Sub

    ''' <summary>
    ''' Records a completion time and recomputes the next expected run. Unlike
    ''' InitializeNextExpectedRunTime, the automatic time counts from newDate, the completion time,
    ''' rather than from now. A Nothing newDate skips the automatic time and stores only the
    ''' earliest scheduled time, or Nothing. A Nothing model returns without doing anything.
    ''' </summary>
    Public Shared Sub UpdateNextExpectedRunTime(ByVal serviceModel As ModelService, ByVal newDate As Nullable(Of DateTime), ByVal defaultCyclePeriodMs As Integer)
        If serviceModel Is Nothing Then Exit Sub
        Try
            'Update the last run time first.
            Using cmdLogging As New Log.UpdateServiceLastCompletedDate
                ' The completion date is written first, separately from the next-run update below.
                cmdLogging.Update(serviceModel.Config.GUID, newDate)
            End Using

            Dim nextRunDTM As Nullable(Of DateTime) = GetNextScheduledRunTime(serviceModel)
            'Ensure the next run date and time is set at all times if not using a fixed timer period.
            If newDate.HasValue Then
                If serviceModel.StartupType = Unique.DTO.Table.ServiceManagerLogging.StartupType.By_Cycle_Time Then
                    ' Example: with CyclePeriodSec unset and defaultCyclePeriodMs of 120000, the
                    ' period is 120 seconds, so a completion at 14:00 proposes 14:02, which wins
                    ' over any later scheduled time.
                    Dim defaultStartUp As Integer = serviceModel.Config.CyclePeriodSec.GetValueOrDefault(defaultCyclePeriodMs \ 1000)
                    Dim nextAutoStartDTM As DateTime = DateAdd(DateInterval.Second, defaultStartUp, newDate.Value)
                    If nextRunDTM.HasValue Then
                        'Verify the auto-start is earlier than a scheduled time:
                        If nextAutoStartDTM < nextRunDTM.Value Then
                            'It is, auto start is our next run time:
                            nextRunDTM = nextAutoStartDTM
                        End If
                    Else
                        'There is no scheduled run... use the interval:
                        nextRunDTM = nextAutoStartDTM
                    End If
                End If
            End If

            Using cmdLogging2 As New Log.UpdateServiceNextExpectedRunTime
                cmdLogging2.Update(serviceModel.Config.GUID, nextRunDTM)
            End Using
        Catch ex As Exception
            ' Any failure is rethrown as one ApplicationException that carries the service name,
            ' the new date or "(none)", and the default period, with the original exception as the
            ' inner exception.
            Dim strNewDate As String = "(none)"
            If newDate.HasValue Then
                strNewDate = newDate.Value.ToString
            End If
            Dim svcName As String = "(Unknown)"
            If Not serviceModel Is Nothing Then
                svcName = serviceModel.Config.ServiceActionName
            End If
            Throw New ApplicationException("Error updating the next expected runtime.  Service Name = " & svcName & _
                ".New Date value = " & strNewDate & ".  Default Cycle Period MS = " & defaultCyclePeriodMs.ToString, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Closes out a run by finding the service under the name stored at
    ''' ServiceManagerProcessesName, which CreateFakeStartupData writes. An exception on the
    ''' ModelState marks the run Failed, otherwise it is marked Completed; in both cases the
    ''' completion time is stamped.
    ''' </summary>
    Public Shared Sub CompleteLORVEBEXProcess(ByVal p_modelState As Utilities.ModelState)

        Dim serviceName As String = p_modelState.HashTable("ServiceManagerProcessesName").ToString
        Dim ModServ As ModelService = StandardActions.LoadServiceByName(serviceName)

        ModServ.Status.DateLastCompleted = DateTime.Now()
        If Not p_modelState.Exception Is Nothing Then
            ModServ.Status.LastReportedStatus = Unique.DTO.Table.ServiceManagerLogging.StatusOption.Failed
        Else
            ModServ.Status.DateLastCompleted = DateTime.Now()
            ModServ.Status.LastReportedStatus = Unique.DTO.Table.ServiceManagerLogging.StatusOption.Completed
        End If
        ' The full status row is saved first, and then the status and last-updated date are also
        ' written through the logging commands.
        StandardActions.UpdateStatusRecord(ModServ)
        StandardActions.UpdateLastReportedStatusAndDate(ModServ)

    End Sub

End Class
    ''' <summary>
    ''' Loads the service manager configuration row of one service by its Service_Action_Name.
    ''' </summary>
    Public Class GetServiceByName
        Inherits BaseManagedQuery(Of Unique.DTO.Table.ServiceManagerConfiguration.DTOBasic)

        ''' <summary>
        ''' Index of the service-name parameter in the built command. ConfigureBuilder records it so
        ''' TryLoadService can rebind the parameter on every call.
        ''' </summary>
        Private m_posServiceName As Integer

        ''' <summary>
        ''' Each constructor calls InitCommand once the base is constructed; TryLoadService relies
        ''' on the command and on the m_posServiceName that ConfigureBuilder records.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            MyBase.InitCommand()
        End Sub

        Public Sub New(ByVal e As ArgsBaseDataCommand)
            MyBase.New(e)
            MyBase.InitCommand()
        End Sub

        Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As Unique.CoreBase.Root.DAOCore.ICommandBuilder)
            ' Selects every column of the configuration table where the service action name equals
            ' a single parameter.
            sqlBuilder.AddSelectAllFromTable(TableOrViewName())
            sqlBuilder.AddWhereClause()
            ' The empty name is a placeholder; each load sets the parameter.
            m_posServiceName = sqlBuilder.AddSQLExpression(Unique.DTO.Table.ServiceManagerConfiguration.SchemaDef.FdServiceActionName, "=", String.Empty, DbType.String).Value
        End Sub

        ''' <summary>
        ''' Returns False and leaves dtoConfig unchanged when no service has this name.
        ''' </summary>
        Public Function TryLoadService(ByVal serviceName As String, ByRef dtoConfig As Unique.DTO.Table.ServiceManagerConfiguration.DTOBasic) As Boolean
            ' The same command is reused across calls, so the name parameter is overwritten before
            ' each load; no other parameter needs resetting.
            m_dbCommand.Parameters(m_posServiceName).Value = serviceName
            Return MyBase.TryLoadFirst(dtoConfig)
        End Function

        ''' <summary>
        ''' Throws when no service has this name.
        ''' </summary>
        Public Function ForceLoadService(ByVal serviceName As String) As Unique.DTO.Table.ServiceManagerConfiguration.DTOBasic
            ' Starts from the null DTO so that a miss can be detected and turned into an
            ' ApplicationException that names the service.
            Dim dtoConfig As Unique.DTO.Table.ServiceManagerConfiguration.DTOBasic = GetNullDTO()
            If Not TryLoadService(serviceName, dtoConfig) Then
                Throw New ApplicationException("The service manager record, " & serviceName & ", does not exist.")
            End If
            Return dtoConfig
        End Function
    End Class
End Namespace
