' Declares fetch and update operations for one DTO type D, which must implement IDTOBase and have
' a parameterless constructor. Fetch returns one D, while List and PagedList return sequences for
' an ISearchCriteria. Update receives the new DTO first and the old DTO second.
Imports Unique.CoreBase.DTO
Imports Unique.Utilities.Search

Namespace Root.DAOCore.DAODataCommand

    ''' <summary>
    ''' Used to manage updates to DTO's
    ''' </summary>
    Public Interface ICommandManager(Of D As {IDTOBase, New})

#Region "Fetch"

        Function Fetch(ByVal searchCriteria As ISearchCriteria) As D
        Function List(ByVal searchCriteria As ISearchCriteria) As IEnumerable(Of D)
        Function PagedList(ByVal searchCriteria As ISearchCriteria, ByVal pageNumber As Integer, ByVal pageSize As Integer) As IEnumerable(Of D)

#End Region

#Region "Update"

        Sub Delete(ByVal dto As D)
        Sub Insert(ByVal dto As D)
        Sub Update(ByVal newDto As D, ByVal oldDto As D)
#End Region

    End Interface

End Namespace
