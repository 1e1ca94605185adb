Imports Unique.CoreBase.DTO

Namespace Root.DAOCore.DAODataCommand

    ''' <summary>
    ''' DTOType must implement IDTOBase and have a public parameterless constructor. The loader is
    ''' IDisposable and should be disposed after use.
    ''' </summary>
    Public Interface ILoadByMatchingDTO(Of DTOType As {IDTOBase, New})
        Inherits System.IDisposable

        ''' <summary>
        ''' Tries to load a data object of this type via a match of all the original fields not used in the search criteria. If no match then returns nothing
        ''' </summary>
        Function TryLoadByMatchingDTO(ByVal dtoMatching As DTOType) As DTOType

        Property ConnectionManager As IConnectionManager

    End Interface

End Namespace
