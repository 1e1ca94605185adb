Imports Unique.Utilities

Namespace Schema

	''' <summary>
	''' Members the schema classes share instead of writing them each: SQLJoin gives the join text
	''' for one of a schema's fields, qualified with its table ("Table.Field operator value"), the
	''' same text as a class's own Fn(field, True) passed to ADOMod.SQLJoin.
	''' </summary>
	Public Class SharedSchema

		Public Shared Function SQLJoin(ByVal sch As IClsDataDefinition, ByVal whichField As [Enum], ByVal [Operator] As String, ByVal Value As String) As String
			Return ADOMod.SQLJoin(sch.TableOrViewName & "." & sch.DataFields(whichField.ToString).PermName, [Operator], Value)
		End Function

	End Class

End Namespace
