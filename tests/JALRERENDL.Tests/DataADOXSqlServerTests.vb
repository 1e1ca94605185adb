Imports System.Data
Imports System.Data.SqlClient
Imports JALREREN.DL
Imports Unique.CAIRS.Common.Schema

Public Class DataADOXSqlServerTests

    ' The SQL Server stand-in (stubs/SqlServer, started by .ci/run) on 127.0.0.1.
    Private Const Server As String = "Server=127.0.0.1,1433;User ID=sa;Password=StandIn_1;Encrypt=false;"
    Private Const DbName As String = "dbc_find_changes_test"

    <Fact>
    Public Sub FindDatabaseChangesReportsATableAndAViewThatTheSchemaLacks()
        Using master As New SqlConnection(Server & "Database=master")
            master.Open()
            Try
                Execute(master, "DROP DATABASE " & DbName)
            Catch ex As SqlException
            End Try
            Execute(master, "CREATE DATABASE " & DbName)
        End Using

        Using cn As New SqlConnection(Server & "Database=" & DbName)
            cn.Open()
            Execute(cn, "CREATE TABLE OldTable (ID int NOT NULL)")
            Execute(cn, "CREATE VIEW vw_OldView AS SELECT ID FROM OldTable")

            Dim info As New DataADOXSqlServer.PassSchemaInfo With {.DsToCreate = New DataSet, .LstViewNames = New List(Of String)}
            Dim changes As DataTable = New DataADOXSqlServer().FindDatabaseChanges(cn, info).Tables(0)

            Dim sch As New DataChange
            Dim byName As New Dictionary(Of String, DataRow)(StringComparer.OrdinalIgnoreCase)
            For Each row As DataRow In changes.Rows
                byName(CStr(row(sch.Fn(DataChange.Fields.Database_Table_Name)))) = row
            Next

            Assert.Equal(CInt(DataChange.Description.Extra_View_In_Database), CInt(byName("vw_OldView")(sch.Fn(DataChange.Fields.Description))))
            ' A table with no change item is reported with no action, so applying the changes leaves it.
            Assert.Equal(CInt(DataChange.SystemActions.No_Action), CInt(byName("OldTable")(sch.Fn(DataChange.Fields.System_Defined_Action))))
        End Using
    End Sub

    Private Shared Sub Execute(cn As SqlConnection, sql As String)
        Using cmd As New SqlCommand(sql, cn)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

End Class
