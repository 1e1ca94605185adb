' Defines the action keys for active call records and the display key sets used to show them.
' Listing and updating are the only basic operations it exposes: the IActionBasic properties
' return List and Update, and return Nothing for delete, insert, insert-begin and select. When
' sub-actions are requested, GetAllActions adds seventeen list and update variants to the basic
' keys, each registered for Windows, Web and Service execution. Each display key object is created
' on first read and then kept for the life of this instance. The class is declared Partial, so
' other members may be declared alongside these.
Option Explicit On
Option Strict On

Imports Unique.CAIRS.Common.Display
Imports Unique.CoreBase.ActionBase

Namespace Actions
  Partial Public Class ActiveCalls
#Region "Properties"
    Implements IActionClass
    Implements IActionBasic
    Implements IActionSummaryList
    ''' <summary>
    ''' Every key below is ClassName plus a dotted suffix, and the dots place variants under a verb.
    ''' For example, RepriceRequest is "ActiveCalls.UPDATE.RepriceRequest", beneath
    ''' "ActiveCalls.UPDATE".
    ''' </summary>
    Public Const ClassName As String = "ActiveCalls"
    Public Const List As String = ClassName & ".LIST"
    Public Const Update As String = ClassName & ".UPDATE"
    Public Const RepriceRequest As String = ClassName & ".UPDATE.RepriceRequest"
    Public Const UpdateDirectory As String = ClassName & ".UPDATE.UpdateDirectory"
    ''' <summary>
    ''' This key nests one level deeper than UpdateDirectory:
    ''' "ActiveCalls.UPDATE.UpdateDirectory.CallRecordCount".
    ''' </summary>
    Public Const CallRecordCount As String = ClassName & ".UPDATE.UpdateDirectory.CallRecordCount"

    ''' <summary>
    ''' Summary key for the plain list, "ActiveCalls.LIST.Summary". It is also returned through
    ''' IActionSummaryList, so it can be reached through that interface as well as by name.
    ''' </summary>
    Public Const ListSummary As String = ClassName & ".LIST.Summary"
    Private ReadOnly Property IActionSummaryList_ListSummaryKey As String Implements CoreBase.ActionBase.IActionSummaryList.ListSummaryKey
      Get
        Return ListSummary
      End Get
    End Property

    Public Const ListByBilledHistory As String = ClassName & ".LIST.ByBilledHistory"
    ''' <summary>
    ''' Summary variants append .Summary to their list key, so ListSummaryByBilledHistory sits under
    ''' ListByBilledHistory.
    ''' </summary>
    Public Const ListSummaryByBilledHistory As String = ClassName & ".LIST.ByBilledHistory.Summary"

    Public Const ListByImportProject As String = ClassName & ".LIST.ByImportProject"
    Public Const ListSummaryByImportProject As String = ClassName & ".LIST.ByImportProject.Summary"

    Public Const ListMissingUnbilledAuthorizations As String = ClassName & ".LIST.MissingUnbilledAuthorizations"
    ''' <summary>
    ''' Although it is declared among list keys, this key lives under UPDATE.UpdateDirectory:
    ''' "ActiveCalls.UPDATE.UpdateDirectory.CallRecordsByCES".
    ''' </summary>
    Public Const UpdateCallRecordsByCES As String = ClassName & ".UPDATE.UpdateDirectory.CallRecordsByCES"

    Public Const ListByImportProjectFileLevel As String = ClassName & ".LIST.ByImportProjectFileLevel"
    Public Const ListMissingUnbilledCallRecordAccounts As String = ClassName & ".LIST.MissingUnbilledCallRecordAccounts"
    ''' <summary>
    ''' Details is joined to the name rather than added as a dotted level. This key is therefore a
    ''' sibling of ListMissingUnbilledCallRecordAccounts, not a child of it.
    ''' </summary>
    Public Const ListMissingUnbilledCallRecordAccountsDetails As String = ClassName & ".LIST.MissingUnbilledCallRecordAccountsDetails"
    Public Const ListUnbilledByDefaultAccountSummary As String = ClassName & ".LIST.UnbilledByDefaultAccountSummary"
    Public Const ListBilledByDefaultAccountSummary As String = ClassName & ".LIST.BilledByDefaultAccountSummary"
    Public Const ListDynamicBillingBilledCallsSummary As String = ClassName & ".LIST.DynamicBillingBilledCallsSummary"
    Public Const ListLastCall As String = ClassName & ".LIST.LastCall"
    Private ReadOnly Property IActionClass_ActionGroupName As String Implements CoreBase.ActionBase.IActionClass.ActionGroupName
      Get
        ' The group name is formatted from the runtime type name, so it follows the class name
        ' rather than a fixed label.
        Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
      End Get
    End Property

    Public Function GetAllActions(includeSubActions As Boolean) As System.Collections.Hashtable Implements IActionClass.GetAllActions
      Dim actions As New Collections.Hashtable
      ' The helper is given this instance, whose IActionBasic properties yield only the List and
      ' Update keys; the other four return Nothing.
      AddBasic.AddBasicActionsToHashTable(actions, Me, includeSubActions)
      If includeSubActions Then
        ' Each sub-action is registered with the same three execution targets. A key constant
        ' added above does not appear in this table until a matching line is added to this block.
        AddBasic.AddActionToHashTable(actions, ListSummary, New Execute() {Execute.Windows, Execute.Web, Execute.Service})
        AddBasic.AddActionToHashTable(actions, ListByBilledHistory, New Execute() {Execute.Windows, Execute.Web, Execute.Service})
        AddBasic.AddActionToHashTable(actions, ListSummaryByBilledHistory, New Execute() {Execute.Windows, Execute.Web, Execute.Service})
        AddBasic.AddActionToHashTable(actions, ListByImportProject, New Execute() {Execute.Windows, Execute.Web, Execute.Service})
        AddBasic.AddActionToHashTable(actions, ListSummaryByImportProject, New Execute() {Execute.Windows, Execute.Web, Execute.Service})
        AddBasic.AddActionToHashTable(actions, RepriceRequest, New Execute() {Execute.Windows, Execute.Web, Execute.Service})
        AddBasic.AddActionToHashTable(actions, UpdateDirectory, New Execute() {Execute.Windows, Execute.Web, Execute.Service})
        AddBasic.AddActionToHashTable(actions, CallRecordCount, New Execute() {Execute.Windows, Execute.Web, Execute.Service})
        AddBasic.AddActionToHashTable(actions, ListMissingUnbilledAuthorizations, New Execute() {Execute.Windows, Execute.Web, Execute.Service})
        AddBasic.AddActionToHashTable(actions, UpdateCallRecordsByCES, New Execute() {Execute.Windows, Execute.Web, Execute.Service})
        AddBasic.AddActionToHashTable(actions, ListByImportProjectFileLevel, New Execute() {Execute.Windows, Execute.Web, Execute.Service})
        AddBasic.AddActionToHashTable(actions, ListMissingUnbilledCallRecordAccounts, New Execute() {Execute.Windows, Execute.Web, Execute.Service})
        AddBasic.AddActionToHashTable(actions, ListMissingUnbilledCallRecordAccountsDetails, New Execute() {Execute.Windows, Execute.Web, Execute.Service})
        AddBasic.AddActionToHashTable(actions, ListUnbilledByDefaultAccountSummary, New Execute() {Execute.Windows, Execute.Web, Execute.Service})
        AddBasic.AddActionToHashTable(actions, ListBilledByDefaultAccountSummary, New Execute() {Execute.Windows, Execute.Web, Execute.Service})
        AddBasic.AddActionToHashTable(actions, ListDynamicBillingBilledCallsSummary, New Execute() {Execute.Windows, Execute.Web, Execute.Service})
        AddBasic.AddActionToHashTable(actions, ListLastCall, New Execute() {Execute.Windows, Execute.Web, Execute.Service})
      End If
      Return actions
    End Function

    ''' <summary>
    ''' Delete, insert, insert-begin and select all return Nothing rather than a key. ArchivedCalls
    ''' does the same, while other action classes in this namespace use String.Empty for an absent
    ''' key.
    ''' </summary>
    Private ReadOnly Property IActionBasic_DeleteKey As String Implements CoreBase.ActionBase.IActionBasic.DeleteKey
      Get
        Return Nothing
      End Get
    End Property

    Private ReadOnly Property IActionBasic_InsertBeginKey As String Implements CoreBase.ActionBase.IActionBasic.InsertBeginKey
      Get
        Return Nothing
      End Get
    End Property

    Private ReadOnly Property IActionBasic_InsertKey As String Implements CoreBase.ActionBase.IActionBasic.InsertKey
      Get
        Return Nothing
      End Get
    End Property

    Private ReadOnly Property IActionBasic_ListKey As String Implements CoreBase.ActionBase.IActionBasic.ListKey
      Get
        Return List
      End Get
    End Property

    Private ReadOnly Property IActionBasic_SelectKey As String Implements CoreBase.ActionBase.IActionBasic.SelectKey
      Get

        Return Nothing
      End Get
    End Property

    Private ReadOnly Property IActionBasic_UpdateKey As String Implements CoreBase.ActionBase.IActionBasic.UpdateKey
      Get

        ' Update is the only basic write key returned. Its variants, such as RepriceRequest and
        ' UpdateDirectory, share its "ActiveCalls.UPDATE" prefix.
        Return Update
      End Get
    End Property

    ''' <summary>
    ''' This backing field stays Nothing until DisplayList is first read. The getter then creates
    ''' one instance and keeps it, so every later read on this object returns that same object.
    ''' </summary>
    Private m_displayList As Display.Keys.ActiveCalls.DisplayList
    Public ReadOnly Property DisplayList As Display.Keys.ActiveCalls.DisplayList
      Get
        If m_displayList Is Nothing Then
          m_displayList = New Display.Keys.ActiveCalls.DisplayList
        End If
        Return m_displayList
      End Get
    End Property

    Private m_displayListForBillReport As Display.Keys.ActiveCalls.DisplayListForBillReport
    ''' <summary>
    ''' Uses the same lazy pattern as DisplayList, with its own backing field. Each display property
    ''' below works the same way, and none of them shares an instance with another.
    ''' </summary>
    Public ReadOnly Property DisplayListForBillReport As Display.Keys.ActiveCalls.DisplayListForBillReport
      Get
        If m_displayListForBillReport Is Nothing Then
          m_displayListForBillReport = New Display.Keys.ActiveCalls.DisplayListForBillReport
        End If
        Return m_displayListForBillReport
      End Get
    End Property

    Private m_displayListForImportProject As Display.Keys.ActiveCalls.DisplayListForImportProject
    Public ReadOnly Property DisplayListForImportProject As Display.Keys.ActiveCalls.DisplayListForImportProject
      Get
        If m_displayListForImportProject Is Nothing Then
          m_displayListForImportProject = New Display.Keys.ActiveCalls.DisplayListForImportProject
        End If
        Return m_displayListForImportProject
      End Get
    End Property

    Private m_displayListForImportProjectGroup As Display.Keys.ActiveCalls.DisplayListForImportProjectGroup
    Public ReadOnly Property DisplayListForImportProjectGroup As Display.Keys.ActiveCalls.DisplayListForImportProjectGroup
      Get
        If m_displayListForImportProjectGroup Is Nothing Then
          m_displayListForImportProjectGroup = New Display.Keys.ActiveCalls.DisplayListForImportProjectGroup
        End If
        Return m_displayListForImportProjectGroup
      End Get
    End Property

    Private m_displayListForImportProjectFileLevel As Display.Keys.ActiveCalls.DisplayListForImportProjectFileLevel
    Public ReadOnly Property DisplayListForImportProjectFileLevel As Display.Keys.ActiveCalls.DisplayListForImportProjectFileLevel
      Get
        If m_displayListForImportProjectFileLevel Is Nothing Then
          m_displayListForImportProjectFileLevel = New Display.Keys.ActiveCalls.DisplayListForImportProjectFileLevel
        End If
        Return m_displayListForImportProjectFileLevel
      End Get
    End Property

    Private m_displayListMissingUnbilledAuthorizations As Display.Keys.ActiveCalls.DisplayMissingUnbilledAuthorizations
    Public ReadOnly Property DisplayMissingUnbilledAuthorizations As Display.Keys.ActiveCalls.DisplayMissingUnbilledAuthorizations
      Get
        If m_displayListMissingUnbilledAuthorizations Is Nothing Then
          m_displayListMissingUnbilledAuthorizations = New Display.Keys.ActiveCalls.DisplayMissingUnbilledAuthorizations
        End If
        Return m_displayListMissingUnbilledAuthorizations
      End Get
    End Property

    Private m_displayMissingUnbilledCallRecordAccounts As Display.Keys.ActiveCalls.DisplayMissingUnbilledCallRecordAccounts
    Public ReadOnly Property DisplayMissingUnbilledCallRecordAccounts As Display.Keys.ActiveCalls.DisplayMissingUnbilledCallRecordAccounts
      Get
        If m_displayMissingUnbilledCallRecordAccounts Is Nothing Then
          m_displayMissingUnbilledCallRecordAccounts = New Display.Keys.ActiveCalls.DisplayMissingUnbilledCallRecordAccounts
        End If
        Return m_displayMissingUnbilledCallRecordAccounts
      End Get
    End Property

#End Region

  End Class
End Namespace
