Namespace ModelHelper
	Public Class Name

		Public Shared Function Fn(tableName As String, fieldName As String, includeTableName As Boolean) As String
			If includeTableName Then
				Return tableName & "." & fieldName
			Else
				Return fieldName
			End If
		End Function

	End Class

End Namespace
