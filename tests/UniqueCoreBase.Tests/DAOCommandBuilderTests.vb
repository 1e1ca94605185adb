' Builds SQL with the SQL Server command builder and checks both the text it accumulates and the
' DbCommand it produces. Compared values become named parameters, and a repeated name gets a
' numeric suffix. A DBNull comparison writes NULL inline with no parameter. The flag passed to
' BuildDbCommand decides whether the builder is cleared afterwards.
Imports Unique.CoreBase.Root.DAOCore

Public Class DAOCommandBuilderTests

    Private Const SqlServerConnection As String = "Data Source=127.0.0.1,14330;Initial Catalog=CairsTest;User ID=sa;Password=x"

    Private Shared Function NewBuilder() As ICommandBuilder
        Return DAOFactory.CreateSqlServerDAOManager(SqlServerConnection).CreateCommandBuilder()
    End Function

    <Fact>
    Public Sub SelectWithTopAndNoLock()
        Dim bld = NewBuilder()
        bld.AddSelectClause()
        bld.AddTopClause(5)
        bld.AddRawSQLText("Name")
        bld.AddFromClause("Person")
        bld.AddNoLock()

        ' Each Add call brings its own spacing, which is why the expected text has two spaces
        ' after SELECT and a trailing space after NOLOCK.
        Assert.Equal("SELECT  TOP (5) Name FROM Person WITH (NOLOCK) ", bld.GetSqlQuery)
    End Sub

    <Fact>
    Public Sub SearchItemFieldIsBracketedAndBecomesAParameter()
        Dim bld = NewBuilder()
        bld.AddWhereClause()
        ' The item is written as alias p before the bracketed column, with its value moved into a
        ' parameter named from the third argument and typed from the fifth.
        bld.AddSQLExpression(New Unique.Utilities.Search.Item("First Name", "=", "FirstName", "Ann", DbType.String, "p"))

        Assert.Equal(" WHERE p.[First Name] = @FirstName", bld.GetSqlQuery)
        Using cmd = bld.BuildDbCommand(True)
            Assert.Equal(" WHERE p.[First Name] = @FirstName", cmd.CommandText)
            Assert.Equal(1, cmd.Parameters.Count)
            Assert.Equal("@FirstName", cmd.Parameters(0).ParameterName)
            Assert.Equal("Ann", cmd.Parameters(0).Value)
            Assert.Equal(DbType.String, cmd.Parameters(0).DbType)
        End Using
    End Sub

    <Fact>
    Public Sub RepeatedFieldGetsNumberedParameterName()
        Dim bld = NewBuilder()
        bld.AddSQLExpression("t.Amount", ">", 5, DbType.Int32)
        bld.AddAndClause()
        bld.AddSQLExpression("t.Amount", "<", 9, DbType.Int32)

        ' The dot in t.Amount becomes an underscore in the parameter name, and the second use of
        ' that name gets _1 appended; the value 9 belongs to the _1 parameter.
        Assert.Equal("t.Amount > @t_Amount AND t.Amount < @t_Amount_1", bld.GetSqlQuery)
        Using cmd = bld.BuildDbCommand(True)
            Assert.Equal(9, cmd.Parameters("@t_Amount_1").Value)
        End Using
    End Sub

    <Fact>
    Public Sub NullComparisonWritesNullWithoutParameter()
        Dim bld = NewBuilder()
        ' With DBNull the operator is kept and NULL is written where a parameter would go, so
        ' nothing is returned and the parameter count stays 0.
        Dim position = bld.AddSQLExpression("EndDate", " IS ", DBNull.Value, DbType.DateTime)

        Assert.Null(position)
        Assert.Equal("EndDate IS NULL", bld.GetSqlQuery)
        Assert.Equal(0, bld.ParameterCount)
    End Sub

    <Fact>
    Public Sub AppendNumbersParametersAndWritesNothingAsNull()
        Dim bld = NewBuilder()
        bld.Append("SELECT * FROM Person WHERE Name = @0 AND Site = @1", "O'Brien", Nothing)

        Assert.Equal("SELECT * FROM Person WHERE Name = @0 AND Site =  NULL ", bld.GetSqlQuery)
        ' Append numbers placeholders by argument position. GetSqlQuery keeps @0 as a parameter,
        ' while GetSqlForView inlines the value with its quote doubled. Nothing becomes a literal
        ' NULL in both forms.
        Assert.Equal("SELECT * FROM Person WHERE Name = 'O''Brien' AND Site =  NULL ", bld.GetSqlForView)
    End Sub

    <Fact>
    Public Sub BuildResetsTheBuilderUnlessAskedNotTo()
        Dim bld = NewBuilder()
        bld.AddSQLExpression("Code", "=", "A", DbType.String)

        ' False leaves the text and parameters in place so the builder can build again; True
        ' clears both.
        bld.BuildDbCommand(False).Dispose()
        Assert.Equal("Code = @Code", bld.GetSqlQuery)

        bld.BuildDbCommand(True).Dispose()
        Assert.Equal(String.Empty, bld.GetSqlQuery)
        Assert.Equal(0, bld.ParameterCount)
    End Sub

    <Fact>
    Public Sub DuplicateNameWithoutRenamingThrows()
        Dim bld = NewBuilder()
        bld.AddSQLExpression("Code", "=", "A", DbType.String, "Code", False)

        ' The last argument, False, turns off the automatic _1 renaming, so a second parameter
        ' named Code raises DataException.
        Assert.Throws(Of DataException)(Sub() bld.AddSQLExpression("Code", "=", "B", DbType.String, "Code", False))
    End Sub

End Class
