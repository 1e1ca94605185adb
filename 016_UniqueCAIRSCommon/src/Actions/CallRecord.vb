' Defines five action groups for call records, each holding its action keys as string constants.
' Each key joins the group's ClassName, a verb such as LIST, INSERT or DELETE, and for sub-actions
' one more dotted suffix. Each group answers IActionBasic with its basic keys and returns Nothing
' for verbs it does not have. It answers IActionClass with a display name made from its runtime
' type name, and with a key table built by AddBasicActionsToHashTable followed by explicit
' sub-action entries. No group keeps instance state, so every instance of a group yields the same
' keys.
Option Explicit On
Option Strict Off

Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.DataAccessUtils.Action

Namespace Actions
   ''' <summary>
   ''' Action group for single call records. It is the only group in this file that exposes an
   ''' Update key.
   ''' </summary>
   Public Class CallRecord
      Implements IActionClass
      Implements IActionBasic
      ''' <summary>
      ''' This is the prefix of every key below. Each key adds a dot after it, so "CallRecord." is
      ''' not a prefix of the "CallRecordList." or "CallRecordArchive." keys, although the bare name
      ''' "CallRecord" is.
      ''' </summary>
      Public Const ClassName As String = "CallRecord"

      ' Basic Action Keys
      Public Const InsertBegin As String = ClassName & ".INSERT.BEGIN"
      ''' <summary>
      ''' Insert, "CallRecord.INSERT", is a leading substring of InsertBegin and of the
      ''' InsertFromMedia, Archive and Restore keys, so only a whole-string comparison tells these
      ''' apart.
      ''' </summary>
      Public Const Insert As String = ClassName & ".INSERT"
      ''' <summary>
      ''' List, "CallRecord.LIST", likewise leads seven sub-action keys, from ListRange through
      ''' GetRemovalRowsList.
      ''' </summary>
      Public Const List As String = ClassName & ".LIST"
      ''' <summary>
      ''' Delete is a VB keyword, so the constant needs brackets here; after a dot or in brackets
      ''' elsewhere it reads as this member.
      ''' </summary>
      Public Const [Delete] As String = ClassName & ".DELETE"
      ''' <summary>
      ''' No sub-action sits under UPDATE in this group, while INSERT, LIST and DELETE each have
      ''' some.
      ''' </summary>
      Public Const Update As String = ClassName & ".UPDATE"

      ' Actions 
      Public Const ListRange As String = ClassName & ".LIST" & ".Range"
      ''' <summary>
      ''' The split concatenation still yields "CallRecord.LIST.CountAll". Constant expressions are
      ''' folded at compile time, so the shape of the &amp; chain has no run-time effect.
      ''' </summary>
      Public Const CountAll As String = ClassName & ".LIST" & "." & "CountAll"
      ''' <summary>
      ''' Gives "CallRecord.LIST.VerifyBeforeRollBack", which is filed under LIST and not under
      ''' DELETE or UPDATE.
      ''' </summary>
      Public Const VerifyBeforeRollBack As String = ClassName & ".LIST" & ".VerifyBeforeRollBack"
      ''' <summary>
      ''' Sub-actions sit under the basic verb they extend. InsertFromMedia, Archive and Restore are
      ''' under INSERT, e.g. "CallRecord.INSERT.Archive". DoRemoveDuplicate and DoClearProject are
      ''' under DELETE, e.g. "CallRecord.DELETE.DoClearProject".
      ''' </summary>
      Public Const InsertFromMedia As String = ClassName & ".INSERT" & ".FromMedia"
      Public Const GetComparingTable As String = ClassName & ".LIST" & ".GetComparingTable"
      ''' <summary>
      ''' Gives "CallRecord.INSERT.Archive". The separate CallRecordArchive group's keys begin
      ''' "CallRecordArchive." instead, so the two never share a key.
      ''' </summary>
      Public Const Archive As String = ClassName & ".INSERT" & ".Archive"
      Public Const Restore As String = ClassName & ".INSERT" & ".Restore"
      ''' <summary>
      ''' "CallRecord.LIST.GetDuplicateCalls" and "CallRecord.LIST.GetDuplicateViews" differ only in
      ''' their last word.
      ''' </summary>
      Public Const GetDuplicateCalls As String = ClassName & ".LIST" & ".GetDuplicateCalls"
      Public Const GetDuplicateViews As String = ClassName & ".LIST" & ".GetDuplicateViews"
      Public Const GetRemovalRowsList As String = ClassName & ".LIST" & ".GetRemovalRowsList"
      Public Const DoRemoveDuplicate As String = ClassName & ".DELETE" & ".DoRemoveDuplicate"
      Public Const DoClearProject As String = ClassName & ".DELETE" & ".DoClearProject"

      ''' <summary>
      ''' MyClass only fixes which member is called, and GetType still reports the runtime type. A
      ''' CallRecord instance passes "CallRecord" to the formatter, and a subclass would pass its
      ''' own name instead.
      ''' </summary>
      Public ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
         Get
            Return Utilities.StringManip.FormatVariableNameForDisplay(MyClass.GetType().Name)
         End Get
      End Property

      ''' <summary>
      ''' Builds a new table on each call. Basic keys are taken from the properties of Me, and
      ''' sub-actions are added only when includeSubActions is True.
      ''' </summary>
      Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements IActionClass.GetAllActions
         ' A fresh table on each call lets a caller add or remove entries without changing what
         ' the next call returns.
         Dim allActions As New System.Collections.Hashtable
         ' includeSubActions is forwarded as well, and the sub-action entries below go into the
         ' same table after the basic ones.
         AddBasic.AddBasicActionsToHashTable(allActions, Me, includeSubActions)
         If includeSubActions Then
            ' The constant name and the key suffix differ: ListRange is "CallRecord.LIST.Range".
            ' Every sub-action, whether it reads or deletes, is registered with the same Execute
            ' set of Insert, Update and Delete.
            AddBasic.AddActionToHashTable(allActions, ListRange, New Execute() {Execute.Insert, Execute.Update, Execute.Delete})
            AddBasic.AddActionToHashTable(allActions, CountAll, New Execute() {Execute.Insert, Execute.Update, Execute.Delete})
            AddBasic.AddActionToHashTable(allActions, VerifyBeforeRollBack, New Execute() {Execute.Insert, Execute.Update, Execute.Delete})
            AddBasic.AddActionToHashTable(allActions, InsertFromMedia, New Execute() {Execute.Insert, Execute.Update, Execute.Delete})
            AddBasic.AddActionToHashTable(allActions, GetComparingTable, New Execute() {Execute.Insert, Execute.Update, Execute.Delete})
            AddBasic.AddActionToHashTable(allActions, Archive, New Execute() {Execute.Insert, Execute.Update, Execute.Delete})
            AddBasic.AddActionToHashTable(allActions, Restore, New Execute() {Execute.Insert, Execute.Update, Execute.Delete})
            AddBasic.AddActionToHashTable(allActions, GetDuplicateCalls, New Execute() {Execute.Insert, Execute.Update, Execute.Delete})
            AddBasic.AddActionToHashTable(allActions, GetDuplicateViews, New Execute() {Execute.Insert, Execute.Update, Execute.Delete})
            AddBasic.AddActionToHashTable(allActions, GetRemovalRowsList, New Execute() {Execute.Insert, Execute.Update, Execute.Delete})
            AddBasic.AddActionToHashTable(allActions, DoRemoveDuplicate, New Execute() {Execute.Insert, Execute.Update, Execute.Delete})
            ' That makes twelve sub-actions: seven under LIST, three under INSERT and two under
            ' DELETE, one for each sub-action constant declared above.
            AddBasic.AddActionToHashTable(allActions, DoClearProject, New Execute() {Execute.Insert, Execute.Update, Execute.Delete})
         End If
         Return allActions
      End Function

      ''' <summary>
      ''' Returns "CallRecord.DELETE", the key that DoRemoveDuplicate and DoClearProject extend.
      ''' </summary>
      Public ReadOnly Property DeleteKey() As String Implements IActionBasic.DeleteKey
         Get
            Return [Delete]
         End Get
      End Property

      ''' <summary>
      ''' Returns "CallRecord.INSERT.BEGIN". It shares its "CallRecord.INSERT" start with
      ''' InsertKey's value and differs only in the trailing ".BEGIN".
      ''' </summary>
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
            ' No SELECT constant exists for this group, so SelectKey returns Nothing.
            Return Nothing
         End Get
      End Property

      Public ReadOnly Property UpdateKey() As String Implements IActionBasic.UpdateKey
         Get
            Return Update
         End Get
      End Property
   End Class

   ''' <summary>
   ''' List-level group for call records. Its only basic keys are InsertBegin and List; Delete,
   ''' Insert, Select and Update return Nothing.
   ''' </summary>
   Public Class CallRecordList
      Implements IActionClass
      Implements IActionBasic
      Public Const ClassName As String = "CallRecordList"

      ' Basic Action Keys
      Public Const InsertBegin As String = ClassName & ".INSERT.BEGIN"
      ''' <summary>
      ''' "CallRecordList.LIST" heads nine of the ten sub-action keys below. The tenth hangs under
      ''' InsertBegin.
      ''' </summary>
      Public Const List As String = ClassName & ".LIST"

      ' Actions 
      Public Const ListRange As String = ClassName & ".LIST" & ".Range"
      Public Const CountAll As String = ClassName & ".LIST" & "." & "CountAll"
      ''' <summary>
      ''' "CallRecordList.LIST.GetCallChargesDetail" is a leading substring of the ForSMAllAcc and
      ''' ForShowAll keys, so a prefix test on it would also match those two.
      ''' </summary>
      Public Const GetCallChargesDetail As String = ClassName & ".LIST" & "." & "GetCallChargesDetail"
      Public Const GetCallChargesDetailForSMAllAcc As String = ClassName & ".LIST" & "." & "GetCallChargesDetailForSMAllAcc"
      ''' <summary>
      ''' "CallRecordList.LIST.SearchCallCharges" likewise leads
      ''' "CallRecordList.LIST.SearchCallChargesForAllAcc", and the two differ only in the
      ''' "ForAllAcc" tail.
      ''' </summary>
      Public Const SearchCallCharges As String = ClassName & ".LIST" & "." & "SearchCallCharges"
      Public Const SearchCallChargesForAllAcc As String = ClassName & ".LIST" & "." & "SearchCallChargesForAllAcc"
      Public Const GetCallChargesDetailForShowAll As String = ClassName & ".LIST" & "." & "GetCallChargesDetailForShowAll"
      ''' <summary>
      ''' Gives "CallRecordList.LIST.CallRecordByNumberAndDate". "CallRecord" appears twice: once in
      ''' ClassName and once inside the suffix.
      ''' </summary>
      Public Const CallRecordByNumberAndDate As String = ClassName & ".LIST" & ".CallRecordByNumberAndDate"
      Public Const CallRecordBillSummary As String = ClassName & ".LIST" & ".CallRecordBillSummary"

      ''' <summary>
      ''' Unlike the other sub-actions, this one hangs under INSERT.BEGIN rather than LIST, giving
      ''' "CallRecordList.INSERT.BEGIN.CallRecordViewInsertBegin".
      ''' </summary>
      Public Const CallRecordViewInsertBegin As String = ClassName & ".INSERT.BEGIN" & ".CallRecordViewInsertBegin"


      ''' <summary>
      ''' Same formatting as in CallRecord, applied here to the runtime type name "CallRecordList".
      ''' </summary>
      Public ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
         Get
            Return Utilities.StringManip.FormatVariableNameForDisplay(MyClass.GetType().Name)
         End Get
      End Property

      ''' <summary>
      ''' Registers ten sub-actions, each one declared above, all with the Insert, Update and Delete
      ''' Execute set. With includeSubActions False, only what AddBasicActionsToHashTable adds
      ''' remains.
      ''' </summary>
      Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements IActionClass.GetAllActions
         Dim allActions As New System.Collections.Hashtable
         AddBasic.AddBasicActionsToHashTable(allActions, Me, includeSubActions)
         If includeSubActions Then
            AddBasic.AddActionToHashTable(allActions, ListRange, New Execute() {Execute.Insert, Execute.Update, Execute.Delete})
            AddBasic.AddActionToHashTable(allActions, CountAll, New Execute() {Execute.Insert, Execute.Update, Execute.Delete})
            AddBasic.AddActionToHashTable(allActions, GetCallChargesDetail, New Execute() {Execute.Insert, Execute.Update, Execute.Delete})
            ' The three GetCallChargesDetail variants are separate, unrelated Hashtable keys; only
            ' their leading text is shared.
            AddBasic.AddActionToHashTable(allActions, GetCallChargesDetailForSMAllAcc, New Execute() {Execute.Insert, Execute.Update, Execute.Delete})
            AddBasic.AddActionToHashTable(allActions, SearchCallCharges, New Execute() {Execute.Insert, Execute.Update, Execute.Delete})
            AddBasic.AddActionToHashTable(allActions, SearchCallChargesForAllAcc, New Execute() {Execute.Insert, Execute.Update, Execute.Delete})
            ' Hashtable ignores insertion order, so registering these two out of declaration order
            ' has no effect on the result.
            AddBasic.AddActionToHashTable(allActions, CallRecordByNumberAndDate, New Execute() {Execute.Insert, Execute.Update, Execute.Delete})
            AddBasic.AddActionToHashTable(allActions, GetCallChargesDetailForShowAll, New Execute() {Execute.Insert, Execute.Update, Execute.Delete})
            AddBasic.AddActionToHashTable(allActions, CallRecordBillSummary, New Execute() {Execute.Insert, Execute.Update, Execute.Delete})
            ' This one is registered exactly like the LIST entries, with the same Execute set,
            ' even though its key starts "CallRecordList.INSERT.BEGIN.".
            AddBasic.AddActionToHashTable(allActions, CallRecordViewInsertBegin, New Execute() {Execute.Insert, Execute.Update, Execute.Delete})
         End If
         Return allActions
      End Function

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

   ''' <summary>
   ''' Archive group for call records. It exposes Delete, InsertBegin, Insert and List as basic
   ''' keys, and SelectKey returns Nothing.
   ''' </summary>
   Public Class CallRecordArchive
      Implements IActionClass
      Implements IActionBasic
      ''' <summary>
      ''' "CallRecordArchive" is a leading substring of "CallRecordArchiveList". Keys of the two
      ''' groups part at the character after it: a dot here and "L" there.
      ''' </summary>
      Public Const ClassName As String = "CallRecordArchive"

      ' Basic Action Keys
      Public Const InsertBegin As String = ClassName & ".INSERT.BEGIN"
      Public Const Insert As String = ClassName & ".INSERT"
      Public Const List As String = ClassName & ".LIST"
      Public Const [Delete] As String = ClassName & ".DELETE"

      ' Actions 
      Public Const [Select] As String = ClassName & ".SELECT"
      Public Const ListRange As String = ClassName & ".LIST" & ".Range"
      Public Const CountAll As String = ClassName & ".LIST" & "." & "CountAll"
      ''' <summary>
      ''' The key is "CallRecordArchive.LIST.DownloadAutoArchive", placed under this group's List
      ''' key.
      ''' </summary>
      Public Const DownloadAutoArchive As String = ClassName & ".LIST" & ".DownloadAutoArchive"

      Public ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
         Get
            Return Utilities.StringManip.FormatVariableNameForDisplay(MyClass.GetType().Name)
         End Get
      End Property

      ''' <summary>
      ''' Adds three sub-actions, all under LIST: ListRange, CountAll and DownloadAutoArchive.
      ''' </summary>
      Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements IActionClass.GetAllActions
         Dim allActions As New System.Collections.Hashtable
         AddBasic.AddBasicActionsToHashTable(allActions, Me, includeSubActions)
         If includeSubActions Then
            AddBasic.AddActionToHashTable(allActions, ListRange, New Execute() {Execute.Insert, Execute.Update, Execute.Delete})
            AddBasic.AddActionToHashTable(allActions, CountAll, New Execute() {Execute.Insert, Execute.Update, Execute.Delete})
            ' DownloadAutoArchive gets the same Execute set as the range and count entries before
            ' it.
            AddBasic.AddActionToHashTable(allActions, DownloadAutoArchive, New Execute() {Execute.Insert, Execute.Update, Execute.Delete})
         End If
         Return allActions
      End Function

      Public ReadOnly Property DeleteKey() As String Implements IActionBasic.DeleteKey
         Get
            ' Returns "CallRecordArchive.DELETE". Of the two archive groups, only this one has a
            ' delete key.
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

      ''' <summary>
      ''' No UPDATE constant is declared in this group, so Nothing is returned.
      ''' </summary>
      Public ReadOnly Property UpdateKey() As String Implements IActionBasic.UpdateKey
         Get
            Return Nothing
         End Get
      End Property
   End Class

   ''' <summary>
   ''' List-level archive group. It has only the InsertBegin and List basic keys and two sub-actions
   ''' under LIST.
   ''' </summary>
   Public Class CallRecordArchiveList
      Implements IActionClass
      Implements IActionBasic
      ''' <summary>
      ''' Keys start "CallRecordArchiveList.". For example, List is "CallRecordArchiveList.LIST" and
      ''' CountAll is "CallRecordArchiveList.LIST.CountAll".
      ''' </summary>
      Public Const ClassName As String = "CallRecordArchiveList"

      ' Basic Action Keys
      Public Const InsertBegin As String = ClassName & ".INSERT.BEGIN"
      Public Const List As String = ClassName & ".LIST"

      ' Actions 
      Public Const ListRange As String = ClassName & ".LIST" & ".Range"
      Public Const CountAll As String = ClassName & ".LIST" & "." & "CountAll"

      Public ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
         Get
            Return Utilities.StringManip.FormatVariableNameForDisplay(MyClass.GetType().Name)
         End Get
      End Property

      ''' <summary>
      ''' ListRange and CountAll reuse the suffixes of the other groups in this file, so only the
      ''' ClassName part of each key keeps them distinct.
      ''' </summary>
      Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements IActionClass.GetAllActions
         Dim allActions As New System.Collections.Hashtable
         AddBasic.AddBasicActionsToHashTable(allActions, Me, includeSubActions)
         If includeSubActions Then
            AddBasic.AddActionToHashTable(allActions, ListRange, New Execute() {Execute.Insert, Execute.Update, Execute.Delete})
            AddBasic.AddActionToHashTable(allActions, CountAll, New Execute() {Execute.Insert, Execute.Update, Execute.Delete})
         End If
         Return allActions
      End Function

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

   ''' <summary>
   ''' Smallest group: List is its only key. Every other IActionBasic property returns Nothing,
   ''' including InsertBeginKey, which the other list groups set.
   ''' </summary>
   Public Class CallRecordByMostCalledNumbers
      Implements IActionClass
      Implements IActionBasic

      Public Const ClassName As String = "CallRecordByMostCalledNumbers"

      ' Basic Action Keys
      Public Const List As String = ClassName & ".LIST"

      Public ReadOnly Property DeleteKey() As String Implements IActionBasic.DeleteKey
         Get
            Return Nothing
         End Get
      End Property

      Public ReadOnly Property InsertBeginKey() As String Implements IActionBasic.InsertBeginKey
         Get
            Return Nothing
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

      ''' <summary>
      ''' Declared without the empty parentheses the other groups use; for a parameterless property
      ''' in VB this changes nothing.
      ''' </summary>
      Public ReadOnly Property ActionGroupName As String Implements IActionClass.ActionGroupName
         Get
            Return Utilities.StringManip.FormatVariableNameForDisplay(MyClass.GetType().Name)
         End Get
      End Property

      ''' <summary>
      ''' The If block is empty, so includeSubActions changes nothing. The table holds only what
      ''' AddBasicActionsToHashTable adds.
      ''' </summary>
      Public Function GetAllActions(includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
         Dim allActions As New System.Collections.Hashtable
         AddBasic.AddBasicActionsToHashTable(allActions, Me, includeSubActions)
         If includeSubActions Then
         End If
         Return allActions
      End Function
   End Class

End Namespace
