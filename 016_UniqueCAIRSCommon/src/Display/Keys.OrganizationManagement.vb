' Defines organization management displays. The insert-update forms over OrgData use
' Fill_CustomList, where a default option covers every field and a dictionary keyed by field name
' overrides single fields. The list and tree-list forms delegate to Fill_SkipGuidDataType instead.
' DisplayInsertUpdateSubOrg inherits DisplayInsertUpdate and changes its key, the
' Organization_Level option and the parent field. All four forms sort by organization name.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View

Namespace Display

	Partial Public Class Keys

		Partial Public Class OrganizationManagement
			Inherits Interfaces.DisplayClassBase

			Public Class DisplayInsertUpdate
				Inherits Interfaces.DisplayItemBase(Of Schema.OrgData)

				Public Overrides ReadOnly Property DisplayKey As String
					Get
						Return InsertUpdate
					End Get
				End Property

				''' <summary>
				''' Fields default to NewEditable(); only Organization_Level is overridden, with
				''' NewReadOnlyForExisting.
				''' </summary>
				Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
					' The keys are field names from Fn; Dictionary.Add throws if the same field is
					' added twice.
					Dim customListFields As New Dictionary(Of String, Interfaces.DisplayItemBase.CustomListFieldOptions)
					customListFields.Add(SchemaRef.Fn(OrgData.Fields.Organization_Level), Interfaces.DisplayItemBase.CustomListFieldOptions.NewReadOnlyForExisting)

					Fill_CustomList(displaySchema, displayKey, Interfaces.DisplayItemBase.CustomListFieldOptions.NewEditable(), customListFields)
				End Sub

				Public Overrides ReadOnly Property OrderByFields As String()
					Get
						Return New String() {Me.SchemaRef.Fn(Schema.OrgData.Fields.Organization_Name)}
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
				Inherits Interfaces.DisplayItemBase(Of View.OrganizationPathWithAccounts)

				Public Overrides ReadOnly Property DisplayKey As String
					Get
						Return List
					End Get
				End Property

				Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
					' ForExistingRecords over the OrganizationPathWithAccounts view, with an empty
					' parent field name.
					Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
				End Sub

				Public Overrides ReadOnly Property ParentGUIDFieldName As String
					Get
						Return String.Empty
					End Get
				End Property

				Public Overrides ReadOnly Property OrderByFields As String()
					Get
						Return New String() {Me.SchemaRef.Fn(Schema.View.OrganizationPathWithAccounts.Fields.Organization_Name)}
					End Get
				End Property

				Public Overrides ReadOnly Property SkipFillSchema As Boolean
					Get
						Return True
					End Get
				End Property

			End Class

			'--------------------------------------------------------------------------------------
			Public Class DisplayListForTree
				Inherits Interfaces.DisplayItemBase(Of Schema.OrgData)

				Public Overrides ReadOnly Property DisplayKey As String
					Get
						Return ListForTree
					End Get
				End Property

				Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
					' Editable over OrgData; unlike DisplayList, this form names ParentGUID as its
					' parent field.
					Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
				End Sub

				Public Overrides ReadOnly Property ParentGUIDFieldName As String
					Get
						Return Me.SchemaRef.Fn(Schema.OrgData.Fields.ParentGUID)
					End Get
				End Property

				Public Overrides ReadOnly Property OrderByFields As String()
					Get
						Return New String() {Me.SchemaRef.Fn(Schema.OrgData.Fields.Organization_Name)}
					End Get
				End Property

				Public Overrides ReadOnly Property SkipFillSchema As Boolean
					Get
						Return True
					End Get
				End Property

			End Class

			'--------------------------------------------------------------------------------------
			Public Class DisplayInsertUpdateSubOrg
				Inherits DisplayInsertUpdate

				Public Overrides ReadOnly Property DisplayKey As String
					Get
						Return InsertUpdateSubOrg
					End Get
				End Property

				''' <summary>
				''' Same default option as the base Fill, but Organization_Level gets the hidden
				''' read-only-for-existing option instead; the base Fill is not called.
				''' </summary>
				Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
					Dim customListFields As New Dictionary(Of String, Interfaces.DisplayItemBase.CustomListFieldOptions)

					Dim hiddenLevelNumberFieldOption As Interfaces.DisplayItemBase.CustomListFieldOptions

					hiddenLevelNumberFieldOption = Interfaces.DisplayItemBase.CustomListFieldOptions.NewHiddenReadOnlyForExisting()

					customListFields.Add(SchemaRef.Fn(OrgData.Fields.Organization_Level), hiddenLevelNumberFieldOption)

					Fill_CustomList(displaySchema, displayKey, Interfaces.DisplayItemBase.CustomListFieldOptions.NewEditable(), customListFields)
				End Sub

				''' <summary>
				''' Replaces the parent field inherited from DisplayInsertUpdate with ParentGUID.
				''' </summary>
				Public Overrides ReadOnly Property ParentGUIDFieldName As String
					Get
						Return Me.SchemaRef.Fn(Schema.OrgData.Fields.ParentGUID)
					End Get
				End Property

				''' <summary>
				''' Same single sort column as the inherited form.
				''' </summary>
				Public Overrides ReadOnly Property OrderByFields As String()
					Get
						Return New String() {Me.SchemaRef.Fn(Schema.OrgData.Fields.Organization_Name)}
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
