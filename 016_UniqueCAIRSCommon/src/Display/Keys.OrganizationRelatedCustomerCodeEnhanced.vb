' Defines insert-update and list displays over CustomerCodeOrganizationAssoc. Both delegate field
' setup to Fill_SkipGuidField with Editable as the mode and sort by CustomerCodeGUID. They differ
' in their key and in the list naming OrganizationGUID as its parent field.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View

Namespace Display

	Partial Public Class Keys

		Partial Public Class OrganizationRelatedCustomerCodeEnhanced
			Inherits Interfaces.DisplayClassBase

			''' <summary>
			''' No ParentGUIDFieldName override, so this form keeps the base class value.
			''' </summary>
			Public Class DisplayInsertUpdate
				Inherits Interfaces.DisplayItemBase(Of CustomerCodeOrganizationAssoc)

				Public Overrides ReadOnly Property DisplayKey As String
					Get
						Return InsertUpdate
					End Get
				End Property

				Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
					Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
				End Sub

				Public Overrides ReadOnly Property OrderByFields As String()
					Get
						' A single sort column, the CustomerCodeGUID field name.
						Return New String() {SchemaRef.Fn(CustomerCodeOrganizationAssoc.Fields.CustomerCodeGUID)}
					End Get
				End Property

				Public Overrides ReadOnly Property SkipFillSchema As Boolean
					Get
						Return False
					End Get
				End Property

			End Class

			'--------------------------------------------------------------------------------------
			Public Class DisplayList
				Inherits Interfaces.DisplayItemBase(Of Schema.CustomerCodeOrganizationAssoc)

				Public Overrides ReadOnly Property DisplayKey As String
					Get
						Return List
					End Get
				End Property

				Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
					Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
				End Sub

				Public Overrides ReadOnly Property ParentGUIDFieldName As String
					Get
						' The list's parent link is OrganizationGUID.
						Return SchemaRef.Fn(CustomerCodeOrganizationAssoc.Fields.OrganizationGUID)
					End Get
				End Property

				Public Overrides ReadOnly Property OrderByFields As String()
					Get
						Return New String() {SchemaRef.Fn(CustomerCodeOrganizationAssoc.Fields.CustomerCodeGUID)}
					End Get
				End Property

				Public Overrides ReadOnly Property SkipFillSchema As Boolean
					Get
						Return False
					End Get
				End Property

			End Class

		End Class

	End Class

End Namespace
