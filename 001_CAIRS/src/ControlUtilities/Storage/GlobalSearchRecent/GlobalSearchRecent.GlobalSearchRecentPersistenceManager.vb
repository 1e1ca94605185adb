Imports System.Collections.ObjectModel
Imports Unique.Utilities.GlobalSearch

Namespace ControlUtilities.Storage.GlobalSearchRecent
	Public Class GlobalSearchRecentPersistenceManager
#Region " Constants "

		Private Const mc_FileName As String = "GlobalSearchRecent.bin"

#End Region
#Region " Load "

		''' <summary>
		''' Never returns Nothing: a missing or unreadable file gives an empty history.
		''' </summary>
		Public Shared Function LoadRecent() As GlobalSearchRecent
			Dim storage As New StorageManager(mc_FileName)
			Dim getLastSearchResults As GlobalSearchRecent = Nothing

			If storage.FileExists Then
				Try
					getLastSearchResults = DirectCast(storage.DeserializeFromFile(), GlobalSearchRecent)
				Catch ex As Exception
					' Backward compatibility for both DISCIS and ATRS when upgrading from version prior to implementing Phrase search
					' Right after upgrade, old format could not be read. Now, the first format change is identified, then it will overwrite that file. 
					getLastSearchResults = New GlobalSearchRecent
				End Try
			Else
				getLastSearchResults = New GlobalSearchRecent
			End If

			Return getLastSearchResults
		End Function

#End Region
#Region " Save "

		''' <summary>
		''' Rewrites the whole file, so only the two lists passed here are kept.
		''' </summary>
		Public Shared Sub Save(p_RecentSearchQueryList As ObservableCollection(Of SearchQuery), p_RecentRecordList As ObservableCollection(Of SearchResult))
			Dim recent As New GlobalSearchRecent
			recent.RecentRecordList = p_RecentRecordList
			recent.RecentSearchQueryList = p_RecentSearchQueryList

			Dim storage As New StorageManager(mc_FileName)

			storage.SerializeToFile(recent)
		End Sub

#End Region
	End Class
End Namespace
