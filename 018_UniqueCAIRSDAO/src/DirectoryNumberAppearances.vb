' Sets up a list-only data access object over the directory number appearances view, sorted by
' switch and tied to its parent through the directory number column.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Actions

Public Class DirectoryNumberAppearances
    Inherits DAOBase

	Sub New()
		MyBase.New(Settings)
	End Sub

	Private Shared Function Settings() As DAOBase.DAOBaseHelper
		Dim base As New DAOBase.DAOBaseHelper("Directory Number Appearances", DAOBase.DAOBaseHelper.Options.None)

        Dim viewSchema As New Schema.View.DirectoryNumberAppearances

        base.PrimarySortField = viewSchema.FN(Schema.View.DirectoryNumberAppearances.Fields.SwitchGUID, False)

		base.SourceSchema = viewSchema

		base.Actions.ListKey = "DirectoryNumberAppearances.LIST"
		base.Displays.List = "DirectoryNumberAppearances.List"
		' The parent key here is a number column, not a GUID.
		base.ParentGuidFieldName = viewSchema.FN(Schema.View.DirectoryNumberAppearances.Fields.Directory_Number, False)

		Return base

	End Function



End Class
