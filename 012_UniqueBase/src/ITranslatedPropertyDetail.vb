' Lookup-style property detail: Load takes a display and a value, and the GetList family returns
' choices as key/value items, paged and filtered by search text and a dependencies flag. It can be
' bound to a business object and hold field actions.
Imports System.ComponentModel
Imports Unique.Base.Core

<TypeConverter(GetType(IKeyValueConverter))> _
Public Interface ITranslatedPropertyDetail
	Inherits IPropertyDetail, IKeyValue, IConvertible

	Sub Translate()
	Sub Load(ByVal display As Object, ByVal value As Object)
	Function GetValue() As Object
	''' <summary>
	''' The Boolean is the return value and the list comes back through ByRef lst, so callers must
	''' read lst after the call.
	''' </summary>
	Function GetListIfNeeded(ByRef lst As IEnumerable(Of IKeyValue), ByVal dropdownKey As String, ByVal pageNumber As Integer, ByVal pageSize As Short, ByVal srchTxt As String, ByVal dependencies As Boolean) As Boolean
	Function GetList(ByVal pageNumber As Integer, ByVal pageSize As Short, ByVal srchTxt As String, ByVal dependencies As Boolean) As IEnumerable(Of IKeyValue)
	Function GetTotalRecords(ByVal srchTxt As String, ByVal dependencies As Boolean) As Integer
	''' <summary>
	''' Takes pageSize as a Short, like GetList, but returns the page count as an Integer.
	''' </summary>
	Function GetTotalPages(ByVal pageSize As Short, ByVal srchTxt As String, ByVal dependencies As Boolean) As Integer
	Function GetList() As IEnumerable(Of IKeyValue)
	Function HasDropdownDependency() As Boolean
	Function GetDependencies() As String()
	Function GetBusinessObject() As Object
	Sub SetBusinessObject(ByVal busObj As Object)
	Sub AddFieldAction(ByVal newAction As IFieldAction)
	ReadOnly Property HasFieldActions As Boolean
	ReadOnly Property FieldActions As IList(Of IFieldAction)

End Interface
