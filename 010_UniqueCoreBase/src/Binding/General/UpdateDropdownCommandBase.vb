' A command that carries a target row and fills its ModelState hashtable with field values before
' it runs. Each value is either given directly or read from the row by field name.
Imports Unique.Utilities
Imports Unique.CoreBase.Root
Namespace Binding.General
   Public MustInherit Class UpdateDropdownCommandBase
      Inherits Root.CommandBase


      Private m_targetRow As ITargetRow
      Public Sub New(p_targetRow As ITargetRow)
         m_targetRow = p_targetRow
      End Sub
      Public ReadOnly Property TargetRow() As ITargetRow
         Get
            Return m_targetRow
         End Get
      End Property

      Public Sub AddFieldAndValue(ByVal fieldName As String, ByVal value As Object)
         Me.ModelState.HashTable(fieldName) = value
      End Sub

      Public Sub AddFieldValueFromTargetRow(ByVal fieldName As String)
         ' Copies the row's value at the time of the call. Later changes in the row are not
         ' reflected.
         Me.ModelState.HashTable(fieldName) = Me.TargetRow.GetValue(fieldName)
      End Sub
      Protected Overloads Overrides Sub DoDispose()

      End Sub


   End Class
End Namespace
