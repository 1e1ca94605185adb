Imports Unique.CAIRS.Common.Helpers.DAOCore.Base.Display
Imports Unique.Utilities

''' <summary>
''' A summary tree menu's detail rows (a work order report's rows under a summary row, e.g. Equipment and Service
''' By Category): the detail list is asked with the summary's group-by field and the summary row's value of it, as
''' the tree controller sends them, and the report's query searches that field for that value.
''' </summary>
Public Class SummaryDetailRowsSearchTests

    Private Shared Function GroupBySearch(ByVal value As Object) As Search.Item
        Dim model As New ModelState("WorkOrderEquipmentServiceCategoryReport.LIST")
        model.HashTable("Summary_GroupByField") = "GUID"
        model.HashTable("SavedSearch_NotManaged") = True
        model.HashTable("GUID") = value
        Return SearchableSummaryProperties.CreateFromModelState(model).GetGroupBySearch().Items.Single()
    End Function

    <Fact>
    Public Sub ASummaryRowsValueIsSearchedOnItsGroupByField()
        Dim value As New Guid("5eed0000-0000-4000-8000-000000000014")

        Dim item As Search.Item = GroupBySearch(value)

        Assert.Equal("GUID", item.FieldName)
        Assert.Equal("=", item.SearchOperator)
        Assert.Equal(CObj(value), item.ParameterValue)
        Assert.Equal(DbType.Guid, item.ParameterDataType)
    End Sub

    <Fact>
    Public Sub ASummaryRowWithoutAValueSearchesForNone()
        Dim item As Search.Item = GroupBySearch(DBNull.Value)

        Assert.Equal(" IS ", item.SearchOperator)
        Assert.Same(DBNull.Value, item.ParameterValue)
    End Sub

End Class
