' Table name with GUID and version stamp field names.
Namespace Schema
Public Interface IClsCacheableTable
    ReadOnly Property TableName() As String
    ReadOnly Property FnGUID() As String
    ReadOnly Property FnVersionStamp() As String
End Interface
End Namespace
