' Adds ordering and the schema-skip setting to the partial DisplayList over the
' PhoneBookSwitchDirectoryDifference view.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View

Namespace Display

	Partial Public Class Keys

		Partial Public Class PhoneBookSwitchDirectoryDifference
			Inherits Interfaces.DisplayClassBase

			Partial Public Class DisplayList
				Inherits Interfaces.DisplayItemBase(Of View.PhoneBookSwitchDirectoryDifference)

				Public Overrides ReadOnly Property OrderByFields As String()
					Get
						' Rows sort by telephone number only.
						Return New String() {Me.SchemaRef.Fn(Schema.View.PhoneBookSwitchDirectoryDifference.Fields.Telephone_Number)}
					End Get
				End Property

				Public Overrides ReadOnly Property SkipFillSchema As Boolean
					Get
						' True, like the other view-backed lists in these files.
						Return True
					End Get
				End Property
			End Class

		End Class

	End Class

End Namespace
