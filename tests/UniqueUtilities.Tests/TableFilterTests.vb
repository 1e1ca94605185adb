' Checks that TableFilter parses an OR query and searches all columns, keeping only rows that
' match either term, in their original order.
Imports Unique.Utilities.Search

Public Class TableFilterTests

    <Fact>
    Public Sub OrSearchKeepsOnlyRowsMatchingAnAlternative()
        Dim dt As New DataTable
        dt.Columns.Add("Name", GetType(String))
        dt.Rows.Add("Alpha Site")
        dt.Rows.Add("Beta Site")
        dt.Rows.Add("Gamma Site")
        Dim filter As New TableFilter

        ' Lower-case terms match capitalised names, so the match ignores case; Gamma Site matches
        ' neither term and is dropped.
        Dim result As DataTable = filter.DoSearch(dt, filter.ParseSearchText("alpha OR beta", String.Empty), filter.GetAllColumns(dt))

        Assert.Equal(2, result.Rows.Count)
        Assert.Equal("Alpha Site", result.Rows(0)("Name"))
        Assert.Equal("Beta Site", result.Rows(1)("Name"))
    End Sub

End Class
