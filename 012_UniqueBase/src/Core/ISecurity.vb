' Yes-or-no rights checks for reading, updating, inserting and deleting an object.
Namespace Core
Public Interface ISecurity

	Function CanRead() As Boolean
	Function CanUpdate() As Boolean
	Function CanInsert() As Boolean
	Function CanDelete() As Boolean

End Interface
End Namespace
