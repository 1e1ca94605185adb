' Records, against a work order, which component record an action touched, plus a serialized copy
' of the model state for that action. The constructor captures the model state, the privileges and
' the order and record GUIDs, and serializes the model state once. LogWorkOrderComponentAction
' either uses a connection and transaction the caller set through dbConn and dbTrans, or opens its
' own connection and transaction, commits them and closes them. It writes a
' WorkOrderRelatedRecords row first, and only when that succeeds writes the model state row, which
' is tied to it through m_logGUID. Any exception is written to the event log and the transaction
' is rolled back instead of the exception being passed on.
Imports Unique.Utilities
Imports Unique.CAIRS.Core.Business
Imports Unique.CAIRS.DTO.Table
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.DAO.Diagnostic
Imports Unique.CAIRS.Common.WorkOrders
Imports Unique.CAIRS.Common.Helpers.Extensions

Public Class WorkOrderComponentLogger

    Private Const EVENT_COMPANY As String = "cairs.net"

    Private m_modelState As ModelState
    Private m_userGUID As Guid
    Private m_Source As String
    Private m_relatedRecordGUID As Guid
    Private m_workOrderGUID As Guid
    Private m_userPrivs As Privileges

    Private m_connection As System.Data.Common.DbConnection
    ''' <summary>
    ''' Filled once in the constructor, so changes made to the model state after construction are
    ''' not in the logged bytes.
    ''' </summary>
    Private m_modelStateBytes() As Byte
    Private m_transaction As System.Data.Common.DbTransaction = Nothing
    ''' <summary>
    ''' Set by LogWorkOrderComponentActivity and then read by LogWorkOrderComponentModelState, so
    ''' the activity row must be written first.
    ''' </summary>
    Private m_logGUID As Guid

    Public Sub New(ByVal p_modelState As ModelState,
                   ByVal p_privileges As Common.Privileges,
                   ByVal p_workOrderGUID As Guid,
                   ByVal p_relatedRecordGUID As Guid)

        m_modelState = p_modelState
        m_userGUID = p_privileges.UserGUID
        m_Source = p_privileges.Source
        m_relatedRecordGUID = p_relatedRecordGUID
        m_workOrderGUID = p_workOrderGUID
        m_userPrivs = p_privileges

        Dim sr As New Serialize
        m_modelStateBytes = sr.SerializeModelState(p_modelState, True)

    End Sub


    ''' <summary>
    ''' A caller that wants the log inside its own unit of work sets this and dbConn before calling
    ''' LogWorkOrderComponentAction; the same transaction is used for both inserts.
    ''' </summary>
    Public Property dbTrans As Data.Common.DbTransaction
        Get
            Return m_transaction
        End Get
        Set(value As Data.Common.DbTransaction)
            m_transaction = value
        End Set
    End Property

    Public Property dbConn As Data.Common.DbConnection
        Get
            Return m_connection
        End Get
        Set(value As Data.Common.DbConnection)
            m_connection = value
        End Set
    End Property

    Public Sub LogWorkOrderComponentAction()

        ' With no work order there is nothing to attach the log to, so nothing is opened or
        ' written.
        If m_workOrderGUID = Guid.Empty Then Exit Sub

        ' Stays True when the caller supplied the connection; False means this method opened it
        ' and so must commit it and close it.
        Dim bContinue As Boolean = True

        Dim sActionKey As String = m_modelState.ActionKey
        Dim woGuid As Guid = Guid.NewGuid
        Dim dh As DAOHelper = New DAOHelper

        'Handle Commit/Rollback
        Dim connection As System.Data.Common.DbConnection
        ' The check is on the connection only; when it is missing, both a new connection and a new
        ' transaction are created and stored in the fields.
        If dbConn Is Nothing Then
            bContinue = False
            connection = dh.DB.CreateConnection
            m_connection = connection
            connection.Open()
            Dim dbTransaction As System.Data.Common.DbTransaction = connection.BeginTransaction
            m_transaction = dbTransaction
        End If

        Try
            ' An unrecognised action prefix or an empty order makes this return False, so no model
            ' state row is written and the commit below goes ahead with nothing inserted.
            If LogWorkOrderComponentActivity(m_workOrderGUID, m_relatedRecordGUID, m_modelState, m_connection, m_transaction) Then
                LogWorkOrderComponentModelState(m_modelState, m_connection, m_transaction)
            End If
            If Not bContinue Then
                m_transaction.Commit()
            End If
        Catch ex As Exception
            ' The message is logged at Information level and the exception is not rethrown, so the
            ' caller gets no error.
            EventLogWriter.WriteToEventLog(ex.Message.ToString, EventLogEntryType.Information)
            ' Rolls back m_transaction whether it was opened here or supplied by the caller.
            m_transaction.Rollback()
        Finally
            ' A caller-supplied connection is left open for the caller to manage.
            If Not bContinue Then
                m_connection.Close()
            End If
        End Try

    End Sub


    Private Function LogWorkOrderComponentActivity(
        ByVal p_workOrderGUID As Guid,
        ByVal recGUID As Guid,
        ByVal p_modelState As ModelState,
        ByVal p_dbConnection As Data.Common.DbConnection,
        ByVal p_dbTransaction As Data.Common.DbTransaction) As Boolean

        Dim altGuid As Guid

        ' Repeats the caller's guard so this method can stand on its own.
        If p_workOrderGUID = Guid.Empty Then
            Return False
        End If

        Dim woGuid As Guid = Guid.NewGuid
        Dim woSchema As New Schema.WorkOrderRelatedRecords
        Dim dh As DAOHelper = New DAOHelper


        Dim sActionKey As String = p_modelState.ActionKey
        Dim actionGuid As Guid = Logger.GetActionGUID(sActionKey)
        ' Only the first segment picks the component type, e.g. "CellPhone.UPDATE.Details" gives
        ' "CellPhone" and so Cell_Phone.
        Dim keys() = Split(sActionKey, ".")
        Dim componentRecordType As woDataComponents.componentType

        Select Case keys(0)
            Case "Subscribers", "Subscriber"
                componentRecordType = woDataComponents.componentType.Subscriber
            Case "Circuit"
                componentRecordType = woDataComponents.componentType.Circuit
            Case "BillingAccount", "Account"
                componentRecordType = woDataComponents.componentType.Account
            Case "ConfiguredSetDevice", "SetManagement", "MultilineHuntGroupManagment", "SpeedDialGroupManagement", "SetDevice", "SetMain"
                componentRecordType = woDataComponents.componentType.Set_Device
                ' Read before this call's row is inserted, so it returns the alternate GUID from
                ' the newest earlier row for the same order and record.
                altGuid = LogWorkOrderComponentActivity_GetAltGUID(p_workOrderGUID, recGUID)
            Case "CellPhone", "Cell Phone", "Cell Phones", "CellPhones"
                componentRecordType = woDataComponents.componentType.Cell_Phone
            Case "GeneralTask"
                componentRecordType = woDataComponents.componentType.General
            Case "AuthorizationCodes"
                componentRecordType = woDataComponents.componentType.Auth_Code
            Case "LandRadio"
                componentRecordType = woDataComponents.componentType.Land_Radio
            Case "CiscoPhone"
                componentRecordType = woDataComponents.componentType.CiscoSet
            Case "AS5300Phone"
                componentRecordType = woDataComponents.componentType.AS5300Set
            Case "Hardware"
                componentRecordType = woDataComponents.componentType.Hardware
            Case "StandardSetDevice"
                componentRecordType = woDataComponents.componentType.Standard_Set_Device
            Case "BulkImportProject"
                componentRecordType = woDataComponents.componentType.Bulk_Import_Project
            Case Else
                ' Actions on any other component are not logged.
                Return False
        End Select

        ' Shares the logging connection and transaction so its lookup sees uncommitted rows from
        ' the same unit of work.
        Dim m As New Unique.CAIRS.DAO.WorkOrderMain

        m.Connection = p_dbConnection
        m.Transaction = p_dbTransaction

        'get WO-BAS GUID
        Dim basGuid = m.FixBilledAssignment__GetBilledAssignmentGUID(componentRecordType, recGUID)
        Dim logGuid As Guid = Guid.NewGuid
        ' Kept for the model state insert, which uses it as its key.
        m_logGUID = logGuid


        Dim b As DAOHelper.DAOInsertCommandBuilder = New DAOHelper.DAOInsertCommandBuilder(dh, woSchema.TableName)
        b.AddField(woSchema.Fn(Schema.WorkOrderRelatedRecords.Fields.GUID), logGuid, DbType.Guid)
        b.AddField(woSchema.Fn(Schema.WorkOrderRelatedRecords.Fields.OrderGUID), p_workOrderGUID, DbType.Guid)
        b.AddField(woSchema.Fn(Schema.WorkOrderRelatedRecords.Fields.RecordGUID), recGUID, DbType.Guid)
        b.AddField(woSchema.Fn(Schema.WorkOrderRelatedRecords.Fields.ActionKeyGUID), actionGuid, DbType.Guid)
        b.AddField(woSchema.Fn(Schema.WorkOrderRelatedRecords.Fields.ActivityDate), Now, DbType.Date)
        b.AddField(woSchema.Fn(Schema.WorkOrderRelatedRecords.Fields.ComponentType), componentRecordType, DbType.Byte)
        If (basGuid <> Guid.Empty) Then
            b.AddField(woSchema.Fn(Schema.WorkOrderRelatedRecords.Fields.BilledAssignmentGuid), basGuid, DbType.Guid)
        End If

        'If >1, do not add component name or other records
        If componentRecordType > 1 AndAlso
            componentRecordType <> woDataComponents.componentType.Cell_Phone Then

        Else
            ' In that case the model state must carry a "DataSet" whose first table has at least
            ' one row, because the name is read by column position.
            Dim ds As DataSet = CType(p_modelState.HashTable("DataSet"), DataSet)
            Dim data As DataTable = ds.Tables(0)
            Dim row As DataRow = data.Rows(0)

            Select Case componentRecordType
                Case woDataComponents.componentType.Set_Device
                    ' The alternate GUID is written only when an earlier row supplied one.
                    If altGuid <> Guid.Empty Then b.AddField(woSchema.Fn(Schema.WorkOrderRelatedRecords.Fields.AltGUID), altGuid, DbType.Guid)
                    ' The set device name is taken from column index 5; the circuit and cell phone
                    ' cases below use index 1.
                    Dim componentName As String = row(5).ToString
                    b.AddField(woSchema.Fn(Schema.WorkOrderRelatedRecords.Fields.Component_Number_or_Name), componentName, DbType.String)

                Case woDataComponents.componentType.Circuit
                    Dim componentName As String = row(1).ToString

                    b.AddField(woSchema.Fn(Schema.WorkOrderRelatedRecords.Fields.Component_Number_or_Name), componentName, DbType.String)

                Case woDataComponents.componentType.Cell_Phone
                    Dim componentName As String = row(1).ToString

                    b.AddField(woSchema.Fn(Schema.WorkOrderRelatedRecords.Fields.Component_Number_or_Name), componentName, DbType.String)

            End Select
        End If

        Using cmd As System.Data.Common.DbCommand = b.BuildDbCommand(True)

            Dim pi As ProcessInfo = Diagnostic.Manager.StartDiagnostic(p_modelState, cmd)

            cmd.Connection = p_dbConnection
            cmd.Transaction = p_dbTransaction
            Dim iResult As Integer = 0
            iResult = cmd.ExecuteNonQuery()
            ' A zero row count is turned into an exception so the caller rolls back the whole log.
            If iResult = 0 Then Throw New Exception(sActionKey & "Table Name - WorkOrderComponentLog")

            ' Skipped if the insert throws, so the diagnostic is only stopped for successful
            ' inserts.
            Diagnostic.Manager.StopDiagnostic(p_modelState, pi)

        End Using

        Return True

    End Function

    ''' <summary>
    ''' Returns the alternate GUID from the newest row for this order and record, by
    ''' ActivityDate descending. ExecuteScalar reads only that first row. The query runs
    ''' on its own connection, not the logging transaction.
    ''' </summary>
    Private Function LogWorkOrderComponentActivity_GetAltGUID(ByVal orderGUID As Guid, ByVal recordGUID As Guid) As Guid

        Dim sch As New Schema.WorkOrderRelatedRecords
        Dim dh As New DAOHelper
        Dim associationGuid As Guid

        Dim cmd As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(dh)
        cmd.AddRawSQLText("SELECT " & sch.Fn(Schema.WorkOrderRelatedRecords.Fields.AltGUID, True) & " FROM " & sch.TableName)
        cmd.AddRawSQLText(" WHERE ")
        cmd.AddRawSQLText("(")
        cmd.AddSQLExpression(sch.Fn(Schema.WorkOrderRelatedRecords.Fields.OrderGUID), "=", orderGUID, DbType.Guid)
        cmd.AddRawSQLText(") AND (")
        cmd.AddSQLExpression(sch.Fn(Schema.WorkOrderRelatedRecords.Fields.RecordGUID), "=", recordGUID, DbType.Guid)
        cmd.AddRawSQLText(")")
        ' The sort column is the enum member's name as text, not a name looked up through Fn like
        ' the other columns.
        cmd.AddRawSQLText(" ORDER BY " & Schema.WorkOrderRelatedRecords.Fields.ActivityDate.ToString)
        cmd.AddRawSQLText(" DESC")
        Using cmdRead As System.Data.Common.DbCommand = cmd.BuildDbCommand(True)
            ' The query has no transaction attached, so rows inserted but not yet committed in the
            ' logging transaction are not part of this read.
            associationGuid = GuidHelper.ObjectToGuid(dh.DB.ExecuteScalar(cmdRead))
        End Using

        Return associationGuid
    End Function

    ''' <summary>
    ''' Inserts positional values (log GUID, serialized bytes, byte length), so their order must
    ''' match the table's column order.
    ''' </summary>
    Private Sub LogWorkOrderComponentModelState(
        ByVal p_modelState As ModelState,
        ByVal dbConnection As Data.Common.DbConnection,
        ByVal dbtransaction As Data.Common.DbTransaction)

        Dim dh As DAOHelper = New DAOHelper

        Dim cmdWoLogModeState As System.Data.Common.DbCommand
        Dim bWoLogModelState As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(dh)

        bWoLogModelState.AddRawSQLText("Insert into WorkOrderRelatedModelStates values (")
        ' m_logGUID comes from the activity row just inserted; if that insert never ran, the GUID
        ' is still empty.
        bWoLogModelState.AddSQLParameter("logGuid", m_logGUID, DbType.Guid)
        bWoLogModelState.AddRawSQLText(",")
        bWoLogModelState.AddSQLParameter("modelStateBytes", m_modelStateBytes, DbType.Binary)
        bWoLogModelState.AddRawSQLText(",")
        ' The length is the byte count of the serialized model state, e.g. a 2048-byte array
        ' stores 2048.
        bWoLogModelState.AddSQLParameter("modelStateSize", m_modelStateBytes.Length, DbType.Int32)
        bWoLogModelState.AddRawSQLText(")")

        cmdWoLogModeState = bWoLogModelState.BuildDbCommand(True)
        cmdWoLogModeState.Connection = dbConnection
        cmdWoLogModeState.Transaction = dbtransaction

        Dim iRecordCount As Integer = cmdWoLogModeState.ExecuteNonQuery

        If iRecordCount = 0 Then
            ' Like the activity insert, a zero row count throws so LogWorkOrderComponentAction
            ' rolls back both rows together.
            Throw New Exception(p_modelState.ActionKey & " Table Name - WorkOrderRelatedModelstate")
        End If

    End Sub

End Class
