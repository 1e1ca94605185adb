' Provides a list-only view of record activity, sorted by RelatedGUID. The settings are built
' without an actions class and with Options.None. Only the list action key and the list display
' are set, and DoList defers entirely to the base class.
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.Utilities

Public Class UserRelatedRecordLog
	Inherits DAOBase

	Public Sub New()
		MyBase.New(GetSettings)
	End Sub

	Private Shared Function GetSettings() As DAOBaseHelper

		Dim returnItem As New DAOBaseHelper("Record Activity Log", DAOBaseHelper.Options.None)
		returnItem.Actions.ListKey = "UserRelatedRecordLog.LIST"
		returnItem.PrimarySortField = Common.Schema.View.UserActivityLogRecordList.Fields.RelatedGUID.ToString
		returnItem.Displays.List = "UserActivityLogRelatedGuid.List"

		Return returnItem

	End Function

	Protected Overrides Sub DoList(p_modelState As ModelState)
		MyBase.DoList(p_modelState)
	End Sub

End Class
