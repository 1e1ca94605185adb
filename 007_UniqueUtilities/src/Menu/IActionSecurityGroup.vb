' Exposes the list of action keys that a security group requires.
Namespace Menu
Public Interface IActionSecurityGroup
    ReadOnly Property ActionKeysRequired() As List(Of String)
End Interface
End Namespace
