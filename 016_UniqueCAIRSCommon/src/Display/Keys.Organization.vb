' Supplies four display definitions for organization data. Each pairs a display key with a source
' schema and a Fill routine that writes per-field settings into the DisplayTable of a
' Defaults.DisplaySchemaData. The insert-update and list forms walk a fixed set of OrgData fields.
' The search form walks every field of the OrganizationSearch view and chooses visibility field by
' field, while the by-account form hands all field work to the inherited Fill_SkipGuidDataType
' helper. The hand-written Fill routines set SourceSchema first and name the DisplayTable last,
' and all four forms sort by organization name alone.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.Utilities

Namespace Display

	Partial Public Class Keys

		Partial Public Class Organization
			Inherits Interfaces.DisplayClassBase

			''' <summary>
			''' Form over OrgData served under the InsertUpdate key; it does not override
			''' ParentGUIDFieldName, so it keeps whatever value the base class gives.
			''' </summary>
			Public Class DisplayInsertUpdate
				Inherits Interfaces.DisplayItemBase(Of Schema.OrgData)

				Public Overrides ReadOnly Property DisplayKey As String
					Get
						Return InsertUpdate
					End Get

				End Property

				''' <summary>
				''' Makes sixteen Fill__SingleField calls, one per OrgData field, each passing the
				''' field object looked up by its Fields value, a read-only mode, the OrgData table
				''' name and a visibility flag.
				''' </summary>
				Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
					' SourceSchema is assigned before any field is added, and it is the same
					' SchemaRef reference that the fields below are read from.
					displaySchema.SourceSchema = SchemaRef
					Dim orgSchema As Schema.OrgData = SchemaRef

					' GUID is the only field in this form passed with Visibility.FalseValue; like
					' Organization_Level it uses IsReadonly.ForExistingRecords, while every other
					' field here is Editable.
					Fill__SingleField(displaySchema.DisplayTable, displayKey, orgSchema(Schema.OrgData.Fields.GUID), BaseDisplayCustomization.IsReadonly.ForExistingRecords, orgSchema.TableName, BaseDisplayCustomization.Visibility.FalseValue)
					Fill__SingleField(displaySchema.DisplayTable, displayKey, orgSchema(Schema.OrgData.Fields.Organization_Name), BaseDisplayCustomization.IsReadonly.Editable, orgSchema.TableName, BaseDisplayCustomization.Visibility.TrueValue)
					' ParentGUID is Editable here but ForExistingRecords in DisplayList, so a
					' change to one form's mode does not carry over to the other.
					Fill__SingleField(displaySchema.DisplayTable, displayKey, orgSchema(Schema.OrgData.Fields.ParentGUID), BaseDisplayCustomization.IsReadonly.Editable, orgSchema.TableName, BaseDisplayCustomization.Visibility.TrueValue)
					Fill__SingleField(displaySchema.DisplayTable, displayKey, orgSchema(Schema.OrgData.Fields.Abbreviation), BaseDisplayCustomization.IsReadonly.Editable, orgSchema.TableName, BaseDisplayCustomization.Visibility.TrueValue)
					' Organization_Level is ForExistingRecords in both this form and DisplayList.
					Fill__SingleField(displaySchema.DisplayTable, displayKey, orgSchema(Schema.OrgData.Fields.Organization_Level), BaseDisplayCustomization.IsReadonly.ForExistingRecords, orgSchema.TableName, BaseDisplayCustomization.Visibility.TrueValue)
					Fill__SingleField(displaySchema.DisplayTable, displayKey, orgSchema(Schema.OrgData.Fields.Code), BaseDisplayCustomization.IsReadonly.Editable, orgSchema.TableName, BaseDisplayCustomization.Visibility.TrueValue)
					Fill__SingleField(displaySchema.DisplayTable, displayKey, orgSchema(Schema.OrgData.Fields.CommandingOfficerGUID), BaseDisplayCustomization.IsReadonly.Editable, orgSchema.TableName, BaseDisplayCustomization.Visibility.TrueValue)
					Fill__SingleField(displaySchema.DisplayTable, displayKey, orgSchema(Schema.OrgData.Fields.ResourceManagerGUID), BaseDisplayCustomization.IsReadonly.Editable, orgSchema.TableName, BaseDisplayCustomization.Visibility.TrueValue)
					Fill__SingleField(displaySchema.DisplayTable, displayKey, orgSchema(Schema.OrgData.Fields.Sort_Position), BaseDisplayCustomization.IsReadonly.Editable, orgSchema.TableName, BaseDisplayCustomization.Visibility.TrueValue)
					Fill__SingleField(displaySchema.DisplayTable, displayKey, orgSchema(Schema.OrgData.Fields.Org_Misc_1), BaseDisplayCustomization.IsReadonly.Editable, orgSchema.TableName, BaseDisplayCustomization.Visibility.TrueValue)
					Fill__SingleField(displaySchema.DisplayTable, displayKey, orgSchema(Schema.OrgData.Fields.Org_Misc_2), BaseDisplayCustomization.IsReadonly.Editable, orgSchema.TableName, BaseDisplayCustomization.Visibility.TrueValue)
					Fill__SingleField(displaySchema.DisplayTable, displayKey, orgSchema(Schema.OrgData.Fields.Org_Misc_3), BaseDisplayCustomization.IsReadonly.Editable, orgSchema.TableName, BaseDisplayCustomization.Visibility.TrueValue)
					Fill__SingleField(displaySchema.DisplayTable, displayKey, orgSchema(Schema.OrgData.Fields.Org_Misc_4), BaseDisplayCustomization.IsReadonly.Editable, orgSchema.TableName, BaseDisplayCustomization.Visibility.TrueValue)
					Fill__SingleField(displaySchema.DisplayTable, displayKey, orgSchema(Schema.OrgData.Fields.Org_Misc_5), BaseDisplayCustomization.IsReadonly.Editable, orgSchema.TableName, BaseDisplayCustomization.Visibility.TrueValue)
					Fill__SingleField(displaySchema.DisplayTable, displayKey, orgSchema(Schema.OrgData.Fields.Billing_Rollup), BaseDisplayCustomization.IsReadonly.Editable, orgSchema.TableName, BaseDisplayCustomization.Visibility.TrueValue)
					Fill__SingleField(displaySchema.DisplayTable, displayKey, orgSchema(Schema.OrgData.Fields.Inactive), BaseDisplayCustomization.IsReadonly.Editable, orgSchema.TableName, BaseDisplayCustomization.Visibility.TrueValue)

					' Set after all fields are added, and it matches the TableName passed with
					' each field, keeping the table name and the per-field table names in step.
					displaySchema.DisplayTable.TableName = orgSchema.TableName
				End Sub

				''' <summary>
				''' A single sort column, the name that Fn returns for the Organization_Name field.
				''' </summary>
				Public Overrides ReadOnly Property OrderByFields As String()
					Get
						Return New String() {Me.SchemaRef.Fn(Schema.OrgData.Fields.Organization_Name)}
					End Get
				End Property

				''' <summary>
				''' False here, unlike DisplaySearch and DisplayListByAccount, which return True.
				''' </summary>
				Public Overrides ReadOnly Property SkipFillSchema As Boolean
					Get
						Return False
					End Get
				End Property

			End Class

			'--------------------------------------------------------------------------------------
			Public Class DisplayList
				Inherits Interfaces.DisplayItemBase(Of Schema.OrgData)

				Public Overrides ReadOnly Property DisplayKey As String
					Get
						Return List
					End Get
				End Property

				''' <summary>
				''' Passes the same sixteen OrgData fields as DisplayInsertUpdate.Fill in a
				''' different order, with ParentGUID moved to second and Organization_Name to third;
				''' apart from ParentGUID, the read-only modes and visibility flags match that form.
				''' </summary>
				Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
					displaySchema.SourceSchema = SchemaRef
					Dim orgSchema As Schema.OrgData = SchemaRef

					Fill__SingleField(displaySchema.DisplayTable, displayKey, orgSchema(Schema.OrgData.Fields.GUID), BaseDisplayCustomization.IsReadonly.ForExistingRecords, orgSchema.TableName, BaseDisplayCustomization.Visibility.FalseValue)
					' ParentGUID is ForExistingRecords here, where the insert-update form passes
					' Editable.
					Fill__SingleField(displaySchema.DisplayTable, displayKey, orgSchema(Schema.OrgData.Fields.ParentGUID), BaseDisplayCustomization.IsReadonly.ForExistingRecords, orgSchema.TableName, BaseDisplayCustomization.Visibility.TrueValue)
					Fill__SingleField(displaySchema.DisplayTable, displayKey, orgSchema(Schema.OrgData.Fields.Organization_Name), BaseDisplayCustomization.IsReadonly.Editable, orgSchema.TableName, BaseDisplayCustomization.Visibility.TrueValue)
					Fill__SingleField(displaySchema.DisplayTable, displayKey, orgSchema(Schema.OrgData.Fields.Organization_Level), BaseDisplayCustomization.IsReadonly.ForExistingRecords, orgSchema.TableName, BaseDisplayCustomization.Visibility.TrueValue)
					Fill__SingleField(displaySchema.DisplayTable, displayKey, orgSchema(Schema.OrgData.Fields.Abbreviation), BaseDisplayCustomization.IsReadonly.Editable, orgSchema.TableName, BaseDisplayCustomization.Visibility.TrueValue)
					Fill__SingleField(displaySchema.DisplayTable, displayKey, orgSchema(Schema.OrgData.Fields.Code), BaseDisplayCustomization.IsReadonly.Editable, orgSchema.TableName, BaseDisplayCustomization.Visibility.TrueValue)
					Fill__SingleField(displaySchema.DisplayTable, displayKey, orgSchema(Schema.OrgData.Fields.Sort_Position), BaseDisplayCustomization.IsReadonly.Editable, orgSchema.TableName, BaseDisplayCustomization.Visibility.TrueValue)
					Fill__SingleField(displaySchema.DisplayTable, displayKey, orgSchema(Schema.OrgData.Fields.CommandingOfficerGUID), BaseDisplayCustomization.IsReadonly.Editable, orgSchema.TableName, BaseDisplayCustomization.Visibility.TrueValue)
					Fill__SingleField(displaySchema.DisplayTable, displayKey, orgSchema(Schema.OrgData.Fields.ResourceManagerGUID), BaseDisplayCustomization.IsReadonly.Editable, orgSchema.TableName, BaseDisplayCustomization.Visibility.TrueValue)
					Fill__SingleField(displaySchema.DisplayTable, displayKey, orgSchema(Schema.OrgData.Fields.Org_Misc_1), BaseDisplayCustomization.IsReadonly.Editable, orgSchema.TableName, BaseDisplayCustomization.Visibility.TrueValue)
					Fill__SingleField(displaySchema.DisplayTable, displayKey, orgSchema(Schema.OrgData.Fields.Org_Misc_2), BaseDisplayCustomization.IsReadonly.Editable, orgSchema.TableName, BaseDisplayCustomization.Visibility.TrueValue)
					Fill__SingleField(displaySchema.DisplayTable, displayKey, orgSchema(Schema.OrgData.Fields.Org_Misc_3), BaseDisplayCustomization.IsReadonly.Editable, orgSchema.TableName, BaseDisplayCustomization.Visibility.TrueValue)
					Fill__SingleField(displaySchema.DisplayTable, displayKey, orgSchema(Schema.OrgData.Fields.Org_Misc_4), BaseDisplayCustomization.IsReadonly.Editable, orgSchema.TableName, BaseDisplayCustomization.Visibility.TrueValue)
					Fill__SingleField(displaySchema.DisplayTable, displayKey, orgSchema(Schema.OrgData.Fields.Org_Misc_5), BaseDisplayCustomization.IsReadonly.Editable, orgSchema.TableName, BaseDisplayCustomization.Visibility.TrueValue)
					Fill__SingleField(displaySchema.DisplayTable, displayKey, orgSchema(Schema.OrgData.Fields.Billing_Rollup), BaseDisplayCustomization.IsReadonly.Editable, orgSchema.TableName, BaseDisplayCustomization.Visibility.TrueValue)
					Fill__SingleField(displaySchema.DisplayTable, displayKey, orgSchema(Schema.OrgData.Fields.Inactive), BaseDisplayCustomization.IsReadonly.Editable, orgSchema.TableName, BaseDisplayCustomization.Visibility.TrueValue)

					' The table name matches the TableName passed with each field above.
					displaySchema.DisplayTable.TableName = orgSchema.TableName
				End Sub

				''' <summary>
				''' An empty parent field name, as in DisplaySearch and DisplayListByAccount.
				''' </summary>
				Public Overrides ReadOnly Property ParentGUIDFieldName As String
					Get
						Return String.Empty
					End Get
				End Property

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
			Public Class DisplaySearch
				Inherits Interfaces.DisplayItemBase(Of View.OrganizationSearch)

				Public Overrides ReadOnly Property DisplayKey As String
					Get
						Return Search
					End Get
				End Property

				''' <summary>
				''' Builds the form from the view's own field list rather than a fixed list, so
				''' every DBField in OrganizationSearch.ViewFields is passed to Fill__SingleField.
				''' Every field gets ForExistingRecords; only visibility varies from field to field.
				''' </summary>
				Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

					Dim oSchema As View.OrganizationSearch = SchemaRef
					' SourceSchema is set before the loop, from the same reference that supplies
					' the fields.
					displaySchema.SourceSchema = oSchema


					' primaryKeyFieldList holds every DBField in ViewFields, and the loop below
					' walks them in that order.
					Dim primaryKeyFieldList = oSchema.ViewFields
					' Fn gives the view names of Level_Number and Parent_Level_Number; these
					' strings are matched against each field's NameInView in the loop.
					Dim levelPrimaryKeyFieldList = oSchema.Fn(View.OrganizationSearch.Fields.Level_Number)
					Dim parentLevelPrimaryKeyFieldList = oSchema.Fn(View.OrganizationSearch.Fields.Parent_Level_Number)
					Dim inactivePrimaryKeyFieldList = SchemaRef.Fn(View.OrganizationSearch.Fields.Inactive)

					' Both locals are assigned by exactly one branch of the Select on every pass,
					' so no value carries over from the previous field.
					Dim [readOnly] As BaseDisplayCustomization.IsReadonly
					Dim showHide As BaseDisplayCustomization.Visibility


					For Each DField As DBField In primaryKeyFieldList

						' The type test compares names as strings: DataType.ToString against
						' GetType(Guid).ToString, which is "System.Guid".
						Select Case DField.DataType.ToString
							' Guid-typed fields are hidden. This test runs before the name test,
							' so a Guid field is hidden whatever its name.
							Case GetType(Guid).ToString
								[readOnly] = BaseDisplayCustomization.IsReadonly.ForExistingRecords
								showHide = BaseDisplayCustomization.Visibility.FalseValue

							Case Else
								' Non-Guid fields are hidden only when NameInView equals one of
								' the two level names. For example, a non-Guid Level_Number field
								' gets FalseValue, while Organization_Name gets TrueValue.
								Select Case DField.NameInView
									Case levelPrimaryKeyFieldList,
									 parentLevelPrimaryKeyFieldList
										[readOnly] = BaseDisplayCustomization.IsReadonly.ForExistingRecords
										showHide = BaseDisplayCustomization.Visibility.FalseValue
									Case Else
										[readOnly] = BaseDisplayCustomization.IsReadonly.ForExistingRecords
										showHide = BaseDisplayCustomization.Visibility.TrueValue
								End Select
						End Select
						' The view name, not a table name, goes with each field and is also given
						' to the DisplayTable below.
						Fill__SingleField(displaySchema.DisplayTable, displayKey, DField, [readOnly], oSchema.ViewName, showHide)
					Next

					displaySchema.DisplayTable.TableName = oSchema.ViewName
					' Sets SkipFillSchema on the display schema object itself, matching the True
					' returned by this class's SkipFillSchema property.
					displaySchema.SkipFillSchema = True
				End Sub

				Public Overrides ReadOnly Property ParentGUIDFieldName As String
					Get
						Return String.Empty
					End Get
				End Property

				Public Overrides ReadOnly Property OrderByFields As String()
					Get
						' Sorts by the view's Organization_Name field name.
						Return New String() {Me.SchemaRef.Fn(Schema.View.OrganizationSearch.Fields.Organization_Name)}
					End Get
				End Property

				Public Overrides ReadOnly Property SkipFillSchema As Boolean
					Get
						Return True
					End Get
				End Property

			End Class

			'--------------------------------------------------------------------------------------
			Public Class DisplayListByAccount
				Inherits Interfaces.DisplayItemBase(Of View.OrganizationPathWithAccounts)

				Public Overrides ReadOnly Property DisplayKey As String
					Get
						Return ListByAccount
					End Get
				End Property

				''' <summary>
				''' All field handling goes to the inherited Fill_SkipGuidDataType with
				''' ForExistingRecords; unlike the hand-written Fill routines above, this method
				''' assigns neither SourceSchema nor TableName itself.
				''' </summary>
				Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
					Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
				End Sub

				Public Overrides ReadOnly Property ParentGUIDFieldName As String
					Get
						Return String.Empty
					End Get
				End Property

				Public Overrides ReadOnly Property OrderByFields As String()
					Get
						' Sorts by the view's Organization_Name field name.
						Return New String() {Me.SchemaRef.Fn(Schema.View.OrganizationPathWithAccounts.Fields.Organization_Name)}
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
