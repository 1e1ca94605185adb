' Reads a single name GUID from the class of service and class of restriction tables, given a
' switch GUID and the record's own GUID. Both classes build the same query and differ only in
' schema: a SELECT of the name GUID column, filtered by switch GUID and record GUID joined with
' raw AND text. LoadGuid fills the two parameters in that order and converts the scalar result to
' a Guid through GuidHelper.
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Utilities

Namespace Helpers.DAOCore.ConfigSetSync
Public Class SelectCosNameByCos
    Inherits DataLoaderByGUID(Of SwitchClassOfService)

    Public Sub New()
        MyBase.New()
        InitProperties()
    End Sub


    Public Sub New(ByVal e As Unique.CoreBase.Root.DAOCore.DAODataCommand.ArgsBaseDataCommand)
        MyBase.New(e)
        InitProperties()
    End Sub


    Public Sub New(ByVal p_daoHelper As IDAOManager)
        MyBase.New(p_daoHelper)
        InitProperties()
    End Sub

    Public Sub New(ByVal p_cnx As IConnectionManager)
        MyBase.New(p_cnx)
        InitProperties()
    End Sub

    ''' <summary>
    ''' Every constructor routes through here, so the command is built once whichever base
    ''' constructor is used.
    ''' </summary>
    Private Sub InitProperties()
        InitCommand()
    End Sub

    ''' <summary>
    ''' The SELECT and FROM are written as raw text rather than builder clauses. The two GUID
    ''' expressions become parameters 0 and 1 in the order they are added, with Guid.Empty only as
    ''' the initial value.
    ''' </summary>
    Protected Overrides Sub ConfigureBuilder(ByVal SQLBuilder As ICommandBuilder)

        SQLBuilder.AddRawSQLText("SELECT " & Sch.Fn(SwitchClassOfService.Fields.NameGuid, True) & " FROM " & Sch.TableName)
        sqlBuilder.AddWhereClause()
        sqlBuilder.AddSQLExpression(Sch.Fn(SwitchClassOfService.Fields.SwitchGUID), _
                                "=", Guid.Empty, Data.DbType.Guid)
        sqlBuilder.AddRawSQLText(" AND ")
        sqlBuilder.AddSQLExpression(Sch.Fn(SwitchClassOfService.Fields.Guid), _
                                "=", Guid.Empty, Data.DbType.Guid)

    End Sub

    ''' <summary>
    ''' Parameter 0 takes the switch GUID and parameter 1 the class of service GUID; swapping them
    ''' would match the wrong columns. ExecuteScalar reads the first column of the first row, so
    ''' only one name GUID comes back even if several rows match.
    ''' </summary>
    Public Function LoadGuid(ByVal switchGUID As Guid, ByVal clsGUID As Guid) As Guid

        m_dbCommand.Parameters(0).Value = switchGUID
        m_dbcommand.parameters(1).value = clsGUID
        Return GuidHelper.ObjectToGuid(DAOManager.ExecutionManager.ExecuteScalar(m_dbCommand))

    End Function

End Class

Public Class SelectCorNameByCor
    Inherits DataLoaderByGUID(Of SwitchClassOfRestriction)

    Public Sub New()
        MyBase.New()
        InitProperties()
    End Sub

    Public Sub New(ByVal e As Unique.CoreBase.Root.DAOCore.DAODataCommand.ArgsBaseDataCommand)
        MyBase.New(e)
        InitProperties()
    End Sub


    Public Sub New(ByVal p_daoHelper As IDAOManager)
        MyBase.New(p_daoHelper)
        InitProperties()
    End Sub

    Public Sub New(ByVal p_cnx As IConnectionManager)
        MyBase.New(p_cnx)
        InitProperties()
    End Sub

    Private Sub InitProperties()
        InitCommand()
    End Sub

    Protected Overrides Sub ConfigureBuilder(ByVal SQLBuilder As ICommandBuilder)

        sqlBuilder.AddRawSQLText("SELECT " & Sch.Fn(SwitchClassOfRestriction.Fields.NameGuid, True) & " FROM " & Sch.TableName)
        sqlBuilder.AddWhereClause()
        sqlBuilder.AddSQLExpression(Sch.Fn(SwitchClassOfRestriction.Fields.SwitchGUID), _
                                "=", Guid.Empty, Data.DbType.Guid)
        sqlBuilder.AddRawSQLText(" AND ")
        sqlBuilder.AddSQLExpression(Sch.Fn(SwitchClassOfRestriction.Fields.Guid), _
                                "=", Guid.Empty, Data.DbType.Guid)

    End Sub

    ''' <summary>
    ''' Same as the class of service version: the switch GUID goes first and the class of
    ''' restriction GUID second.
    ''' </summary>
    Public Function LoadGuid(ByVal switchGUID As Guid, ByVal clrGUID As Guid) As Guid

        m_dbCommand.Parameters(0).Value = switchGUID
        m_dbCommand.parameters(1).value = clrGUID
        Return GuidHelper.ObjectToGuid(DAOManager.ExecutionManager.ExecuteScalar(m_dbCommand))

    End Function

End Class
End Namespace
