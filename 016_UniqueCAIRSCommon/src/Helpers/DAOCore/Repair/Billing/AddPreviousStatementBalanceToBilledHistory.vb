' Recomputes the Previous_Balance column of each billed history row from the row before it for the
' same billing account. RunRepair reads all billed history rows ordered by account GUID and then
' bill-to date, and builds a balance snapshot of each row. It looks up the account's type with a
' reused parameterised query and decides whether the previous balance is zero or carried from the
' prior statement. Each result is written back with a reused UPDATE command keyed by the row's
' GUID. The only state carried between rows is the previous snapshot, so the loop depends on the
' query's ordering.
Imports System.Data.Common
Imports Unique.CAIRS.Common.Helpers.DAOCore.Billing
Imports Unique.CAIRS.Common.Helpers.DAOCore.Repair.Base
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Utilities
Imports Unique.Utilities.BaseClass.Progress

Namespace Helpers.DAOCore.Repair.Billing

    ''' <summary>
    ''' This class enables the previous balance field to be copied from the actual statement.
    ''' In previous version of the code, if a record was added later, previous balance of
    ''' something else may change but not updated in billed history table to reflect new
    ''' actual previous statement.
    ''' </summary>
    ''' <remarks></remarks>
    Public Class AddPreviousStatementBalanceToBilledHistory
        Implements IDatabaseRepair

        ''' <summary>
        ''' DAO manager given to the constructor; used to open the transactional connection and to
        ''' build and run the billed history select.
        ''' </summary>
        Private m_daoManager As IDAOManager

        Public Sub New(ByVal p_daoManager As IDAOManager)
            MyBase.New()

            Me.m_daoManager = p_daoManager
        End Sub

        Private ReadOnly Property DAOManager() As IDAOManager
            Get
                Return m_daoManager
            End Get
        End Property

        ''' <summary>
        ''' Runs the whole repair in one pass over the ordered rows; p_progress may be Nothing, in
        ''' which case no progress is reported. A row whose update touches no record raises an
        ''' ApplicationException and ends the pass.
        ''' </summary>
        Public Sub RunRepair(Optional p_progress As IProgressMessage = Nothing)

            ' The connection is opened with a transaction; the settings load, the update command
            ' and the account type command are all created on it.
            Using cnx As IConnectionManager = DAOManager.CreateConnectionManager(CoreBase.Root.DAOCore.ConnectionInitializationBehavior.OpenTransaction)

                Using stngsLoad As New Setting.System.LoadValueByName(cnx)
                    ' Both reset settings default to False when not set, so by default each later
                    ' row of an account carries its balance from the prior statement.
                    Dim resetBillEveryBill As Boolean = stngsLoad.GetValueAsBoolean("Reset Official Bill Balance Every Bill", False)
                    Dim resetBillEveryFY As Boolean = stngsLoad.GetValueAsBoolean("Reset Official Bill Balance Every Fiscal Year", False)

                    Dim schBill As New BilledHistory
                    'Order by date/time assumes the last record is the same account
                    Using dCmdUpdateBillHistory As DbCommand = CreateCommandUpdateBillHistory(schBill, cnx)
                        ' Rows come back ordered by account GUID then bill-to date, which keeps
                        ' each account's statements together and in date order for the loop below.
                        Using dCmdSelectBilledHistory As DbCommand = CreateSelectBilledHistoryCommand(schBill)
                            ' Built once and reused for each row; only its account GUID parameter
                            ' changes between executions.
                            Using dCmdSelectAccountType As DbCommand = CreateSelectAccountTypeCommand(cnx)
                                Dim newAccount As Boolean = False
                                Dim accountType As BillingAccount.Account_Type = BillingAccount.Account_Type.Unofficial

                                Using rdrOrderedBill As DbDataReader = DAOManager.ExecutionManager.ExecuteReader(dCmdSelectBilledHistory)
                                    ' Wraps the same reader, so each GetBalanceSnapshot call
                                    ' reflects the row the last Read moved to.
                                    Dim rdrBillTotals As New BilledHistoryBalanceReaderManager(schBill, rdrOrderedBill)
                                    Dim balanceCurrent As IBilledHistoryBalanceData
                                    Dim balancePrevious As IBilledHistoryBalanceData = Nothing
                                    While rdrOrderedBill.Read
                                        balanceCurrent = rdrBillTotals.GetBalanceSnapshot
                                        ' Points the account type query at this row's account
                                        ' before running it.
                                        UpdateAccountGUID(balanceCurrent.BillingAccountGuid, dCmdSelectAccountType)
                                        accountType = CType(CByte(dCmdSelectAccountType.ExecuteScalar()), BillingAccount.Account_Type)
                                        newAccount = False
                                        balanceCurrent.SetIsMissionFundedReimbursable(newAccount)
                                        ' A Nothing previous snapshot means this is the first row,
                                        ' and a different account GUID means the ordered reader
                                        ' has moved on to a new account; either way there is no
                                        ' earlier statement for this account, so the previous
                                        ' balance is zero.
                                        If balancePrevious Is Nothing OrElse balancePrevious.BillingAccountGuid <> balanceCurrent.BillingAccountGuid Then
                                            balanceCurrent.SetPreviousBalanceToZero()
                                        Else
                                            balancePrevious.SetIsMissionFundedReimbursable(newAccount)
                                            ' Only official accounts honour the reset settings;
                                            ' any other type carries the balance over from the
                                            ' prior statement.
                                            If accountType = BillingAccount.Account_Type.Official Then
                                                If resetBillEveryBill Then
                                                    balanceCurrent.SetPreviousBalanceToZero()
                                                ElseIf resetBillEveryFY AndAlso balanceCurrent.FiscalYear <> balancePrevious.FiscalYear Then
                                                    balanceCurrent.SetPreviousBalanceToZero()
                                                Else
                                                    balanceCurrent.SetPreviousBalanceFromLastStatement(balancePrevious)
                                                End If
                                            Else
                                                balanceCurrent.SetPreviousBalanceFromLastStatement(balancePrevious)
                                            End If
                                        End If
                                        ' Writes the computed value to the current row, identified
                                        ' by the reader's GUID column.
                                        UpdateBilledHistory(rdrBillTotals.Guid, balanceCurrent.PreviousBalance, dCmdUpdateBillHistory)
                                        ' Kept as the comparison point for the next row; this is
                                        ' the only state carried across iterations.
                                        balancePrevious = balanceCurrent
                                        If p_progress IsNot Nothing Then
                                            p_progress.CurrentRecord += 1
                                            p_progress.UpdateStandardMessage("Updating previous statement balance in billing")
                                        End If
                                    End While
                                End Using
                            End Using
                        End Using
                    End Using
                End Using
            End Using
        End Sub

        ''' <summary>
        ''' Interface entry point; the model state is not used and the call goes to the
        ''' optional-progress overload.
        ''' </summary>
        Public Sub RunRepair(p_modelState As ModelState, p_progress As IProgressMessage) Implements Base.IDatabaseRepair.RunRepair
            RunRepair(p_progress)
        End Sub

