' Specializes the CS2100 switch report parser so that reserving numbers runs one update on the
' number plan listing table for each reported configured set. A small command class builds that
' update once, records the index of its WHERE parameter, and re-runs the same command with a new
' value for each row.
Imports Unique.Utilities.Search
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema
Imports Unique.Framework.ExecutionContext.ExecutionContext
Imports Unique.DTO.Utility.CairsUtility
Imports Unique.CAIRS.Common.SwitchReportImport
Imports Unique.CAIRS.Common

Namespace SwitchReportParser
Public Class CS2100
    Inherits Unique.CAIRS.Common.Helpers.SwitchSync.Parser.CS2100

    Protected Overrides Sub ReserveNumberPlanListings(ByVal markAsReservedTable As System.Data.DataTable)
        ' An empty table skips creating the command.
        If markAsReservedTable.Rows.Count > 0 Then
            ' Reserve these numbers in the NPA-NXX listing table
            Using updateListingsCmd As New CS2100UpdateNumberPlanListingAsReserved
                Dim configuredSet As String
                For Each dr As DataRow In markAsReservedTable.Rows
                    ' The column name is the DN member of the ConfiguredSet enum, turned into text
                    ' by ToString.
                    configuredSet = dr(Schema.Utility.SwitchReportFields.CS2100.ConfiguredSet.DN.ToString()).ToString()

                    updateListingsCmd.UpdateNumberType(configuredSet)
                Next
            End Using
        End If
    End Sub
End Class

Public Class CS2100UpdateNumberPlanListingAsReserved
    Inherits Unique.CoreBase.Root.DAOCore.DAODataCommand.BaseSchemaCommand(Of Unique.CAIRS.Common.Schema.NumberPlanListing)

    Private m_posDir As Integer

    Sub New()
        Me.InitCommand()
    End Sub

    Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As Unique.CoreBase.Root.DAOCore.ICommandBuilder)
        sqlBuilder.AddUpdateClause()
        sqlBuilder.AddRawSQLText(Me.Sch.TableName)

        sqlBuilder.AddSetClause()
        sqlBuilder.AddSQLExpression(Me.Sch.Fn(Common.Schema.NumberPlanListing.Fields.CS2100_Assoc_Data), "=",
                                    2, DbType.Int32)
        sqlBuilder.AddWhereClause()
        ' The Value returned by AddSQLExpression is kept as the parameter index, so
        ' UpdateNumberType can replace the empty-string value before each run.
        m_posDir = sqlBuilder.AddSQLExpression(Me.Sch.Fn(Common.Schema.NumberPlanListing.Fields.CAIR_Flag), "=", String.Empty, DbType.String).Value
    End Sub

    Public Sub UpdateNumberType(ByVal dn As String)
        ' Each call rebinds the one parameter compared with CAIR_Flag to the given DN, then
        ' executes the same command.
        Me.m_dbCommand.Parameters(m_posDir).Value = dn
        Me.DAOManager.ExecutionManager.ExecuteNonQuery(Me.m_dbCommand)
    End Sub

End Class

End Namespace
