' Loads every organization whose ParentGUID is NULL, that is the top-level organizations, as a
' DataTable. The query has no parameters, so LoadRootList runs the same prepared command each
' time.
Imports System.Data.Common
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Unique.CoreBase.Root.DAOCore

Namespace Helpers.DAOCore.Organization


    Public Class LoadRootOrganizationList
        Inherits BaseSchemaCommand(Of OrgData)

        Public Sub New()
            MyBase.New()
            InitCommand()
        End Sub

        Protected Overrides Sub ConfigureBuilder(sqlBuilder As CoreBase.Root.DAOCore.ICommandBuilder)
            'select * from table where parentOrgGuid is null
            sqlBuilder.AddSelectAllFromTable(Sch.TableName)

            sqlBuilder.AddWhereClause()
            ' Uses IS, because SQL equality against NULL never matches a row.
            sqlBuilder.AddSQLNullExpression(Sch.Fn(OrgData.Fields.ParentGUID), " IS ")
        End Sub

        Public Function LoadRootList() As DataTable
            Return Me.DAOManager.FillManager.FillDataTable(m_dbCommand, Sch.TableName, False, False)
        End Function

    End Class


End Namespace
