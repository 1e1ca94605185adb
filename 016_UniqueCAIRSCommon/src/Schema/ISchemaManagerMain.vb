' Field names for a manager record's GUID, name and title.
Namespace Schema
Public Interface ISchemaManagerMain
    ReadOnly Property FnGuid() As String
    ReadOnly Property FnName() As String
    ReadOnly Property FnTitle() As String
End Interface
End Namespace