#Region " Bill Command "
        Private Function CreateCommandUpdateBillHistory(ByVal schBill As BilledHistory, ByVal cnx As IConnectionManager) As DbCommand
            Dim cmdBuilder As ICommandBuilder = cnx.CreateCommandBuilder
            cmdBuilder.AddRawSQLText("UPDATE ")
            cmdBuilder.AddRawSQLText(schBill.TableName)
            cmdBuilder.AddSQLSetExpression(schBill.Fn(BilledHistory.Fields.Previous_Balance, False), "=", 0, DbType.Decimal)
            cmdBuilder.AddWhereClause()
            cmdBuilder.AddSQLExpression(schBill.Fn(BilledHistory.Fields.GUID, False), "=", Guid.Empty, DbType.Guid)
            Return cmdBuilder.BuildDbCommand(True)
        End Function

        Private Sub UpdateBilledHistory(ByVal recordGuid As Guid, ByVal previousBalance As Decimal, ByVal dCmdUpdate As DbCommand)
            dCmdUpdate.Parameters(0).Value = previousBalance
            dCmdUpdate.Parameters(1).Value = recordGuid

            ' Zero affected rows means no billed history record has that GUID; it is treated as an
            ' error so the pass stops instead of skipping the row.
            If dCmdUpdate.ExecuteNonQuery = 0 Then
                Throw New ApplicationException("Failed to update previous balance for billing history record.")
            End If
        End Sub
#End Region

