' Lists the GUIDs of billed assignments that have a given parent and no matching row in the billed
' assignment accounts table. ConfigureBuilder builds the query once and records where the parent
' GUID parameter sits. LoadChildList fills that parameter on each call and reads every returned
' GUID into a list.
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports System.Data.Common

Namespace Helpers.DAOCore.Billing

	Public Class GetDependentChildBilledAssignmentList
		Inherits BaseCommand

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' constructor
        Public Sub New()
            InitCommand()
        End Sub
        '--------------------------------------------------------------------------
        Public Sub New(ByVal e As ArgsBaseDataCommand)
            MyBase.New(e)
            InitCommand()
        End Sub
        '------------------------------------------------------------------------
        Public Sub New(ByVal p_daoHelper As IDAOManager)
            MyBase.New(p_daoHelper)
            InitCommand()
		End Sub
		'------------------------------------------------------------------------
		Public Sub New(ByVal p_cnx As IConnectionManager)
			MyBase.New(p_cnx)
            InitCommand()
		End Sub

		'-----------------------------------------------------------------------------------
		' methods implementation
		'-----------------------------------------------------------------------------------	

		Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As ICommandBuilder)
			Dim billedAssignmentSchema As BilledAssignment = New BilledAssignment
            Dim billedAssignmentAccountsSchema As BilledAssignmentAccounts = New BilledAssignmentAccounts

            Dim selectFieldList As List(Of ISelectField) = New List(Of ISelectField)
            selectFieldList.Add(SelectField.CreateMatching(billedAssignmentSchema.Fn(BilledAssignment.Fields.GUID, True), SQLAggregateFunction.None))
            sqlBuilder.AddSelectClauseWithFieldList(selectFieldList, False)

            sqlBuilder.AddFromClause()

            ' The left outer join keeps every billed assignment row, pairing it with any accounts
            ' row whose BilledAssignmentGUID equals its GUID; an assignment without such a row
            ' gets nulls in the accounts columns.
            sqlBuilder.AddLeftOuterJoin(billedAssignmentSchema.TableName, billedAssignmentSchema.Fn(BilledAssignment.Fields.GUID, False), billedAssignmentAccountsSchema.TableName, billedAssignmentAccountsSchema.Fn(BilledAssignmentAccounts.Fields.BilledAssignmentGUID, False), True, Nothing, False)
            sqlBuilder.AddWhereClause()

            ' The parent GUID is added as a parameter with Guid.Empty as its initial value; its
            ' position is kept so LoadChildList can set the real parent on each call.
            m_posParentGuid = sqlBuilder.AddSQLExpression(billedAssignmentSchema.Fn(BilledAssignment.Fields.ParentGUID, True), "=", Guid.Empty, DbType.Guid).Value
            sqlBuilder.AddAndClause()
            ' Testing the accounts GUID for null keeps only children with no accounts row, so a
            ' child that has one is left out of the list.
            sqlBuilder.AddSQLNullExpression(billedAssignmentAccountsSchema.Fn(BilledAssignmentAccounts.Fields.GUID, True), " IS ")

        End Sub
        '------------------------------------------------------------------------
        Public Function LoadChildList(ByVal parentBilledAssnGuid As Guid) As List(Of Guid)
            ' Relies on m_posParentGuid from ConfigureBuilder; the same command object is reused,
            ' so each call overwrites the previous parent value.
            m_dbCommand.Parameters(m_posParentGuid).Value = parentBilledAssnGuid

            Dim result As New List(Of Guid)
            Using reader As DbDataReader = DAOManager.ExecutionManager.ExecuteReader(m_dbCommand)
                ' With no rows the list comes back empty, never Nothing; no ordering clause is
                ' built, so the list follows the reader's row order.
                If reader.HasRows Then
                    ' The column is looked up by the name of the GUID field enum member, which
                    ' must match the selected column's name.
                    Dim posGUID As Integer = reader.GetOrdinal(BilledAssignment.Fields.GUID.ToString())
                    While reader.Read()
                        result.Add(reader.GetGuid(posGUID))
                    End While
                End If
            End Using
            Return result
        End Function
        '--------------------------------------------------------------------------------------
        Private m_posParentGuid As Integer

	End Class

End Namespace
