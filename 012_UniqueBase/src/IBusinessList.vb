''' <summary>
''' A business list holding records of type BO.
''' </summary>
Public Interface IBusinessList(Of BO As IBusinessBase)
    Inherits IBusinessBase, IList(Of BO)

End Interface
