' Defines serializable element classes, each implementing ISQLElement, that hold pieces of a SQL
' statement: literal text, named typed parameters, field-operator-parameter expressions, and
' wrappers around search items and groups. Each class's ToString gives a readable form of its
' piece.
Namespace Root.DAOCore
#Region " SQL Elements"

	<Serializable()> Friend Class SQLTextElement
		Implements ISQLElement

		Public Sub New()

		End Sub
		Public Sub New(p_text As String)
			Me.Text = p_text
		End Sub
		Public Property Text As String

		Public Overrides Function ToString() As String
			Return Me.Text
		End Function
	End Class

	<Serializable()> Friend Class SQLParameterElement
		Implements ISQLElement

		Public Sub New()

		End Sub
		Public Sub New(name As String, value As Object, dataType As DbType)
			Me.Name = name
			Me.Value = value
			Me.DataType = dataType
		End Sub
		Public Property Name As String
		Public Property Value As Object
		Public Property DataType As DbType

		Public Overrides Function ToString() As String
			' Renders as @Name<value>, e.g. Name Id and Value 5 give @Id<5>; a Nothing value shows
			' as @Id<>.
			Return "@" & Me.Name & "<" & If(Me.Value Is Nothing, String.Empty, Me.Value.ToString) & ">"
		End Function
	End Class

	<Serializable()> Friend Class SQLExpressionElement
		Implements ISQLElement

		Public Sub New()

		End Sub
		Public Sub New(fieldName As String, [operator] As String, parameterValue As Object, parameterDataType As DbType)
			Me.FieldName = fieldName
			Me.[Operator] = [operator]
			Me.Parameter = New SQLParameterElement(fieldName, parameterValue, parameterDataType)
		End Sub

		Private Function ResolveTableAndFieldName(tableName As String, fieldName As String) As String
			If tableName <> String.Empty Then
				Return tableName & "." & fieldName
			Else
				Return fieldName
			End If
		End Function

		Public Property FieldName As String
		Public Property [Operator] As String
		Public Property Parameter As SQLParameterElement
		Public Overrides Function ToString() As String
			Return FieldName & [Operator] & Parameter.ToString
		End Function
	End Class

	<Serializable()> Friend Class SQLSearchItemElement
		Implements ISQLElement

		Public Sub New(item As Utilities.Search.Item)
			Me.Item = item
		End Sub

		Public Property Item As Utilities.Search.Item

		Public Overrides Function ToString() As String
			Return Me.Item.ToString
		End Function
	End Class
	<Serializable()> Friend Class SQLSearchGroupElement
		Implements ISQLElement

		Public Sub New(group As Utilities.Search.Group)
			Me.Group = group
		End Sub

		Public Property [Group] As Utilities.Search.Group

		Public Overrides Function ToString() As String
			Return Me.Group.ToString
		End Function
	End Class

#End Region

End Namespace
