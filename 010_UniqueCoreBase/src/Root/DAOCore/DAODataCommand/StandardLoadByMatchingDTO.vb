' Loads the stored copy of a DTO using only the GUID of a DTO already in hand, through the
' inherited single-row GUID lookup. Every other property of the given DTO is ignored. When no row
' matches, the result stays at DTOType's default.
Namespace Root.DAOCore.DAODataCommand
  Public Class StandardLoadByMatchingDTO(Of DTOType As {New, Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField})
    Inherits StandardLoadSingle(Of DTOType)
    Implements ILoadByMatchingDTO(Of DTOType)

    Public Sub New()
      MyBase.New()
    End Sub
    Public Sub New(ByVal p_queryInfo As ArgsBaseQueryInfo)
      MyBase.New(p_queryInfo)
    End Sub
    Public Sub New(ByVal e As ArgsBaseDataCommand, ByVal p_queryInfo As ArgsBaseQueryInfo)
      MyBase.New(e, p_queryInfo)
    End Sub
    Public Sub New(ByVal cnx As IConnectionManager, ByVal p_queryInfo As ArgsBaseQueryInfo)
      MyBase.New(cnx, p_queryInfo)
    End Sub
    Public Sub New(ByVal manager As IDAOManager, ByVal p_queryInfo As ArgsBaseQueryInfo)
      MyBase.New(manager, p_queryInfo)
    End Sub
    Public Function TryLoadByMatchingDTO(ByVal dtoMatching As DTOType) As DTOType Implements ILoadByMatchingDTO(Of DTOType).TryLoadByMatchingDTO
      Return TryLoadDataByGuid(dtoMatching.GUID)
    End Function

    ''' <summary>
    ''' Kept Private so the interface's ConnectionManager member forwards to the inherited
    ''' ConnectionManager without adding a second public property.
    ''' </summary>
    Private Property InnerConnectionManager As IConnectionManager Implements ILoadByMatchingDTO(Of DTOType).ConnectionManager
      Get
        Return ConnectionManager
      End Get
      Set(value As IConnectionManager)
        ConnectionManager = value
      End Set
    End Property

  End Class
End Namespace
