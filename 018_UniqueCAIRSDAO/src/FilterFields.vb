''' <summary>
''' Holds an ordered list of column names that serves both as the sort string and as the search key.
''' </summary>
Public Class FilterFields
	Public Property FnPortGuid As String 	'' this should be obsolete!!!
	Public Property FilterFieldList As String()

	Public Shared Function NewFilter(ByVal p_filterFieldList As String()) As FilterFields
		Dim rtn As New FilterFields
		rtn.FilterFieldList = p_filterFieldList
		Return rtn
	End Function

	''' <summary>
	''' Build a sort string from what ever the FilterFields object is
	''' containing.
	''' </summary>
	''' <returns>String that can be used as sort string in DataTable.Select()</returns>
	''' <remarks></remarks>
	Public Function BuildSortString() As String
		' Build a sort
		Return Join(FilterFieldList, ",") 	'' always return the FilterFieldList
	End Function

	''' <summary>
	''' export the matching row acccording to the filter fields array
	''' </summary>
	''' <param name="MatchRow"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Function BuildSearch(ByVal MatchRow As DataRowView) As Object()
		Return BuildSearch(MatchRow.Row)
	End Function

	''' <summary>
	''' export the matching row acccording to the filter fields array
	''' </summary>
	''' <param name="MatchRow">A data row.</param>
	''' <returns>Array of fields according to the filter fields</returns>
	''' <remarks></remarks>
	Public Function BuildSearch(ByVal MatchRow As DataRow) As Object()
		' Returns the row's values in FilterFieldList order, the same order as BuildSortString, so
		' the array matches a view sorted by that string.
		Dim iMax As Integer
		Dim i As Integer
		Dim sCurVal As String

		' With an empty list UBound is -1, so the result is an empty array.
		iMax = UBound(FilterFieldList, 1)
		Dim rtn(iMax) As Object

		For i = 0 To iMax
			sCurVal = FilterFieldList(i)

			' A field name that the row's table lacks throws.
			rtn(i) = MatchRow(sCurVal)

		Next

		Return rtn
	End Function

End Class
