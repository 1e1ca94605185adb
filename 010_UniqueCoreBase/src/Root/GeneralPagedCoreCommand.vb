' A general core command that adds page number and page size to the hashtable. It runs
' synchronously and returns the "Core.Data.DTO" entry as BindingData.
Imports Unique.Utilities
Imports Unique.CoreBase.Root.Interfaces
Imports Unique.CoreBase.BusinessBase

Namespace Root
   Public Class GeneralPagedCoreCommand(Of BindingData)
      Inherits GeneralCoreCommand(Of BindingData)


      Public Sub New(p_actionKey As String, p_friendlyProgressMessage As String, p_component As IPerformAction, p_pageNumber As Integer, p_pageSize As UInt16)
         MyBase.New(p_actionKey, p_friendlyProgressMessage, p_component)

         ModelState.HashTable("Core.Paging.PageNumber") = p_pageNumber
         ModelState.HashTable("Core.Paging.PageSize") = p_pageSize
      End Sub



      Public Function FetchListData() As BindingData
         ' Blocks until the transfer completes. A failure recorded only in ModelState.Exception is
         ' raised only if the caller calls ThrowErrorIfFailed.
         PerformActionNow()

         ' CType throws InvalidCastException when the stored object is not a BindingData.
         Return CType(ModelState.HashTable("Core.Data.DTO"), BindingData)
      End Function
   End Class


End Namespace
