Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Actions

Public Class ConfiguredSetsMultiples
	Inherits DAOBase

	Sub New()
		MyBase.New(Settings)
	End Sub


	''' <summary>
	''' Lists are sorted by switch, then by directory number. They use the
	''' ConfiguredSetsMultiples.LIST action key and List display.
	''' </summary>
	Private Shared Function Settings() As DAOBase.DAOBaseHelper

		Dim base As New DAOBase.DAOBaseHelper("Configured Sets Multiples", DAOBase.DAOBaseHelper.Options.None)

		Dim viewSchema As New Schema.View.MultipleAppearanceListings

		base.PrimarySortField = viewSchema.FN(Schema.View.MultipleAppearanceListings.Fields.SwitchGUID, False)
		base.SecondarySortField = viewSchema.FN(Schema.View.MultipleAppearanceListings.Fields.Directory_Number, False)
		base.SourceSchema = viewSchema

		base.Actions.ListKey = "ConfiguredSetsMultiples.LIST"
		base.Displays.List = "ConfiguredSetsMultiples.List"

		Return base

	End Function

End Class
