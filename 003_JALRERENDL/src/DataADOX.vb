' Brings an existing OLE DB database up to the structure described by a target DataSet by issuing
' Jet-style SQL DDL on an open connection. CreateSourceDatabase first copies into a scratch
' DataSet the column schema of every target table that already exists, plus those target
' constraints the provider reports as present. It then adds what is absent: whole tables, missing
' columns of existing tables, unique and primary-key constraints, and finally foreign keys. Each
' statement is built in a StringBuilder and executed at once. A failure stops the run with an
' exception that wraps the provider error, and statements already executed stay applied.
Option Strict On
Option Explicit On

Imports Unique.Utilities
Imports Unique.Utilities.ADOMod

''' <summary>
''' Used to create a database with source pulled from another db or by structure file (DataSet)
''' </summary>
Public Class UCDataADOX
#Region "Shared Constants"
    ''' <summary>
    ''' Holds an index's name, its owning table and its kind; ToString returns Name so an instance
    ''' shows by name wherever it is displayed as text.
    ''' </summary>
    Public Class IndexInfo
        Public Name As String
        Public TableName As String
        Public IndexType As EnumIndexType

        Enum EnumIndexType
            Constraint
            Index
            Foreign_Key
            Primary_Key
        End Enum

        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class
#End Region

End Class

Friend Class DataADOXMsAccess
    Inherits UCDataADOXCreator

#Region "Sql Routines"
    ''' <summary>
    ''' The order is required: the existing schema must be in DsSource before the missing-schema
    ''' pass compares against it. DsSource is a fresh scratch DataSet and only serves that
    ''' comparison.
    ''' </summary>
    Sub CreateSourceDatabase(ByVal CnOledb As OleDb.OleDbConnection, ByVal DsToCreate As DataSet)
        Dim DsSource As DataSet = New DataSet
        SQLLoadExistingSchema(CnOledb, DsSource, DsToCreate)
        SQLAddMissingSchemaToSource(CnOledb, DsSource, DsToCreate)
    End Sub

    ''' <summary>
    ''' Tables and columns are added before constraints, because constraint DDL names columns that
    ''' must already exist in the database.
    ''' </summary>
    Private Sub SQLAddMissingSchemaToSource(ByVal CnOledb As OleDb.OleDbConnection, ByVal DsSource As DataSet, ByVal DsToCreate As DataSet)

        SQLAddMissingSchemaToSource_AddMissingTables(CnOledb, DsToCreate, DsSource)
        SQLAddMissingSchemaToSource_AddMissingConstraints(CnOledb, DsToCreate, DsSource)
    End Sub

    ''' <summary>
    ''' Two passes: every missing unique or primary-key constraint in every table is created before
    ''' any foreign key, since a foreign key's REFERENCES target needs its key in place. A
    ''' constraint counts as missing when DsSource lacks its table or that table has no constraint
    ''' of the same name; constraints of any other type are ignored.
    ''' </summary>
    Private Sub SQLAddMissingSchemaToSource_AddMissingConstraints(ByVal CnOledb As OleDb.OleDbConnection, ByVal DsToCreate As DataSet, ByVal DsSource As DataSet)
        Dim Dt As DataTable
        Dim Cnst As Constraint

        For Each Dt In DsToCreate.Tables
            For Each Cnst In Dt.Constraints
                If Not DsSource.Tables.Contains(Dt.TableName) OrElse Not DsSource.Tables(Dt.TableName).Constraints.Contains(Cnst.ConstraintName) Then
                    If TypeOf Cnst Is UniqueConstraint Then
                        SQLAddMissingUniqueConstraintToSource(CnOledb, CType(Cnst, UniqueConstraint))
                    End If
                End If

            Next
        Next
        For Each Dt In DsToCreate.Tables
            For Each Cnst In Dt.Constraints
                If Not DsSource.Tables.Contains(Dt.TableName) OrElse Not DsSource.Tables(Dt.TableName).Constraints.Contains(Cnst.ConstraintName) Then
                    If TypeOf Cnst Is ForeignKeyConstraint Then
                        SQLAddMissingForeignConstraintToSource(CnOledb, CType(Cnst, ForeignKeyConstraint))
                    End If
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Matches columns by name only, so a column that exists with a different type, length or
    ''' nullability is left unchanged.
    ''' </summary>
    Private Sub SQLAddMissingSchemaToSource_AddMissingFields(ByVal CnOledb As OleDb.OleDbConnection, ByVal DtToCreate As DataTable, ByVal DtSource As DataTable)
        Dim Dcol As DataColumn
        For Each Dcol In DtToCreate.Columns
            If Not DtSource.Columns.Contains(Dcol.ColumnName) Then
                SQLAddMissingSchemaToSource_AddMissingFields_AddField(CnOledb, Dcol)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Runs ALTER TABLE &lt;table&gt; ADD &lt;definition&gt; for one column; on failure it rethrows
    ''' with the table name and full SQL, keeping the provider error as the inner exception.
    ''' </summary>
    Private Sub SQLAddMissingSchemaToSource_AddMissingFields_AddField(ByVal CnOledb As OleDb.OleDbConnection, ByVal DcolAdd As DataColumn)
        Dim Sql As New Text.StringBuilder(256)

        If DcolAdd.Table.TableName = "CAIRS_NNXDialPlan" Then
            Dim S As String
            S = DcolAdd.ColumnName
            S = S

        End If

        Sql.Append("ALTER TABLE ")
        Sql.Append(DcolAdd.Table.TableName)
        Sql.Append(" ADD ")
        Sql.Append(SQLFldDefinition(CnOledb:=CnOledb, dcNew:=DcolAdd))
        Dim Cmd As New OleDb.OleDbCommand(Sql.ToString, CnOledb)
        Try
            Cmd.ExecuteNonQuery()
        Catch Ex As Exception
            Throw New Exception("SQLAddMissingSchemaToSource_AddMissingFields_AddField:" & vbNewLine & "Table: " & DcolAdd.Table.TableName & vbNewLine & "SQL: " & Sql.ToString & vbNewLine, Ex)
        End Try
    End Sub

    ''' <summary>
    ''' Tables absent from DsSource are created whole with all their columns, and tables already
    ''' present get only the columns they lack.
    ''' </summary>
    Private Sub SQLAddMissingSchemaToSource_AddMissingTables(ByVal CnOledb As OleDb.OleDbConnection, ByVal DsToCreate As DataSet, ByVal DsSource As DataSet)
        Dim Dt As DataTable
        For Each Dt In DsToCreate.Tables
            If Not DsSource.Tables.Contains(Dt.TableName) Then
                SQLAddMissingTableToSource(CnOledb, Dt)
            Else
                SQLAddMissingSchemaToSource_AddMissingFields(CnOledb, Dt, DsSource.Tables(Dt.TableName))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Builds CREATE TABLE &lt;name&gt; (&lt;def&gt;, &lt;def&gt;, ...) from every column, using
    ''' SQLFldDefinition for each entry.
    ''' </summary>
    Private Sub SQLAddMissingTableToSource(ByVal CnOledb As OleDb.OleDbConnection, ByVal Dt As DataTable)
        Dim Sql As New Text.StringBuilder(1024)
        Sql.Append("CREATE TABLE ")
        Sql.Append(Dt.TableName)
        Sql.Append(" (")
        Dim DCol As DataColumn
        For Each DCol In Dt.Columns
            ' A separator goes before every column except the first, detected by the builder still
            ' ending in "(": columns A and B give "(A ..., B ...)".
            If Sql(Sql.Length - 1) <> "(" Then Sql.Append(", ")
            Sql.Append(SQLFldDefinition(CnOledb, DCol))
        Next
        Sql.Append(")")
        Dim Cmd As New OleDb.OleDbCommand(Sql.ToString, CnOledb)
        Try
            Cmd.ExecuteNonQuery()
        Catch Ex As Exception
            Throw New Exception("Error in SQLAddMissingTableToSource: " & vbNewLine & "Table: " & Dt.TableName & vbNewLine & "SQL: " & Sql.ToString & vbNewLine, Ex)
        End Try
    End Sub

    ''' <summary>
    ''' Chooses the DDL from two extended properties that each default to True when absent.
    ''' AllowDuplicates False gives CREATE UNIQUE INDEX; otherwise AllowDBNNull False gives CREATE
    ''' UNIQUE INDEX with IGNORE NULL; otherwise ALTER TABLE ADD CONSTRAINT with PRIMARY KEY or
    ''' UNIQUE according to IsPrimaryKey. Example: AllowDuplicates missing and AllowDBNNull "False"
    ''' yields CREATE UNIQUE INDEX &lt;name&gt; ON &lt;table&gt; (&lt;cols&gt;) WITH IGNORE NULL.
    ''' </summary>
    Private Sub SQLAddMissingUniqueConstraintToSource(ByVal CnOledb As OleDb.OleDbConnection, ByVal CnsUnique As UniqueConstraint)
        Dim Sql As New Text.StringBuilder(1024)
        Dim DCol As DataColumn
        Dim Allowduplicates As Boolean = True
        Dim AllowDBNNull As Boolean = True
        ' CBool converts a stored Boolean or a string such as "True"; a value it cannot convert
        ' throws before any SQL runs.
        If CnsUnique.ExtendedProperties.Contains(EnumIndexExtendedProperties.AllowDuplicates.ToString) Then Allowduplicates = CBool(CnsUnique.ExtendedProperties(EnumIndexExtendedProperties.AllowDuplicates.ToString))
        If CnsUnique.ExtendedProperties.Contains(EnumIndexExtendedProperties.AllowDBNNull.ToString) Then AllowDBNNull = CBool(CnsUnique.ExtendedProperties(EnumIndexExtendedProperties.AllowDBNNull.ToString))
        If Not Allowduplicates Then
            Sql.Append("CREATE UNIQUE INDEX ")
            Sql.Append(SQLFn(CnsUnique.ConstraintName, "", True))
            Sql.Append(" ON ")
            Sql.Append(CnsUnique.Table.TableName)


        ElseIf Not AllowDBNNull Then

            Sql.Append("CREATE UNIQUE INDEX ")
            Sql.Append(SQLFn(CnsUnique.ConstraintName, "", True))
            Sql.Append(" ON ")
            Sql.Append(CnsUnique.Table.TableName)

        Else

            If CnsUnique.IsPrimaryKey Then
                Sql.Append("ALTER TABLE ")
                Sql.Append(CnsUnique.Table.TableName)
                Sql.Append(" ADD CONSTRAINT ")
                Sql.Append(SQLFn(CnsUnique.ConstraintName, "", True))
                Sql.Append(" PRIMARY KEY ")
            Else
                Sql.Append("ALTER TABLE ")
                Sql.Append(CnsUnique.Table.TableName)
                Sql.Append(" ADD CONSTRAINT ")
                Sql.Append(SQLFn(CnsUnique.ConstraintName, "", True))
                Sql.Append(" UNIQUE ")
            End If


        End If

        ' All three branches share this column list, so each statement ends in the same
        ' parenthesised, comma-separated set of columns.
        Sql.Append(" (")
        For Each DCol In CnsUnique.Columns
            If Sql(Sql.Length - 1) <> "(" Then Sql.Append(", ")
            Sql.Append(SQLFn(DCol.ColumnName, "", True))
        Next
        Sql.Append(")")
        ' This holds exactly when the AllowDBNNull branch was taken, so IGNORE NULL is only
        ' added to that statement.
        If Allowduplicates And Not AllowDBNNull Then
            Sql.Append(" WITH IGNORE NULL")
        End If
        Dim Cmd As New OleDb.OleDbCommand(Sql.ToString, CnOledb)
        Try
            Cmd.ExecuteNonQuery()
        Catch Ex As Exception
            Throw New Exception("Error in SQLAddMissingUniqueConstraintToSource: " & vbNewLine & "Table: " & CnsUnique.Table.TableName & vbNewLine & "SQL: " & Sql.ToString & vbNewLine, Ex)
        End Try
    End Sub

    ''' <summary>
    ''' Emits ALTER TABLE &lt;child&gt; ADD CONSTRAINT &lt;name&gt; FOREIGN KEY (c1,c2) REFERENCES
    ''' &lt;parent&gt; (p1,p2); column i of the first list pairs with column i of the second. Unlike
    ''' the other builders, its error message carries the constraint and both table names rather
    ''' than the SQL.
    ''' </summary>
    Private Sub SQLAddMissingForeignConstraintToSource(ByVal CnOledb As OleDb.OleDbConnection, ByVal CnsForeign As ForeignKeyConstraint)
        Dim Sql As New Text.StringBuilder(1024)
        Sql.Append("ALTER TABLE ")
        Sql.Append(CnsForeign.Table.TableName)
        Sql.Append(" ADD CONSTRAINT ")


        Sql.Append(SQLFn(CnsForeign.ConstraintName, "", True))

        Sql.Append(" FOREIGN KEY ")
        Sql.Append(" (")
        For I As Integer = 0 To CnsForeign.Columns.Length - 1
            Dim Dcol As DataColumn = CnsForeign.Columns(I)
            If Sql(Sql.Length - 1) <> "(" Then Sql.Append(",")
            Sql.Append(SQLFn(Dcol.ColumnName, "", True))
        Next
        Sql.Append(")")
        Sql.Append(" REFERENCES ")
        Sql.Append(CnsForeign.RelatedTable.TableName)
        Sql.Append(" (")
        For I As Integer = 0 To CnsForeign.Columns.Length - 1
            Dim DCol As DataColumn = CnsForeign.RelatedColumns(I)
            If Sql(Sql.Length - 1) <> "(" Then Sql.Append(",")
            Sql.Append(SQLFn(DCol.ColumnName, "", True))
        Next
        Sql.Append(")")

        Dim Cmd As New OleDb.OleDbCommand(Sql.ToString, CnOledb)
        Try
            Cmd.ExecuteNonQuery()
        Catch Ex As Exception
            Throw New Exception("Failed to add new foreign key constraint, " & CnsForeign.ConstraintName & " for table, " & CnsForeign.Table.TableName _
             & ", related table, " & CnsForeign.RelatedTable.TableName, Ex)
        End Try
    End Sub


    ''' <summary>
    ''' For each target table, the provider's Tables schema rowset is queried with restrictions
    ''' catalog, schema, table name and type "TABLE" to test whether a base table of that name
    ''' exists. If it does, FillSchema adds its column structure to DsSource, and its constraints
    ''' are cleared so that only database-confirmed target constraints are put back later.
    ''' </summary>
    Private Sub SQLLoadExistingSchema(ByVal CnOledb As OleDb.OleDbConnection, ByVal DsSource As DataSet, ByVal DsToCreate As DataSet)
        Dim Cmd As New OleDb.OleDbCommand
        Dim DtSource As DataTable
        Dim DtToCreate As DataTable
        Dim Tables As New Collection

        Cmd.Connection = CnOledb
        Dim DaTest As New OleDb.OleDbDataAdapter(Cmd)
        For Each DtToCreate In DsToCreate.Tables
            DtSource = CnOledb.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, DtToCreate.TableName, "TABLE"})
            If DtSource.Rows.Count > 0 Then
                ' The adapter holds this same command object, so changing its text points the next
                ' FillSchema at the current table.
                Cmd.CommandText = "SELECT * FROM " & DtToCreate.TableName
                DaTest.FillSchema(DsSource, SchemaType.Source)
                ' The table just added by FillSchema is the last one in the collection, and
                ' renaming it to the target name lets later lookups by name find it.
                DtSource = DsSource.Tables(DsSource.Tables.Count - 1)
                DtSource.TableName = DtToCreate.TableName
                DtSource.Constraints.Clear()
                Tables.Add(DtToCreate, DtToCreate.TableName)
            End If
        Next

        ' Constraints are loaded only after every existing table is in DsSource, because
        ' rebuilding a foreign key needs its related table already present there.
        For Each DtToCreate In Tables
            DtSource = DsSource.Tables(DtToCreate.TableName)

            SQLLoadExistingSchema_LoadConstraints(CnOledb, DtSource, DtToCreate, DsSource)
        Next
    End Sub

    ''' <summary>
    ''' Unique constraints are looked up in the Indexes rowset by index name and table name, and all
    ''' others in Table_Constraints by constraint name and table name. When the provider returns a
    ''' row, an equivalent constraint is rebuilt on DtSource so the later comparison treats it as
    ''' present. A constraint that is neither unique nor a foreign key is never added.
    ''' </summary>
    Private Sub SQLLoadExistingSchema_LoadConstraints(ByVal CnOledb As OleDb.OleDbConnection, ByVal DtSource As DataTable, ByVal DtToCreate As DataTable, ByVal DsSource As DataSet)
        ' Clearing first stops Constraints.Add from meeting a constraint of the same name, which
        ' it would reject.
        If DtSource.Constraints.Count > 0 Then DtSource.Constraints.Clear()

        Dim Cnst As Constraint
        Dim DtCnst As DataTable
        For Each Cnst In DtToCreate.Constraints
            If TypeOf Cnst Is UniqueConstraint Then
                DtCnst = CnOledb.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Indexes, New Object() {Nothing, Nothing, Cnst.ConstraintName, Nothing, DtSource.TableName})
            Else
                DtCnst = CnOledb.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Table_Constraints, New Object() {Nothing, Nothing, Cnst.ConstraintName, Nothing, Nothing, DtSource.TableName})
            End If

            If DtCnst.Rows.Count > 0 Then
                If TypeOf Cnst Is UniqueConstraint Then
                    DtSource.Constraints.Add(CreateMatchingConstraint(DtSource, CType(Cnst, UniqueConstraint)))
                ElseIf TypeOf Cnst Is ForeignKeyConstraint Then
                    DtSource.Constraints.Add(CreateMatchingConstraint(DsSource, CType(Cnst, ForeignKeyConstraint)))
                End If
            End If

        Next
    End Sub

    ''' <summary>
    ''' Returns "&lt;name&gt; &lt;type&gt;" plus " NOT NULL" when the column forbids nulls. A String
    ''' with MaxLength above zero becomes TEXT(n), and any other String becomes MEMO. Example: a
    ''' String with MaxLength 50 and AllowDBNull False gives "&lt;name&gt; TEXT(50) NOT NULL". A CLR
    ''' type not in this list throws InvalidCastException, so the table or column statement is never
    ''' executed.
    ''' </summary>
    Private Function SQLFldDefinition(ByVal CnOledb As OleDb.OleDbConnection, ByVal dcNew As DataColumn) As String
        Dim Sql As New Text.StringBuilder(512)
        Sql.Append(SQLFn(dcNew.ColumnName, "", True))
        Sql.Append(Space(1))
        If dcNew.DataType Is GetType(String) Then
            If dcNew.MaxLength > 0 Then
                Sql.Append("TEXT")
                Sql.Append("(")
                Sql.Append(dcNew.MaxLength.ToString)
                Sql.Append(")")
            Else
                Sql.Append("MEMO")
            End If
        ElseIf dcNew.DataType Is GetType(System.Guid) Then
            Sql.Append("GUID")
        ElseIf dcNew.DataType Is GetType(Int64) Then
            ' Int64 and Decimal both map to DECIMAL.
            Sql.Append("DECIMAL")
        ElseIf dcNew.DataType Is GetType(Int32) Then
            Sql.Append("LONG")
        ElseIf dcNew.DataType Is GetType(Int16) Then
            Sql.Append("INTEGER")
        ElseIf dcNew.DataType Is GetType(Byte) Then
            Sql.Append("BYTE")
        ElseIf dcNew.DataType Is GetType(Boolean) Then
            Sql.Append("YESNO")
        ElseIf dcNew.DataType Is GetType(Decimal) Then
            Sql.Append("DECIMAL")
        ElseIf dcNew.DataType Is GetType(Double) Then
            Sql.Append("DOUBLE")
        ElseIf dcNew.DataType Is GetType(Single) Then
            Sql.Append("SINGLE")
        ElseIf dcNew.DataType Is GetType(Date) Then
            Sql.Append("DATETIME")
        ElseIf dcNew.DataType Is GetType(Data.SqlTypes.SqlBinary) Then
            Sql.Append("LONGBINARY")
        Else
            Throw New InvalidCastException("Data Type not available for field creation")
        End If

        Dim DefaultValue As DbFieldDefault = DbFieldDefault.None


        If dcNew.ExtendedProperties.Contains(ColumnDefaultConstraintProperties.DefaultValueCode.ToString) Then
            DefaultValue = CType(CInt(dcNew.ExtendedProperties(ColumnDefaultConstraintProperties.DefaultValueCode.ToString)), DbFieldDefault)
        End If

        If dcNew.AllowDBNull = False Then
            Sql.Append(" NOT NULL")

        End If

        SQLFldDefinition = Sql.ToString
    End Function

#End Region

End Class

Friend Class DataADOXOracle
    Inherits UCDataADOXCreator




End Class
