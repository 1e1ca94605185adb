' Brings call records up to date by running a fixed series of update steps that all share one
' CallUpdateProperties object, which holds the running total, a stopwatch, logging and cached
' settings. ChangeCallOwnership first processes logged changes and then runs the same sync series
' as SyncCallRecords. When a DefaultCallAccount GUID setting exists, the sync first copies every
' call whose Extension_Updated is NULL or False into the call update log, tagged with a new
' transaction GUID. After all steps, calls from that snapshot that are still not updated get the
' default account, and the log table is cleared.
Imports Unique.DTO.Table
Imports Unique.CAIRS.Common.Helpers.DAOCore.Billing.CallRecord.RemoveOwnership
Imports Unique.CAIRS.Common.Helpers.DAOCore.Billing.CallRecord.Sync
Imports Unique.CAIRS.Common.Helpers.DAOCore.Log
Imports Unique.CoreBase.CoreDataExecutionEngine
Imports Unique.CoreBase.Root
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.CoreBase.Root.Framework
Imports Unique.CoreBase.Root.Support
Imports Unique.Framework.Billing.CycleHelper
Imports Unique.Framework.Billing.Dynamic.DegenerateChangeLogRemoval
Imports Unique.Utilities

Namespace Helpers.DAOCore.Billing.CallRecord.Sync
Public Class Manager

    Private m_daoManager As IDAOManager
    Protected Property DAOManager() As IDAOManager
        Get
            Return m_daoManager
        End Get
        Private Set(value As IDAOManager)
            m_daoManager = value
        End Set
    End Property

    ''' <summary>
    ''' The SQL helpers below each create their own general DAO manager rather than using the one
    ''' stored here.
    ''' </summary>
    Public Sub New()
        DAOManager = DAOFactory.CreateGeneralDAOManager()
    End Sub

    ''' <summary>
    ''' Logged changes are processed before the sync, using the same properties object, so one
    ''' progress total and one stopwatch cover both phases; the Using block disposes the log helper
    ''' when it ends.
    ''' </summary>
    Public Sub ChangeCallOwnership(p_modelState As ModelState)

        Using SyncCallsProperties As New CallUpdateProperties(p_modelState)

            SyncCallsProperties.InitProgress()
            ProcessLoggedChanges.DoProcess(SyncCallsProperties)
            SyncCallRecords_DoSync(SyncCallsProperties)

        End Using

    End Sub

    ''' <summary>
    ''' This is the same run as ChangeCallOwnership but without processing logged changes.
    ''' </summary>
    Public Sub SyncCallRecords(p_modelState As ModelState)

        Using syncCallProperties As New CallUpdateProperties(p_modelState)

            syncCallProperties.InitProgress()
            SyncCallRecords_DoSync(syncCallProperties)

        End Using

    End Sub

    ''' <summary>
    ''' Order matters: the default-account snapshot must be taken before any step marks calls as
    ''' updated, and the final assignment must follow every step so only calls that no step matched
    ''' fall to the default account.
    ''' </summary>
    Private Sub SyncCallRecords_DoSync(props As CallUpdateProperties)
        PreInitializeManageDefaultCallAccount(props)

        UpdateExtensions.DoUpdate(props)
        Dim getUpdateByDirectory = props.GetUpdateByDirectorySetting()
        Dim updateAuthCodeByExtensionIfMissing = props.GetUpdateAuthCodeCallsByExtensionIfMissing()
        ' The NULL-ing step runs only when that setting is False, and it always runs before
        ' UpdateCallsFromAuthCode.
        If Not updateAuthCodeByExtensionIfMissing Then
            UpdateCallsAuthCodeToNULL.DoUpdate(props)
        End If

        UpdateCallsFromAuthCode.DoUpdate(props)

        ' When directory-line matching is on, it is the only matching step; otherwise the billed
        ' assignment subscriber step runs only if its own setting is on, then billed-assignment
        ' matching by call number runs.
        If getUpdateByDirectory Then
            UpdateCallsFromDirectoryLine.DoUpdate(props)
        Else
            If GetUpdateMissingBillingSubscriberFromDirectoryLine(props) Then
                UpdateBilledAssignmentSubscriber.DoUpdate(props)
            End If
            UpdateCallsByBilledAssignmentFromCallNumber.DoUpdate(props)
        End If

        AfterCompletionManageDefaultCallAccount(props)

        props.FinishProgress()
        ' TotalUpdated is whatever the steps left through IncProgress or UpdateProgressTotal, for
        ' example "Processing 1200 took ..." after 1200 increments.
        props.UpdateProgressMessage("Call update finished.  Processing " & props.TotalUpdated.ToString() & " took " & props.TimeElapsed())

    End Sub

#Region "Manage Default Call Account"
    ''' <summary>
    ''' These two values are instance state carried from PreInitializeManageDefaultCallAccount to
    ''' AfterCompletionManageDefaultCallAccount within one run; an empty DefaultCallAccountGUID
    ''' turns the whole default-account feature off for that run.
    ''' </summary>
    Private Property TransactionGUID() As Guid
    Private Property DefaultCallAccountGUID() As Guid

    Private Sub PreInitializeManageDefaultCallAccount(props As CallUpdateProperties)

        TransactionGUID = Guid.Empty
        Using settingLoader As New Framework.GUIDSetting.Data.LoadByKey
            ' A missing setting becomes Guid.Empty, which ends the pre-initialization here and
            ' makes the after-completion step a no-op.
            DefaultCallAccountGUID = settingLoader.LoadSettingValue("DefaultCallAccount").GetValueOrDefault(Guid.Empty)
        End Using
        If DefaultCallAccountGUID = Guid.Empty Then
            Return
        End If

        ' A fresh GUID per run tags this run's snapshot rows, so the final update only touches
        ' rows inserted in this run.
        TransactionGUID = Guid.NewGuid()

        Using loader As New StandardLoadSingle(Of BillingAccount.DTOBasic)()
            Dim dto As BillingAccount.DTOBasic = loader.ForceLoadDataByGuid(DefaultCallAccountGUID)
        End Using


        props.UpdateProgressMessage("Deleting temporary call update log data.")
        ' The delete has no WHERE clause, so it removes every log row, whatever its transaction
        ' GUID.
        DeleteCallUpdateLogRecords()

        props.UpdateProgressMessage("Initializing update log for managing default call account.")
        CreateCallUpdateLogRecords()
    End Sub

    ''' <summary>
    ''' Builds INSERT INTO log(GUID, TransactionGUID) SELECT GUID, '&lt;transaction guid&gt;' FROM
    ''' CallRecord WHERE Extension_Updated IS NULL OR Extension_Updated = False, and returns the
    ''' affected row count.
    ''' </summary>
    Private Function CreateCallUpdateLogRecords() As Integer

        Dim generalDaoManager = DAOFactory.CreateGeneralDAOManager()
        Dim cb = generalDaoManager.CreateCommandBuilder()

        cb.AddRawSQLText("INSERT INTO ")
        cb.AddRawSQLText(CallUpdateLog.SchemaDef.TableOrViewName)
        cb.AddRawSQLText("(")
        cb.AddRawSQLText("GUID")
        cb.AddCommaToSQLText()
        cb.AddRawSQLText(CallUpdateLog.SchemaDef.FdTransactionGUID)
        cb.AddRawSQLText(")")
        cb.AddSelectClause()

        cb.AddRawSQLText("GUID")
        cb.AddCommaToSQLText()
        ' The transaction GUID is put into the SQL as a quoted text literal rather than as a
        ' parameter, so the database converts it to the column type.
        cb.AddRawSQLText("'")
        cb.AddRawSQLText(TransactionGUID.ToString())
        cb.AddRawSQLText("' as " & CallUpdateLog.SchemaDef.FdTransactionGUID)

        cb.AddFromClause()
        cb.AddRawSQLText(Schema.CallRecord.TblName)

        cb.AddWhereClause()
        ' Both NULL and False count as not yet updated; the same pair of tests is repeated in
        ' UpdateFailedCallsWithDefaultAccount.
        cb.AddSQLNullExpression("Extension_Updated", " IS ")
        cb.AddOrClause()
        cb.AddSQLExpression("Extension_Updated", "=", False, DbType.Boolean)

        Using cmd = cb.BuildDbCommand()
            Return generalDaoManager.ExecutionManager.ExecuteNonQuery(cmd)
        End Using

    End Function

    Private Function DeleteCallUpdateLogRecords() As Integer

        Dim generalDaoManager = DAOFactory.CreateGeneralDAOManager()
        Dim cb = generalDaoManager.CreateCommandBuilder()

        cb.AddRawSQLText("DELETE ")
        cb.AddFromClause()
        cb.AddRawSQLText(CallUpdateLog.SchemaDef.TableOrViewName)

        Using cmd = cb.BuildDbCommand()
            Return generalDaoManager.ExecutionManager.ExecuteNonQuery(cmd)
        End Using

    End Function

    ''' <summary>
    ''' This runs only if pre-initialization found a default account; it assigns the account first
    ''' and clears the log afterwards, because the update joins on the log rows.
    ''' </summary>
    Private Sub AfterCompletionManageDefaultCallAccount(props As CallUpdateProperties)
        If DefaultCallAccountGUID = Guid.Empty Then
            Return
        End If

        props.UpdateProgressMessage("Updating unassociated calls with default call account.")
        UpdateFailedCallsWithDefaultAccount()

        props.UpdateProgressMessage("Deleting temporary call update log data.")
        DeleteCallUpdateLogRecords()

    End Sub

    ''' <summary>
    ''' Builds UPDATE CallRecord SET BACGUID = default account, Extension_Updated = True FROM
    ''' CallRecord INNER JOIN log ON the call GUID, limited to this transaction's rows that are
    ''' still NULL or False, and returns the row count.
    ''' </summary>
    Private Function UpdateFailedCallsWithDefaultAccount() As Integer

        Dim generalDaoManager = DAOFactory.CreateGeneralDAOManager()
        Dim cb = generalDaoManager.CreateCommandBuilder()

        cb.AddRawSQLText("UPDATE ")
        cb.AddRawSQLText(Schema.CallRecord.TblName)
        cb.AddSetClause()

        cb.AddSQLExpression("BACGUID", "=", DefaultCallAccountGUID, DbType.Guid)
        cb.AddCommaToSQLText()
        ' Setting the flag to True makes these calls count as updated, so a later snapshot will
        ' not select them again.
        cb.AddSQLExpression("Extension_Updated", "=", True, DbType.Boolean)

        cb.AddFromClause()
        cb.AddInnerJoin(CallUpdateLog.SchemaDef.TableOrViewName, CallUpdateLog.SchemaDef.FdGUID, "CallRecord", "GUID", True)
        cb.AddWhereClause()
        cb.AddSQLExpression(CallUpdateLog.SchemaDef.FdTransactionGUID, "=", TransactionGUID, DbType.Guid)
        cb.AddAndClause()
        ' The parentheses are needed because AND binds tighter than OR; without them, any joined
        ' row with Extension_Updated = False would match, whatever its transaction.
        cb.AddRawSQLText("(")
        cb.AddSQLNullExpression("Extension_Updated", " IS ")
        cb.AddOrClause()
        cb.AddSQLExpression("Extension_Updated", "=", False, DbType.Boolean)
        cb.AddRawSQLText(")")

        Using cmd = cb.BuildDbCommand()
            Return generalDaoManager.ExecutionManager.ExecuteNonQuery(cmd)
        End Using

    End Function

