' Exposes the action keys for a SQL command window, where only a select key and one run-query
' sub-action are defined. Every other IActionBasic property returns an empty string. GetAllActions
' never calls AddBasicActionsToHashTable. It returns an empty table unless sub-actions are
' requested, in which case GetAllActions_AddSubActions adds the single run-query key.
Imports Unique.Cairs.APIBase
Imports Unique.CAIRS.API.Area.SQLQuery.Key
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.ActionBase.Execute
Imports Unique.Utilities

Namespace Actions

   Public Class SQLCommandWindow
      Inherits ActionKey

      Implements CoreBase.ActionBase.IActionClass
      Implements CoreBase.ActionBase.IActionBasic


      Public ReadOnly Property DeleteKey As String Implements CoreBase.ActionBase.IActionBasic.DeleteKey
         Get
            ' An empty string, not Nothing, marks the delete, insert-begin, insert, list and
            ' update keys as absent for this class.
            Return String.Empty
         End Get
      End Property

      Public ReadOnly Property InsertBeginKey As String Implements CoreBase.ActionBase.IActionBasic.InsertBeginKey
         Get
            Return String.Empty
         End Get
      End Property

      Public ReadOnly Property InsertKey As String Implements CoreBase.ActionBase.IActionBasic.InsertKey
         Get
            Return String.Empty
         End Get
      End Property

      Public ReadOnly Property ListKey As String Implements CoreBase.ActionBase.IActionBasic.ListKey
         Get
            Return String.Empty
         End Get
      End Property

      Public ReadOnly Property SelectKey As String Implements CoreBase.ActionBase.IActionBasic.SelectKey
         Get
            ' This key is a literal rather than a constant built from a class name.
            Return "SQLCommandWindow.SELECT"
         End Get
      End Property

      Public ReadOnly Property UpdateKey As String Implements CoreBase.ActionBase.IActionBasic.UpdateKey
         Get
            Return String.Empty
         End Get
      End Property

      Public ReadOnly Property ActionGroupName As String Implements CoreBase.ActionBase.IActionClass.ActionGroupName
         Get
            ' GetType is not virtual, so calling it through MyBase still returns the runtime type,
            ' the same result as Me.GetType().
            Return StringManip.FormatVariableNameForDisplay(MyBase.GetType().Name)
         End Get
      End Property

      Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions

         Dim hstActions As New Hashtable

         ' With includeSubActions False, the table comes back empty, because no basic actions are
         ' added.
         If includeSubActions Then
            GetAllActions_AddSubActions(hstActions)

         End If

         Return hstActions


      End Function

      Private Sub GetAllActions_AddSubActions(ByVal hstActions As Hashtable)

         ' The key repeats the SelectKey text "SQLCommandWindow.SELECT" as its prefix. Both are
         ' typed literals, so renaming one leaves the other unchanged.
         AddBasic.AddActionToHashTable(hstActions, "SQLCommandWindow.SELECT.API.RunQuery", Execute.Client, Execute.Server, Execute.Web)
      End Sub

   End Class

End Namespace
