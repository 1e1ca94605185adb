' Rebuilds the billing cycle plan link on every billed history row. It first clears the
' BillingCyclePlanGUID column across the whole table, then gives each row a plan chosen from its
' bill end date. RunRepair opens one connection, runs the clearing update on it, then hands it to
' UpdateCycleCommand. That command loads the cycle plan helper and drives two nested commands: one
' lists up to MaxRecords rows still lacking a plan for a given account type, and the other writes
' the chosen plan back one row at a time. The total of updated rows is reported through the
' progress sink.
Imports Unique.CAIRS.Common.Helpers.DAOCore.Billing
Imports Unique.CAIRS.Common.Helpers.DAOCore.Repair.Base
Imports Unique.CAIRS.Common.Helpers.Utility.Billing
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.DTO.Table.BilledHistory
Imports Unique.Utilities
Imports Unique.Utilities.BaseClass.Progress

Namespace Helpers.DAOCore.Repair.Billing

    Public Class FixBillingCyclePlanReferenceInBilledHistory
        Implements IDatabaseRepair

        Public Sub New(p_daoManager As IDAOManager)
            m_daoManager = p_daoManager
        End Sub

        Public Sub RunRepair(p_progress As IProgressMessage)
            Using cnxGeneral = DAOManager.CreateConnectionManager(ConnectionInitializationBehavior.OpenConnection)
                ' Clearing first makes every row match the IS NULL filter used by the listing
                ' command, so the batches below revisit the whole table.
                RunRepair_RemoveAllCyclePeriodReferences(cnxGeneral)
                Using cmdUpdate As New UpdateCycleCommand(cnxGeneral)
                    Dim intTotal As Integer = cmdUpdate.UpdateAll()
                    p_progress.UpdateProgressMessage("Process completed.  Total updated = " & intTotal.ToString())
                End Using
            End Using
        End Sub

        Private Function RunRepair_RemoveAllCyclePeriodReferences(cnxGeneral As IConnectionManager) As Integer
            Dim schBilledHistory As New Unique.DTO.Table.BilledHistory.SchemaName()
            Dim cmdBuilder As ICommandBuilder = cnxGeneral.CreateCommandBuilder()
            cmdBuilder.AddUpdateClause()
            cmdBuilder.AddRawSQLText(schBilledHistory.TableOrViewName())
            cmdBuilder.AddSetClause()
            ' No WHERE clause is added, so this update touches every billed history row.
            cmdBuilder.AddSQLNullExpression(schBilledHistory.FnBillingCyclePlanGUID(False), "=")
            Using dbCommand = cmdBuilder.BuildDbCommand(True)
                Return DAOManager.ExecutionManager.ExecuteNonQuery(dbCommand)
            End Using
        End Function

        Public Sub RunRepair(p_modelState As ModelState, p_progress As IProgressMessage) _
                Implements IDatabaseRepair.RunRepair
            RunRepair(p_progress)
        End Sub

        Private ReadOnly Property DAOManager As IDAOManager
            Get
                Return m_daoManager
            End Get
        End Property

        Private m_daoManager As IDAOManager

        Private Class UpdateCycleCommand
            Inherits BaseCommandManager

            Public Sub New(cnx As IConnectionManager)
                MyBase.New(cnx)
                InitCommands()
            End Sub

            Private Sub InitCommands()
                Dim queryInfo = ArgsBaseQueryInfo.NewWithLists()
                CmdList = New ListTopBilledHistoryNoCycleCommand(ConnectionManager)
                CmdUpdate = New UpdateBillingCyclePlanInHistoryCommand(ConnectionManager)
            End Sub

            Private Sub DisposeCommands()
                ObjectHelper.DisposeExistingObject(CmdList)
                CmdList = Nothing
                ObjectHelper.DisposeExistingObject(CmdUpdate)
                CmdUpdate = Nothing
            End Sub

            Protected Overrides Sub AfterConnectionSet()
                ' Keeps both inner commands on the connection that has just been set on this
                ' manager.
                If CmdList IsNot Nothing Then CmdList.ConnectionManager = ConnectionManager
                If CmdUpdate IsNot Nothing Then CmdUpdate.ConnectionManager = ConnectionManager
            End Sub

            Public Function UpdateAll() As Integer
                Dim loastCyclePlan As New CyclePlanLoader(DAOManager)
                Dim helper As Helpers.Utility.Billing.BillingCyclePlan = loastCyclePlan.Load(ConnectionManager)

                ' Official accounts are drained completely before unofficial ones start. The
                ' result is the sum of the rows the update command reports as changed.
                Dim intCount1 = UpdateAllByType(BillingAccount.Account_Type.Official, helper)
                Dim intCount2 = UpdateAllByType(BillingAccount.Account_Type.Unofficial, helper)

                Return intCount1 + intCount2
            End Function

            Private Function UpdateAllByType(accountType As BillingAccount.Account_Type, planHelper As Helpers.Utility.Billing.BillingCyclePlan) As Integer
                Dim intTotalUpdated As Integer = 0
                ' The list-then-update cycle repeats because each listing returns at most
                ' MaxRecords rows. Rows written in one pass gain a plan GUID and fall out of the
                ' IS NULL filter, so the next listing returns fresh rows.
                Do
                    Dim lst As IEnumerable(Of DTO.Table.BilledHistory.DTOBasic) = CmdList.ListTopRows(accountType)
                    Dim intCountPerLoop As Integer = 0
                    For Each dtoHistory In lst
                        ' The plan is looked up for each row from its BillToDate, within the given
                        ' account type.
                        Dim info = planHelper.GetBillCyclePlanGUIDFromBillEndDate(dtoHistory.BillToDate, accountType)
                        dtoHistory.BillingCyclePlanGUID = info.GUID
                        intCountPerLoop += CmdUpdate.Update(dtoHistory)
                    Next
                    intTotalUpdated += intCountPerLoop
                    ' The loop stops on the first pass that updates fewer than MaxRecords rows.
                    ' With 1200 unplanned rows the passes update 500, 500 and 200, and the loop
                    ' stops after the third. With exactly 1000 rows, a third pass lists nothing,
                    ' counts 0 and stops. The test uses rows updated, not rows listed, so a pass
                    ' in which some updates change nothing also ends the loop.
                    If intCountPerLoop < CmdList.MaxRecords Then
                        Exit Do
                    End If
                Loop
                Return intTotalUpdated
            End Function

            Private CmdList As ListTopBilledHistoryNoCycleCommand
            Private CmdUpdate As UpdateBillingCyclePlanInHistoryCommand

            Protected Overrides Sub DoDispose()
                DisposeCommands()
            End Sub

        End Class

        Private Class ListTopBilledHistoryNoCycleCommand
            Inherits BaseManagedQuery(Of DTO.Table.BilledHistory.DTOBasic)

            Public Sub New(cnx As IConnectionManager)
                MyBase.New(cnx, Nothing)
                InitCommand()
            End Sub

            ''' <summary>
            ''' Builds SELECT TOP MaxRecords of the default billed history columns, inner-joined to
            ''' BillingAccount on BillingAccountGUID. The filter keeps rows where
            ''' BillingCyclePlanGUID IS NULL and the account type equals a byte parameter that is
            ''' filled on each call.
            ''' </summary>
            Protected Overrides Sub ConfigureBuilder(sqlBuilder As ICommandBuilder)
                sqlBuilder.AddSelectClause()
                sqlBuilder.AddTopClause(MaxRecords)
                sqlBuilder.AddFieldsForSelectClause(QueryInfo.SelectClauseDefaultList)
                sqlBuilder.AddFromClause()
                sqlBuilder.AddInnerJoin(TableOrViewName(), "BillingAccountGUID", "BillingAccount", "GUID", True, Nothing, False)
                sqlBuilder.AddWhereClause()
                sqlBuilder.AddSQLNullExpression("BillingCyclePlanGUID", " IS ")
                sqlBuilder.AddAndClause()
                Dim schBillingAccount As New Unique.DTO.Table.BillingAccount.SchemaName()
                ' The position the builder reports for the account type parameter is kept, so
                ' ListTopRows can set it without rebuilding the command.
                m_posAccountType = sqlBuilder.AddSQLExpression(schBillingAccount.FnAccountType(True),
                                                               "=", 0, DbType.Byte).Value
            End Sub

            Private m_posAccountType As Integer
            ''' <summary>
            ''' Serves both as the TOP limit of the listing and as the batch size that
            ''' UpdateAllByType compares against to detect the last batch.
            ''' </summary>
            Public ReadOnly MaxRecords As Integer = 500

            Public Function ListTopRows(accountType As Unique.DTO.Table.BillingAccount.AccountType) As IEnumerable(Of DTO.Table.BilledHistory.DTOBasic)
                ' The account type is narrowed to a byte to match the DbType.Byte parameter added
                ' in ConfigureBuilder.
                m_dbCommand.Parameters(m_posAccountType).Value = CByte(accountType)
                Return BaseLoadAll()
            End Function

        End Class

        Private Class UpdateBillingCyclePlanInHistoryCommand
            Inherits BaseCommand

            Public Sub New(cnx As IConnectionManager)
                MyBase.New(cnx)
                InitCommand()
            End Sub

            ''' <summary>
            ''' Builds UPDATE BilledHistory SET BillingCyclePlanGUID = parameter WHERE GUID =
            ''' parameter once. Update then only refills the two parameters at the positions
            ''' recorded here.
            ''' </summary>
            Protected Overrides Sub ConfigureBuilder(sqlBuilder As ICommandBuilder)
                sqlBuilder.AddUpdateClause()
                sqlBuilder.AddRawSQLText("BilledHistory")
                sqlBuilder.AddSetClause()
                m_posCyclePlan = sqlBuilder.AddSQLExpression("BillingCyclePlanGUID", "=", Guid.Empty, DbType.Guid).Value
                sqlBuilder.AddWhereClause()
                m_posGuid = sqlBuilder.AddSQLExpression("GUID", "=", Guid.Empty, DbType.Guid).Value
            End Sub

            Private m_posCyclePlan As Integer
            Private m_posGuid As Integer

            Public Function Update(dto As DTO.Table.BilledHistory.DTOBasic) As Integer
                ' Reads .Value of the plan GUID set in UpdateAllByType, so that lookup must have
                ' produced one.
                m_dbCommand.Parameters(m_posCyclePlan).Value = dto.BillingCyclePlanGUID.Value
                m_dbCommand.Parameters(m_posGuid).Value = dto.GUID

                Return DAOManager.ExecutionManager.ExecuteNonQuery(m_dbCommand)
            End Function

        End Class

    End Class
End Namespace
