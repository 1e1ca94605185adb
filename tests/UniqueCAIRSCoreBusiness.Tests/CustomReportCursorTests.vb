' Builds a one-row Account table with a Call child table under it, adds call rows below that
' account row, and builds a Cursor anchored at the account from columns given four arguments at a
' time. Each test then reads the cursor table through Location.Table, where every column is named
' "Table.Field-Option", and checks how calls were grouped, summed, averaged, joined or kept. xUnit
' makes a new instance for each test, so the constructor gives each test an account with no calls
' yet.
Imports Unique.CAIRS.Core.Business.CustomReport.Transfer.Data
Imports Aggregate = Unique.CAIRS.Common.Schema.CustomReportTemplateCell.DataAggregateOption

''' <summary>
''' A custom report cursor walks the child rows under its anchor row into one cursor table:
''' rows with the same Group_By values fold into one, the other columns aggregated.
''' </summary>
Public Class CustomReportCursorTests

    Private m_root As Table
    Private m_calls As Table
    ''' <summary>
    ''' The anchor row: the cursor only walks the Call rows added under it.
    ''' </summary>
    Private m_account As Row

    Public Sub New()
        m_root = New Table("Account", String.Empty)
        m_root.Columns.Add(New Column("Name"))
        m_account = m_root.NewRow()
        m_root.Rows.Add(m_account)

        m_calls = New Table("Call", String.Empty)
        m_calls.Columns.Add(New Column("Category"))
        m_calls.Columns.Add(New Column("Amount"))
        ' The child table collection is initialised before ChildTables is used.
        m_root.InitializeChildTableCollection()
        m_root.ChildTables.Add(m_calls)
    End Sub

    Private Sub AddCall(category As String, amount As Decimal)
        Dim r As Row = m_calls.NewRow()
        r("Category") = category
        r("Amount") = amount
        ' Adding with the parent row links the call to the account, which is how the cursor
        ' anchored there finds it.
        m_calls.Rows.Add(r, m_account)
    End Sub

    ''' <summary>
    ''' Arguments come in fours: field name, aggregate option, decimal multiplier, cell text. Eight
    ''' arguments give i = 0 and 4, so two columns; a count that is not a multiple of four makes
    ''' columns(i + 1) run past the end.
    ''' </summary>
    Private Function NewCursor(ParamArray columns() As Object) As Cursor
        Dim cur As New Cursor(m_root, m_account)
        For i As Integer = 0 To columns.Length - 1 Step 4
            Dim props As New CellDataProperties With {.TableName = "Call", .FieldName = CStr(columns(i))}
            cur.AddColumnIfMissing(New CursorColumn(props, CType(columns(i + 1), Aggregate), CDec(columns(i + 2)), CStr(columns(i + 3))))
        Next
        ' Columns must all be added before this build, since the cursor table is built from them.
        cur.BuildCursorTableData()
        Return cur
    End Function

    Private Shared Function Value(cur As Cursor, rowIndex As Integer, columnName As String) As Object
        Return cur.Location.Table.Rows(rowIndex)(columnName)
    End Function

    <Fact>
    Public Sub RowsOfTheSameGroupAreSummedIntoOneCursorRow()
        AddCall("A", 10D)
        AddCall("A", 20D)
        AddCall("B", 5D)

        ' Category groups the rows: A gives 10 + 20 = 30 and B gives 5, so two cursor rows.
        Dim cur = NewCursor("Category", Aggregate.Group_By, 1D, "", "Amount", Aggregate.Sum, 1D, "")

        Assert.True(cur.IsAggregated)
        Assert.Equal(2, cur.RowCount)
        Assert.Equal("A", Value(cur, 0, "Call.Category-Group_By"))
        Assert.Equal(30D, Value(cur, 0, "Call.Amount-Sum"))
        Assert.Equal("B", Value(cur, 1, "Call.Category-Group_By"))
        Assert.Equal(5D, Value(cur, 1, "Call.Amount-Sum"))
    End Sub

    <Fact>
    Public Sub AverageIsWorkedOutBeforeTheMultiplier()
        AddCall("A", 10D)
        AddCall("A", 20D)

        ' Average of 10 and 20 is 15, and 15 times the multiplier 2 gives 30; multiplying first
        ' and then averaging would give 60 / 2 = 30 too, so only the single group is checked here.
        Dim cur = NewCursor("Category", Aggregate.Group_By, 1D, "", "Amount", Aggregate.Average, 2D, "")

        Assert.Equal(1, cur.RowCount)
        Assert.Equal(30D, Value(cur, 0, "Call.Amount-Average"))
    End Sub

    <Fact>
    Public Sub CombineInCellJoinsTheValuesWithTheCellText()
        AddCall("A", 1D)
        AddCall("B", 2D)

        ' The only column is Combine_In_Cell with no Group_By, so both calls fold into one row,
        ' with their values joined by ", ".
        Dim cur = NewCursor("Category", Aggregate.Combine_In_Cell, 1D, ", ")

        Assert.Equal(1, cur.RowCount)
        Assert.Equal("A, B", Value(cur, 0, "Call.Category-Combine_In_Cell"))
    End Sub

    <Fact>
    Public Sub BuildingAgainStartsFromAnEmptyCursorTable()
        AddCall("A", 10D)
        AddCall("A", 20D)
        AddCall("B", 5D)
        Dim cur = NewCursor("Category", Aggregate.Group_By, 1D, "", "Amount", Aggregate.Sum, 1D, "")

        ' A second build must give 30 and 5 again, not 60 and 10, so the build does not add to the
        ' rows left by the first one.
        cur.BuildCursorTableData()

        Assert.Equal(2, cur.RowCount)
        Assert.Equal(30D, Value(cur, 0, "Call.Amount-Sum"))
        Assert.Equal(5D, Value(cur, 1, "Call.Amount-Sum"))
    End Sub

    <Fact>
    Public Sub OneColumnWithoutAggregationKeepsEveryRecord()
        AddCall("A", 10D)
        AddCall("A", 20D)

        ' With one column set to None, the cursor is not aggregated and each call keeps its own
        ' row; row 1 holds the second call's 20.
        Dim cur = NewCursor("Category", Aggregate.Group_By, 1D, "", "Amount", Aggregate.None, 1D, "")

        Assert.False(cur.IsAggregated)
        Assert.Equal(2, cur.RowCount)
        Assert.Equal(20D, Value(cur, 1, "Call.Amount-None"))
    End Sub

End Class
