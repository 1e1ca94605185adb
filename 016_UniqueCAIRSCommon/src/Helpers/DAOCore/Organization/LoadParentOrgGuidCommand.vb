' Looks up the parent GUID of one organization with a parameterized query, SELECT ParentGUID FROM
' the org table WHERE GUID = parameter. The constructor prepares the command once, and each call
' only rebinds the parameter value.
Imports System.Data.Common
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities

Namespace Helpers.DAOCore.Organization


    Public Class LoadParentOrgGuidCommand
        Inherits BaseSchemaCommand(Of OrgData)


        Public Sub New()
            MyBase.New()
            InitCommand()
        End Sub

        Protected Overrides Sub ConfigureBuilder(sqlBuilder As CoreBase.Root.DAOCore.ICommandBuilder)
            sqlBuilder.AddSelectClause()
            sqlBuilder.AddRawSQLText(Sch.Fn(OrgData.Fields.ParentGUID))

            sqlBuilder.AddFromClause()
            sqlBuilder.AddRawSQLText(Sch.TableName)

            sqlBuilder.AddWhereClause()
            ' Guid.Empty is only the initial parameter value; the returned index is kept so
            ' LoadParentGuidForOrg can overwrite it.
            m_posGuid = sqlBuilder.AddSQLExpression(Sch.Fn(OrgData.Fields.GUID), "=", Guid.Empty, DbType.Guid)
        End Sub

        Public Function LoadParentGuidForOrg(orgGuid As Guid) As Guid
            m_dbCommand.Parameters(m_posGuid).Value = orgGuid
            ' ExecuteScalar yields the first column of the first row, which is the single
            ' ParentGUID selected above.
            Return GuidHelper.ObjectToGuid(DAOManager.ExecutionManager.ExecuteScalar(m_dbCommand))
        End Function

        Private m_posGuid As Integer
    End Class


End Namespace
