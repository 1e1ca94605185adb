Namespace Schema

	Partial Public Class Interface411

		''' <summary>
		''' The layout of the exported 411 file, stored as a Byte in Format_411; the values of
		''' Unique.DTO.Table.Interface411.Format411.
		''' </summary>
		Public Enum Format411 As Byte
			FIXED_WIDTH = 0
			TAB = 1
			XML = 2
			CSV = 3
		End Enum

	End Class

End Namespace