#End Region

#Region "Get settings"
    ''' <summary>
    ''' The value is read fresh on each call with False as the fallback, and it is logged at
    ''' Detailed level.
    ''' </summary>
    Private Function GetUpdateMissingBillingSubscriberFromDirectoryLine(props As CallUpdateProperties) As Boolean
        Using loader As New Setting.System.LoadValueByName()
            Dim opt As Boolean = loader.GetValueAsBoolean("Update_Missing_Billing_Subscriber_From_DirectoryLine", False)
            props.UpdateProgressMessage("Checked setting. Update missing billing subscriber from directory line option is " + opt.ToString(), DTO.Table.ServiceManagerLogging.NotificationLevel.Detailed)
            Return opt
        End Using

    End Function
#End Region

End Class

''' <summary>
''' Per-run context passed to every update step: logging, a running total, a stopwatch, a fixed
''' buffer size and settings; one instance lives for one Using block in Manager.
''' </summary>
Friend Class CallUpdateProperties
    Inherits Unique.Utilities.BaseClass.DisposableBase

    Private m_logHelper As ServiceLogHelper
    Private m_modelState As ModelState

    Public Sub New(p_modelState As ModelState)
        ModelData = p_modelState
        ' The stopwatch is created stopped, so TimeElapsed reports zero until InitProgress starts
        ' it.
        m_watch = New Stopwatch
        LogHelper = New ServiceLogHelper(p_modelState)
    End Sub

    Private Property LogHelper() As ServiceLogHelper
        Get
            Return m_logHelper
        End Get
        Set(value As ServiceLogHelper)
            m_logHelper = value
        End Set
    End Property

    Private Property ModelData() As ModelState
        Get
            Return m_modelState
        End Get
        Set(value As ModelState)
            m_modelState = value
        End Set
    End Property

    Public Sub UpdateProgressMessage(newMessage As String)
        LogHelper.UpdateMessage(newMessage)
    End Sub

    Public Sub UpdateProgressMessage(newMessage As String, notificationLevel As DTO.Table.ServiceManagerLogging.NotificationLevel)
        LogHelper.UpdateMessage(newMessage, notificationLevel)
    End Sub
    Private m_totalUpdated As Integer
    Public ReadOnly Property TotalUpdated As Integer
        Get
            Return m_totalUpdated
        End Get
    End Property
    ''' <summary>
    ''' Unlike IncProgress, this replaces the total: with a total of 10, UpdateProgressTotal(3)
    ''' gives 3, while IncProgress(5) gives 15.
    ''' </summary>
    Public Sub UpdateProgressTotal(newTotal As Integer)
        m_totalUpdated = newTotal
        LogHelper.UpdateCurrentRecord(m_totalUpdated)
    End Sub
    Public Sub IncProgress(Optional incBy As Integer = 1)
        ' Each increment first calls DbPause.CheckPauseOrShutdown, so every progress report also
        ' passes through the pause and shutdown check.
        Unique.Meta.Process.DbPause.CheckPauseOrShutdown()
        m_totalUpdated += incBy
        LogHelper.UpdateCurrentRecord(m_totalUpdated)
    End Sub

    Private m_watch As Stopwatch

    ''' <summary>
    ''' Sets the total to zero and restarts the stopwatch, because Reset followed by Start makes
    ''' elapsed time count from this call.
    ''' </summary>
    Public Sub InitProgress()
        Unique.Meta.Process.DbPause.CheckPauseOrShutdown()
        m_totalUpdated = 0
        LogHelper.UpdateCurrentRecord(m_totalUpdated)
        m_watch.Reset()
        m_watch.Start()
    End Sub

    Public Sub FinishProgress()
        m_watch.Stop()
    End Sub

    Public Function TimeElapsed() As String
        Return DateTimeManip.TimeSpanToString(m_watch.Elapsed)
    End Function

    ''' <summary>
    ''' A fixed 500, exposed to the update steps through BufferSize; it cannot be configured.
    ''' </summary>
    Private Const mc_bufferSize As Integer = 500
    Public ReadOnly Property BufferSize() As Integer
        Get
            Return mc_bufferSize
        End Get
    End Property

    Protected Overrides Sub DoDispose()
        ' Any error raised while disposing the log helper is swallowed, so disposal always reaches
        ' the line that clears the field.
        On Error Resume Next

        Unique.Utilities.ObjectHelper.DisposeExistingObject(m_logHelper)
        m_logHelper = Nothing
    End Sub

    Private m_UpdateByDirectorySetting As Boolean?
    ''' <summary>
    ''' A null value means the setting has not been read yet in this run.
    ''' </summary>
    Private m_UpdateAuthCodeCallsByExtensionIfMissing As Boolean?

    ''' <summary>
    ''' This is read and logged again on every call; it is not cached.
    ''' </summary>
    Public Function GetUpdateByDirectorySetting() As Boolean
        Return GetBooleanSetting("Update_CallRecords_from_DirectoryLine")
    End Function

    ''' <summary>
    ''' The first call loads and logs the setting, and later calls on the same instance return the
    ''' cached value.
    ''' </summary>
    Public Function GetUpdateAuthCodeCallsByExtensionIfMissing() As Boolean
        If m_UpdateAuthCodeCallsByExtensionIfMissing Is Nothing Then
            m_UpdateAuthCodeCallsByExtensionIfMissing = GetBooleanSetting("Update Auth Code Calls by Extension If Missing")
        End If
        Return m_UpdateAuthCodeCallsByExtensionIfMissing.Value
    End Function

    ''' <summary>
    ''' False is the fallback passed to the loader, and each read logs the setting name and its
    ''' value at Detailed level.
    ''' </summary>
    Private Function GetBooleanSetting(settingName As String) As Boolean
        Using loader As New Setting.System.LoadValueByName()
            Dim opt As Boolean = loader.GetValueAsBoolean(settingName, False)
            UpdateProgressMessage("Checked setting.  " + settingName + " option is " + opt.ToString(), DTO.Table.ServiceManagerLogging.NotificationLevel.Detailed)
            Return opt
        End Using
    End Function

End Class

End Namespace
