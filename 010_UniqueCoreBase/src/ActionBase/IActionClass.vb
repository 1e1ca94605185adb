' Exposes an action group's name and returns its actions as a Hashtable, with sub-actions included
' on request.
Imports Unique.Meta

Namespace ActionBase
Public Interface IActionClass

    ReadOnly Property ActionGroupName As String
    Function GetAllActions(includeSubActions As Boolean) As Hashtable
End Interface
End Namespace
