' Declares the action-key strings for the archive-aggregate group and exposes them through
' IActionClass and IActionBasic. ArchiveAggregate and ArchiveAggregateList share the same seven
' sub-action suffixes but differ in their basic keys: the first has insert-begin, insert, list and
' delete keys, the second only insert-begin and list. Each key is built at compile time from the
' class's ClassName constant, so changing ClassName changes every key string that callers may
' match on. GetAllActions builds a new Hashtable on each call from the basic actions and, on
' request, the sub-actions, and keeps no state between calls.
Option Explicit On
Option Strict Off

Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.DataAccessUtils.Action

Namespace Actions
   ''' <summary>
   ''' Action group for single archive aggregates; every key below is prefixed with ClassName, so
   ''' InsertBegin is "ArchiveAggregate.INSERT.BEGIN".
   ''' </summary>
   Public Class ArchiveAggregate
      Implements IActionClass
      Implements IActionBasic
      Public Const ClassName As String = "ArchiveAggregate"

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
      ''' The display name comes from the runtime type name passed through
      ''' FormatVariableNameForDisplay, not from ClassName, so the two can diverge if only one of
      ''' them is renamed.
      ''' </summary>
      Public ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
         Get
            Return Utilities.StringManip.FormatVariableNameForDisplay(MyClass.GetType().Name)
         End Get
      End Property

      ''' <summary>
      ''' Fills a fresh Hashtable. AddBasicActionsToHashTable runs first and receives this instance
      ''' and the flag. Only when includeSubActions is True are the seven sub-action keys added
      ''' afterwards.
      ''' </summary>
      Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements IActionClass.GetAllActions
         Dim allActions As New System.Collections.Hashtable
         AddBasic.AddBasicActionsToHashTable(allActions, Me, includeSubActions)
         If includeSubActions Then
            ' Each sub-action is registered with the same three Execute values, Insert, Update and
            ' Delete. Adding a sub-action means adding both a constant above and a line here.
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
      ''' Delete, insert-begin, insert and list keys map to the constants above; select and update
      ''' have no constant in this class.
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

      ''' <summary>
      ''' No select key is declared for this group, so Nothing is returned here and in UpdateKey
      ''' below.
      ''' </summary>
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
   ''' List counterpart that uses the same seven sub-action suffixes under its own prefix, for
   ''' example GetTotal is "ArchiveAggregateList.LIST.GetTotal". It declares only InsertBegin and
   ''' List as basic keys.
   ''' </summary>
   Public Class ArchiveAggregateList
      Implements IActionClass
      Implements IActionBasic
      Public Const ClassName As String = "ArchiveAggregateList"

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
      ''' Same build as ArchiveAggregate.GetAllActions. Because the ClassName prefix differs,
      ''' entries from the two groups never share a key string.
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
      ''' Only InsertBeginKey and ListKey return a key here; delete, insert, select and update all
      ''' return Nothing, since no matching constants exist in this class.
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
