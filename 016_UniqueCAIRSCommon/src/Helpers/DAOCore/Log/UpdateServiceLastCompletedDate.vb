Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.Root.DAOCore

Namespace Helpers.DAOCore.Log

    ''' <summary>
    ''' Update the last completed date of the service
    ''' </summary>
    Public Class UpdateServiceLastCompletedDate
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
            ' The DateTime.Now value is a placeholder. Update always sets this parameter, either
            ' to the given date or to NULL.
            m_posDate = sqlBuilder.AddSQLExpression(Sch.Fn(ServiceManagerStatus.Fields.Date_Last_Completed), "=", DateTime.Now, DbType.DateTime).Value
            sqlBuilder.AddWhereClause()
            m_posGuid = sqlBuilder.AddSQLExpression(Sch.Fn(ServiceManagerStatus.Fields.ServiceManagerGUID), "=", Guid.Empty, DbType.Guid).Value

        End Sub

        ''' <summary>
        ''' Update the last completed date for the service manager to the date passed 
        ''' </summary>
        '''<param name="p_serviceManagerGuid">service manager guid</param>
        Public Sub Update(p_serviceManagerGuid As Guid, newDate As Nullable(Of DateTime))

            ' An empty newDate clears the column. DBNull.Value is used because ADO.NET does not
            ' send a parameter whose value is Nothing as SQL NULL.
            If newDate.HasValue Then
                m_dbCommand.Parameters(m_posDate).Value = newDate.Value
            Else
                m_dbCommand.Parameters(m_posDate).Value = DBNull.Value
            End If
            ' Only rows for this service are changed. An unknown guid changes none.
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
