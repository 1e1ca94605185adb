' Adds validation and security rules and maps business names to Dto names.
Namespace Core
Public Interface IBase

	Sub AddValidation()
	Sub AddSecurity()
	Function GetDtoName(ByVal boName As String) As String
	Function GetDtoColumnName(ByVal boName As String) As String

End Interface
End Namespace
