' Contract grouping the transfer, cache and memory-group components a core manager exposes.
Imports Unique.Utilities.BaseClass

Namespace Root.Interfaces

    Public Interface ICoreManager

#Region "Properties"

        Property Transfer() As ICoreTransfer
        Property Cache() As ICoreCache
        Property Memory() As IMemoryGroup

#End Region

    End Interface

End Namespace
