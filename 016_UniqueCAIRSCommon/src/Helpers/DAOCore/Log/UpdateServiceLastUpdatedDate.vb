Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.Root.DAOCore

Namespace Helpers.DAOCore.Log

    ''' <summary>
    ''' Updates the last updated date for the report / billing based on the report/service manager GUID
    ''' </summary>
    Public Class UpdateServiceLastUpdatedDate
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
            ' DateTime.Now here is captured once, when the command is built. Update replaces it on
            ' every call, so a reused instance never writes its build time.
            m_posDate = sqlBuilder.AddSQLExpression(Sch.Fn(ServiceManagerStatus.Fields.Status_Last_Updated_Date), "=", DateTime.Now, DbType.DateTime).Value
            sqlBuilder.AddWhereClause()
            ' A guid with no status row updates nothing and raises no error here.
            m_posGuid = sqlBuilder.AddSQLExpression(Sch.Fn(ServiceManagerStatus.Fields.ServiceManagerGUID), "=", Guid.Empty, DbType.Guid).Value

        End Sub

        ''' <summary>
        ''' Update the last updated date for the report / billing.
        ''' </summary>
        '''<param name="p_serviceManagerGuid">Service Manager Guid</param>
        Public Sub Update(p_serviceManagerGuid As Guid)

            ' The time comes from the application's clock, not from the database server's
            ' getdate(), so the two can differ.
            m_dbCommand.Parameters(m_posDate).Value = DateTime.Now
            m_dbCommand.Parameters(m_posGuid).Value = p_serviceManagerGuid

            DAOManager.ExecutionManager.ExecuteNonQuery(m_dbCommand)

        End Sub

#End Region

#Region " Member Variables "

        ''' <summary>
        ''' position of the date for the command
        ''' </summary>
        Private m_posDate As Integer
        ''' <summary>
        ''' the process guid position
        ''' </summary>
        Private m_posGuid As Integer

#End Region


    End Class
End Namespace
