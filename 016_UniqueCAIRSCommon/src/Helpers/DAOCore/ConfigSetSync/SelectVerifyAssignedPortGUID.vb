' Checks whether a port GUID appears in the PortAssigned view by selecting the GUID column
' filtered on that same GUID. The constructors build the command once through InitCommand, and
' LoadGuid reuses it, setting only its single parameter.
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.Utilities.GuidHelper
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View

Namespace Helpers.DAOCore.ConfigSetSync
Public Class SelectVerifyAssignedPortGUID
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
        sqlBuilder.AddSQLExpression(Sch.Fn(PortDetail.Fields.GUID, False), "=", Guid.Empty, System.Data.DbType.Guid)
    End Sub

    ''' <summary>
    ''' When the view has a matching row, this returns the input GUID passed through ObjectToGuid.
    ''' Without a match, the result depends on how ObjectToGuid handles an empty scalar.
    ''' </summary>
    Public Function LoadGuid(ByVal portGUID As Guid) As Guid
        m_dbCommand.Parameters(0).Value = portGUID
        Return ObjectToGuid(Me.DAOManager.ExecutionManager.ExecuteScalar(m_dbCommand))
    End Function

#End Region

End Class
End Namespace
