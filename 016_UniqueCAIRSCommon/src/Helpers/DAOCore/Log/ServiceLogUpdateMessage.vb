Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.Root.DAOCore

Namespace Helpers.DAOCore.Log

    ''' <summary>
    ''' Update the additional process information message of the service.
    ''' connection should be open by the creator of this class
    ''' </summary>
    Public Class ServiceLogUpdateMessage
        Inherits DAODataCommand.BaseSchemaCommand(Of ServiceManagerStatus)

#Region " Constructor "

        ''' <summary>
        ''' Constructor
        ''' </summary>
        Public Sub New()
			InitCommand()
			' Read once from the schema. Zero or less means no limit is known, and messages are
			' then sent whole.
			m_messageLength = Sch(ServiceManagerStatus.Fields.Additional_Process_Information).MaxLength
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
            sqlBuilder.AddSQLExpression(Sch.Fn(ServiceManagerStatus.Fields.Additional_Process_Information), "=", String.Empty, DbType.String)
            sqlBuilder.AddWhereClause()
            sqlBuilder.AddSQLExpression(Sch.Fn(ServiceManagerStatus.Fields.ServiceManagerGUID), "=", Guid.Empty, DbType.Guid)

        End Sub

        ''' <summary>
        ''' update a record with the message
        ''' </summary>
        '''<param name="serviceLogGuid">the process guid</param>
        '''<param name="message">message to include</param>
        Public Sub UpdateMessage(serviceLogGuid As Guid, message As String)

            If m_messageLength > 0 Then
                ' Messages are cut to the column size. For example, with a MaxLength of 255, a
                ' 300-character message keeps its first 255 characters. Left also turns Nothing
                ' into an empty string.
                m_dbCommand.Parameters(0).Value = Left(message, m_messageLength)
            Else
                m_dbCommand.Parameters(0).Value = If(message, String.Empty)
            End If
            ' Parameter 0 is the message and parameter 1 the guid, in builder order.
            m_dbCommand.Parameters(1).Value = serviceLogGuid
            DAOManager.ExecutionManager.ExecuteNonQuery(m_dbCommand)

        End Sub

#End Region

#Region " Member Variables "

        ''' <summary>
        ''' maximum length of the log message field
        ''' </summary>
        Private m_messageLength As Integer

#End Region


    End Class
End Namespace
