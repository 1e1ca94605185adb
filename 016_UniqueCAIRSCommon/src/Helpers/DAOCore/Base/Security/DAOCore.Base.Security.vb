' Looks up one enabled user row by user name. The query filters on the user name parameter and on
' the disabled flag being false. LoadUser fills only the user name before filling a table and
' returning its first row.
Imports System.Data.Common

Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Utilities

Namespace Helpers.DAOCore.Base.Security

Public Class LoadActiveUserByUserName
    Inherits BaseSchemaCommand(Of User)


    Public Sub New()
        MyBase.New()
        InitCommand()
    End Sub

    Public Sub New(ByVal e As ArgsBaseDataCommand)
        MyBase.New(e)
        InitCommand()
    End Sub

    Public Sub New(ByVal e As ArgsBaseDataCommand, ByVal info As ArgsBaseQueryInfo)
        MyBase.New(e, info)
        InitCommand()
    End Sub
    Public Sub New(ByVal p_daoHelper As IDAOManager)
        MyBase.New(p_daoHelper)
        InitCommand()
    End Sub

    Public Sub New(ByVal p_cnx As IConnectionManager)
        MyBase.New(p_cnx)
        InitCommand()
    End Sub


    ''' <summary>
    ''' Parameter 0 is the user name; parameter 1 keeps the False value given here, so disabled
    ''' users never match.
    ''' </summary>
    Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As ICommandBuilder)


        AddSelectClause(sqlBuilder)

        sqlBuilder.AddFromClause()
        sqlBuilder.AddRawSQLText(Sch.TableName)
        sqlBuilder.AddWhereClause()
        sqlBuilder.AddSQLExpression(Sch.Fn(User.Fields.User_Name), "=", String.Empty, DbType.String)
        sqlBuilder.AddAndClause()
        sqlBuilder.AddSQLExpression(Sch.Fn(User.Fields.Disabled), "=", False, DbType.Boolean)

    End Sub

    ''' <summary>
    ''' When several rows match, only the first is returned. With no rows, throwErrorIfNotFound
    ''' decides between raising a UniqueException naming the user and returning Nothing, so callers
    ''' passing False must check for Nothing.
    ''' </summary>
    Public Function LoadUser(ByVal userName As String, ByVal throwErrorIfNotFound As Boolean) As DataRow

        m_dbCommand.Parameters(0).Value = userName
        Dim usr As DataTable = DAOManager.FillManager.FillDataTable(m_dbCommand, Sch.TableName, False, False)
        If Not ADOMod.IsDataTableWithRows(usr) Then
            If throwErrorIfNotFound Then
                Throw New UniqueException("The user, " & userName & " was not found in the active user data.")
            Else
                Return Nothing
            End If
        End If
        Return usr.Rows(0)


    End Function

End Class

End Namespace
