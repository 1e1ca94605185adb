' Queues repair requests and later executes and removes them. An insert request is keyed by a
' repair-type byte and is rejected with Successful = False when a row of that type is already
' queued. Otherwise it is saved, and the repair manager's service record is flagged to run now. A
' run request loads the whole queue and performs each known repair type through the billing
' execution classes. It logs unknown types and deletes the queue rows of each type once its branch
' returns.
Imports System.Data.Common
Imports System.Text
Imports Unique.CAIRS.Common
Imports Unique.CoreBase
Imports Unique.Framework


Public Class CESRepairs
    Inherits DAOBase

#Region " --- class implementation --- "

    Private Shared m_actionClass As Actions.CESRepairs

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBase.DAOBaseHelper
        m_actionClass = New Actions.CESRepairs
        Dim helper As New DAOBase.DAOBaseHelper(m_actionClass, "Keep track if CES is running by updating SQL every minute")
        helper.SourceSchema = New Schema.CESRepairQueue
        Return helper
    End Function

    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)
        Select Case p_modelState.ActionKey
            Case "CESRepairs.UPDATE.InsertRepairRequest"
                DoUpdateInsertRepairRequest(p_modelState)

            Case "CESRepairs.UPDATE.RunRepairs"
                DoUpdateRunRepairs(p_modelState)

            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    Private Sub DoUpdateInsertRepairRequest(ByVal p_modelState As Utilities.ModelState)
        Dim queueSchema As New Schema.CESRepairQueue
        ' "Value" carries the repair type, and CByte throws if it is non-numeric or outside 0 to
        ' 255. "ReturnValue" carries the actions-before-repair flag, with False passed as the
        ' fallback.
        Dim repairType As Byte = CByte(p_modelState.HashTable("Value"))
        Dim actionsBeforeRepair As Boolean = Utilities.ConvHelper.TryBoolean(p_modelState.HashTable("ReturnValue"), False)
        Dim daoManager As Root.DAOCore.IDAOManager = Root.DAOCore.DAOFactory.CreateGeneralDAOManager(Nothing)
        Dim cmdBuilder As Root.DAOCore.ICommandBuilder = daoManager.CreateCommandBuilder
        ' Counts queued rows of this type; with the early exit below, this path adds at most one
        ' pending request per repair type.
        cmdBuilder.Append("SELECT COUNT(*) FROM " & queueSchema.TableName)
        cmdBuilder.AddWhereClause()
        cmdBuilder.AddSQLExpression(queueSchema.Fn(Schema.CESRepairQueue.Fields.RepairType), " = ", repairType, DbType.Byte)

        Using dbComm As DbCommand = cmdBuilder.BuildDbCommand()
            'Make sure that there is NOT a repair request for the given type.
            Dim repairRequestCount As Integer = CInt(daoManager.ExecutionManager.ExecuteScalar(dbComm))
            If repairRequestCount > 0 Then
                p_modelState.HashTable("Successful") = False
                ' Leaving the Sub from inside Using still disposes the command.
                Exit Sub
            End If

        End Using

        Dim dtoWrapper As New Unique.DTO.Model.DTOStateWrapper(Of DTO.Table.CESRepairQueue.DTOBasic)()
        dtoWrapper.StartNew()
        dtoWrapper.DTO.ActionsBeforeRepair = actionsBeforeRepair
        dtoWrapper.DTO.RepairType = repairType
        ' The row is saved before the service is triggered, so it is already queued when the
        ' repair manager runs.
        dtoWrapper.SaveAndAccept()

        RunCESProcess(p_modelState)

        p_modelState.HashTable("Successful") = True
    End Sub

    ''' <summary>Set the CES service record to run on the next loop</summary>
    ''' <remarks>Adding this so that the repair will run now, instead of waiting for the next scheduled loop</remarks>
    Private Sub RunCESProcess(ByVal p_modelState As Utilities.ModelState)
        ' A failure here only adds a warning to the model state; the request is already queued, so
        ' the caller still receives Successful = True.
        Try
            Dim windsvc As New WindowService()
            windsvc.SetServiceRecordToRunProcessNow("CES Repair Manager")
        Catch ex As Exception
            AddWarningToModelState(p_modelState, "Failed to set the CES Repair Manager process to run now.")
        End Try
    End Sub

    Private Sub DoUpdateRunRepairs(ByVal p_modelState As Utilities.ModelState)
        Dim log As New CESService.ServiceLogHelper(p_modelState)
        Dim dtoRepair As List(Of DTO.Table.CESRepairQueue.DTOBasic) = Root.DAOCore.DAODataCommand.CommonQuery(Of DTO.Table.CESRepairQueue.DTOBasic).List()
        ' With an empty queue, nothing is logged or deleted.
        If dtoRepair.Count > 0 Then
            DoUpdateRunRepairs_RequestsFound(dtoRepair, log)
        End If
    End Sub

    ''' <summary>
    ''' Repairs run in list order. The delete follows each Select Case, so unhandled types are
    ''' removed too. If a repair throws, the loop stops, and that row and all later ones stay
    ''' queued.
    ''' </summary>
    Private Sub DoUpdateRunRepairs_RequestsFound(ByVal lstRepair As List(Of DTO.Table.CESRepairQueue.DTOBasic), ByVal log As CESService.ServiceLogHelper)
        For Each repair As DTO.Table.CESRepairQueue.DTOBasic In lstRepair
            Select Case (repair.RepairType)
                Case DTO.Table.CESRepairQueue.RepairType.CreateMissingChargeOriginalGUID
                    log.UpdateMessage("Performing " & CType(repair.RepairType, DTO.Table.CESRepairQueue.RepairType).ToString & " repair.", DTO.Table.ServiceManagerLogging.NotificationLevel.Standard, updateCurrent:=True)
                    Using command As New Unique.Framework.Billing.Dynamic.Execution.ImportedCallCharges.RelinkToOriginalChargeRecord(log)

                        command.CreateMissingOriginalChargeGUID(repair.ActionsBeforeRepair)

                    End Using

                Case DTO.Table.CESRepairQueue.RepairType.ConvertImportedCallToImportChargeAndTransfer
                    log.UpdateMessage("Performing " & CType(repair.RepairType, DTO.Table.CESRepairQueue.RepairType).ToString & " repair.", DTO.Table.ServiceManagerLogging.NotificationLevel.Standard, updateCurrent:=True)
                    Unique.Framework.Billing.Dynamic.Execution.ImportedCall.ConvertImportCallsToImportChargeAndTransfer.Convert(log)

                Case Else
                    log.UpdateMessage(CType(repair.RepairType, DTO.Table.CESRepairQueue.RepairType).ToString() & " repair not handled.", DTO.Table.ServiceManagerLogging.NotificationLevel.Standard, updateCurrent:=True)
            End Select
            ' Deletes by repair type rather than by row, so every queued row of that type goes,
            ' including one inserted while the repair was running.
            DoUpdateRunRepairs_DeleteRepair(repair)
        Next
    End Sub

    ''' <summary>
    ''' Uses its own DAO manager and a parameterised DELETE that matches RepairType as a byte.
    ''' </summary>
    Private Sub DoUpdateRunRepairs_DeleteRepair(ByVal repair As DTO.Table.CESRepairQueue.DTOBasic)
        Dim queueSchema As New Schema.CESRepairQueue

        Dim daoManager As Root.DAOCore.IDAOManager = Root.DAOCore.DAOFactory.CreateGeneralDAOManager(Nothing)
        Dim cmdBuilder As Root.DAOCore.ICommandBuilder = daoManager.CreateCommandBuilder()
        cmdBuilder.AddRawSQLText("DELETE FROM " & queueSchema.TableName)
        cmdBuilder.AddWhereClause()
        cmdBuilder.AddSQLExpression(queueSchema.Fn(Schema.CESRepairQueue.Fields.RepairType), " = ", repair.RepairType, DbType.Byte)

        Using dbComm As DbCommand = cmdBuilder.BuildDbCommand()
            daoManager.ExecutionManager.ExecuteNonQuery(dbComm)
        End Using
    End Sub

#End Region

End Class
