' Sets up data access for call pricing group records by handing DAOBase a settings helper built by
' a shared function. The helper pairs an actions object with a schema instance, a sort field and
' the names of the insert/update and list displays.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Actions

Public Class UCE_CallPricingGroup

	Inherits DAOBase

#Region " Constructors "

	Public Sub New()
		' GetSettings is Shared because an argument to MyBase.New cannot call instance members
		' before the base object exists.
		MyBase.New(GetSettings)
	End Sub

#End Region

#Region " Overrideable "

	Private Shared Function GetSettings() As DAOBaseHelper
		Dim impactSettings As DAOBaseHelper = New DAOBaseHelper(New Common.Actions.UCE_CallPricingGroup, "Call Pricing Group")

		Dim schema As Common.Schema.UCE_CallPricingGroup = New Common.Schema.UCE_CallPricingGroup
		impactSettings.SourceSchema = schema

		' Lists are ordered by the group's Call_Pricing_Group field.
		impactSettings.PrimarySortField = schema.Fields.Call_Pricing_Group.ToString

		impactSettings.Displays.InsertUpdate = "UCE_CallPricingGroup.InsertUpdate"
		impactSettings.Displays.List = "UCE_CallPricingGroup.List"

		Return impactSettings
	End Function

#End Region


#Region " Object Manipulation "

#End Region

End Class
