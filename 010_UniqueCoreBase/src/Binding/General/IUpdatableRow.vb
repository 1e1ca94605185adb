Namespace Binding.General
''' <summary>
''' A row whose column values can be read, written and marked with errors by column name.
''' </summary>
Public Interface IUpdatableRow
    Inherits IBaseRow

    Property Value(columnName As String) As Object
    Sub SetColumnError(columnName As String, errorMessage As String)
    Sub ClearColumnError(columnName As String)

End Interface
End Namespace
