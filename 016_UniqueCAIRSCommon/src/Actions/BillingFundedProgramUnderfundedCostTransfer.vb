' Declares action keys for underfunded cost transfers in funded programs. These cover the full
' basic set plus six list, select and update variants for transfers by account and for resolved
' transfer summaries and details. Each variant is a Const paired with a ReadOnly instance field
' holding the same string, so it can be read through an object as well as through the type.
' GetAllActions adds the basic keys and, when sub-actions are requested, passes the table to
' GetAllActions_SubActions, which registers every variant for Windows, Web and Service. The single
' display key set is created on first read.
Option Explicit On
Option Strict On

Imports Unique.CAIRS.Common.Display

Namespace Actions
  Partial Public Class BillingFundedProgramUnderfundedCostTransfer
    Implements CoreBase.ActionBase.IActionClass
    Implements CoreBase.ActionBase.IActionBasic
    Public Const ClassName As String = "BillingFundedProgramUnderfundedCostTransfer"
    Public Const Insert = ClassName & ".INSERT"
    Public Const InsertBegin = ClassName & ".INSERT.BEGIN"
    Public Const Update = ClassName & ".UPDATE"
    Public Const Delete = ClassName & ".DELETE"
    Public Const List = ClassName & ".LIST"
    Public Const [Select] = ClassName & ".SELECT"

    ''' <summary>
    ''' Built by joining three parts, giving
    ''' "BillingFundedProgramUnderfundedCostTransfer.LIST.FundedProgramUnderfundedTransfersByAccount".
    ''' Joining constants keeps the result a compile-time Const.
    ''' </summary>
    Public Const ListFundedProgramUnderfundedTransfersByAccount = ClassName & ".LIST." & "FundedProgramUnderfundedTransfersByAccount"
    ''' <summary>
    ''' Each ...Key field copies its Const when the object is built. As ReadOnly instance fields,
    ''' they are set once per object and do not change afterwards.
    ''' </summary>
    Public ReadOnly ListFundedProgramUnderfundedTransfersByAccountKey As String = ListFundedProgramUnderfundedTransfersByAccount

    Public Const ListByAccount = ClassName & ".LIST." & "ByAccount"
    Public ReadOnly ListByAccountKey As String = ListByAccount

    ''' <summary>
    ''' The only update variant,
    ''' "BillingFundedProgramUnderfundedCostTransfer.UPDATE.PartiallyResolveTransfersWithAvailableFunding",
    ''' nested under Update's prefix.
    ''' </summary>
    Public Const PartiallyResolveTransfersWithAvailableFunding = ClassName & ".UPDATE.PartiallyResolveTransfersWithAvailableFunding"
    Public ReadOnly PartiallyResolveTransfersWithAvailableFundingKey As String = PartiallyResolveTransfersWithAvailableFunding

    ''' <summary>
    ''' The resolved transfer summary has both a SELECT form and a LIST form; the two keys differ
    ''' only in the verb segment.
    ''' </summary>
    Public Const SelectResolvedTransferSummary = ClassName & ".SELECT.ResolvedTransferSummary"
    Public ReadOnly SelectResolvedTransferSummaryKey As String = SelectResolvedTransferSummary

    Public Const ListResolvedTransferSummary = ClassName & ".LIST.ResolvedTransferSummary"
    Public ReadOnly ListResolvedTransferSummaryKey As String = ListResolvedTransferSummary

    Public Const ListResolvedTransferDetail = ClassName & ".LIST.ResolvedTransferDetail"
    Public ReadOnly ListResolvedTransferDetailKey As String = ListResolvedTransferDetail

    Private ReadOnly Property IActionBasic_DeleteKey As String Implements CoreBase.ActionBase.IActionBasic.DeleteKey
      Get
        Return Delete
      End Get
    End Property

    Private ReadOnly Property IActionBasic_InsertBeginKey As String Implements CoreBase.ActionBase.IActionBasic.InsertBeginKey
      Get
        Return InsertBegin
      End Get
    End Property

    Private ReadOnly Property IActionBasic_InsertKey As String Implements CoreBase.ActionBase.IActionBasic.InsertKey
      Get
        Return Insert
      End Get
    End Property

    Private ReadOnly Property IActionBasic_ListKey As String Implements CoreBase.ActionBase.IActionBasic.ListKey
      Get
        Return List
      End Get
    End Property

    Private ReadOnly Property IActionBasic_SelectKey As String Implements CoreBase.ActionBase.IActionBasic.SelectKey
      Get
        Return [Select]
      End Get
    End Property

    Private ReadOnly Property IActionBasic_UpdateKey As String Implements CoreBase.ActionBase.IActionBasic.UpdateKey
      Get
        Return Update
      End Get
    End Property

    Private ReadOnly Property IActionClass_ActionGroupName As String Implements CoreBase.ActionBase.IActionClass.ActionGroupName
      Get
        ' The group name is formatted from the runtime type name.
        Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
      End Get
    End Property

    Public Function GetAllActions(includeSubActions As Boolean) As Collections.Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions
      Dim actions As New Collections.Hashtable
      AddBasic.AddBasicActionsToHashTable(actions, Me, includeSubActions)
      If includeSubActions Then
        ' Sub-action registration lives in its own method, so a new variant needs both its Const
        ' above and a line in that method before it appears in the table.
        GetAllActions_SubActions(actions)
      End If
      Return actions
    End Function

    Private m_displayList As Display.Keys.BillingFundedProgramUnderfundedCostTransfer.DisplayList
    Public ReadOnly Property DisplayList As Display.Keys.BillingFundedProgramUnderfundedCostTransfer.DisplayList
      Get
        ' Lazy creation: the first read builds the display list, and later reads return the stored
        ' instance.
        If m_displayList Is Nothing Then
          m_displayList = New Display.Keys.BillingFundedProgramUnderfundedCostTransfer.DisplayList
        End If
        Return m_displayList
      End Get
    End Property

    ''' <summary>
    ''' Adds all six variant keys, each with the three execution targets. It writes into the
    ''' caller's table and returns nothing, so it must be given a table that already exists.
    ''' </summary>
    Private Sub GetAllActions_SubActions(hstActions As Collections.Hashtable)
      AddBasic.AddActionToHashTable(hstActions, ListFundedProgramUnderfundedTransfersByAccount, New Execute() {Execute.Windows, Execute.Web, Execute.Service})
      AddBasic.AddActionToHashTable(hstActions, ListByAccount, New Execute() {Execute.Windows, Execute.Web, Execute.Service})
      AddBasic.AddActionToHashTable(hstActions, PartiallyResolveTransfersWithAvailableFunding, New Execute() {Execute.Windows, Execute.Web, Execute.Service})
      AddBasic.AddActionToHashTable(hstActions, SelectResolvedTransferSummary, New Execute() {Execute.Windows, Execute.Web, Execute.Service})
      AddBasic.AddActionToHashTable(hstActions, ListResolvedTransferSummary, New Execute() {Execute.Windows, Execute.Web, Execute.Service})
      AddBasic.AddActionToHashTable(hstActions, ListResolvedTransferDetail, New Execute() {Execute.Windows, Execute.Web, Execute.Service})
    End Sub
  End Class
End Namespace
