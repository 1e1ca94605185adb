' Sets up data access for call type pricing records in the same way as the other DAOBase
' subclasses: a shared function builds a settings helper and passes it to the base constructor.
' Unlike the group's settings, these also name a parent GUID field.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Actions

Public Class UCE_CallTypePricing

	Inherits DAOBase

#Region " Constructors "

	Public Sub New()
		MyBase.New(GetSettings)
	End Sub

#End Region

#Region " Overrideable "

	Private Shared Function GetSettings() As DAOBaseHelper
		Dim impactSettings As DAOBaseHelper = New DAOBaseHelper(New Common.Actions.UCE_CallTypePricing, "Call Types")

		Dim schema As Common.Schema.UCE_CallTypePricing = New Common.Schema.UCE_CallTypePricing
		impactSettings.SourceSchema = schema

		' The list is sorted by the call type GUID, so its order follows identifier values and not
		' a readable name.
		impactSettings.PrimarySortField = schema.Fields.CallTypeGUID.ToString

		impactSettings.Displays.InsertUpdate = "UCE_CallTypePricing.InsertUpdate"
		impactSettings.Displays.List = "UCE_CallTypePricing.List"

		' Links each pricing row to its owning call pricing group through the group's GUID column.
		impactSettings.ParentGuidFieldName = schema.Fields.CallPricingGroupGUID.ToString

		Return impactSettings
	End Function

#End Region

#Region " Object Manipulation "

#End Region


End Class
