' Returns a port's Channel value from the port's GUID, using a one-parameter query that
' InitCommand builds in the constructors and LoadGuid reuses.
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.Utilities.GuidHelper
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CAIRS.Common.Schema


Namespace Helpers.DAOCore.ConfigSetSync
Public Class SelectChannelByPortGUID
    Inherits DataLoaderByGUID(Of PortDetail)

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
        sqlBuilder.AddRawSQLText("SELECT " & Sch.Fn(Unique.CAIRS.Common.Schema.PortDetail.Fields.Channel, True) & " FROM " & Sch.TableName)
        sqlBuilder.AddWhereClause()
        ' Guid.Empty is only the initial parameter value; LoadGuid overwrites parameter 0 with the
        ' port GUID before each run.
        sqlBuilder.AddSQLExpression(Sch.Fn(Unique.CAIRS.Common.Schema.PortDetail.Fields.GUID, False), "=", Guid.Empty, System.Data.DbType.Guid)
    End Sub

    Public Function LoadGuid(ByVal portGUID As Guid) As String
        m_dbCommand.Parameters(0).Value = portGUID
        ' CStr converts the scalar result, so the caller gets the channel as text, not a GUID,
        ' despite the method's name.
        Return CStr(Me.DAOManager.ExecutionManager.ExecuteScalar(m_dbCommand))
    End Function

#End Region


End Class
End Namespace
