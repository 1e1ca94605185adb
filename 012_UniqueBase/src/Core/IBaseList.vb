Namespace Core
    ''' <summary>
    ''' Marks a business list; a property of such a type is a child list, not a DTO field.
    ''' </summary>
    Public Interface IBaseList
        Inherits IBase

    End Interface
End Namespace
