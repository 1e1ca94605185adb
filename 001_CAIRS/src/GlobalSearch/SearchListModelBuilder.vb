Imports Unique.Utilities
Imports Unique.Utilities.GlobalSearch

Namespace GlobalSearch
''' <summary>
''' Builds the results page's GlobalSearch.LIST model. Each search gets a token of its own
''' ("CurrentSearchToken") and names the token of the search before it ("PreviousSearchToken"), as
''' the server's GlobalSearch reads them: a newer search cancels what an older one still has to do.
''' </summary>
Public Class SearchListModelBuilder
    Private m_previousToken As Guid?

    Public Function Build(query As String, category As SearchCategoryDefinition.CategoryKey, startIndex As Integer) As ModelState
        Dim ms As New ModelState(Unique.CAIRS.Common.Actions.GlobalSearch.List)
        ms.HashTable("GlobalSearch.Query") = query
        ms.HashTable("GlobalSearch.CategoryKey") = category
        ms.HashTable("ResultStartIndex") = startIndex
        Dim token As Guid = Guid.NewGuid()
        ms.HashTable("CurrentSearchToken") = token
        If m_previousToken.HasValue Then ms.HashTable("PreviousSearchToken") = m_previousToken.Value
        m_previousToken = token
        Return ms
    End Function
End Class
End Namespace
