' Primary record held in another table: the external field, a lookup query and the GUID field.
Namespace Schema
Public Interface IClsPrimaryRecordInExternalTable

    ReadOnly Property FnExternalPrimaryRecordField() As String
    ReadOnly Property PrimaryRecordFieldLookupQuery() As QueryConstructor
    ReadOnly Property FnGUIDField() As String

End Interface

''' <summary>
''' Adds an explicit GUID table name and internal GUID field name.
''' </summary>
Public Interface IClsPrimaryRecordInExternalTable_ComplexDefinition
    Inherits IClsPrimaryRecordInExternalTable

    ReadOnly Property GUIDTableName() As String
    ReadOnly Property FnInternalGUIDField() As String

End Interface

End Namespace
