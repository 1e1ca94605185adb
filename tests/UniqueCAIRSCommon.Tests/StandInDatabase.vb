Imports System.Data.SqlClient
Imports Unique.CoreBase.Root.DAOCore

' DAOSettings.OverrideConnectionString is one value for the process, so the test classes run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' A fresh database on the SQL Server stand-in (stubs/SqlServer), dropped at the end; each test
''' class creates its tables in it.
''' </summary>
Public NotInheritable Class StandInDatabase
    Implements IDisposable

    Private Const Server As String = "Server=127.0.0.1,1433;User ID=sa;Password=StandIn_1;Encrypt=false"
    Private ReadOnly m_name As String = "CommonTest" & Guid.NewGuid().ToString("N").Substring(0, 8)

    Public Sub New()
        Execute(Server, "CREATE DATABASE [" & m_name & "]")
        ConnectionString = New SqlConnectionStringBuilder(Server) With {.InitialCatalog = m_name}.ConnectionString
    End Sub

    Public ReadOnly Property ConnectionString As String

    Public Shared Function Execute(ByVal connection As String, ByVal sql As String) As Object
        Using c As New SqlConnection(connection)
            c.Open()
            Return New SqlCommand(sql, c).ExecuteScalar()
        End Using
    End Function

    ''' <summary>Creates the view from its class's SQL Server text, under its own name.</summary>
    Public Sub CreateView(ByVal view As Unique.CAIRS.Common.Schema.IClsDatabaseView)
        Execute(ConnectionString, "CREATE VIEW " & view.ViewName & " AS " & view.CreateViewSelectQueryText(Unique.Utilities.DBField.EnumDBType.SQLServer))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        DAOSettings.OverrideConnectionString = Nothing
        SqlConnection.ClearAllPools()
        Execute(Server, "DROP DATABASE [" & m_name & "]")
    End Sub
End Class
