' Declares a helper for importing rows into one DataTable: row lookups by GUID and by name, the
' current row and its dictionary key, key and affected fields, and a message for each import
' outcome.
Namespace Helpers
	Public Interface IImportCoreDataTableHelper
		Property GUID() As Guid
		ReadOnly Property DictByGuid() As Dictionary(Of Guid, DataRow)
		ReadOnly Property DictByName() As Dictionary(Of String, DataRow)
		Function GetCurrentRowDictionaryKey() As String
		Sub InitializeDictionaries()

		Property Table() As DataTable
		Property CurrentRow() As DataRow

		''' <summary>
		''' The source of the new key values is another helper of this same interface.
		''' </summary>
		Sub UpdateKeyFields(ByVal newHelperObject As IImportCoreDataTableHelper)
		ReadOnly Property AffectedTableFields() As TableField()
		ReadOnly Property TableName() As String
		ReadOnly Property HelperResultsDefaultDataToImportForNewRow() As String
		ReadOnly Property HelperResultsManualResolutionMessage() As String
		ReadOnly Property HelperResultsUpdateExistingOnGUIDMatchMessage() As String
		ReadOnly Property HelperResultsUpdateGUIDMessage() As String
		ReadOnly Property KeyFields() As String()
	End Interface
End Namespace
