' Declares action keys for call repricing requests: the full basic set plus a status lookup.
' IActionBasic returns each basic constant. GetAllActions adds the status key for Windows, Web and
' Service only when sub-actions are requested. Unlike most classes here, it imports no display
' namespace and holds no display key sets.
Option Explicit On
Option Strict On

Namespace Actions
  Public Class RepriceCallsRequest
    Implements CoreBase.ActionBase.IActionClass
    Implements CoreBase.ActionBase.IActionBasic
    Public Const ClassName As String = "RepriceCallsRequest"
    ''' <summary>
    ''' Basic keys are ClassName plus a verb, for example "RepriceCallsRequest.UPDATE", with
    ''' InsertBegin at "RepriceCallsRequest.INSERT.BEGIN".
    ''' </summary>
    Public Const Insert = ClassName & ".INSERT"
    Public Const InsertBegin = ClassName & ".INSERT.BEGIN"
    Public Const Update = ClassName & ".UPDATE"
    Public Const Delete = ClassName & ".DELETE"
    Public Const List = ClassName & ".LIST"
    Public Const [Select] = ClassName & ".SELECT"
    ''' <summary>
    ''' The status lookup is filed under LIST as "RepriceCallsRequest.LIST.GetRequestStatus", so it
    ''' shares the list prefix rather than SELECT.
    ''' </summary>
    Public Const GetRequestStatus = ClassName & ".LIST.GetRequestStatus"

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
        ' The group name is formatted from the runtime type name, so it follows the class name.
        Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
      End Get
    End Property

    Public Function GetAllActions(includeSubActions As Boolean) As Collections.Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions
      Dim actions As New Collections.Hashtable
      AddBasic.AddBasicActionsToHashTable(actions, Me, includeSubActions)
      If includeSubActions Then
        ' Added only with sub-actions, so a call passing False leaves the status key out of the
        ' table.
        AddBasic.AddActionToHashTable(actions, GetRequestStatus, New Execute() {Execute.Windows, Execute.Web, Execute.Service})
      End If
      Return actions
    End Function

  End Class
End Namespace
