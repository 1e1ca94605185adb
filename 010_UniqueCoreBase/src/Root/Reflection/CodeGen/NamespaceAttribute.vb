' Declares an attribute that carries a namespace path given in its constructor.
Namespace Root.Reflection.CodeGen
	Public Class NamespaceAttribute
		Inherits Attribute

		Public Sub New(p_nameSpacePath As String)
			Me.NameSpacePath = p_nameSpacePath
		End Sub

		Public Property NameSpacePath As String
	End Class


End Namespace
