' Checks that a compare-field search item renders both field names bracketed around the operator,
' with no spaces.
Imports Unique.Utilities.Search

Public Class SearchItemTextTests
    <Fact>
    Public Sub CompareFieldItemComparesTheTwoFields()
        Dim compare = Item.NewCompareField("EndDate", ">=", "StartDate")
        Assert.Equal("[EndDate]>=[StartDate]", compare.ToString())
    End Sub
End Class
