' Finds a site's GUID from its site name with a one-parameter query on the Site table. Each
' constructor runs InitCommand to build the command once, and LoadGuid sets the name and runs the
' command as a scalar.
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.CoreBase.Root.DAOCore

Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities.GuidHelper


Namespace Helpers.DAOCore.ConfigSetSync
    Public Class SelectSiteGUID
        Inherits DataLoaderByGUID(Of Schema.Site)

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
            sqlBuilder.AddRawSQLText("SELECT " & Sch.Fn(Schema.Site.Fields.GUID, True) & " FROM " & Sch.TableName)
            sqlBuilder.AddWhereClause()
            ' String.Empty is the initial parameter value. LoadGuid overwrites parameter 0 with
            ' the site name before each run, so the site must match the Site column exactly.
            sqlBuilder.AddSQLExpression(Sch.Fn(Schema.Site.Fields.Site, False), "=", String.Empty, DbType.String)
        End Sub

        Public Function LoadGuid(ByVal siteName As String) As Guid
            m_dbCommand.Parameters(0).Value = siteName
            Return ObjectToGuid(Me.DAOManager.ExecutionManager.ExecuteScalar(m_dbCommand))
        End Function

#End Region

    End Class
End Namespace
