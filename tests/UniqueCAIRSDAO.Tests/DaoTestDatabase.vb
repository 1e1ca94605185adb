Imports System.Configuration
Imports System.Data.SqlClient
Imports Unique.Utilities

' The data layer's database is one value for the process, so the test classes run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The data layer's test database (LocalSqlServer in App.config), made afresh on the SQL Server
''' stand-in and dropped at the end; each test class creates the tables it needs.
''' </summary>
Public NotInheritable Class DaoTestDatabase
    Implements IDisposable

    Public ReadOnly ConnectionString As String
    Private ReadOnly m_server As SqlConnectionStringBuilder
    Private ReadOnly m_name As String
    Private m_created As Boolean

    Public Sub New()
        ConnectionString = ConfigurationManager.ConnectionStrings("LocalSqlServer").ConnectionString
        m_server = New SqlConnectionStringBuilder(ConnectionString) With {.InitialCatalog = "master"}
        m_name = New SqlConnectionStringBuilder(ConnectionString).InitialCatalog
        Try
            Execute(m_server.ConnectionString, "DROP DATABASE [" & m_name & "]")
        Catch ex As SqlException
            ' Not left over from an earlier run.
        End Try
        Execute(m_server.ConnectionString, "CREATE DATABASE [" & m_name & "]")
        Unique.CoreBase.Root.DAOCore.DAOSettings.OverrideConnectionString = ConnectionString
        ' The process signs in afresh on each test class's database (another class's user is gone with its database).
        Unique.Utilities.BaseClass.WinMemoryGroup.Instance().Session.RemoveFromCache("PrivilegeSessionKey")
    End Sub

    Public Shared Function Execute(ByVal connection As String, ByVal sql As String) As Object
        Using c As New SqlConnection(connection)
            c.Open()
            Return New SqlCommand(sql, c).ExecuteScalar()
        End Using
    End Function

    ''' <summary>Creates the named tables and views as the program's schema (016) describes them, once (each test of a class asks).</summary>
    Public Sub CreateTables(ParamArray names As String())
        If m_created Then Return
        m_created = True
        Dim ds As New DataSet
        Unique.CAIRS.Common.Schema.Utility.TableCreationManagement.CreateAllCAIRSTablesInDataset(ds, Nothing, Nothing)
        For Each name As String In names
            If Not ds.Tables.Contains(name) Then
                Dim view = DirectCast(Unique.CAIRS.Common.Schema.Utility.TableCreationManagement.GetDataDefinitionObjectByName(name), Unique.CAIRS.Common.Schema.IClsDatabaseView)
                Execute(ConnectionString, "CREATE VIEW [" & name & "] AS " & view.CreateViewSelectQueryText(DBField.EnumDBType.SQLServer))
                Continue For
            End If
            Dim fields As DBFieldCollection = Unique.CAIRS.Common.Schema.Utility.TableCreationManagement.GetDataDefinitionObjectByName(ds.Tables(name).TableName).DataFields
            Dim columns As New List(Of String)
            For Each c As DataColumn In ds.Tables(name).Columns
                columns.Add("[" & c.ColumnName & "] " & SqlType(c) & SqlDefault(c, fields))
            Next
            Dim key = ds.Tables(name).PrimaryKey.Select(Function(c) "[" & c.ColumnName & "]").ToList
            If key.Count = 0 AndAlso ds.Tables(name).Columns.Contains("GUID") Then key.Add("[GUID]")
            If key.Count > 0 Then columns.Add("PRIMARY KEY (" & String.Join(", ", key) & ")")
            Execute(ConnectionString, "CREATE TABLE [" & name & "] (" & String.Join(", ", columns) & ")")
        Next
    End Sub

    ''' <summary>A table's name; for a view, the tables and views it reads (their own sources first), then the view: in the order CreateTables takes them.</summary>
    Public Shared Function WithSources(name As String) As IEnumerable(Of String)
        Dim view = TryCast(Unique.CAIRS.Common.Schema.Utility.TableCreationManagement.GetDataDefinitionObjectByName(name), Unique.CAIRS.Common.Schema.IClsDatabaseView)
        If view Is Nothing Then Return {name}
        Return System.Text.RegularExpressions.Regex.Matches(view.CreateViewSelectQueryText(DBField.EnumDBType.SQLServer), "(?:FROM|JOIN)\s+(\w+)").Cast(Of System.Text.RegularExpressions.Match).
            Select(Function(m) m.Groups(1).Value).Distinct.SelectMany(AddressOf WithSources).Concat({name}).Distinct
    End Function

    ''' <summary>The column's default as the creator writes it (DbFieldDefault), for the columns an insert leaves out.</summary>
    Private Shared Function SqlDefault(c As DataColumn, fields As DBFieldCollection) As String
        Dim field As DBField = fields.Cast(Of DBField).FirstOrDefault(Function(f) String.Equals(f.NameInView, c.ColumnName, StringComparison.OrdinalIgnoreCase))
        If field Is Nothing Then Return String.Empty
        Select Case field.FieldDefaultValue
            Case DbFieldDefault.NumberZero : Return " DEFAULT 0"
            Case DbFieldDefault.NumberOne : Return " DEFAULT 1"
            Case DbFieldDefault.NumberOneHundred : Return " DEFAULT 100"
            Case DbFieldDefault.MinusOne : Return " DEFAULT -1"
            Case DbFieldDefault.NEWGUID : Return If(c.DataType Is GetType(Guid), " DEFAULT NEWID()", "")
        End Select
        Return String.Empty
    End Function

    Private Shared Function SqlType(c As DataColumn) As String
        Select Case Type.GetTypeCode(c.DataType)
            Case TypeCode.String : Return If(c.MaxLength > 0 AndAlso c.MaxLength <= 4000, "nvarchar(" & c.MaxLength & ")", "nvarchar(max)")
            Case TypeCode.Boolean : Return "bit"
            Case TypeCode.Byte : Return "tinyint"
            Case TypeCode.Int16 : Return "smallint"
            Case TypeCode.Int32 : Return "int"
            Case TypeCode.Int64 : Return "bigint"
            Case TypeCode.Decimal, TypeCode.Double, TypeCode.Single : Return "decimal(19,4)"
            Case TypeCode.DateTime : Return "datetime"
        End Select
        Return If(c.DataType Is GetType(Guid), "uniqueidentifier", "varbinary(max)")
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Unique.CoreBase.Root.DAOCore.DAOSettings.OverrideConnectionString = Nothing
        SqlConnection.ClearAllPools()
        Execute(m_server.ConnectionString, "DROP DATABASE [" & m_name & "]")
    End Sub
End Class
