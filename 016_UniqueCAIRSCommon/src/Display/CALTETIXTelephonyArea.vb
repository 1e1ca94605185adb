' Defines only an InsertUpdate display definition for Schema.CALTETIXTelephonyArea. It passes
' Fill_CustomList a map that gives SwitchGUID NewReadOnlyForExisting alongside a NewEditable
' general option, and it sorts by GUID.
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CAIRS.Common.Schema

Namespace Display
	Partial Public Class Keys

		Partial Public Class CALTETIXTelephonyArea
			Inherits DisplayClassBase

			Partial Public Class DisplayInsertUpdate
				Inherits DisplayItemBase(Of Schema.CALTETIXTelephonyArea)

				Public Overrides ReadOnly Property DisplayKey() As String
					Get
						Return InsertUpdate
					End Get
				End Property

				''' <summary>
				''' The map is created on each call, so repeated calls never hit a duplicate
				''' SwitchGUID key.
				''' </summary>
				Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
					Dim rlist As New Dictionary(Of String, CustomListFieldOptions)
					rlist.Add(SchemaRef.Fn(Schema.CALTETIXTelephonyArea.Fields.SwitchGUID, False), CustomListFieldOptions.NewReadOnlyForExisting())
					' fill_CustomList is the inherited Fill_CustomList, because Visual Basic
					' matches names regardless of case.
					fill_CustomList(displaySchema, displayKey, CustomListFieldOptions.NewEditable(), rlist)
				End Sub


				Public Overrides ReadOnly Property OrderByFields() As String()
					Get
						Return New String() {SchemaRef.Fn(Schema.CALTETIXTelephonyArea.Fields.GUID, False)}
					End Get
				End Property

				Public Overrides ReadOnly Property SkipFillSchema() As Boolean
					Get
						Return False
					End Get
				End Property
			End Class


		End Class
	End Class
End Namespace
