' Checks how search items and ADOMod.SQLExpr write values into SQL text: text is quoted with its
' quotes doubled, DBNull gives IS NULL forms, NOT wraps an alias-qualified comparison, an operator
' prefix is split from search text, and number text for a date is read as Unix milliseconds.
Imports Unique.Utilities.Search

Public Class SearchSqlTests
    <Fact>
    Public Sub TextSearchItemQuotesItsValueAndBracketsTheField()
        Dim item = SearchItem.NewByValue("Name", "=", "Main")
        Assert.Equal("[Name]='Main'", item.ToString())
    End Sub

    <Fact>
    Public Sub NullValueTurnsEqualsIntoIsNull()
        Assert.Equal("Done IS NULL", ADOMod.SQLExpr("Done", "=", DBNull.Value, GetType(Boolean)))
        ' The operator decides the form: = becomes IS NULL and <> becomes IS NOT NULL when the
        ' value is DBNull.
        Assert.Equal("Done IS NOT NULL", ADOMod.SQLExpr("Done", "<>", DBNull.Value, GetType(Boolean)))
    End Sub

    <Fact>
    Public Sub TextValueDoublesItsQuotes()
        Assert.Equal("Name = 'it''s'", ADOMod.SQLExpr("Name", " = ", "it's", GetType(String)))
    End Sub

    <Fact>
    Public Sub NotExpressionWrapsTableQualifiedField()
        Assert.Equal("NOT (o.[Qty]>5)", ADOMod.SQLExpr("Qty", "5", False, ">", True, "o"))
    End Sub

    <Fact>
    Public Sub GreaterOrEqualPrefixIsSplitFromItsValue()
        Dim parsed = SearchTypes.SplitSearchTypeAndText(">=5")
        Assert.Equal(SearchTypes.GreaterThanOrEqual, parsed.SearchType)
        Assert.Equal("5", parsed.Text)
    End Sub

    <Fact>
    Public Sub DateTimeTextThatIsNoDateIsReadAsUnixMilliseconds()
        Dim value = CDate(Item.ConvertStringToType("86400000", DbType.DateTime))
        ' 86400000 ms is one day, so the value is midnight on 2 January 1970 UTC; comparing in
        ' universal time keeps the local time zone out of the check.
        Assert.Equal(New DateTime(1970, 1, 2, 0, 0, 0, DateTimeKind.Utc), value.ToUniversalTime())
    End Sub
End Class
