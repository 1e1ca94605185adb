' Defines the action-key strings for the call-aggregator group and publishes them through
' IActionClass and IActionBasic. CallAggregator supplies insert-begin, insert, list and delete
' keys, while CallAggregatorList supplies only insert-begin and list. Both carry the same seven
' sub-actions, from DoAggregate to GetLastMonth. Every key is a compile-time concatenation on
' ClassName, so changing ClassName alters all key strings at once. GetAllActions returns a newly
' built Hashtable on each call and holds nothing between calls.
Option Explicit On
Option Strict Off

Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.DataAccessUtils.Action

Namespace Actions
   ''' <summary>
   ''' Keys here start with "CallAggregator"; for instance, Insert is "CallAggregator.INSERT" and
   ''' Delete is "CallAggregator.DELETE".
   ''' </summary>
   Public Class CallAggregator
      Implements IActionClass
      Implements IActionBasic
      Public Const ClassName As String = "CallAggregator"

      ' Basic Action Keys
      Public Const InsertBegin As String = ClassName & ".INSERT.BEGIN"
      Public Const Insert As String = ClassName & ".INSERT"
      Public Const List As String = ClassName & ".LIST"
      Public Const [Delete] As String = ClassName & ".DELETE"

      ' Actions 
      Public Const DoAggregate As String = ClassName & ".LIST" & "." & "DoAggregate"
      Public Const ViewAggregate As String = ClassName & ".LIST" & "." & "ViewAggregate"
      Public Const GetTotal As String = ClassName & ".LIST" & "." & "GetTotal"
      Public Const GetThisYear As String = ClassName & ".LIST" & "." & "GetThisYear"
      Public Const GetLastYear As String = ClassName & ".LIST" & "." & "GetLastYear"
      Public Const GetThisMonth As String = ClassName & ".LIST" & "." & "GetThisMonth"
      Public Const GetLastMonth As String = ClassName & ".LIST" & "." & "GetLastMonth"

      ''' <summary>
      ''' Takes the runtime type name, here "CallAggregator", and passes it to
      ''' FormatVariableNameForDisplay; ClassName plays no part.
      ''' </summary>
      Public ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
         Get
            Return Utilities.StringManip.FormatVariableNameForDisplay(MyClass.GetType().Name)
         End Get
      End Property

      ''' <summary>
      ''' A new Hashtable is filled each time. AddBasicActionsToHashTable adds its entries for this
      ''' instance first, and the seven sub-actions follow only if includeSubActions is True. With
      ''' False, nothing from the block below is added.
      ''' </summary>
      Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements IActionClass.GetAllActions
         Dim allActions As New System.Collections.Hashtable
         AddBasic.AddBasicActionsToHashTable(allActions, Me, includeSubActions)
         If includeSubActions Then
            ' All seven sub-actions get the identical Execute array of Insert, Update and Delete.
            ' A new sub-action needs both its constant and a matching line in this block.
            AddBasic.AddActionToHashTable(allActions, DoAggregate, New Execute() {Execute.Insert, Execute.Update, Execute.Delete})
            AddBasic.AddActionToHashTable(allActions, ViewAggregate, New Execute() {Execute.Insert, Execute.Update, Execute.Delete})
            AddBasic.AddActionToHashTable(allActions, GetTotal, New Execute() {Execute.Insert, Execute.Update, Execute.Delete})
            AddBasic.AddActionToHashTable(allActions, GetThisYear, New Execute() {Execute.Insert, Execute.Update, Execute.Delete})
            AddBasic.AddActionToHashTable(allActions, GetLastYear, New Execute() {Execute.Insert, Execute.Update, Execute.Delete})
            AddBasic.AddActionToHashTable(allActions, GetThisMonth, New Execute() {Execute.Insert, Execute.Update, Execute.Delete})
            AddBasic.AddActionToHashTable(allActions, GetLastMonth, New Execute() {Execute.Insert, Execute.Update, Execute.Delete})
         End If
         Return allActions
      End Function

      ''' <summary>
      ''' These properties return the constants declared above; update and select return Nothing
      ''' because the group declares no such keys.
      ''' </summary>
      Public ReadOnly Property DeleteKey() As String Implements IActionBasic.DeleteKey
         Get
            Return [Delete]
         End Get
      End Property

      Public ReadOnly Property InsertBeginKey() As String Implements IActionBasic.InsertBeginKey
         Get
            Return InsertBegin
         End Get
      End Property

      Public ReadOnly Property InsertKey() As String Implements IActionBasic.InsertKey
         Get
            Return Insert
         End Get
      End Property

      Public ReadOnly Property ListKey() As String Implements IActionBasic.ListKey
         Get
            Return List
         End Get
      End Property

      Public ReadOnly Property SelectKey() As String Implements IActionBasic.SelectKey
         Get
            Return Nothing
         End Get
      End Property

      Public ReadOnly Property UpdateKey() As String Implements IActionBasic.UpdateKey
         Get
            Return Nothing
         End Get
      End Property
   End Class

   ''' <summary>
   ''' List group with the prefix "CallAggregatorList", so ViewAggregate is
   ''' "CallAggregatorList.LIST.ViewAggregate". It declares no Insert or Delete constant.
   ''' </summary>
   Public Class CallAggregatorList
      Implements IActionClass
      Implements IActionBasic
      Public Const ClassName As String = "CallAggregatorList"

      ' Basic Action Keys
      Public Const InsertBegin As String = ClassName & ".INSERT.BEGIN"
      Public Const List As String = ClassName & ".LIST"

      ' Actions 
      Public Const DoAggregate As String = ClassName & ".LIST" & "." & "DoAggregate"
      Public Const ViewAggregate As String = ClassName & ".LIST" & "." & "ViewAggregate"
      Public Const GetTotal As String = ClassName & ".LIST" & "." & "GetTotal"
      Public Const GetThisYear As String = ClassName & ".LIST" & "." & "GetThisYear"
      Public Const GetLastYear As String = ClassName & ".LIST" & "." & "GetLastYear"
      Public Const GetThisMonth As String = ClassName & ".LIST" & "." & "GetThisMonth"
      Public Const GetLastMonth As String = ClassName & ".LIST" & "." & "GetLastMonth"

      Public ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
         Get
            Return Utilities.StringManip.FormatVariableNameForDisplay(MyClass.GetType().Name)
         End Get
      End Property

      ''' <summary>
      ''' Mirrors CallAggregator.GetAllActions; the only difference is the prefixed key values
      ''' passed to the helper.
      ''' </summary>
      Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements IActionClass.GetAllActions
         Dim allActions As New System.Collections.Hashtable
         AddBasic.AddBasicActionsToHashTable(allActions, Me, includeSubActions)
         If includeSubActions Then
            AddBasic.AddActionToHashTable(allActions, DoAggregate, New Execute() {Execute.Insert, Execute.Update, Execute.Delete})
            AddBasic.AddActionToHashTable(allActions, ViewAggregate, New Execute() {Execute.Insert, Execute.Update, Execute.Delete})
            AddBasic.AddActionToHashTable(allActions, GetTotal, New Execute() {Execute.Insert, Execute.Update, Execute.Delete})
            AddBasic.AddActionToHashTable(allActions, GetThisYear, New Execute() {Execute.Insert, Execute.Update, Execute.Delete})
            AddBasic.AddActionToHashTable(allActions, GetLastYear, New Execute() {Execute.Insert, Execute.Update, Execute.Delete})
            AddBasic.AddActionToHashTable(allActions, GetThisMonth, New Execute() {Execute.Insert, Execute.Update, Execute.Delete})
            AddBasic.AddActionToHashTable(allActions, GetLastMonth, New Execute() {Execute.Insert, Execute.Update, Execute.Delete})
         End If
         Return allActions
      End Function

      ''' <summary>
      ''' Apart from InsertBeginKey and ListKey, every key property of this class returns Nothing.
      ''' </summary>
      Public ReadOnly Property DeleteKey() As String Implements IActionBasic.DeleteKey
         Get
            Return Nothing
         End Get
      End Property

      Public ReadOnly Property InsertBeginKey() As String Implements IActionBasic.InsertBeginKey
         Get
            Return InsertBegin
         End Get
      End Property

      Public ReadOnly Property InsertKey() As String Implements IActionBasic.InsertKey
         Get
            Return Nothing
         End Get
      End Property

      Public ReadOnly Property ListKey() As String Implements IActionBasic.ListKey
         Get
            Return List
         End Get
      End Property

      Public ReadOnly Property SelectKey() As String Implements IActionBasic.SelectKey
         Get
            Return Nothing
         End Get
      End Property

      Public ReadOnly Property UpdateKey() As String Implements IActionBasic.UpdateKey
         Get
            Return Nothing
         End Get
      End Property
   End Class
End Namespace
