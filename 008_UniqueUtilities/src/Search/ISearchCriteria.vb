' Declares criteria that return an ISearchCriteria built on a new root SearchGroup.
Imports Unique.Utilities.Search

Namespace Search
Public Interface ISearchCriteria
    Function NewRootSearch(ByVal newRootGroup As SearchGroup) As ISearchCriteria
End Interface
End Namespace
