Imports System.Collections.ObjectModel
Imports Unique.Utilities.GlobalSearch

Namespace ControlUtilities.Storage.GlobalSearchRecent

	''' <summary>
	''' Holds the recent search queries and the recent records shown in the search results.
	''' </summary>
	<Serializable()>
	Public Class GlobalSearchRecent
#Region " Constructors "

		''' <summary>
		''' Both lists start empty rather than Nothing, so a new or fallback instance can be
		''' enumerated at once.
		''' </summary>
		Public Sub New()
			RecentSearchQueryList = New ObservableCollection(Of SearchQuery)()
			RecentRecordList = New ObservableCollection(Of SearchResult)()
		End Sub

#End Region

#Region " Properties "

		Public Property RecentSearchQueryList As ObservableCollection(Of SearchQuery)
		Public Property RecentRecordList As ObservableCollection(Of SearchResult)

#End Region
	End Class

End Namespace
