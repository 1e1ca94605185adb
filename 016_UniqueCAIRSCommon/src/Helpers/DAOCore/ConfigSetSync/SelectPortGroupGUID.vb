' Finds the port group GUID for a port identified by switch GUID and port name. It uses the same
' PortsBySwitch view and filter as the port lookup but selects PortGroupGUID instead. InitCommand
' builds the command once in each constructor, and LoadGuid only sets the parameters and runs it
' as a scalar.
Imports Unique.Utilities.GuidHelper
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View

Namespace Helpers.DAOCore.ConfigSetSync
Public Class SelectPortGroupGUID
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
        sqlBuilder.AddRawSQLText("SELECT " & Sch.Fn(PortsBySwitch.Fields.PortGroupGUID) & " FROM " & Sch.ViewName)
        sqlBuilder.AddWhereClause()
        ' LoadGuid puts the switch GUID in parameter 0 and the port name in parameter 1, so keep
        ' these expressions in this order.
        sqlBuilder.AddSQLExpression(Sch.Fn(PortsBySwitch.Fields.SwitchGUID), "=", Guid.Empty, System.Data.DbType.Guid)
        sqlBuilder.AddRawSQLText(" AND ")
        sqlBuilder.AddSQLExpression(Me.Sch.Fn(PortsBySwitch.Fields.Port_Name), "=", String.Empty, System.Data.DbType.String)
    End Sub

    Public Function LoadGuid(ByVal switchGUID As Guid, ByVal portName As String) As Guid
        m_dbCommand.Parameters(0).Value = switchGUID
        m_dbCommand.Parameters(1).Value = portName
        ' ObjectToGuid converts the single value that ExecuteScalar returns.
        Return ObjectToGuid(Me.DAOManager.ExecutionManager.ExecuteScalar(m_dbCommand))
    End Function

#End Region


End Class
End Namespace
