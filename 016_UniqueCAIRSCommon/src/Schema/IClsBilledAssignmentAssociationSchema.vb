' An association table joining records to billed assignments: its name, both GUID columns, item
' type and data definition.
Namespace Schema
Public Interface IClsBilledAssignmentAssociationSchema
    ReadOnly Property TableName() As String
    ReadOnly Property RecordGuidFieldName() As String
    ReadOnly Property BilledAssignmentGUIDFieldName() As String
    ReadOnly Property AssignmentType() As Unique.DTO.Table.BilledAssignment.ItemType
    ReadOnly Property SchemaDefinition() As Utilities.IClsDataDefinition
End Interface
End Namespace
