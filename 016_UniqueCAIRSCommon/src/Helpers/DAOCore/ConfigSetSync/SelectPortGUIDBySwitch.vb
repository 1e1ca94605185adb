' Finds a port's GUID from a switch GUID and a port name by querying the PortsBySwitch view.
' InitCommand, called from every constructor, builds the command once. LoadGuid then puts the
' switch GUID in parameter 0 and the port name in parameter 1 and runs the command as a scalar, so
' an instance can be reused for many lookups.
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.Utilities.GuidHelper

Namespace Helpers.DAOCore.ConfigSetSync
Public Class SelectPortGUIDBySwitch
    Inherits DataLoaderByGUID(Of PortsBySwitch)

#Region "Construction"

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

#End Region

#Region "implementation"

    Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As Unique.CoreBase.Root.DAOCore.ICommandBuilder)
        sqlBuilder.AddRawSQLText("SELECT " & Sch.Fn(PortsBySwitch.Fields.GUID) & " FROM " & Sch.ViewName)
        sqlBuilder.AddWhereClause()
        ' Guid.Empty and String.Empty are only initial parameter values. Reordering these two
        ' expressions would swap what LoadGuid writes into each one.
        sqlBuilder.AddSQLExpression(Sch.Fn(PortsBySwitch.Fields.SwitchGUID), "=", Guid.Empty, System.Data.DbType.Guid)
        sqlBuilder.AddRawSQLText(" AND ")
        sqlBuilder.AddSQLExpression(Me.Sch.Fn(PortsBySwitch.Fields.Port_Name), "=", String.Empty, System.Data.DbType.String)
    End Sub

    Public Function LoadGuid(ByVal switchGUID As Guid, ByVal portName As String) As Guid
        m_dbCommand.Parameters(0).Value = switchGUID
        m_dbCommand.Parameters(1).Value = portName
        Return ObjectToGuid(Me.DAOManager.ExecutionManager.ExecuteScalar(m_dbCommand))
    End Function

#End Region


End Class
End Namespace
