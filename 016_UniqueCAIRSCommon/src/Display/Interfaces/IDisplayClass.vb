' Declares a named, described display class that fills a display schema and returns a display item
' for a given display key.
Namespace Display.Interfaces
	Public Interface IDisplayClass
		ReadOnly Property DisplayClassName() As String
		ReadOnly Property FriendlyName() As String
		ReadOnly Property Description() As String
		Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
		Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
	End Interface
End Namespace
