Imports System.Linq.Expressions
Imports Unique.CoreBase.DTO
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.Utilities.Search

''' <summary>
''' Business object kept in one DTO row: fetch, insert, update and delete run the DTO's standard
''' commands.
''' </summary>
<Serializable()> _
Public MustInherit Class BusinessObject(Of BO As BusinessObject(Of BO, DtObject), DtObject As {IDTOBase, New})
  Inherits BusinessObjectCustomData(Of BO, DtObject)

  ''' <summary>
  ''' Wraps a load function as the call expression that RegisterProperty takes for a custom-load
  ''' property; Load later calls that function by name.
  ''' </summary>
  Protected Overloads Function LoadProperty(Of DataType)(loadFunction As Func(Of DataType)) As Expression(Of Func(Of DataType))
    Return Expression.Lambda(Of Func(Of DataType))(Expression.Call(Expression.Constant(loadFunction.Target), loadFunction.Method))
  End Function

  ''' <summary>
  ''' Loads the first DTO matching the search. When none matches, the object keeps its empty
  ''' values.
  ''' </summary>
  Protected Overrides Sub FetchObject(search As ISearchCriteria)
    Dim dto As DtObject = New DTOCommandManager(Of DtObject)().Fetch(search)
    If dto Is Nothing Then Exit Sub
    Load(dto)
    LoadChildren()
  End Sub

  Protected Overrides Sub InsertObject()
    BeforeInsertObject()
    Dim dto As DtObject = GetClientDto()
    Dim manager As New DTOCommandManager(Of DtObject)()
    manager.Insert(dto)
    OriginalDto = dto
  End Sub

  ''' <summary>
  ''' The values loaded last are passed as the old row, so only the changed fields are written.
  ''' </summary>
  Protected Overrides Sub UpdateObject()
    Dim dto As DtObject = GetClientDto()
    Dim manager As New DTOCommandManager(Of DtObject)()
    manager.Update(dto, OriginalDto)
    OriginalDto = dto
  End Sub

  Protected Overrides Sub DeleteObject()
    Dim manager As New DTOCommandManager(Of DtObject)()
    manager.Delete(GetClientDto())
  End Sub

End Class
