''' <summary>
''' The non-generic side of every business object and business list, as the gateway handles it.
''' </summary>
Public Interface IBusinessBase
    Inherits IBusinessCore, Core.IBase, Core.IAncestor

End Interface
