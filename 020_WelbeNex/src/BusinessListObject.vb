Imports Unique.Base
Imports Unique.CoreBase.DTO
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.Utilities.Search

''' <summary>
''' List of business objects of type BO, each filled from one DTO row of the search.
''' </summary>
<Serializable()> _
Public MustInherit Class BusinessListObject(Of BL As BusinessListObject(Of BL, BO, DtObject), BO As BusinessObject(Of BO, DtObject), DtObject As {IDTOBase, New})
  Inherits BusinessList(Of BL, BO)

  Protected Overrides Sub ListObject(search As ISearchCriteria)
    LoadItems(New DTOCommandManager(Of DtObject)().List(search))
  End Sub

  Protected Overrides Sub PagedListObject(search As ISearchCriteria, pageNumber As Integer, pageSize As Integer)
    LoadItems(New DTOCommandManager(Of DtObject)().PagedList(search, pageNumber, pageSize))
  End Sub

  Protected Overrides Function TotalRecordsObject(search As ISearchCriteria) As Long
    Using query As New StandardTotalQuery(Of DtObject)(ArgsBaseQueryInfo.ResolveFromISearchCriteria(search))
      Return query.LoadTotalRecordCount()
    End Using
  End Function

  ''' <summary>
  ''' Each record knows this list as its parent while it loads, so records already in the list can
  ''' lend it their translated lookups; it is added after loading.
  ''' </summary>
  Private Sub LoadItems(dtos As IEnumerable(Of DtObject))
    For Each dto As DtObject In dtos
      Dim item As BO = CType(Activator.CreateInstance(GetType(BO), True), BO)
      item.IsNew = False
      item.Parent = Me
      item.Load(dto)
      Add(item)
    Next
  End Sub

End Class
