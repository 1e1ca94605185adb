Imports Unique.CAIRS.DAO

''' <summary>
''' A switch sync matches a record of one table to the other through a view sorted by the filter
''' fields and the same fields' values taken from the record.
''' </summary>
Public Class FilterFieldsTests

    Private Shared Function NewTable() As DataTable
        Dim tbl As New DataTable()
        tbl.Columns.Add("Switch", GetType(String))
        tbl.Columns.Add("Port", GetType(Integer))
        tbl.Columns.Add("Name", GetType(String))
        Return tbl
    End Function

    <Fact>
    Public Sub SortStringAndSearchKeyFindTheMatchingRecord()
        Dim proposed = NewTable()
        proposed.Rows.Add("S1", 2, "B")
        proposed.Rows.Add("S1", 1, "A")
        proposed.Rows.Add("S2", 1, "C")
        Dim current = NewTable()
        Dim record = current.Rows.Add("S1", 1, "changed")

        Dim filter = FilterFields.NewFilter({"Switch", "Port"})
        Dim view As New DataView(proposed, "", filter.BuildSortString(), DataViewRowState.CurrentRows)
        Dim found = view.FindRows(filter.BuildSearch(record))

        Assert.Equal("Switch,Port", filter.BuildSortString())
        Assert.Single(found)
        Assert.Equal("A", found(0)("Name"))
    End Sub

    <Fact>
    Public Sub FieldMissingFromTheRecordThrows()
        Dim filter = FilterFields.NewFilter({"Switch", "NoSuchColumn"})
        Dim record = NewTable().Rows.Add("S1", 1, "A")
        Assert.Throws(Of ArgumentException)(Function() filter.BuildSearch(record))
    End Sub

End Class
