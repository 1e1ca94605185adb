' Supplies the data definition of the external primary record table.
Imports Unique.Utilities

Namespace Schema
Public Interface IClsPrimaryRecordExternalTableDefinitionInSchema

    ReadOnly Property PrimaryRecordExternalTableDefinitionInSchema() As Utilities.IClsDataDefinition

End Interface

End Namespace
