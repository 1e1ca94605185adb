Namespace Core
    ''' <summary>
    ''' An object that knows the object or list holding it.
    ''' </summary>
    Public Interface IAncestor

        Property Parent As IAncestor

    End Interface
End Namespace
