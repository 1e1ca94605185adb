Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.Root.DAOCore

Namespace Helpers.DAOCore.Log

    ''' <summary>
    ''' Update the current record as processed
    ''' </summary>
    Public Class ServiceLogUpdateCurrentRecord
        Inherits DAODataCommand.BaseSchemaCommand(Of ServiceManagerStatus)

#Region " Constructor "

        ''' <summary>
        ''' Constructor
        ''' </summary>
        Public Sub New()
			InitCommand()
		End Sub

        Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As ICommandBuilder)

			sqlBuilder.AddUpdateClause()
			sqlBuilder.AddRawSQLText(Sch.TableName)
			sqlBuilder.AddSetClause()
			' Parameter 0 is the record number and parameter 1 the guid, in the order
			' UpdateCurrentRecord writes them.
			sqlBuilder.AddSQLExpression(Sch.Fn(ServiceManagerStatus.Fields.Process_Current_Record), "=", 0, DbType.Int32)
			sqlBuilder.AddWhereClause()
			sqlBuilder.AddSQLExpression(Sch.Fn(ServiceManagerStatus.Fields.ServiceManagerGUID), "=", Guid.Empty, DbType.Guid)

		End Sub

#End Region

#Region " Methods "

        ''' <summary>
        ''' Update the current record as processed
        ''' </summary>
        '''<param name="serviceLogGuid">the process guid</param>
        '''<param name="newTotal">current record being processed</param>
        Public Sub UpdateCurrentRecord(serviceLogGuid As Guid, newTotal As Integer)

			' newTotal holds the current record number. Once it is set, even to 0, the row no
			' longer has the NULL progress that the billing configuration script looks for.
			m_dbCommand.Parameters(0).Value = newTotal
			m_dbCommand.Parameters(1).Value = serviceLogGuid
			DAOManager.ExecutionManager.ExecuteNonQuery(m_dbCommand)

		End Sub

#End Region


	End Class
End Namespace
