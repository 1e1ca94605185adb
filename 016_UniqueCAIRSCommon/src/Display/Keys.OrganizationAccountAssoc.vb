' Defines the list display for BillingAccountOrgAssoc rows and a search display that reuses
' another class's search form as it is.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View

Namespace Display

	Partial Public Class Keys

		Partial Public Class OrganizationAccountAssoc
			Inherits Interfaces.DisplayClassBase

			Public Class DisplayList
				Inherits Interfaces.DisplayItemBase(Of Schema.BillingAccountOrgAssoc)

				Public Overrides ReadOnly Property DisplayKey As String
					Get
						Return List
					End Get
				End Property

				Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
					' Fill_SkipGuidField is given Editable as the read-only mode.
					Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
				End Sub

				Public Overrides ReadOnly Property ParentGUIDFieldName As String
					Get
						' Rows are tied to their parent through OrganizationGUID.
						Return Me.SchemaRef.Fn(Schema.BillingAccountOrgAssoc.Fields.OrganizationGUID)
					End Get
				End Property

				Public Overrides ReadOnly Property OrderByFields As String()
					Get
						' Sorts by billing account first, then by organization within each
						' account.
						Return New String() {SchemaRef.Fn(Schema.BillingAccountOrgAssoc.Fields.BillingAccountGUID),
											SchemaRef.Fn(Schema.BillingAccountOrgAssoc.Fields.OrganizationGUID)}
					End Get
				End Property

				Public Overrides ReadOnly Property SkipFillSchema As Boolean
					Get
						Return False
					End Get
				End Property

			End Class

			''' <summary>
			''' Declares no members, so everything comes from
			''' Keys.TCOAccountAssociation.DisplayListSearch.
			''' </summary>
			Public Class DisplayListSearch
				Inherits Keys.TCOAccountAssociation.DisplayListSearch

			End Class

		End Class

	End Class

End Namespace
