' Loads one ConnectionPath DTO by connection group Guid and path number. ConfigureBuilder records
' the positions of the two parameters it adds, and TryLoadPath uses those positions to bind its
' arguments before loading the first matching row.
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.DTO.Table

Namespace Helpers.DAOCore.Connection
    Public Class ConnectionPathByGroupAndPathCommand
        Inherits Unique.CoreBase.Root.DAOCore.DAODataCommand.BaseManagedQuery(Of ConnectionPath.DTOBasic)

        Private m_posGroupGuid As Integer
        Private m_posPathNumber As Integer

        Public Sub New()
        End Sub

        Protected Overrides Sub InitProperties()
            MyBase.InitProperties()
            InitCommand()
        End Sub

        Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As Unique.CoreBase.Root.DAOCore.ICommandBuilder)
            AddSelectClause(sqlBuilder)
            sqlBuilder.AddFromClause()
            sqlBuilder.AddRawSQLText(TableOrViewName)
            sqlBuilder.AddWhereClause()
            ' AddSQLExpression returns the parameter's position. Storing it means TryLoadPath does
            ' not depend on the order in which the parameters were added.
            m_posGroupGuid = sqlBuilder.AddSQLExpression("ConnectionGroupGUID", "=", Guid.Empty, DbType.Guid).Value
            sqlBuilder.AddAndClause()
            m_posPathNumber = sqlBuilder.AddSQLExpression("Path_Number", "=", 0, DbType.Int32).Value
        End Sub

        Public Function TryLoadPath(ByVal groupGuid As Guid, ByVal pathNumber As Integer) As ConnectionPath.DTOBasic
            m_dbCommand.Parameters(m_posGroupGuid).Value = groupGuid
            m_dbCommand.Parameters(m_posPathNumber).Value = pathNumber
            ' The result starts as the null DTO and is filled only if TryLoadFirst finds a row.
            ' Callers therefore get the null DTO, not Nothing, when no path matches.
            Dim ret As ConnectionPath.DTOBasic = GetNullDTO()
            TryLoadFirst(ret)
            Return ret
        End Function

    End Class

End Namespace
