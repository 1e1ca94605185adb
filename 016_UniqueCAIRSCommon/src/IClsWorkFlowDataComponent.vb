' Declares a workflow data source: its table or view name, database fields, field-selection flag
' and custom field list.
Imports Unique.Utilities

Public Interface IClsWorkFlowDataComponent
	ReadOnly Property TableOrViewName() As String
	ReadOnly Property IsFieldSelectionAllowed() As Boolean
	ReadOnly Property DBFields() As DBFieldCollection
	Function ListWorkFlowCustomFieldData() As System.Collections.ArrayList
End Interface
