Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Actions

Public Class ConfiguredSetsSwitch
	Inherits DAOBase

	Sub New()
		MyBase.New(Settings)
	End Sub


	''' <summary>
	''' Lists are sorted by switch only. They use the ConfiguredSetsSwitch.LIST action key and
	''' List display.
	''' </summary>
	Private Shared Function Settings() As DAOBase.DAOBaseHelper

		Dim base As New DAOBase.DAOBaseHelper("Configured Sets Switch", DAOBase.DAOBaseHelper.Options.None)

		Dim viewSchema As New Schema.View.ConfiguredSetsSwitch

		base.PrimarySortField = viewSchema.FN(Schema.View.ConfiguredSetsSwitch.Fields.SwitchGUID, False)
		base.SourceSchema = viewSchema

		base.Actions.ListKey = "ConfiguredSetsSwitch.LIST"
		base.Displays.List = "ConfiguredSetsSwitch.List"

		Return base

	End Function

End Class
