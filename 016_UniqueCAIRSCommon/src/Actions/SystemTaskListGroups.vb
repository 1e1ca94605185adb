' Defines the action keys for system task list groups, including an insert-begin key that the
' data-sync classes lack. The constants are built from the class name and exposed through the
' IActionBasic properties. GetAllActions returns a new Hashtable filled by AddBasic for this
' instance, and its sub-action branch is empty.
Imports Unique.Cairs.APIBase
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.ActionBase.Execute
Imports Unique.Utilities

Namespace Actions

   Public Class SystemTaskListGroups
      Implements CoreBase.ActionBase.IActionClass
      Implements CoreBase.ActionBase.IActionBasic

      ''' <summary>
      ''' Example: Insert is "SystemTaskListGroups.INSERT", and InsertBegin extends it to
      ''' "SystemTaskListGroups.INSERT.BEGIN", so renaming ClassName or Insert changes both.
      ''' </summary>
      Public Const ClassName = "SystemTaskListGroups"
      Public Const Insert = ClassName & ".INSERT"
      Public Const InsertBegin = Insert & ".BEGIN"
      Public Const Update = ClassName & ".UPDATE"
      Public Const [Delete] = ClassName & ".DELETE"
      Public Const List = ClassName & ".LIST"
      Public Const [Select] = ClassName & ".SELECT"

      Public ReadOnly Property DeleteKey As String Implements CoreBase.ActionBase.IActionBasic.DeleteKey
         Get
            Return [Delete]
         End Get
      End Property

      Public ReadOnly Property InsertBeginKey As String Implements CoreBase.ActionBase.IActionBasic.InsertBeginKey
         Get
            ' Unlike the data-sync classes, this returns a real key, so the insert-begin action is
            ' defined for this class.
            Return InsertBegin
         End Get
      End Property

      Public ReadOnly Property InsertKey As String Implements CoreBase.ActionBase.IActionBasic.InsertKey
         Get
            Return Insert
         End Get
      End Property

      Public ReadOnly Property ListKey As String Implements CoreBase.ActionBase.IActionBasic.ListKey
         Get
            Return [List]
         End Get
      End Property

      Public ReadOnly Property SelectKey As String Implements CoreBase.ActionBase.IActionBasic.SelectKey
         Get
            Return [Select]
         End Get
      End Property

      Public ReadOnly Property UpdateKey As String Implements CoreBase.ActionBase.IActionBasic.UpdateKey
         Get
            Return Update
         End Get
      End Property

      Public ReadOnly Property ActionGroupName As String Implements CoreBase.ActionBase.IActionClass.ActionGroupName
         Get
            ' The display name is derived from the runtime type name.
            Return StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
         End Get
      End Property

      Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions
         Dim hstActions As New Hashtable

         AddBasic.AddBasicActionsToHashTable(hstActions, Me, includeSubActions)
         ' This branch adds nothing, so any difference between True and False comes only from what
         ' AddBasic does with the flag.
         If includeSubActions Then
         End If
         Return hstActions
      End Function


   End Class

End Namespace
