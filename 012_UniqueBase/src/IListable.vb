' List entry points taking search criteria: Gateway_List loads everything, Gateway_PagedList loads
' one page by number and size, and Gateway_TotalRecords returns a Long total.
Imports System.ComponentModel
Imports Unique.Utilities.Search

Public Interface IListable

	<EditorBrowsable(EditorBrowsableState.Never)> _
	Sub Gateway_PagedList(ByVal search As ISearchCriteria, ByVal pageNumber As Integer, ByVal pageSize As Integer)

	<EditorBrowsable(EditorBrowsableState.Never)> _
	Sub Gateway_List(ByVal search As ISearchCriteria)

	<EditorBrowsable(EditorBrowsableState.Never)> _
	Function Gateway_TotalRecords(ByVal search As ISearchCriteria) As Long

End Interface
