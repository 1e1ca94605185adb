' These classes read SQL Server catalog metadata and turn the result rows into component objects
' or plain values. They cover a table's key constraints and indexes, foreign keys that point at a
' table, schema-bound views that mention a table, a table's schema, a column's default constraint
' name, and the list of views. Most classes build SQL through an ICommandBuilder, turn it into a
' DbCommand with BuildDbCommand, run it through DAOManager.ExecutionManager, and read columns by
' ordinal. LoadExistingConstraints differs: its query is laid out in the ConfigureBuilder
' override, and Load only sets parameter values on the inherited m_dbCommand. The classes share no
' state with one another.
Imports System.Data
Imports System.Data.Common
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.CoreBase.Root.DAOCore.DDL.Component

Namespace Root.DAOCore.DDL.Command
    ''' <summary>
    ''' Get the constraints and indexes on a specific table.
    ''' </summary>
    Public Class LoadExistingConstraints
        Inherits BaseCommand

        Public Sub New()
            Me.InitProperties()
        End Sub

        Public Sub New(ByVal e As ArgsBaseDataCommand)
            MyBase.New(e)
            Me.InitProperties()
        End Sub

        Public Sub New(ByVal cnx As IConnectionManager)
            MyBase.New(cnx)
            Me.InitProperties()
        End Sub

        Public Sub New(ByVal manager As IDAOManager)
            MyBase.New(manager)
            Me.InitProperties()
        End Sub

        ''' <summary>
        ''' Every constructor ends here, after its base constructor has run. Load indexes
        ''' m_dbCommand.Parameters by position, so the base command must be prepared before Load is
        ''' called.
        ''' </summary>
        Private Sub InitProperties()

            MyBase.InitCommand()

        End Sub

        ''' <summary>
        ''' Builds a two-part UNION. The first part lists key constraints from INFORMATION_SCHEMA;
        ''' the second lists indexes from the sys catalog views. Both parts give five columns in the
        ''' same order, and the result names come from the first part's columns.
        ''' </summary>
        Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As ICommandBuilder)


            sqlBuilder.AddSelectClause()
            sqlBuilder.AddRawSQLText("INFORMATION_SCHEMA.TABLE_CONSTRAINTS.CONSTRAINT_NAME")
            sqlBuilder.AddCommaToSQLText()
            sqlBuilder.AddRawSQLText("INFORMATION_SCHEMA.TABLE_CONSTRAINTS.TABLE_NAME")
            sqlBuilder.AddCommaToSQLText()
            sqlBuilder.AddRawSQLText("CONSTRAINT_TYPE")
            sqlBuilder.AddCommaToSQLText()
            sqlBuilder.AddFieldAsNewName("sys.data_spaces.name", "FILE_GROUP")
            sqlBuilder.AddCommaToSQLText()
            sqlBuilder.AddRawSQLText("COLUMN_NAME")

            sqlBuilder.AddFromClause()
            ' LEFT joins keep constraints that have no sys.indexes row of the same name, such as
            ' foreign keys. For those rows FILE_GROUP comes back NULL, and Load turns that into an
            ' empty string.
            sqlBuilder.AddLeftOuterJoin("INFORMATION_SCHEMA.TABLE_CONSTRAINTS", "CONSTRAINT_NAME", _
              "sys.indexes", "name", _
              True)
            sqlBuilder.AddLeftOuterJoin("sys.indexes", "data_space_id", "sys.data_spaces", "data_space_id")
            ' The inner join gives one row per key column, so a two-column key yields two rows.
            ' Constraints with no row in KEY_COLUMN_USAGE drop out.
            sqlBuilder.AddInnerJoin("INFORMATION_SCHEMA.TABLE_CONSTRAINTS", "CONSTRAINT_NAME", _
                                     "INFORMATION_SCHEMA.KEY_COLUMN_USAGE", "CONSTRAINT_NAME")

            sqlBuilder.AddWhereClause()
            ' String.Empty is only a placeholder value. Load fills the three AddSQLExpression
            ' parameters by position (0, 1, 2) in the order they are added here, so reordering
            ' these calls means changing Load too.
            sqlBuilder.AddSQLExpression("INFORMATION_SCHEMA.TABLE_CONSTRAINTS.TABLE_NAME", "=", String.Empty, DbType.String)
            ' UNION, not UNION ALL, drops rows that match in all five columns. A primary key found
            ' by both parts with the same name, table, type, file group and column is therefore
            ' listed once.
            sqlBuilder.AddRawSQLText(" UNION ")
            sqlBuilder.AddSelectClause()
            sqlBuilder.AddRawSQLText("sys.indexes.name")
            sqlBuilder.AddCommaToSQLText()
            sqlBuilder.AddRawSQLText("sys.tables.name")
            sqlBuilder.AddCommaToSQLText()
            ' For example, an index with is_primary_key = 1 gives 'PRIMARY KEY', one named
            ' UK_Orders_Code gives 'UNIQUE', and one named IX_Orders_Date gives 'INDEX'. Load must
            ' be able to parse this text into EnumIndexType.
            sqlBuilder.AddRawSQLText("CASE WHEN sys.indexes.is_primary_key = 1 THEN 'PRIMARY KEY' WHEN LEFT(sys.indexes.name,2) = 'UK' THEN 'UNIQUE' ELSE 'INDEX' END")
            sqlBuilder.AddCommaToSQLText()
            sqlBuilder.AddRawSQLText("sys.data_spaces.name")
            sqlBuilder.AddCommaToSQLText()
            sqlBuilder.AddRawSQLText("sys.columns.name")
            sqlBuilder.AddFromClause()
            sqlBuilder.AddInnerJoin("sys.indexes", "object_id", "sys.tables", "object_id", True)
            sqlBuilder.AddInnerJoin("sys.indexes", "data_space_id", "sys.data_spaces", "data_space_id")
            sqlBuilder.AddInnerJoin("sys.indexes", "object_id", "sys.index_columns", "object_id")
            ' The AND extends the ON clause of the index_columns join so that each index pairs
            ' only with its own key columns. Without it, every index would be paired with the
            ' columns of every index on the same table.
            sqlBuilder.AddAndClause()
            sqlBuilder.AddCompareFieldExpression("sys.indexes.index_id", "=", "sys.index_columns.index_id")
            sqlBuilder.AddInnerJoin("sys.index_columns", "object_id", "sys.columns", "object_id")
            sqlBuilder.AddAndClause()
            ' Matching column_id as well as object_id resolves each index column to exactly one
            ' column name.
            sqlBuilder.AddCompareFieldExpression("sys.index_columns.column_id", "=", "sys.columns.column_id")
            sqlBuilder.AddWhereClause()
            sqlBuilder.AddSQLExpression("sys.tables.name", "=", String.Empty, DbType.String)
            sqlBuilder.AddAndClause()
            ' Load sets this parameter to HEAP. Heap entries in sys.indexes have a NULL name,
            ' which would break GetString on CONSTRAINT_NAME in Load.
            sqlBuilder.AddSQLExpression("sys.indexes.type_desc", "<>", String.Empty, DbType.String)
            sqlBuilder.AddOrderByClause()
            ' Sorts on the type text in descending order, so an alphabetical collation lists
            ' UNIQUE first, then PRIMARY KEY, INDEX and FOREIGN KEY. Rows of the same type have no
            ' set order.
            sqlBuilder.AddRawSQLText("CONSTRAINT_TYPE DESC")
        End Sub

        ''' <summary>
        ''' Load the constraints that are on a table
        ''' </summary>
        ''' <param name="tablename">Name of the table.</param>
        ''' <returns>List of ConstraintAndIndexInfo.</returns>
        Public Function Load(ByVal tablename As String) As List(Of ConstraintAndIndexInfo)

            Dim constraintList As New List(Of ConstraintAndIndexInfo)
            Dim constraintHash As New Hashtable

            ' The same table name goes to both parts of the UNION. It is matched by name only,
            ' with no schema.
            Me.m_dbCommand.Parameters(0).Value = tablename
            Me.m_dbCommand.Parameters(1).Value = tablename
            Me.m_dbCommand.Parameters(2).Value = "HEAP"

            Using reader As DbDataReader = Me.DAOManager.ExecutionManager.ExecuteReader(Me.m_dbCommand)

            Dim constraintNameOrdinal As Integer = reader.GetOrdinal("CONSTRAINT_NAME")
            Dim tableNameOrdinal As Integer = reader.GetOrdinal("TABLE_NAME")
            Dim constraintTypeOrdinal As Integer = reader.GetOrdinal("CONSTRAINT_TYPE")
            Dim filegroupNameOrdinal As Integer = reader.GetOrdinal("FILE_GROUP")
            Dim columnNameOrdinal As Integer = reader.GetOrdinal("COLUMN_NAME")

            Do While reader.Read

                Dim c As New ConstraintAndIndexInfo


                c.Name = reader.GetString(constraintNameOrdinal)
                c.TableName = reader.GetString(tableNameOrdinal)
                Dim constraintTypeString As String = reader.GetString(constraintTypeOrdinal)
                ' Spaces become underscores and the parse ignores case, so "PRIMARY KEY" is parsed
                ' as "PRIMARY_KEY". A type text with no matching member makes Enum.Parse throw
                ' ArgumentException, and then Load returns no list at all.
                c.IndexType = DirectCast([Enum].Parse(GetType(ConstraintAndIndexInfo.EnumIndexType), Replace(constraintTypeString, " ", "_"), True), ConstraintAndIndexInfo.EnumIndexType)

                If Not reader.IsDBNull(filegroupNameOrdinal) Then c.FileGroupName = reader.GetString(filegroupNameOrdinal) Else c.FileGroupName = String.Empty

                c.Column = reader.GetString(columnNameOrdinal)

                ' Entries are not grouped, so a composite key adds one entry per column, each with
                ' the same Name. If there are no rows, the list comes back empty.
                constraintList.Add(c)

            Loop

            End Using
            Return constraintList

        End Function

    End Class


    ''' <summary>
    ''' Finds foreign keys that reference a given table as their primary table. It returns one entry
    ''' per pair of foreign-key column and primary-key column.
    ''' </summary>
    Public Class LoadForeignKeysOnTable
        Inherits BaseCommandManager

        Public Sub New()
            Me.InitProperties()
        End Sub

        Public Sub New(ByVal e As ArgsBaseDataCommand)
            MyBase.New(e)
            Me.InitProperties()
        End Sub

        Public Sub New(ByVal cnx As IConnectionManager)
            MyBase.New(cnx)
            Me.InitProperties()
        End Sub

        Public Sub New(ByVal manager As IDAOManager)
            MyBase.New(manager)
            Me.InitProperties()
        End Sub

        Private Sub InitProperties()


        End Sub

        Protected Overrides Sub AfterConnectionSet()

        End Sub

        Protected Overrides Sub DoDispose()

        End Sub


        ''' <summary>
        ''' Load a list of foreign keys on the table
        ''' </summary>
        ''' <param name="tablename">the name of the table</param>
        ''' <returns>List of ForeignKeyInfo</returns>
        Public Function Load(ByVal tablename As String) As List(Of ForeignKeyInfo)
            ' Builder produces only the text of a subquery. PKBuilder produces the query that is
            ' actually executed.
            Dim Builder, PKBuilder As ICommandBuilder
            Dim ReturnList As New List(Of ForeignKeyInfo)

            Builder = Me.CreateBuilder
            PKBuilder = Me.CreateBuilder

            ' The parentheses let the subquery text be embedded as a derived table. The subquery
            ' lists the primary-key columns and their ordinal positions for every table, with no
            ' table filter.
            Builder.AddRawSQLText("(")
            Builder.AddSelectClause()
            Builder.AddRawSQLText("INFORMATION_SCHEMA.TABLE_CONSTRAINTS.TABLE_NAME")
            Builder.AddCommaToSQLText()
            Builder.AddRawSQLText("INFORMATION_SCHEMA.KEY_COLUMN_USAGE.COLUMN_NAME")
            Builder.AddCommaToSQLText()
            Builder.AddRawSQLText("INFORMATION_SCHEMA.KEY_COLUMN_USAGE.ORDINAL_POSITION")
            Builder.AddFromClause()
            Builder.AddInnerJoin("INFORMATION_SCHEMA.TABLE_CONSTRAINTS", "CONSTRAINT_NAME", _
                "INFORMATION_SCHEMA.KEY_COLUMN_USAGE", "CONSTRAINT_NAME", True)
            Builder.AddWhereClause()
            Builder.AddRawSQLText("INFORMATION_SCHEMA.TABLE_CONSTRAINTS.CONSTRAINT_TYPE = 'PRIMARY KEY'")
            Builder.AddRawSQLText(")")

            ' Only PKCommand.CommandText is used, to be spliced into the outer query; this command
            ' is not executed here.
            Dim PKCommand As DbCommand = Builder.BuildDbCommand(True)


            PKBuilder.AddSelectClause()
            PKBuilder.AddFieldAsNewName("PK.TABLE_NAME", "PK_Table")
            PKBuilder.AddCommaToSQLText()
            PKBuilder.AddFieldAsNewName("PT.COLUMN_NAME", "PK_Column")
            PKBuilder.AddCommaToSQLText()
            PKBuilder.AddFieldAsNewName("FK.TABLE_NAME", "FK_Table")
            PKBuilder.AddCommaToSQLText()
            PKBuilder.AddFieldAsNewName("CU.COLUMN_NAME", "FK_Column")
            PKBuilder.AddCommaToSQLText()
            PKBuilder.AddRawSQLText("INFORMATION_SCHEMA.REFERENTIAL_CONSTRAINTS.CONSTRAINT_NAME")

            PKBuilder.AddFromClause()
            ' The FK alias is the referencing constraint's row. The PK alias is the referenced
            ' constraint, reached through UNIQUE_CONSTRAINT_NAME. CU supplies the referencing
            ' columns.
            PKBuilder.AddInnerJoin("INFORMATION_SCHEMA.REFERENTIAL_CONSTRAINTS", "CONSTRAINT_NAME", _
                "INFORMATION_SCHEMA.TABLE_CONSTRAINTS", "CONSTRAINT_NAME", True, "FK")
            PKBuilder.AddInnerJoin("INFORMATION_SCHEMA.REFERENTIAL_CONSTRAINTS", "UNIQUE_CONSTRAINT_NAME", _
                "INFORMATION_SCHEMA.TABLE_CONSTRAINTS", "CONSTRAINT_NAME", False, "PK")
            PKBuilder.AddInnerJoin("INFORMATION_SCHEMA.REFERENTIAL_CONSTRAINTS", "CONSTRAINT_NAME", _
                "INFORMATION_SCHEMA.KEY_COLUMN_USAGE", "CONSTRAINT_NAME", False, "CU")
            ' The join on table name and ordinal position pairs the n-th foreign-key column with
            ' the n-th primary-key column. For example, a key (CustId, Site) referencing (Id,
            ' SiteNo) pairs CustId with Id and Site with SiteNo. If the referenced key is not the
            ' primary key, PT has no match and PK_Column is NULL.
            PKBuilder.AddLeftOuterJoin("PK", "TABLE_NAME", PKCommand.CommandText, "TABLE_NAME", False, "PT")
            PKBuilder.AddAndClause()
            PKBuilder.AddCompareFieldExpression("PT.ORDINAL_POSITION", "=", "CU.ORDINAL_POSITION")

            PKBuilder.AddWhereClause()
            ' Filtering on the referenced table returns keys that point at tablename, not keys
            ' defined on it. The name is passed as a parameter value.
            PKBuilder.AddSQLExpression("PK.TABLE_NAME", "=", tablename, DbType.String)

            Dim command As DbCommand = PKBuilder.BuildDbCommand(True)


            Try


                Using reader As DbDataReader = Me.DAOManager.ExecutionManager.ExecuteReader(command)
                Dim fwdPrimaryTable As Integer = reader.GetOrdinal("PK_Table")
                Dim fwdPrimaryColumn As Integer = reader.GetOrdinal("PK_Column")
                Dim fwdForeignTable As Integer = reader.GetOrdinal("FK_Table")
                Dim fwdForeignColumn As Integer = reader.GetOrdinal("FK_Column")
                Dim fwdConstraintName As Integer = reader.GetOrdinal("CONSTRAINT_NAME")
                Do While reader.Read
                    Dim f As New ForeignKeyInfo
                    f.Name = reader.GetString(fwdConstraintName)
                    f.PrimaryKeyTable = reader.GetString(fwdPrimaryTable)
                    ' When PK_Column is NULL, PrimaryKeyColumn keeps its default value.
                    If Not reader.IsDBNull(fwdPrimaryColumn) Then f.PrimaryKeyColumn = reader.GetString(fwdPrimaryColumn)
                    f.TableName = reader.GetString(fwdForeignTable)
                    f.Column = reader.GetString(fwdForeignColumn)
                    ReturnList.Add(f)

                Loop

                End Using


                ' The list is returned only when it has entries. Otherwise execution reaches End
                ' Function and the function returns Nothing, so callers must test for Nothing
                ' rather than for an empty list.
                If ReturnList.Count > 0 Then Return ReturnList


            Catch ex As Exception
                ' An exception whose message contains this text is swallowed, and Load returns
                ' Nothing. Any other exception is wrapped with the table name and the query text.
                If ex.Message.Contains("No foreign keys found") = True Then
                Else
                    Throw New DataException("Failed to load foreign constriants that refer to the table, " & tablename & vbNewLine & _
                    "Query text: " & command.CommandText, ex)
                End If
            Finally
                ' Runs on success and on failure; the reader has already been disposed by its
                ' Using block.
                If Not (command Is Nothing) Then command.Dispose()
            End Try


        End Function

    End Class

    ''' <summary>
    ''' Get lists of views bound to tables.
    ''' </summary>
    Public Class LoadSchemaBoundViewsOnTable
        Inherits BaseCommandManager

        Public Sub New()
            Me.InitProperties()
        End Sub

        Public Sub New(ByVal e As ArgsBaseDataCommand)
            MyBase.New(e)
            Me.InitProperties()
        End Sub

        Public Sub New(ByVal cnx As IConnectionManager)
            MyBase.New(cnx)
            Me.InitProperties()
        End Sub

        Public Sub New(ByVal manager As IDAOManager)
            MyBase.New(manager)
            Me.InitProperties()
        End Sub

        Private Sub InitProperties()

        End Sub

        Protected Overrides Sub AfterConnectionSet()

        End Sub

        Protected Overrides Sub DoDispose()

        End Sub

        ''' <summary>
        ''' Returns the distinct names of schema-bound views whose definition text contains the
        ''' table name.
        ''' </summary>
        Public Function Load(ByVal tableName As String) As List(Of String)

            Dim Builder As ICommandBuilder = Me.CreateBuilder
            Dim result As New List(Of String)
            Dim hash As New Hashtable

            ' Cuts the name at an apostrophe before it is placed inside the LIKE pattern.
            tableName = ReturnTableNameBeforeApostrophe(tableName)

            Builder.AddSelectClause()
            Builder.AddRawSQLText("name")
            Builder.AddFromClause()
            ' sys.views and INFORMATION_SCHEMA.VIEWS are matched by name only, so a view name that
            ' exists in two schemas can produce repeated rows.
            Builder.AddInnerJoin("sys.views", "name", "INFORMATION_SCHEMA.VIEWS", "TABLE_NAME", True, "isViews")
            Builder.AddWhereClause()
            Builder.AddRawSQLText("OBJECTPROPERTY(object_id, 'IsSchemaBound')=1 ")
            Builder.AddAndClause()
            ' This is a substring match: "Order" also matches a view that mentions only
            ' "OrderLine". Any % or _ in the name act as wildcards.
            Builder.AddSQLExpression("VIEW_DEFINITION", "LIKE", "%" & tableName & "%", DbType.String)

            Dim Command As DbCommand = Builder.BuildDbCommand(True)
            Try

                Using Reader As DbDataReader = Me.DAOManager.ExecutionManager.ExecuteReader(Command)
                Dim fieldOrdinal As Integer = Reader.GetOrdinal("name")
                While Reader.Read
                    Dim newValue As String = Reader.GetString(fieldOrdinal)
                    ' The Hashtable filters out names already added, so each view appears once and
                    ' the list keeps the order the rows were read.
                    If Not hash.Contains(newValue) Then
                        hash.Add(newValue, newValue)
                        result.Add(newValue)
                    End If
                End While
                End Using
            Catch ex As DataException
                ' Only DataException is wrapped, and the message uses the trimmed name. Exceptions
                ' of other types propagate unchanged.
                Throw New DataException("Failed to load views schema bound to table: " & tableName & vbCrLf & _
                            "SQL command: " & Command.CommandText, ex)
            Finally
                If Not (Command Is Nothing) Then Command.Dispose()
            End Try

            Return result
        End Function


        ''' <summary>
        ''' Examples: "Orders" and " Orders " both give "Orders". "Ord'ers" gives "Ord". "'Orders'"
        ''' and "Orders'" give "Orders" because a quote is found at the first or last position. An
        ''' empty string has no quote and is returned unchanged.
        ''' </summary>
        Private Function ReturnTableNameBeforeApostrophe(ByVal tablename As String) As String

            tablename = Trim(tablename)
            Dim apostIndex As Integer = tablename.IndexOf("'")
            If apostIndex < 0 Then
                Return Trim(tablename)
            Else
                ' A quote at either end removes every quote rather than cutting the string, so
                ' "'A'B" becomes "AB".
                If apostIndex = 0 Or apostIndex = tablename.Length - 1 Then
                    tablename = tablename.Replace("'", "")
                    Return Trim(tablename)
                End If

                ' Keeps only the characters before the first quote.
                tablename = Left(tablename, tablename.IndexOf("'"))
                Return Trim(tablename)
            End If

        End Function

    End Class

    Public Class LoadTableSchema
        Inherits BaseCommandManager

        Public Sub New()
            Me.InitProperties()
        End Sub

        Public Sub New(ByVal e As ArgsBaseDataCommand)
            MyBase.New(e)
            Me.InitProperties()
        End Sub

        Public Sub New(ByVal cnx As IConnectionManager)
            MyBase.New(cnx)
            Me.InitProperties()
        End Sub

        Public Sub New(ByVal manager As IDAOManager)
            MyBase.New(manager)
            Me.InitProperties()
        End Sub

        Private Sub InitProperties()

        End Sub

        Protected Overrides Sub AfterConnectionSet()

        End Sub

        Protected Overrides Sub DoDispose()

        End Sub

        ''' <summary>
        ''' Builds a SELECT * on the table and hands it to FillManager.FillSchema under the same
        ''' table name. The Return value is computed before the Using block disposes the command.
        ''' </summary>
        Public Function Load(ByVal tableName As String) As DataTable


            Dim Builder As ICommandBuilder = Me.CreateBuilder
            Builder.AddSelectAllFromTable(tableName)

            Using cmd As DbCommand = Builder.BuildDbCommand(True)
                Return DAOManager.FillManager.FillSchema(cmd, tableName, False)
            End Using


        End Function

    End Class

    ''' <summary>
    ''' Get the Default Constraint for a specific column on a specific table.
    ''' </summary>
    Public Class LoadDefaultConstraintName
        Inherits BaseCommandManager

        Public Sub New()
            Me.InitProperties()
        End Sub

        Public Sub New(ByVal e As ArgsBaseDataCommand)
            MyBase.New(e)
            Me.InitProperties()
        End Sub

        Public Sub New(ByVal cnx As IConnectionManager)
            MyBase.New(cnx)
            Me.InitProperties()
        End Sub

        Public Sub New(ByVal manager As IDAOManager)
            MyBase.New(manager)
            Me.InitProperties()
        End Sub

        Private Sub InitProperties()

        End Sub

        Protected Overrides Sub AfterConnectionSet()

        End Sub

        Protected Overrides Sub DoDispose()

        End Sub

        ''' <summary>
        ''' Returns the name of the default constraint on one column of a table, or an empty string
        ''' if there is none.
        ''' </summary>
        Public Function Load(ByVal tableName As String, ByVal fieldName As String) As String

            Dim Builder As ICommandBuilder = Me.CreateBuilder
            Dim returnValue As String = String.Empty


            Builder.AddSelectClause()
            Builder.AddFieldAsNewName("sys.default_constraints.name", "Constraint_Name")

            Builder.AddFromClause()
            Builder.AddInnerJoin("sys.tables", "object_id", "sys.default_constraints", "parent_object_id", True)
            ' Joining on default_object_id links the default constraint to the column it belongs
            ' to.
            Builder.AddInnerJoin("sys.default_constraints", "object_id", "sys.columns", "default_object_id")

            Builder.AddWhereClause()
            ' Tables are matched by name only. Tables with the same name in different schemas can
            ' therefore give more than one row.
            Builder.AddSQLExpression("sys.tables.name", "=", tableName, DbType.String)
            Builder.AddAndClause()
            Builder.AddSQLExpression("sys.columns.name", "=", fieldName, DbType.String)

            Using Command As DbCommand = Builder.BuildDbCommand(True)

                Using Reader As DbDataReader = Me.DAOManager.ExecutionManager.ExecuteReader(Command)
                Dim constOrdinal As Integer = Reader.GetOrdinal("Constraint_Name")

                ' Each row overwrites returnValue, so the last row read wins. If no rows come
                ' back, the result is String.Empty.
                Do While Reader.Read

                    returnValue = Reader.GetString(constOrdinal)

                Loop

                End Using
            End Using

            Return returnValue
        End Function

    End Class

    ''' <summary>
    ''' Get all views
    ''' </summary>
    Public Class LoadExistingViews
        Inherits BaseCommandManager

        Public Sub New()
            Me.InitProperties()
        End Sub

        Public Sub New(ByVal e As ArgsBaseDataCommand)
            MyBase.New(e)
            Me.InitProperties()
        End Sub

        Public Sub New(ByVal cnx As IConnectionManager)
            MyBase.New(cnx)
            Me.InitProperties()
        End Sub

        Public Sub New(ByVal manager As IDAOManager)
            MyBase.New(manager)
            Me.InitProperties()
        End Sub

        Private Sub InitProperties()

        End Sub

        Protected Overrides Sub AfterConnectionSet()

        End Sub

        Protected Overrides Sub DoDispose()

        End Sub

        ''' <summary>
        ''' Get the list of views in the database
        ''' </summary>
        ''' <param name="IncludeSchemaBoundViews">if true include views created in Baan2Unique that are SCHEMABOUND.</param>
        ''' <param name="LoadOnlySchemaBoundViews">if true load only views that are SCHEMABOUND </param>
        Public Function Load(Optional ByVal IncludeSchemaBoundViews As Boolean = False, _
                             Optional ByVal LoadOnlySchemaBoundViews As Boolean = False) As List(Of ddl.Component.DBView)

            Dim Builder As ICommandBuilder = Me.CreateBuilder
            Dim ViewList As New List(Of ddl.Component.DBView)

            Builder.AddSelectClause()
            Builder.AddRawSQLText("TABLE_NAME")
            Builder.AddCommaToSQLText()
            Builder.AddRawSQLText("VIEW_DEFINITION")

            Builder.AddFromClause()
            Builder.AddInnerJoin("sys.views", "name", "INFORMATION_SCHEMA.VIEWS", "TABLE_NAME", True, "ISViews")

            Builder.AddWhereClause()

            ' LoadOnlySchemaBoundViews wins whenever it is True, returning only schema-bound
            ' views. With both flags False, only views that are not schema-bound are returned.
            ' With IncludeSchemaBoundViews True and the other flag False, no filter is added and
            ' every view is returned.
            If Not IncludeSchemaBoundViews Then

                If Not LoadOnlySchemaBoundViews Then
                    'just include regular views. no views created by Baan2Unique
                    ' these are SCHEMABOUND
                    Builder.AddRawSQLText("OBJECTPROPERTY(object_id,'IsSchemaBound')<1")
                    ' The trailing " AND " is needed because the is_ms_shipped clause is always
                    ' appended next.
                    Builder.AddRawSQLText(" AND ")

                Else
                    'Load only SCHEMABOUND views.
                    Builder.AddRawSQLText("OBJECTPROPERTY(object_id,'IsSchemaBound')=1")
                    Builder.AddRawSQLText(" AND ")
                End If

            Else 'include schema bound views

                If LoadOnlySchemaBoundViews Then
                    'Load only SCHEMABOUND views.
                    Builder.AddRawSQLText("OBJECTPROPERTY(object_id,'IsSchemaBound')=1")
                    Builder.AddRawSQLText(" AND ")
                End If

            End If

            ' Excludes views shipped with SQL Server and views whose schema name starts with bcms.
            Builder.AddRawSQLText("is_ms_shipped = 0")
            Builder.AddRawSQLText(" AND TABLE_SCHEMA NOT LIKE 'bcms%'")

            Dim Reader As DbDataReader = Nothing
            Dim Command As DbCommand = Builder.BuildDbCommand(True)

            Try

                ' The reader is not in a Using block, so the Finally clause closes it.
                Reader = Me.DAOManager.ExecutionManager.ExecuteReader(Command)
                Dim tableNameOrdinal As Integer = Reader.GetOrdinal("TABLE_NAME")
                Dim viewDefOrdinal As Integer = Reader.GetOrdinal("VIEW_DEFINITION")
                While Reader.Read

                    Dim v As New ddl.Component.DBView
                    v.Name = Reader.GetString(tableNameOrdinal)
                    v.QueryText = Me.View_GetQueryFromDefinition(Reader.GetString(viewDefOrdinal))
                    ' List.Contains uses DBView's Equals, so whether repeated names are dropped
                    ' depends on how that type defines equality.
                    If Not ViewList.Contains(v) Then ViewList.Add(v)
                End While
            Catch ex As Exception
                ' Every exception is wrapped here, including one raised by
                ' View_GetQueryFromDefinition.
                Throw New DataException("Failed to load existing views" & vbCrLf & "SQL Text: " & Command.CommandText, ex)
            Finally
                If Not (Reader Is Nothing) Then Reader.Close()
                If Not (Command Is Nothing) Then Command.Dispose()
            End Try


            Return ViewList
        End Function

        ''' <summary>
        ''' Takes the definition from the first "SELECT" found, ignoring case, even if it sits
        ''' inside a name before the query. A definition with no "SELECT" makes IndexOf return -1,
        ''' and Substring then throws ArgumentOutOfRangeException.
        ''' </summary>
        Private Function View_GetQueryFromDefinition(ByVal viewDefinition As String) As String
            'Remove the rename start text
            'i.e. CREATE view [dbo].[CCTEST] as SELECT [CCTEST].* FROM [dbo].[CCTEST]
            'we want to remove everything before the word SELECT

            Dim result As String = viewDefinition.Substring(viewDefinition.IndexOf("SELECT", StringComparison.OrdinalIgnoreCase))
            Return result
        End Function
    End Class


End Namespace
