' Defines the action keys for system task list tasks, plus one sub-action that selects tasks by
' group. The constants are dotted strings built from the class name, and the IActionBasic
' properties return them. GetAllActions creates a Hashtable and lets AddBasic add the basic
' actions for this instance. It then adds the select-by-group key only when includeSubActions is
' True.
Imports Unique.Cairs.APIBase
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.ActionBase.Execute
Imports Unique.Utilities

Namespace Actions

   Public Class SystemTaskListTasks
      Implements CoreBase.ActionBase.IActionClass
      Implements CoreBase.ActionBase.IActionBasic

      Public Const ClassName = "SystemTaskListTasks"
      ''' <summary>
      ''' This constant is declared before [Select] but built from it. Visual Basic constants can
      ''' refer to later ones in the same class, so the value is
      ''' "SystemTaskListTasks.SELECT.SelectByGroup".
      ''' </summary>
      Public Const SelectByGroup = [Select] & ".SelectByGroup"

      Public Const Insert = ClassName & ".INSERT"
      ''' <summary>
      ''' Example: InsertBegin is "SystemTaskListTasks.INSERT.BEGIN", one segment deeper than
      ''' Insert.
      ''' </summary>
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
            ' The name follows the runtime type, not the ClassName constant.
            Return StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
         End Get
      End Property

      Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions
         Dim hstActions As New Hashtable

         ' The basic actions are added for both values of the flag. The sub-action below joins the
         ' same table.
         AddBasic.AddBasicActionsToHashTable(hstActions, Me, includeSubActions)
         If includeSubActions Then
            ' This is the only sub-action of the class, and it is registered for Client, Server
            ' and Web.
            AddBasic.AddActionToHashTable(hstActions, SelectByGroup, Execute.Client, Execute.Server, Execute.Web)
         End If

         Return hstActions
      End Function


   End Class

End Namespace
