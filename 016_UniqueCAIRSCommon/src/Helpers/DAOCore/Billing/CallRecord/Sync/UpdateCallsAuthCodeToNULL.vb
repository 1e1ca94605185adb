' Clears blank authorization codes by running repeated UPDATE TOP(500) statements that set
' Auth_Code to NULL on call records whose trimmed code is empty. DoUpdate creates the command,
' runs the base batch loop and logs how many rows changed. If a batch fails, it logs a partial
' count and the error message instead of throwing. Unlike the other commands here, it does no
' account lookup and does not use IsForFailedCalls.
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.CAIRS.Common.Helpers.DAOCore.Setting.System
Imports Unique.CAIRS.Common.Helpers.DAOCore.Organizational
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View

Namespace Helpers.DAOCore.Billing.CallRecord.Sync
    Friend Class UpdateCallsAuthCodeToNULL
        Inherits UpdateCallsBase

        Public Shared Sub DoUpdate(ByVal props As CallUpdateProperties)
            Using proc = New UpdateCallsAuthCodeToNULL(props)
                Try
                    proc.UpdateCalls()
                    proc.Properties.UpdateProgressMessage(proc.GetProcessName() & " process updated " & proc.Properties.TotalUpdated & " records.", DTO.Table.ServiceManagerLogging.NotificationLevel.Standard)
                Catch ex As Exception
                    ' The exception is handled here. TotalUpdated still holds the rows from
                    ' batches that finished before the failure.
                    proc.Properties.UpdateProgressMessage(proc.GetProcessName() & " did not update all records.  " & proc.Properties.TotalUpdated & " records were updated before the following error occurred:  " & ex.Message & ".  This could be due to a locking conflict in the database.")
                End Try
            End Using
        End Sub

        Private Sub New(ByVal props As CallUpdateProperties)
            MyBase.New(props)
        End Sub

        Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As ICommandBuilder)
            With sqlBuilder
                .AddUpdateClause()
                .AddTopClause(mc_BlockSize)
                .Add(Sch.TableName)
                .AddSetClause()
                .AddSQLExpression(Sch.Fn(Schema.CallRecord.Fields.Auth_Code), "=", DBNull.Value, DbType.String)

                ' Called directly rather than through ConfigureBuilder_AddWhereClause, so this
                ' override opens the WHERE clause itself and no Extension_Updated filter is
                ' applied.
                ConfigureBuilder_AddWhereClause_AddCustomSearch(sqlBuilder)
            End With
        End Sub
        Protected Overrides Sub ConfigureBuilder_AddWhereClause_AddCustomSearch(ByVal sqlBuilder As ICommandBuilder)
            With sqlBuilder
                .AddWhereClause()
                ' After a row is set to NULL, rtrim(NULL) = '' is no longer true, so updated rows
                ' stop matching and the loop ends once a batch changes fewer than 500 rows.
                .AddRawSQLText(" rtrim(")
                .Add(Sch.Fn(Schema.CallRecord.Fields.Auth_Code))
                .AddRawSQLText(") = ''")
            End With
        End Sub

        ''' <summary>
        ''' Left empty because this command has no APPLY subquery.
        ''' </summary>
        Protected Overrides Sub ConfigureBuilder_CreateSelectFromAccount(ByVal sqlBuilder As ICommandBuilder)

        End Sub

        Protected Overrides Function GetProcessName() As String
            Return "update {space} in ""auth_code"" field to NULL"
        End Function
    End Class
End Namespace
