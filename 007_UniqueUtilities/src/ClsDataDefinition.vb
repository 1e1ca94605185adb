' Describes a data definition by its field collection, its table or view name and its schema
' properties. The child variant adds a parent GUID string.
Imports Unique.Meta.DBSchema

Public Interface IClsDataDefinition
    ReadOnly Property DataFields() As DBFieldCollection
    ReadOnly Property TableOrViewName() As String
    Function GetMetaProperties() As MetaSchemaProperties
End Interface

Public Interface IClsDataDefinitionChild
    Inherits IClsDataDefinition
    ReadOnly Property FnParentGuid() As String
End Interface
