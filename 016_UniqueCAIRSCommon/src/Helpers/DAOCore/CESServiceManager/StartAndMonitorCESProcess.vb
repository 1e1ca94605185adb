' Steps a service-manager run through a series of sub-actions and keeps all progress in the
' ModelState hash table, so each call can pick up where the last one stopped. ManageService
' dispatches on the SubActionName entry. SetProcessToRunNow queues a run-now request and stores
' its GUID under RunTimeGuid, VerifyProcessHasStarted waits and then looks that row up, and
' CheckProcessStatus waits and copies the service's status row into the table. For services
' flagged RunFromLORVEBEX, CreateFakeStartupData writes the entries that
' StandardActions.CompleteLORVEBEXProcess later reads.
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand

Namespace Helpers.DAOCore.CESServiceManager
Public Class StartAndMonitorCESProcess


    Public Property ProcessModelState As Utilities.ModelState
    Private Property ServiceName As String

    Public Sub New(ByVal p_serviceName As String, ByVal p_modelState As Utilities.ModelState)
        ProcessModelState = p_modelState
        ServiceName = p_serviceName
    End Sub

    Public Class KeyModel
        ''' <summary>
        ''' Every key carries this prefix, for example "CESMonitor.RunTimeGuid", which keeps these
        ''' entries apart from other keys in the shared hash table.
        ''' </summary>
        Private Const KeyPrefix As String = "CESMonitor."
        Public Const SubActionName As String = KeyPrefix & "SubActionName"
        Public Const RunTimeGuid As String = KeyPrefix & "RunTimeGuid"
        Public Const ProcessHasStarted As String = KeyPrefix & "ProcessHasStarted"
        Public Const RunFromLORVEBEX As String = KeyPrefix & "RunFromLORVEBEX"
    End Class

    Public Class KeySubAction
        Public Const SetProcessToRunNow As String = "SetProcessToRunNow"
        Public Const VerifyProcessHasStarted As String = "VerifyProcessHasStarted"
        Public Const CheckProcessStatus As String = "CheckProcessStatus"
    End Class

    ''' <summary>
    ''' True once a SubActionName entry exists, which SubAction and ManageService both need.
    ''' </summary>
    Public Shared Function IsManagingCESProcess(ByVal p_modelState As Utilities.ModelState) As Boolean
        Return p_modelState.HashTable.ContainsKey(KeyModel.SubActionName)
    End Function

    Public ReadOnly Property SubAction() As String
        Get
            Return ProcessModelState.HashTable(KeyModel.SubActionName).ToString
        End Get
    End Property
    Public ReadOnly Property IsSubActionRunNow() As Boolean
        Get
            Return SubAction = KeySubAction.SetProcessToRunNow

        End Get

    End Property

    Private ReadOnly Property ShouldRunFromLORVEBEX() As Boolean
        Get
            ' A missing or unconvertible RunFromLORVEBEX value counts as False.
            Return Utilities.ConvHelper.TryBoolean(ProcessModelState.HashTable(KeyModel.RunFromLORVEBEX), False)
        End Get
    End Property

    ''' <summary>
    ''' True exactly when SetProcessToRunNow would throw, so a caller can route the request
    ''' elsewhere first.
    ''' </summary>
    Public ReadOnly Property NeedToStartProcessInLORVEBEX() As Boolean
        Get
            If Not ShouldRunFromLORVEBEX Then Return False
            Return SubAction = KeySubAction.SetProcessToRunNow
        End Get
    End Property

    Public Sub ManageService()

        Select Case SubAction
            Case KeySubAction.SetProcessToRunNow
                SetProcessToRunNow()
            Case KeySubAction.VerifyProcessHasStarted
                VerifyProcessHasStarted()
            Case KeySubAction.CheckProcessStatus
                CheckProcessStatus()
            Case Else
                ' An unknown sub-action still loads the service, which throws for an unknown name
                ' and inserts a missing status row.
                Dim ModServ As ModelService = StandardActions.LoadServiceByName(ServiceName)
        End Select

    End Sub

    ''' <summary>
    ''' Writes the same keys a real run-now request would leave, plus the process name that
    ''' CompleteLORVEBEXProcess reads, and marks the service Executing.
    ''' </summary>
    Public Sub CreateFakeStartupData()
        ProcessModelState.HashTable(KeyModel.RunTimeGuid) = System.Guid.NewGuid
        ProcessModelState.HashTable("ServiceManagerProcessesName") = ServiceName
        Dim fakeServiceModel As ModelService = StandardActions.LoadServiceByName(ServiceName)
        fakeServiceModel.Status.LastReportedStatus = Unique.DTO.Table.ServiceManagerLogging.StatusOption.Processing
        StandardActions.UpdateLastReportedStatusAndDate(fakeServiceModel)
    End Sub

    Private Sub SetProcessToRunNow()

        ' Services flagged to run from LORVEBEX must not be queued here.
        If ShouldRunFromLORVEBEX Then
            Throw New ApplicationException("This process must be started from LORVEBEX.")
        End If
        ' This may return the GUID of a request that is already pending rather than a new one.
        Dim requestGuid As System.Guid = StandardActions.SetServiceRecordToRunNow(ServiceName)
        ProcessModelState.HashTable(KeyModel.RunTimeGuid) = requestGuid
    End Sub

    Private Sub VerifyProcessHasStarted()
        PauseExecution()

        ' Needs RunTimeGuid to have been set by SetProcessToRunNow or CreateFakeStartupData; a
        ' value that is not a Guid makes CType throw.
        Dim runTimeGuid As System.Guid = CType(ProcessModelState.HashTable(KeyModel.RunTimeGuid), System.Guid)
        Using cmd As New StandardLoadSingle(Of Unique.DTO.Table.ServiceManagerRunTime.DTOBasic)
            ' hasStarted is True when a run-time row with that GUID still loads; the loaded DTO
            ' itself is discarded.
            Dim hasStarted As Boolean = cmd.TryLoadDataByGuid(runTimeGuid, cmd.NewDTO)
            ProcessModelState.HashTable(KeyModel.ProcessHasStarted) = Not hasStarted
            If hasStarted Then
                'Permit the status to be updated.
                CheckProcessStatus()
            End If
        End Using
    End Sub

    Private Sub CheckProcessStatus()
        PauseExecution()
        Dim ModServ As ModelService = StandardActions.LoadServiceByName(ServiceName)
        ' Stores the status DTO under ServiceManagerStatus, replacing any earlier one, so each
        ' check exposes the latest row.
        ProcessModelState.HashTable("ServiceManagerStatus") = ModServ.Status
    End Sub

    Private Sub PauseExecution()
        ' Gives the service time to act between polls by calling the shutdown-or-timeout wait with
        ' a timeout argument of 5000.
        Unique.Meta.Process.DbCancel.WaitForShutdownOrTimeout(5000, False)
    End Sub

End Class
End Namespace
