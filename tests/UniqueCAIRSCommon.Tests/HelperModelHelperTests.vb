' Tests ModelHelper's reading and writing of a ModelState's HashTable. The primary table is the
' first table of the DataSet entry, or Nothing when that entry is missing under ReturnNothing.
' Warnings go, in order, into a List(Of String) under WarningCollection. A dropdown GUID filter
' becomes an OR group of items nested in the given search.
Imports Unique.CAIRS.Common.Helpers.Utility
Imports Unique.Utilities
Imports Unique.Utilities.Search

Public Class HelperModelHelperTests

    <Fact>
    Public Sub PrimaryTableIsTheFirstTableOfTheModelDataSet()
        Dim model As New ModelState("Test.LIST")
        Dim ds As New DataSet
        ds.Tables.Add("SetMain")
        ds.Tables.Add("Other")
        model.HashTable("DataSet") = ds
        ' Assert.Same shows the table object itself comes back, not a copy, and it is chosen by
        ' position, not by name.
        Assert.Same(ds.Tables(0), ModelHelper.GetPrimaryTable(model, ModelHelper.MissingReturnValueAction.ReturnNothing))
    End Sub

    <Fact>
    Public Sub NoDataSetGivesNothing()
        Dim model As New ModelState("Test.LIST")
        Assert.Null(ModelHelper.GetPrimaryTable(model, ModelHelper.MissingReturnValueAction.ReturnNothing))
    End Sub

    <Fact>
    Public Sub WarningsCollectInTheWarningCollection()
        Dim model As New ModelState("Test.LIST")
        Assert.Equal(0, ModelHelper.WarningCount(model))
        ModelHelper.AddWarningToModelState(model, "first")
        ModelHelper.AddWarningToModelState(model, "second")
        Assert.Equal(2, ModelHelper.WarningCount(model))
        Assert.Equal({"first", "second"}, DirectCast(model.HashTable("WarningCollection"), List(Of String)))
    End Sub

    <Fact>
    Public Sub DropdownGuidFilterBecomesAnOrGroupOfEquals()
        Dim model As New ModelState("Test.DROPDOWN")
        Dim first As Guid = Guid.NewGuid, second As Guid = Guid.NewGuid
        model.HashTable("DropdownGuidFilterHashSet") = New HashSet(Of Guid) From {first, second}
        Dim search As New Group(SearchOperator.[AND])
        Assert.True(ModelHelper.AddDropdownFilterGuidHashSetToSearch(model, search, "OrgData.GUID"))
        ' The filter goes in as a child group of the AND search, not as items placed directly in
        ' it.
        Dim anyOf As Group = DirectCast(search.Groups(0), Group)
        Assert.Equal(SearchOperator.[OR], anyOf.SearchOperatorValue)
        Assert.Equal(2, anyOf.Items.Count)
        Assert.Equal(first, anyOf.Items(0).ParameterValue)
    End Sub

    <Fact>
    Public Sub NoOrEmptyGuidFilterAddsNothing()
        Dim search As New Group(SearchOperator.[AND])
        Assert.False(ModelHelper.AddDropdownFilterGuidHashSetToSearch(New ModelState("Test.DROPDOWN"), search, "OrgData.GUID"))
        ' The second call passes an empty HashSet directly instead of a model; both calls return
        ' False and add nothing.
        Assert.False(ModelHelper.AddDropdownFilterGuidHashSetToSearch(New HashSet(Of Guid), search, "OrgData.GUID"))
        Assert.False(search.HasItems())
    End Sub

End Class
