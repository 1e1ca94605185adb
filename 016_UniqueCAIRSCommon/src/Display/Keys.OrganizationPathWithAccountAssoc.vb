' Defines one list display over the OrganizationPathWithAccountAssoc view. It hands field setup to
' Fill_SkipGuidDataType with ForExistingRecords, has no parent field, sorts by organization name
' and reports SkipFillSchema as True.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View

Namespace Display

	Partial Public Class Keys

		Partial Public Class OrganizationPathWithAccountAssoc
			Inherits Interfaces.DisplayClassBase

			Public Class DisplayList
				Inherits Interfaces.DisplayItemBase(Of View.OrganizationPathWithAccountAssoc)

				Public Overrides ReadOnly Property DisplayKey As String
					Get
						Return List
					End Get
				End Property

				Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
					' Same call as OrganizationManagement.DisplayList, over a different view.
					Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
				End Sub

				Public Overrides ReadOnly Property ParentGUIDFieldName As String
					Get
						Return String.Empty
					End Get
				End Property

				Public Overrides ReadOnly Property OrderByFields As String()
					Get
						Return New String() {SchemaRef.Fn(View.OrganizationPathWithAccountAssoc.Fields.Organization_Name)}
					End Get
				End Property

				Public Overrides ReadOnly Property SkipFillSchema As Boolean
					Get
						Return True
					End Get
				End Property

			End Class

		End Class

	End Class

End Namespace
