' Loads the account rows of one billed assignment that point at one billing account, and returns
' them wrapped in AccountManagementData.
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.CAIRS.Common.Helpers.Table.BilledAssignment

Namespace Helpers.DAOCore.Billing
#Region "Account Management Loaders"
    Public Class LoadAccountManagementForAssignmentAndAccount
        Inherits DataLoaderByGUID(Of BilledAssignmentAccounts)

        Public Sub New()
            MyBase.New()
            InitProperties()
        End Sub

        Public Sub New(ByVal args As ArgsBaseDataCommand)
            MyBase.New(args)
            InitProperties()
        End Sub

        Public Sub New(ByVal p_daoHelper As IDAOManager)
            MyBase.New(p_daoHelper)
            InitProperties()
        End Sub

        Public Sub New(ByVal p_cnx As IConnectionManager)
            MyBase.New(p_cnx)
            InitProperties()
        End Sub

        Private Sub InitProperties()
            MyBase.InitCommand()
        End Sub

        ''' <summary>
        ''' Parameter 0 takes the assignment key and parameter 1 the billing account key, matching
        ''' the order in which ConfigureBuilder adds the two expressions. The rows fill a new
        ''' DataTable named after the schema's table, which then backs the Account and
        ''' AccountManagementData wrappers.
        ''' </summary>
        Public Function LoadAccounts(ByVal billedAssnGuid As Guid, ByVal billingAccountGuid As Guid) As AccountManagementData
            m_dbCommand.Parameters(0).Value = billedAssnGuid
            m_dbCommand.Parameters(1).Value = billingAccountGuid
            Dim dt As DataTable = DAOManager.FillManager.FillDataTable(m_dbCommand, Sch.TableName, False, False)
            Dim acct As Helpers.Table.BilledAssignment.Account = New Helpers.Table.BilledAssignment.Account(Sch, dt)
            Dim result As AccountManagementData = New AccountManagementData(acct)
            Return result
        End Function
        Protected Overloads Overrides Sub ConfigureBuilder(ByVal sqlBuilder As ICommandBuilder)
            sqlBuilder.AddSelectAllFromTable(Sch.TableName)
            sqlBuilder.AddWhereClause()
            ' Both conditions must hold. Guid.Empty is only the placeholder that LoadAccounts
            ' overwrites on each call.
            sqlBuilder.AddSQLExpression(Sch.Fn(BilledAssignmentAccounts.Fields.BilledAssignmentGUID), "=", Guid.Empty, DbType.Guid)
            sqlBuilder.AddAndClause()
            sqlBuilder.AddSQLExpression(Sch.Fn(BilledAssignmentAccounts.Fields.BillingAccountGUID), "=", Guid.Empty, DbType.Guid)

            Dim sortItemList As List(Of SortItem) = New List(Of SortItem)
            ' Rows are sorted by Billing_Start_Date in SortItem's default direction.
            sortItemList.Add(New SortItem(Sch.Fn(BilledAssignmentAccounts.Fields.Billing_Start_Date)))
            sqlBuilder.AddOrderByFromSortList(sortItemList)
        End Sub

    End Class

#End Region


End Namespace
