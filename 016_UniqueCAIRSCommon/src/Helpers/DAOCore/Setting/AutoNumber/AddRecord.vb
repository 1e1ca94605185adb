' Inserts one auto-number setting row. ConfigureBuilder declares the four insert fields with
' placeholder values and database types. AddSetting then fills those parameters and runs the
' insert through the execution manager, so it depends on the builder having already created them
' in that order.
Imports Unique.CAIRS.Common.Schema.AutoNumberSchema
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports System.Data
Imports Unique.Utilities.StringManip
Imports Unique.DTO.Table

Namespace Helpers.DAOCore.Setting.AutoNumber
    Public Class AddRecord
        Inherits BaseInsertCommand(Of Schema.AutoNumberSchema)

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal e As ArgsBaseDataCommand)
            MyBase.New(e)
        End Sub

        Public Sub New(ByVal p_daoHelper As IDAOManager)
            MyBase.New(p_daoHelper)
        End Sub

        Public Sub New(ByVal p_cnx As IConnectionManager)
            MyBase.New(p_cnx)
        End Sub

        Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As IInsertCommandBuilder)
            sqlBuilder.AddField(Sch.Fn(Schema.AutoNumberSchema.Fields.GUID), Guid.Empty, DbType.Guid)
            sqlBuilder.AddField(Sch.Fn(Schema.AutoNumberSchema.Fields.Component), 0, DbType.Int32)
            sqlBuilder.AddField(Sch.Fn(Schema.AutoNumberSchema.Fields.Mask), String.Empty, DbType.String)
            sqlBuilder.AddField(Sch.Fn(Schema.AutoNumberSchema.Fields.Enabled), True, DbType.Boolean)
        End Sub


        ''' <summary>
        ''' Each call writes a fresh GUID, so even a component that is already stored gets a new
        ''' key. The fixed indices 0 to 3 follow the order of the AddField calls in
        ''' ConfigureBuilder, so moving or adding a field there shifts them.
        ''' </summary>
        Public Sub AddSetting(ByVal component As AutoNumberSchema.Component, ByVal mask As String, ByVal enabled As Boolean)
            m_dbCommand.Parameters(0).Value = Guid.NewGuid
            m_dbCommand.Parameters(1).Value = CInt(component)
            m_dbCommand.Parameters(2).Value = StringToDbObject(mask)
            m_dbCommand.Parameters(3).Value = enabled

            DAOManager.ExecutionManager.ExecuteNonQuery(m_dbCommand)
        End Sub
    End Class
End Namespace
