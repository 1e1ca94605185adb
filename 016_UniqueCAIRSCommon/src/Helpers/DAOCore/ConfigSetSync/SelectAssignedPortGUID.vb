' Finds an assigned port's GUID from its port name and primary number by running a fixed
' two-parameter query against the PortAssigned view. Each constructor calls InitCommand to build
' the command once. LoadGuid then only fills in the parameter values and runs the command as a
' scalar, so one instance can serve many lookups.
Imports Unique.Utilities.GuidHelper
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View

Namespace Helpers.DAOCore.ConfigSetSync
Public Class SelectAssignedPortGUID
    Inherits DataLoaderByGUID(Of PortAssigned)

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
        sqlBuilder.AddRawSQLText("SELECT " & Sch.Fn(PortDetail.Fields.GUID, True) & " FROM " & Sch.ViewName)
        sqlBuilder.AddWhereClause()
        sqlBuilder.AddSQLExpression(Sch.Fn(Unique.CAIRS.Common.Schema.PortDetail.Fields.Port_Name, False), "=", String.Empty, System.Data.DbType.String)
        sqlBuilder.AddRawSQLText(" AND ")
        ' The empty strings are only initial values. LoadGuid puts the port name in parameter 0
        ' and the primary number in parameter 1, so these two expressions must stay in this order.
        sqlBuilder.AddSQLExpression(Me.Sch(PortAssigned.AdditionalFields.Primary_Number), "=", String.Empty, System.Data.DbType.String)
    End Sub

    Public Function LoadGuid(ByVal portName As String, ByVal primaryNumber As String) As Guid
        m_dbCommand.Parameters(0).Value = portName
        m_dbCommand.Parameters(1).Value = primaryNumber
        Return ObjectToGuid(Me.DAOManager.ExecutionManager.ExecuteScalar(m_dbCommand))
    End Function

#End Region

End Class
End Namespace
