' Field names for the association GUID, manager GUID and subscriber GUID.
Namespace Schema
Public Interface ISchemaManagerAssoc
    ReadOnly Property FnGuid() As String
    ReadOnly Property FnManagerGuid() As String
    ReadOnly Property FnSubscriberGUID() As String
End Interface
End Namespace
