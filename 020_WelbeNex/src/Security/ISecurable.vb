' A contract exposing the action class name that a securable item uses.
Namespace Security
Public Interface ISecurable
    ReadOnly Property ActionClassName As String
End Interface
End Namespace
