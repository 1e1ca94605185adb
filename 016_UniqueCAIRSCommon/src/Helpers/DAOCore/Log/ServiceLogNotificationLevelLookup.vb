Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.DTO.Table.ServiceManagerLogging

Namespace Helpers.DAOCore.Log

    ''' <summary>
    ''' Looks up the notification level of a service.
    ''' connection should be open by the creator of this class
    ''' </summary>
    Public Class ServiceLogNotificationLevelLookup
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
            sqlBuilder.AddRawSQLText(Sch.Fn(ServiceManagerConfiguration.Fields.Notification_Level))
            sqlBuilder.AddFromClause()
            sqlBuilder.AddRawSQLText(Sch.TableName)
            sqlBuilder.AddWhereClause()
            sqlBuilder.AddSQLExpression(Sch.Fn(ServiceManagerConfiguration.Fields.GUID), "=", Guid.Empty, DbType.Guid)

        End Sub

        ''' <summary>
        ''' Retrieve the notification level of the service.
        ''' </summary>
        ''' <param name="serviceGuid"> service GUID</param>
        Public Function LoadNotificationLevel(serviceGuid As Guid) As NotificationLevel

            m_dbCommand.Parameters(0).Value = serviceGuid
            Dim oResult As Object = DAOManager.ExecutionManager.ExecuteScalar(m_dbCommand)
            ' Only Nothing, meaning no configuration row for the guid, falls back to
            ' NotificationLevel.None.
            If Not oResult Is Nothing Then
                ' The byte is cast to the enum without a range check, so a stored value with no
                ' matching member comes back as that number.
                Return CType(CByte(oResult), NotificationLevel)
            Else
                Return NotificationLevel.None
            End If

        End Function

#End Region


    End Class
End Namespace
