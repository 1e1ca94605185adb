Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View


Namespace Display

	Partial Public Class Keys

		Partial Public Class PublicOrganization
			Inherits Interfaces.DisplayClassBase

			''' <summary>
			''' Fields other than the skipped GUID field can be set on a new public organization but
			''' are read-only once it exists.
			''' </summary>
			Public Class DisplayInsertUpdate
				Inherits Interfaces.DisplayItemBase(Of Schema.PublicOrganization)

				Public Overrides ReadOnly Property DisplayKey As String
					Get
						Return InsertUpdate
					End Get
				End Property

				Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
					Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
				End Sub

				Public Overrides ReadOnly Property OrderByFields As String()
					Get
						Return New String() {SchemaRef.Fn(Schema.PublicOrganization.Fields.Public_Organization_Name)}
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
				Inherits Interfaces.DisplayItemBase(Of Schema.PublicOrganization)

				Public Overrides ReadOnly Property DisplayKey As String
					Get
						Return List
					End Get
				End Property

				Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
					' The list applies the same rule as the form, with existing rows read-only.
					Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
				End Sub

				Public Overrides ReadOnly Property ParentGUIDFieldName As String
					Get
						Return String.Empty
					End Get
				End Property

				Public Overrides ReadOnly Property OrderByFields As String()
					Get
						Return New String() {Me.SchemaRef.Fn(Schema.PublicOrganization.Fields.Public_Organization_Name)}
					End Get
				End Property

				Public Overrides ReadOnly Property SkipFillSchema As Boolean
					Get
						Return False
					End Get
				End Property

			End Class

			'--------------------------------------------------------------------------------------
			Public Class DisplayListByAccount
				Inherits Interfaces.DisplayItemBase(Of Schema.View.PublicOrganizationAccountView)

				''' <summary>
				''' Fields of any Guid data type are left out, and all remaining fields stay
				''' editable. The other two public organization displays lock existing records
				''' instead.
				''' </summary>
				Public Overrides ReadOnly Property DisplayKey As String
					Get
						Return ListByAccount
					End Get
				End Property

				Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
					Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
				End Sub

				Public Overrides ReadOnly Property ParentGUIDFieldName As String
					Get
						Return String.Empty
					End Get
				End Property

				Public Overrides ReadOnly Property OrderByFields As String()
					Get
						Return New String() {Me.SchemaRef.Fn(Schema.View.PublicOrganizationAccountView.Fields.Public_Organization_Name)}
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
