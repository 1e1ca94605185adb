Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.Root.DAOCore

Namespace Helpers.DAOCore.Log

    ''' <summary>
    ''' Update the total records to process for the service.
    ''' connection should be open by the creator of this class
    ''' </summary>
    Public Class ServiceLogUpdateTotalRecords
        Inherits DAODataCommand.BaseSchemaCommand(Of ServiceManagerStatus)

#Region " Constructor "

        ''' <summary>
        ''' Constructor
        ''' </summary>
        Public Sub New()
            InitCommand()
        End Sub

#End Region

#Region " Methods "

        ''' <summary>
        ''' Configures the builder.
        ''' </summary>
        Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As ICommandBuilder)

            sqlBuilder.AddUpdateClause()
            sqlBuilder.AddRawSQLText(Sch.TableName)
            sqlBuilder.AddSetClause()
            ' Parameter 0 is the total and parameter 1 the guid. UpdateTotalRecords sets them by
            ' index, so this order must not change.
            sqlBuilder.AddSQLExpression(Sch.Fn(ServiceManagerStatus.Fields.Total_Records_To_Process), "=", 0, DbType.Int32)
            sqlBuilder.AddWhereClause()
            sqlBuilder.AddSQLExpression(Sch.Fn(ServiceManagerStatus.Fields.ServiceManagerGUID), "=", Guid.Empty, DbType.Guid)

        End Sub

        ''' <summary>
        ''' Update total records that will be processed
        ''' </summary>
        '''<param name="serviceLogGuid">the process guid</param>
        '''<param name="newTotal">total records to process</param>
        Public Sub UpdateTotalRecords(serviceLogGuid As Guid, newTotal As Integer)

            ' Writing any number, even 0, makes the column non-NULL, and the billing configuration
            ' script then no longer picks this row.
            m_dbCommand.Parameters(0).Value = newTotal
            m_dbCommand.Parameters(1).Value = serviceLogGuid
            DAOManager.ExecutionManager.ExecuteNonQuery(m_dbCommand)

        End Sub

#End Region


    End Class
End Namespace
