' Lists and edits a user's favorite items, which are linked to their owner by UserGUID and sorted
' by Top_Position. The DoList override chooses between two cases. A non-empty GUID in the model
' gives the base parent-filtered list. Otherwise only items whose UserGUID is null are listed.
Imports Unique.Utilities

Public Class UserFavoriteItem
	Inherits DAOBase

	Public Sub New()
		MyBase.New(Settings)
	End Sub
	Private Shared Function Settings() As DAOBase.DAOBaseHelper
		Dim item As New DAOBaseHelper(New Common.Actions.UserFavoriteItem, "User Favorite Setting Item")
		item.ParentGuidFieldName = Common.Schema.UserSettingsFavoritesItem.Fields.UserGUID.ToString
		item.PrimarySortField = Common.Schema.UserSettingsFavoritesItem.Fields.Top_Position.ToString

		item.SourceSchema = New Common.Schema.UserSettingsFavoritesItem
		item.UpdateActionAllowsAllChanges = True
		item.Displays.InsertUpdate = "UserFavoriteItem.InsertUpdate"
		item.Displays.List = "UserFavoriteItem.List"

		Return item
	End Function

	Protected Overrides Sub DoList(p_modelState As ModelState)
		If p_modelState.HashTable.Contains("GUID") = True AndAlso CType(p_modelState.HashTable("GUID"), Guid) <> Guid.Empty Then
			MyBase.DoList(p_modelState)
		Else
			Dim search As New Utilities.Search.Group(Utilities.Search.SearchOperator.[And])
			' Comparing with " IS " and DBNull builds a null test, because an equality test
			' against a null value would match nothing.
			search.AddItemToSearch(New Utilities.Search.Item(m_settings.ParentGuidFieldName, " IS ", DBNull.Value, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None))
			DoList(p_modelState, search, DoAction_GetAmbiguousSearchIfFound(p_modelState))
		End If
	End Sub
End Class
