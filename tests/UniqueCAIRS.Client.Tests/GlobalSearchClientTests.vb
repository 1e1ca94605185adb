Imports Unique.Utilities
Imports Unique.Utilities.GlobalSearch

''' <summary>The client's global search: the results page's search model and the opening of a result.</summary>
Public Class GlobalSearchClientTests

    <Fact>
    Public Sub ASubscriberAndABuildingResultResolveToTheirRecordForms()
        ' The form that OpenRecord shows for a result of each category, built by the client's one helper (GlobalSearchShared).
        Dim helper = CAIRS.GlobalSearch.GlobalSearchShared.SearchClientHelper
        Dim subscriber As New SearchResult With {.CategoryKey = SearchCategoryDefinition.CategoryKey.Subscriber, .GUID = Guid.NewGuid()}
        Dim building As New SearchResult With {.CategoryKey = SearchCategoryDefinition.CategoryKey.Building, .GUID = Guid.NewGuid()}
        Using frm = helper(subscriber, subscriber.CategoryKey)
            Assert.IsType(Of CAIRS.FrmSubscriberMain)(frm)
        End Using
        Using frm = helper(building, building.CategoryKey)
            Assert.IsType(Of CAIRS.FrmBuildingMain)(frm)
        End Using
    End Sub

    <Fact>
    Public Sub EachSearchOfTheResultsPageSendsItsOwnTokenAndNamesTheOneBefore()
        ' The server (018 GlobalSearch) keeps a search running while its CurrentSearchToken is current; a newer search
        ' drops the older one's token by PreviousSearchToken.
        Dim builder As New CAIRS.GlobalSearch.SearchListModelBuilder
        Dim first As ModelState = builder.Build("Smith", SearchCategoryDefinition.CategoryKey.All, 0)
        Dim second As ModelState = builder.Build("Smithers", SearchCategoryDefinition.CategoryKey.Subscriber, 0)
        Assert.Equal("GlobalSearch.LIST", second.ActionKey)
        Dim firstToken = Assert.IsType(Of Guid)(first.HashTable("CurrentSearchToken"))
        Dim secondToken = Assert.IsType(Of Guid)(second.HashTable("CurrentSearchToken"))
        Assert.NotEqual(Guid.Empty, firstToken)
        Assert.NotEqual(firstToken, secondToken)
        Assert.False(first.HashTable.ContainsKey("PreviousSearchToken"))
        Assert.Equal(firstToken, second.HashTable("PreviousSearchToken"))
    End Sub

End Class
