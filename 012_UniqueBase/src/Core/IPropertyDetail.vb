Imports Unique.Utilities

Namespace Core
    ''' <summary>
    ''' One registered property of a business object: its names, validation state, edit count and
    ''' value.
    ''' </summary>
    Public Interface IPropertyDetail
        Inherits IPropertyMapper

        ReadOnly Property Valid As Boolean
        Property [Error] As String
        ReadOnly Property Edits As Integer
        ReadOnly Property ValueType As Type
        Property ObjectValue As Object

    End Interface
End Namespace
