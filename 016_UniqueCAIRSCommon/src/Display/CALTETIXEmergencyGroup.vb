' Defines the InsertUpdate and List display definitions for Schema.CALTETIXEmergencyGroup. The
' InsertUpdate definition fills with SwitchGUID set apart from an editable default and also
' supplies an auto-fill map. In that map the group name and group number are marked Never, and
' AutoFillFields_AddMissingFields is then called on the same map with FillOption.Always. The list
' sorts by group name and names no parent field.
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CAIRS.Common.Schema

Namespace Display
	Partial Public Class Keys

		Partial Public Class CALTETIXEmergencyGroup
			Inherits DisplayClassBase

			Partial Public Class DisplayInsertUpdate
				Inherits DisplayItemBase(Of Schema.CALTETIXEmergencyGroup)
				Public Overrides ReadOnly Property DisplayKey() As String
					Get
						Return InsertUpdate
					End Get
				End Property

				Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
					Dim rlist As New Dictionary(Of String, CustomListFieldOptions)
					rlist.Add(SchemaRef.Fn(Schema.CALTETIXEmergencyGroup.Fields.SwitchGUID, False), CustomListFieldOptions.NewReadOnlyForExisting())
					' Visual Basic names are case-insensitive, so fill_CustomList is the same
					' inherited Fill_CustomList that the other CALTETIX files reach through
					' MyBase.
					fill_CustomList(displaySchema, displayKey, CustomListFieldOptions.NewEditable(), rlist)

				End Sub

				Public Overrides ReadOnly Property OrderByFields() As String()
					Get
						Return New String() {SchemaRef.Fn(Schema.CALTETIXEmergencyGroup.Fields.GUID, False)}
					End Get
				End Property

				Public Overrides ReadOnly Property SkipFillSchema() As Boolean
					Get
						Return False
					End Get
				End Property

				''' <summary>
				''' The two Never entries have to be in r before AutoFillFields_AddMissingFields
				''' runs, because that call receives the same dictionary and sees what is already in
				''' it. Both entries pass False as the second AutoFillField argument.
				''' </summary>
				Public Overrides Function GetAutoFillFields() As Dictionary(Of String, AutoFillField)

					Dim r As New Dictionary(Of String, AutoFillField)

					r.Add(SchemaRef.Fn(Schema.CALTETIXEmergencyGroup.Fields.CALTETIX_Emergency_Group_Name, False), New AutoFillField(AutoFillField.FillOption.Never, False))
					r.Add(SchemaRef.Fn(Schema.CALTETIXEmergencyGroup.Fields.CALTETIX_Emergency_Group_Number, False), New AutoFillField(AutoFillField.FillOption.Never, False))

					AutoFillFields_AddMissingFields(r, AutoFillField.FillOption.Always)
					Return r


				End Function

			End Class

			Partial Public Class DisplayList
				Inherits DisplayItemBase(Of Schema.CALTETIXEmergencyGroup)

				Public Overrides ReadOnly Property DisplayKey() As String
					Get
						Return Keys.CALTETIXEmergencyGroup.List
					End Get
				End Property

				Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
					' fill_SkipGuidDataType is likewise the inherited Fill_SkipGuidDataType,
					' because names are matched without regard to case.
					MyBase.fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
				End Sub

				Public Overrides ReadOnly Property OrderByFields() As String()
					Get
						Return New String() {SchemaRef.Fn(Schema.CALTETIXEmergencyGroup.Fields.CALTETIX_Emergency_Group_Name, False)}
					End Get
				End Property

				Public Overrides ReadOnly Property SkipFillSchema() As Boolean
					Get
						Return True
					End Get
				End Property

				Public Overrides ReadOnly Property ParentGUIDFieldName As String
					Get
						Return String.Empty
					End Get
				End Property

			End Class

		End Class
	End Class
End Namespace
