' Configures the base class to list portal call charges from the extension view, using the
' extension list display for both listing and insert/update. No custom action keys are handled
' here, so every action goes through the base class.
Imports Unique.CAIRS.Common
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Common.Actions
Public Class PortalCallsByExtension
	Inherits DAOBase

#Region " Constructor "
	Public Sub New()
		MyBase.New(PortalCallsByExtension.Settings)
	End Sub
#End Region

#Region " Settings "

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Setup Display settings
	''' </summary>
	''' <remarks>
	''' </remarks>
	''' -----------------------------------------------------------------------------
	Private Shared Function Settings() As DAOBaseHelper
		Dim dbh As New DAOBaseHelper(New Actions.PortalCallsByExtension(), "Bill Total")

		' Rows are filtered under a billed history parent.
		dbh.ParentGuidFieldName = View.PortalCallsByExtension.Fields.BilledHistoryGUID.ToString()
		' Sorted by call type.
		dbh.PrimarySortField = View.PortalCallsByExtension.Fields.Call_Type.ToString()
		dbh.SourceSchema = New View.PortalCallsByExtension()
		' Insert/update reuses the list display key, so no separate edit layout is configured.
		dbh.Displays.InsertUpdate = Keys.PortalCallsByExtension.List
		dbh.Displays.List = Keys.PortalCallsByExtension.List

		Return dbh
	End Function
#End Region


End Class
