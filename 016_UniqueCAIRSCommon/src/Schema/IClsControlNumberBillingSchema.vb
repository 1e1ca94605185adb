' Table name plus four billing keys: record, TCO, organization and BAC.
Namespace Schema
Public Interface IClsControlNumberBillingSchema

    ReadOnly Property TableName() As String

    ' Fields for the Records
    ReadOnly Property RecordGuidFieldName() As String
    ''' <summary>
    ''' Each key comes both as a name string and as a DBField object, for SQL text or for field
    ''' metadata.
    ''' </summary>
    ReadOnly Property RecordGuidField() As Unique.Utilities.DBField
    ReadOnly Property TCOGuidFieldName() As String
    ReadOnly Property TCOGuidField() As Unique.Utilities.DBField
    ReadOnly Property OrgGuidFieldName() As String
    ReadOnly Property OrgGuidField() As Unique.Utilities.DBField
    ReadOnly Property BACGUIDFieldName() As String
    ReadOnly Property BACGUIDField() As Unique.Utilities.DBField
End Interface
End Namespace