#Region " Select Bill "
        ''' <summary>
        ''' Selects the record GUID, account GUID, current previous balance, each charge, payment
        ''' and adjustment column and the fiscal year, which the balance reader manager reads row by
        ''' row. The ORDER BY account GUID, bill-to date is what the account-boundary and
        ''' previous-row logic in RunRepair relies on.
        ''' </summary>
        Private Function CreateSelectBilledHistoryCommand(ByVal schBill As BilledHistory) As DbCommand
            Dim FnBillDate As String = schBill.Fn(BilledHistory.Fields.Bill_To_Date, False)
            Dim FnAcctGuid As String = schBill.Fn(BilledHistory.Fields.BillingAccountGUID, False)
            Dim cmdBuilder As ICommandBuilder = Me.DAOManager.CreateCommandBuilder()

            cmdBuilder.AddRawSQLText("SELECT ")
            cmdBuilder.AddRawSQLText(schBill.Fn(BilledHistory.Fields.GUID, False))
            cmdBuilder.AddCommaToSQLText()
            cmdBuilder.AddRawSQLText(FnAcctGuid)
            cmdBuilder.AddCommaToSQLText()
            cmdBuilder.AddRawSQLText(schBill.Fn(BilledHistory.Fields.Previous_Balance, False))
            cmdBuilder.AddCommaToSQLText()
            cmdBuilder.AddRawSQLText(schBill.Fn(BilledHistory.Fields.Non_Mission_Funded_OneTime_Charge, False))
            cmdBuilder.AddCommaToSQLText()
            cmdBuilder.AddRawSQLText(schBill.Fn(BilledHistory.Fields.Non_Mission_Funded_Recurring_Charge, False))
            cmdBuilder.AddCommaToSQLText()
            cmdBuilder.AddRawSQLText(schBill.Fn(BilledHistory.Fields.Non_Mission_Funded_Call_Charge, False))
            cmdBuilder.AddCommaToSQLText()
            cmdBuilder.AddRawSQLText(schBill.Fn(BilledHistory.Fields.Payment, False))
            cmdBuilder.AddCommaToSQLText()
            cmdBuilder.AddRawSQLText(schBill.Fn(BilledHistory.Fields.Adjustment_Charge, False))
            cmdBuilder.AddCommaToSQLText()
            cmdBuilder.AddRawSQLText(schBill.Fn(BilledHistory.Fields.Mission_Funded_OneTime_Charge, False))
            cmdBuilder.AddCommaToSQLText()
            cmdBuilder.AddRawSQLText(schBill.Fn(BilledHistory.Fields.Mission_Funded_Recurring_Charge, False))
            cmdBuilder.AddCommaToSQLText()
            cmdBuilder.AddRawSQLText(schBill.Fn(BilledHistory.Fields.Mission_Funded_Call_Charge, False))
            cmdBuilder.AddCommaToSQLText()
            cmdBuilder.AddRawSQLText(schBill.Fn(BilledHistory.Fields.Fiscal_Year, False))
            cmdBuilder.AddFromClause()
            cmdBuilder.AddRawSQLText(schBill.TableName)
            cmdBuilder.AddOrderByClause()
            cmdBuilder.AddRawSQLText(FnAcctGuid)
            cmdBuilder.AddCommaToSQLText()
            cmdBuilder.AddRawSQLText(FnBillDate)
            Return cmdBuilder.BuildDbCommand(True)
        End Function

        ''' <summary>
        ''' Sets the only parameter of the account type query, the account GUID in its WHERE clause.
        ''' </summary>
        Private Sub UpdateAccountGUID(ByVal billedAccountGUID As Guid, ByVal dCmdSelect As DbCommand)
            dCmdSelect.Parameters(0).Value = billedAccountGUID
        End Sub

        Private Function CreateSelectAccountTypeCommand(ByVal cnx As IConnectionManager) As DbCommand
            Dim cmdBuilder As ICommandBuilder = cnx.CreateCommandBuilder
            Dim schBillingAccount As New BillingAccount
            Dim FnAcctType As String = schBillingAccount.Fn(BillingAccount.Fields.Account_Type, False)
            Dim FnAcctGuid As String = schBillingAccount.Fn(BillingAccount.Fields.GUID, False)

            cmdBuilder.AddRawSQLText("SELECT ")
            cmdBuilder.AddRawSQLText(FnAcctType)
            cmdBuilder.AddFromClause()
            cmdBuilder.AddRawSQLText(schBillingAccount.TableName)
            cmdBuilder.AddWhereClause()
            cmdBuilder.AddSQLExpression(FnAcctGuid, "=", Guid.Empty, DbType.Guid)
            Return cmdBuilder.BuildDbCommand(True)
        End Function
#End Region
    End Class


End Namespace
