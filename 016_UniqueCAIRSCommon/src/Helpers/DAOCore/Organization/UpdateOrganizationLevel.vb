' Sets the Organization_Level of one organization identified by GUID, using UPDATE table SET level
' = parameter WHERE GUID = parameter. Both parameter indices are recorded while building, and
' UpdateLevel fills them before running the statement.
Imports System.Data.Common
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Unique.CoreBase.Root.DAOCore

Namespace Helpers.DAOCore.Organization

    Public Class UpdateOrganizationLevel
        Inherits BaseSchemaCommand(Of OrgData)

        Public Sub New()
            MyBase.New()
            InitCommand()
        End Sub

        Protected Overrides Sub ConfigureBuilder(sqlBuilder As CoreBase.Root.DAOCore.ICommandBuilder)
            'UPDATE ${T_Organization} SET ${F_Organization.Organization_Level} = _org_level_ WHERE ${F_Organization.GUID} = '_org_guid_'
            sqlBuilder.AddUpdateClause()
            sqlBuilder.AddRawSQLText(Sch.TableName)
            sqlBuilder.AddSetClause()

            ' The level parameter is typed as Byte, so newLevel is limited to 0 through 255.
            m_posLevel = sqlBuilder.AddSQLExpression(Sch.Fn(OrgData.Fields.Organization_Level), "=", 0, DbType.Byte)

            sqlBuilder.AddWhereClause()
            m_posGuid = sqlBuilder.AddSQLExpression(Sch.Fn(OrgData.Fields.GUID), "=", Guid.Empty, DbType.Guid)
        End Sub

        ''' <summary>
        ''' A GUID that matches no row updates nothing, and the affected-row count from
        ''' ExecuteNonQuery is not returned to the caller.
        ''' </summary>
        Public Sub UpdateLevel(orgGuid As Guid, newLevel As Byte)
            m_dbCommand.Parameters(m_posLevel).Value = newLevel
            m_dbCommand.Parameters(m_posGuid).Value = orgGuid
            DAOManager.ExecutionManager.ExecuteNonQuery(m_dbCommand)
        End Sub

        Private m_posLevel As Integer
        Private m_posGuid As Integer
    End Class


End Namespace
