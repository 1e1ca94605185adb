' Runs DataADOXSqlServer against a live SQL Server. Each test drops and recreates its own database
' through master, builds objects in it and compares them with a schema DataSet.
' FindDatabaseChanges returns a DataSet whose first table has one row per difference, read through
' DataChange field names. CreateSourceDatabase builds the schema into the database and returns
' "Success". The tests share only the server connection string and the Execute helper.
Imports System.Data
Imports System.Data.SqlClient
Imports JALREREN.DL
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema

Public Class DataADOXSqlServerTests

    ' The SQL Server stand-in (stubs/SqlServer, started by .ci/run) on 127.0.0.1.
    Private Const Server As String = "Server=127.0.0.1,1433;User ID=sa;Password=StandIn_1;Encrypt=false;"
    ''' <summary>
    ''' Only the first test uses this name; the others declare their own, so each test works on a
    ''' database of its own.
    ''' </summary>
    Private Const DbName As String = "dbc_find_changes_test"

    <Fact>
    Public Sub FindDatabaseChangesReportsATableAndAViewThatTheSchemaLacks()
        Using master As New SqlConnection(Server & "Database=master")
            master.Open()
            ' On a first run the database does not exist yet, so DROP raises SqlException;
            ' ignoring it lets the CREATE that follows start from an empty database.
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

            ' An empty DataSet and an empty view-name list describe a schema with no tables or
            ' views, so the table and the view created above both count as differences.
            Dim info As New DataADOXSqlServer.PassSchemaInfo With {.DsToCreate = New DataSet, .LstViewNames = New List(Of String)}
            Dim changes As DataTable = New DataADOXSqlServer().FindDatabaseChanges(cn, info).Tables(0)

            Dim sch As New DataChange
            ' Indexes the change rows by object name, ignoring case, so each assert finds the row
            ' of one object; a later row with the same name replaces an earlier one.
            Dim byName As New Dictionary(Of String, DataRow)(StringComparer.OrdinalIgnoreCase)
            For Each row As DataRow In changes.Rows
                byName(CStr(row(sch.Fn(DataChange.Fields.Database_Table_Name)))) = row
            Next

            Assert.Equal(CInt(DataChange.Description.Extra_View_In_Database), CInt(byName("vw_OldView")(sch.Fn(DataChange.Fields.Description))))
            ' A table with no change item is reported with no action, so applying the changes leaves it.
            Assert.Equal(CInt(DataChange.SystemActions.No_Action), CInt(byName("OldTable")(sch.Fn(DataChange.Fields.System_Defined_Action))))
        End Using
    End Sub

    <Fact>
    Public Sub ARequiredColumnThatTheSchemaMakesOptionalIsReportedWithItsDatabaseType()
        Const Db As String = "dbc_optional_column_test"
        Using master As New SqlConnection(Server & "Database=master")
            master.Open()
            Try
                Execute(master, "DROP DATABASE " & Db)
            Catch ex As SqlException
            End Try
            Execute(master, "CREATE DATABASE " & Db)
        End Using

        Using cn As New SqlConnection(Server & "Database=" & Db)
            cn.Open()
            Execute(cn, "CREATE TABLE OptCol (Num int NOT NULL)")

            Dim ds As New DataSet
            ' A DataColumn allows DBNull by default, while the database column is NOT NULL, so the
            ' comparison finds a required column that the schema makes optional.
            ds.Tables.Add("OptCol").Columns.Add("Num", GetType(Integer))
            Dim info As New DataADOXSqlServer.PassSchemaInfo With {.DsToCreate = ds, .LstViewNames = New List(Of String)}
            Dim changes As DataTable = New DataADOXSqlServer().FindDatabaseChanges(cn, info).Tables(0)

            Dim sch As New DataChange
            ' Single fails the test unless OptCol has exactly one change row.
            Dim row As DataRow = changes.Select(sch.Fn(DataChange.Fields.Database_Table_Name) & " = 'OptCol'").Single()
            Assert.Equal(CInt(DataChange.Description.Data_Field_Should_Be_Optional), CInt(row(sch.Fn(DataChange.Fields.Description))))
            ' SQL_Type describes the database column and Schema_Type the DataSet column; both
            ' report the .NET type name Int32.
            Assert.Equal("Int32", CStr(row(sch.Fn(DataChange.Fields.SQL_Type))))
            Assert.Equal("Int32", CStr(row(sch.Fn(DataChange.Fields.Schema_Type))))
        End Using
    End Sub

    <Fact>
    Public Sub AnUpdateThatRemakesAnIndexInItsFileGroupAddsBackTheForeignKeysItDropped()
        Const Db As String = "dbc_fk_rebuild_test"
        Using master As New SqlConnection(Server & "Database=master")
            master.Open()
            Try
                Execute(master, "DROP DATABASE " & Db)
            Catch ex As SqlException
            End Try
            Execute(master, "CREATE DATABASE " & Db)
        End Using
        ' Parent's nonclustered key is in Billing and the table and its index elsewhere: each update finds the index
        ' out of Billing, drops the foreign keys that refer to Parent to remake it, and must add them back.
        Dim ds As New DataSet
        Dim parent As DataTable = ds.Tables.Add("Parent")
        parent.Columns.Add("GUID", GetType(Guid))
        parent.Columns.Add("Code", GetType(Integer))
        Dim key As New ADOMod.BuildConstraintArgs With {.Table = parent, .ClusteringOption = ADOMod.ClusterType.NonClustered, .FileGroup = "Billing"}
        key.SetFieldsToIndex({"GUID"})
        ADOMod.CreateUNIQUEConstraint(key)
        ADOMod.CreateIndexNonUnique(parent, "Code")
        Dim child As DataTable = ds.Tables.Add("Child")
        child.Columns.Add("ParentGUID", GetType(Guid))
        ' This foreign key refers to Parent's GUID and is the one the index rebuild drops.
        child.Constraints.Add(New ForeignKeyConstraint("FK_Child_Parent_ParentGUID", parent.Columns("GUID"), child.Columns("ParentGUID")))

        Using cn As New SqlConnection(Server & "Database=" & Db)
            cn.Open()
            ' The Billing filegroup must exist before CreateSourceDatabase can place Parent's key
            ' in it.
            Execute(cn, "ALTER DATABASE " & Db & " ADD FILEGROUP Billing")
            ' The first run creates the database objects and the second updates them, which
            ' remakes the index. After each run exactly one foreign key must exist, so it is
            ' neither lost nor added twice.
            For run As Integer = 1 To 2
                Assert.Equal("Success", New DataADOXSqlServer().CreateSourceDatabase(cn, ds, Server & "Database=" & Db))
                Using cmd As New SqlCommand("SELECT count(*) FROM INFORMATION_SCHEMA.TABLE_CONSTRAINTS WHERE CONSTRAINT_TYPE = 'FOREIGN KEY'", cn)
                    Assert.Equal(1, CInt(cmd.ExecuteScalar()))
                End Using
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Runs a statement that returns no rows on the open connection; a failing statement raises
    ''' SqlException.
    ''' </summary>
    Private Shared Sub Execute(cn As SqlConnection, sql As String)
        Using cmd As New SqlCommand(sql, cn)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

End Class
