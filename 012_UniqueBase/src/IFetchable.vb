' Fetch entry point: Gateway_Fetch loads the implementing object from search criteria.
Imports System.ComponentModel
Imports Unique.Utilities.Search

Public Interface IFetchable

	<EditorBrowsable(EditorBrowsableState.Never)> _
	Sub Gateway_Fetch(ByVal search As ISearchCriteria)

End Interface
