Public Class UserFavoriteMain
	Inherits DAOBase

	Public Sub New()
		MyBase.New(Settings)
	End Sub
	''' <summary>
	''' A favorites record belongs to a user through UserGUID. Selects
	''' skip record locking.
	''' </summary>
	Private Shared Function Settings() As DAOBase.DAOBaseHelper
		Dim item As New DAOBaseHelper(New Common.Actions.UserFavoriteMain, "User Favorite Setting Main")

		item.ParentGuidFieldName = Common.Schema.UserSettingsFavorites.Fields.UserGUID.ToString
		item.SourceSchema = New Common.Schema.UserSettingsFavorites
		item.Displays.InsertUpdate = "UserFavoriteMain.InsertUpdate"
		item.Displays.List = "UserFavoriteMain.List"
		item.SkipRecordLockOnSelect = True
		Return item
	End Function
End Class
