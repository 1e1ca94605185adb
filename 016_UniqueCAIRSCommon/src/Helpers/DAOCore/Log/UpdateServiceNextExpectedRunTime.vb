Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.Root.DAOCore

Namespace Helpers.DAOCore.Log

    ''' <summary>
    ''' Update the next expected run time of the service
    ''' </summary>
    Public Class UpdateServiceNextExpectedRunTime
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
            ' The billing configuration script reads this column on rows whose progress counts are
            ' both NULL, and sets Last_Execution_Date one month before it.
            m_posDate = sqlBuilder.AddSQLExpression(Sch.Fn(ServiceManagerStatus.Fields.Next_Expected_Process_Run_Time), "=", DateTime.Now, DbType.DateTime).Value
            sqlBuilder.AddWhereClause()
            m_posGuid = sqlBuilder.AddSQLExpression(Sch.Fn(ServiceManagerStatus.Fields.ServiceManagerGUID), "=", Guid.Empty, DbType.Guid).Value

        End Sub

        ''' <summary>
        ''' Updates the next expected run time.
        ''' </summary>
        '''<param name="p_serviceManagerGuid">Service Manager Guid</param>
        Public Sub Update(p_serviceManagerGuid As Guid, newDate As Nullable(Of DateTime))

            ' Passing no value stores NULL, which that script treats as not set, so it leaves the
            ' configuration alone.
            If newDate.HasValue Then
                m_dbCommand.Parameters(m_posDate).Value = newDate.Value
            Else
                ' ADO.NET sends DBNull.Value, not Nothing, as SQL NULL.
                m_dbCommand.Parameters(m_posDate).Value = DBNull.Value
            End If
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
