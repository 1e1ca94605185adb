' Defines the InsertUpdate and List display definitions for Schema.CALTETIXProfile. The
' InsertUpdate definition fills with SwitchGUID given NewReadOnlyForExisting against a NewEditable
' general option, and it sorts by GUID. It also builds an auto-fill map in which the profile name
' alone is entered as Never before AutoFillFields_AddMissingFields is called with Always. The list
' fills with ForExistingRecords, sorts by profile name and names no parent field.
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CAIRS.Common.Schema

Namespace Display
Partial Public Class Keys
	Partial Public Class CALTETIXProfile
		Inherits DisplayClassBase

		Partial Public Class DisplayInsertUpdate
			Inherits DisplayItemBase(Of Schema.CALTETIXProfile)


			Public Overrides ReadOnly Property DisplayKey() As String
				Get
					Return InsertUpdate
				End Get
			End Property

			Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
				Dim rlist As New Dictionary(Of String, CustomListFieldOptions)
				rlist.Add(SchemaRef.Fn(Schema.CALTETIXProfile.Fields.SwitchGUID, False), CustomListFieldOptions.NewReadOnlyForExisting())
				MyBase.Fill_CustomList(displaySchema, displayKey, CustomListFieldOptions.NewEditable(), rlist)
			End Sub

			Public Overrides ReadOnly Property OrderByFields() As String()
				Get
					Return New String() {SchemaRef.Fn(Schema.CALTETIXProfile.Fields.GUID, False)}
				End Get
			End Property

			Public Overrides ReadOnly Property SkipFillSchema() As Boolean
				Get
					Return False
				End Get
			End Property

			''' <summary>
			''' The same ordering rule holds as in the emergency group file: the Never entry must be
			''' in r before AutoFillFields_AddMissingFields receives the map. A new dictionary is
			''' made on each call.
			''' </summary>
			Public Overrides Function GetAutoFillFields() As Dictionary(Of String, AutoFillField)

				Dim r As New Dictionary(Of String, AutoFillField)

				r.Add(SchemaRef.Fn(Schema.CALTETIXProfile.Fields.CALTETIX_Profile_Name, False), New AutoFillField(AutoFillField.FillOption.Never, False))

				' FillOption.Always is the option passed for whatever this call adds, while the
				' profile name already has its own Never entry.
				AutoFillFields_AddMissingFields(r, AutoFillField.FillOption.Always)
				Return r


			End Function

		End Class

		Partial Public Class DisplayList
			Inherits DisplayItemBase(Of Schema.CALTETIXProfile)

			Public Overrides ReadOnly Property DisplayKey() As String
				Get
					Return Keys.CALTETIXProfile.List
				End Get
			End Property

			Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
				MyBase.Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
			End Sub

			Public Overrides ReadOnly Property OrderByFields() As String()
				Get
					Return New String() {SchemaRef.Fn(Schema.CALTETIXProfile.Fields.CALTETIX_Profile_Name, False)}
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
