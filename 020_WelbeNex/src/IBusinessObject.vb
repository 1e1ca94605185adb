' A contract for business objects that load from a DTO, load their children and report their DTO
' type.
Imports Unique.Base
Imports Unique.CoreBase.DTO

Public Interface IBusinessObject
    Inherits IBusinessBase

    Overloads Sub Load(ByVal dto As IDTOBase)
    Sub LoadChildren()
    ReadOnly Property DtoType As Type

End Interface
