Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Utilities

Namespace Helpers.DAOCore.Log

    ''' <summary>
    ''' Looks up the service guid by its action name.
    ''' connection should be open by the creator of this class
    ''' </summary>
    Public Class ServiceLogGuidLookup
        Inherits DAODataCommand.BaseSchemaCommand(Of ServiceManagerConfiguration)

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

            sqlBuilder.AddSelectClause()
            sqlBuilder.AddRawSQLText(Sch.Fn(ServiceManagerConfiguration.Fields.GUID))
            sqlBuilder.AddFromClause()
            sqlBuilder.AddRawSQLText(Sch.TableName)
            sqlBuilder.AddWhereClause()
            ' Matches on the whole action name. The empty string is only a build-time value that
            ' LoadGuid replaces on each call.
            sqlBuilder.AddSQLExpression(Sch.Fn(ServiceManagerConfiguration.Fields.Service_Action_Name), "=", String.Empty, DbType.String)

        End Sub

        ''' <summary>
        ''' Loads the Process Guid based on the service action name.
        ''' </summary>
        '''<param name="serviceLogName">service action name of the service process</param>
        Public Function LoadGuid(serviceLogName As String) As Guid

            m_dbCommand.Parameters(0).Value = serviceLogName

            ' ExecuteScalar yields the first column of the first row, so if several configurations
            ' share a name only one guid comes back. No match yields Nothing, which is passed as
            ' is to ObjectToGuid.
            Return GuidHelper.ObjectToGuid(DAOManager.ExecutionManager.ExecuteScalar(m_dbCommand))

        End Function

#End Region


    End Class
End Namespace
