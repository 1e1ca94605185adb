' Sets up a list-only data access object for switch hunt groups, sorted by the hunt group field
' and tied to its own list action key and display.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Actions

Public Class ConfiguredSetsSwitchHunt
	Inherits DAOBase

	Sub New()
		MyBase.New(Settings)
	End Sub


	''' <summary>
	''' Shared because it is called in the MyBase.New arguments, before the instance exists.
	''' </summary>
	Private Shared Function Settings() As DAOBase.DAOBaseHelper

		Dim base As New DAOBase.DAOBaseHelper("Configured Sets Switch Hunt", DAOBase.DAOBaseHelper.Options.None)

		Dim viewSchema As New Schema.View.ConfiguredSetSwitchHuntGroup
		base.PrimarySortField = viewSchema.FN(Schema.View.ConfiguredSetSwitchHuntGroup.Fields.Switch_Hunt_Group)
		base.SourceSchema = viewSchema

		base.Actions.ListKey = "ConfiguredSetsSwitchHunt.LIST"
		base.Displays.List = "ConfiguredSetsSwitchHunt.List"

		Return base

	End Function

End Class
