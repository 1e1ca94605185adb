' Deletes billing cycle history records that have no detail rows and whose Start_Type is 1. Every
' constructor sets up the two schema objects and builds the command through Initialize.
' DeleteEmptyAutomaticCycleHistory then runs that command, which has no parameters to bind.
Option Explicit On
Option Strict On
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand

Namespace Helpers.DAOCore.Billing
    Public Class DeleteAllEmptyAutomaticBillingCycles
        Inherits BaseCommand
        Private m_schCycle As Schema.BillingCycleHistory
        Private m_schDetail As Schema.BillingCycleHistoryDetail
        Public Sub New()
            MyBase.New()
            Initialize(BaseDataCommandArgs)
        End Sub
        Public Sub New(ByVal e As ArgsBaseDataCommand)
            MyBase.New(e)
            Initialize(BaseDataCommandArgs)
        End Sub
        Public Sub New(ByVal manager As IDAOManager)
            MyBase.New(manager)
            Initialize(BaseDataCommandArgs)
        End Sub
        Public Sub New(ByVal cnx As IConnectionManager)
            MyBase.New(cnx)
            Initialize(BaseDataCommandArgs)
        End Sub

        Private Sub Initialize(e As ArgsBaseDataCommand)
            m_schCycle = New Schema.BillingCycleHistory
            m_schDetail = New Schema.BillingCycleHistoryDetail
            InitCommand()
        End Sub

        ''' <summary>
        ''' Produces a DELETE on the cycle table with a left join to the detail table. Requiring the
        ''' detail key to be null keeps only cycles with no matching detail row.
        ''' </summary>
        Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As ICommandBuilder)
            sqlBuilder.AddRawSQLText("DELETE ")
            sqlBuilder.AddRawSQLText(m_schCycle.TableName)
            sqlBuilder.AddFromClause()
            sqlBuilder.AddLeftOuterJoin(m_schCycle.TableName, m_schCycle.Fn(Schema.BillingCycleHistory.Fields.GUID), m_schDetail.TableName, m_schDetail.Fn(Schema.BillingCycleHistoryDetail.Fields.BillingCycleHistoryGUID), True)
            sqlBuilder.AddWhereClause()
            sqlBuilder.AddSQLNullExpression(m_schDetail.Fn(Schema.BillingCycleHistoryDetail.Fields.BillingCycleHistoryGUID, True), " IS ")
            sqlBuilder.AddAndClause()
            sqlBuilder.AddSQLExpression(m_schCycle.Fn(Schema.BillingCycleHistory.Fields.Start_Type), "=", CByte(1), DbType.Byte)

        End Sub

        ''' <summary>
        ''' Returns whatever ExecuteNonQuery reports for the statement. The command is built at
        ''' construction, so repeated calls reuse the same command.
        ''' </summary>
        Public Function DeleteEmptyAutomaticCycleHistory() As Integer
            Return DAOManager.ExecutionManager.ExecuteNonQuery(m_dbCommand)
        End Function
    End Class
End Namespace
