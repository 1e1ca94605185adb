' A general core command for one record. It stores the GUID under "GUID", runs synchronously, and
' returns the "Core.Data.DTO" entry as BindingData.
Imports Unique.Utilities
Imports Unique.CoreBase.Root.Interfaces
Imports Unique.CoreBase.BusinessBase

Namespace Root
   Public Class GeneralSingleByGuidCoreCommand(Of BindingData)
      Inherits GeneralCoreCommand(Of BindingData)


      Public Sub New(p_actionKey As String, p_friendlyProgressMessage As String, p_component As IPerformAction, p_recordGuid As Guid)
         MyBase.New(p_actionKey, p_friendlyProgressMessage, p_component)

         ModelState.HashTable("GUID") = p_recordGuid
      End Sub

      ''' <summary>
      ''' Despite the name, it fetches the data for this one GUID. CType throws InvalidCastException
      ''' when the stored object is not a BindingData.
      ''' </summary>
      Public Function FetchListData() As BindingData
         PerformActionNow()

         Return CType(ModelState.HashTable("Core.Data.DTO"), BindingData)
      End Function
   End Class


End Namespace
