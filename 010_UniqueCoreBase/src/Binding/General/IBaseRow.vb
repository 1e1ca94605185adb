' Declares delegates that read or write a value on any component. It also declares a minimal row
' contract that tests for a column, reads a value by column name and reports whether the row is
' disposed.
Namespace Binding.General

Public Delegate Function DynamicGetValue(component As Object) As Object
Public Delegate Sub DynamicSetValue(component As Object, newValue As Object)

Public Interface IBaseRow
    ReadOnly Property HasColumn(columnName As String) As Boolean
    ReadOnly Property GetValue(columnName As String) As Object
    ReadOnly Property IsDisposed As Boolean
End Interface
End Namespace
