Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.DTO.Table.ServiceManagerLogging

Namespace Helpers.DAOCore.Log

    ''' <summary>
    ''' Updates the last reported status to the LastStatus that was read before the last
    ''' process started.  Updated when the process is completed.  This lets the system know
    ''' if the process status was changed.  It may be ok, if it was changed the last run of
    ''' a billing it would run forever, since the status would always changed.
    ''' </summary>
    Public Class UpdateServiceLastReportedStatus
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
            ' The 0 is only a build-time value. Positions are stored so Update sets parameters by
            ' role, not by index.
            m_posStatus = sqlBuilder.AddSQLExpression(Sch.Fn(ServiceManagerStatus.Fields.Last_Reported_Status), "=", 0, DbType.Byte).Value
            sqlBuilder.AddWhereClause()
            ' Every status row with this ServiceManagerGUID is updated. A guid with no row changes
            ' nothing, and Update does not check the count.
            m_posGuid = sqlBuilder.AddSQLExpression(Sch.Fn(ServiceManagerStatus.Fields.ServiceManagerGUID), "=", Guid.Empty, DbType.Guid).Value

        End Sub

        ''' <summary>
        ''' update last reported status of the service
        ''' </summary>
        '''<param name="p_serviceManagerGuid">Service Manager Guid</param>
        Public Sub Update(p_serviceManagerGuid As Guid, newStatus As StatusOption)

            ' The column is a byte, so a StatusOption value above 255 would make CByte throw
            ' before anything is written.
            m_dbCommand.Parameters(m_posStatus).Value = CByte(newStatus)
            m_dbCommand.Parameters(m_posGuid).Value = p_serviceManagerGuid

            DAOManager.ExecutionManager.ExecuteNonQuery(m_dbCommand)

        End Sub

#End Region

#Region " Member Variables "

        ''' <summary>
        ''' position of the status for the command
        ''' </summary>
        Private m_posStatus As Integer
        ''' <summary>
        ''' the process guid position
        ''' </summary>
        Private m_posGuid As Integer

#End Region


    End Class
End Namespace
