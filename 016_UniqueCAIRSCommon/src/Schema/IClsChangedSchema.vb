' Returns the schema changes as ChangeSchemaItem entries.
Namespace Schema
Public Interface IClsChangedSchema
    Function GetChanges() As System.Collections.Generic.List(Of Unique.CAIRS.Common.Schema.Utility.ChangeSchemaItem)
End Interface
End Namespace
