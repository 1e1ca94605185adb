' Finds a port's GUID from its port group GUID, port name and channel by querying the PortDetail
' table with three equality conditions joined by AND. The constructors call InitCommand so the
' command exists before LoadGuid, which only sets the three parameter values and runs the command
' as a scalar.
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.Utilities.GuidHelper
Imports Unique.CoreBase.Root.DAOCore

Imports Unique.CAIRS.Common.Schema


Namespace Helpers.DAOCore.ConfigSetSync
Public Class SelectPortGUIDByISDN
    Inherits DataLoaderByGUID(Of PortDetail)

#Region "implementation"

    Public Sub New()
        Me.InitProperties()
    End Sub

    Public Sub New(ByVal e As ArgsBaseDataCommand)
        MyBase.New(e)
        Me.InitProperties()
    End Sub

    Public Sub New(ByVal p_daoHelper As IDAOManager)
        MyBase.New(p_daoHelper)
        Me.InitProperties()
    End Sub

    Public Sub New(ByVal p_cnx As Unique.CoreBase.Root.DAOCore.IConnectionManager)
        MyBase.New(p_cnx)
        Me.InitProperties()
    End Sub

    Private Sub InitProperties()
        Me.InitCommand()
    End Sub

    Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As Unique.CoreBase.Root.DAOCore.ICommandBuilder)
        sqlBuilder.AddRawSQLText("SELECT " & Sch.Fn(PortDetail.Fields.GUID, True) & " FROM " & Sch.TableName)
        sqlBuilder.AddWhereClause()
        ' These are initial values only. LoadGuid sets parameters 0, 1 and 2 to the port group
        ' GUID, port name and channel, so the three expressions must keep this order.
        sqlBuilder.AddSQLExpression(Sch.Fn(PortDetail.Fields.PortGroupGUID, False), "=", Guid.Empty, System.Data.DbType.Guid)
        sqlBuilder.AddRawSQLText(" AND ")
        sqlBuilder.AddSQLExpression(Sch.Fn(PortDetail.Fields.Port_Name, False), "=", String.Empty, System.Data.DbType.String)
        sqlBuilder.AddRawSQLText(" AND ")
        sqlBuilder.AddSQLExpression(Sch.Fn(PortDetail.Fields.Channel, False), "=", String.Empty, System.Data.DbType.String)
    End Sub

    Public Function LoadGuid(ByVal portGroupGUID As Guid, ByVal portName As String, ByVal channel As String) As Guid
        m_dbCommand.Parameters(0).Value = portGroupGUID
        m_dbCommand.Parameters(1).Value = portName
        m_dbCommand.Parameters(2).Value = channel
        ' ObjectToGuid turns the scalar object into a Guid.
        Return ObjectToGuid(Me.DAOManager.ExecutionManager.ExecuteScalar(m_dbCommand))
    End Function

#End Region
End Class
End Namespace
