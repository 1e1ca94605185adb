' Sets the Is_Priced flag on call records with a single UPDATE. The abstract base binds the
' command to a caller-supplied connection and exposes ExecuteNonQuery, which passes on the
' execution manager's result; the subclass only supplies the SQL through ConfigureBuilder.
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CAIRS.Common.Schema

Namespace Helpers.DAOCore.Repair.CallRecord

    ''' <summary>
    ''' The base command to set the is priced flag.
    ''' </summary>
    Friend MustInherit Class BaseCoreCmdSetIsPricedFlag
        Inherits DAODataCommand.BaseSchemaCommand(Of Schema.CallRecord)

        Protected Sub New(ByVal cnx As IConnectionManager)
            MyBase.New(New DAODataCommand.ArgsBaseDataCommand With {
               .Connection = cnx
           })
            InitCommand()
        End Sub

        ''' <summary>
        ''' Execute the command
        ''' </summary>
        Public Function ExecuteNonQuery() As Integer
            Return DAOManager.ExecutionManager.ExecuteNonQuery(m_dbCommand)
        End Function

    End Class

    ''' <summary>
    ''' Set the is priced flag to true for unpriced records that are billed or have a cost.
    ''' </summary>
    Friend Class CoreCmdUpdateSetIsPricedTrue
        Inherits BaseCoreCmdSetIsPricedFlag

        Public Sub New(cnx As IConnectionManager)
            MyBase.New(cnx)
        End Sub

        ''' <summary>
        ''' Builds UPDATE table SET Is_Priced = True WHERE Is_Priced IS NULL AND (BilledHistoryGUID
        ''' IS NOT NULL OR Cost &lt;&gt; 0), so rows already True or False keep their value.
        ''' </summary>
        Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As ICommandBuilder)
            sqlBuilder.AddUpdateClause()
            sqlBuilder.AddRawSQLText(Sch.TableName)
            sqlBuilder.AddSetClause()

            sqlBuilder.AddSQLExpression(Sch.Fn(Schema.CallRecord.Fields.Is_Priced), "=", True, DbType.Boolean)

            sqlBuilder.AddWhereClause()
            sqlBuilder.AddSQLNullExpression(Sch.Fn(Schema.CallRecord.Fields.Is_Priced), " IS ")
            sqlBuilder.AddAndClause()
            ' The brackets keep the OR inside the AND: without them, a row with Is_Priced False
            ' and Cost 5 would match through Cost <> 0 and be switched to True.
            sqlBuilder.AddRawSQLText("(")
            sqlBuilder.AddSQLNullExpression(Sch.Fn(Schema.CallRecord.Fields.BilledHistoryGUID), " IS NOT ")
            sqlBuilder.AddOrClause()
            ' Under SQL null rules a NULL Cost does not satisfy Cost <> 0, so such a row is
            ' flagged only if it has a BilledHistoryGUID.
            sqlBuilder.AddSQLExpression(Sch.Fn(Schema.CallRecord.Fields.Cost), "<>", 0, DbType.Decimal)
            sqlBuilder.AddRawSQLText(")")
        End Sub
    End Class

End Namespace
