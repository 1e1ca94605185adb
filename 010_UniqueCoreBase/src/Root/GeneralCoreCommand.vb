' A general command that also records the full type name of the component it is given, under
' "Core.Base.Component". BindingData is not used in this class.
Imports Unique.Utilities
Imports System.Web
Imports Unique.CoreBase.Root.Interfaces
Imports Unique.CoreBase.BusinessBase

Namespace Root
   Public Class GeneralCoreCommand(Of BindingData)
      Inherits GeneralCommandBase


      Public Sub New(p_actionKey As String, p_friendlyProgressMessage As String, p_component As IPerformAction)
         MyBase.New(p_actionKey, p_friendlyProgressMessage)

         ' A Nothing component throws NullReferenceException here.
         ModelState.HashTable("Core.Base.Component") = p_component.GetType().FullName
      End Sub

   End Class


End Namespace
