' Form layout field names for GUID, key, version and data, with HasLayoutName beside FnLayoutName.
Imports Unique.Utilities

Namespace Schema
Public Interface IFormLayoutSchema
    Inherits IClsDataDefinition

    ReadOnly Property FnGUID() As String
    ReadOnly Property FnFormLayoutKey() As String
    ReadOnly Property FnVersion() As String
    ReadOnly Property FnData() As String

    ReadOnly Property HasLayoutName() As Boolean
    ReadOnly Property FnLayoutName() As String

End Interface
End Namespace
