' Contract exposing a single settable string Path for a cache.
Namespace Root.Interfaces

    Public Interface ICoreCache

        Property Path() As String

    End Interface

End Namespace
