' Declares the action keys for archive history and returns the full basic set of delete, insert,
' insert-begin, list, select and update through IActionBasic. When sub-actions are requested,
' GetAllActions adds two further keys to the basic ones: a list-driven delete and a project-name
' check, each for Windows, Web and Service.
Option Explicit On
Option Strict On

Imports Unique.CAIRS.Common.Display


Namespace Actions
  Public Class ArchiveHistory
    Implements CoreBase.ActionBase.IActionClass
    Implements CoreBase.ActionBase.IActionBasic
    Public Const ClassName As String = "ArchiveHistory"
    ''' <summary>
    ''' Basic keys are ClassName plus an upper-case verb, for example "ArchiveHistory.INSERT", with
    ''' InsertBegin one level deeper at "ArchiveHistory.INSERT.BEGIN".
    ''' </summary>
    Public Const Insert = ClassName & ".INSERT"
    Public Const InsertBegin = ClassName & ".INSERT.BEGIN"
    Public Const Update = ClassName & ".UPDATE"
    Public Const Delete = ClassName & ".DELETE"
    Public Const List = ClassName & ".LIST"
    Public Const [Select] = ClassName & ".SELECT"

    ''' <summary>
    ''' Built from Delete rather than ClassName, so it reads "ArchiveHistory.DELETE.FromList" and
    ''' follows any change to Delete's text.
    ''' </summary>
    Public Const DeleteFromList = Delete & ".FromList"

    ''' <summary>
    ''' Built from the select key, so it nests under it as
    ''' "ArchiveHistory.SELECT.TestProjectNameExists".
    ''' </summary>
    Public Const TestProjectNameExists = [Select] & ".TestProjectNameExists"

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
        Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
      End Get
    End Property

    Public Function GetAllActions(includeSubActions As Boolean) As Collections.Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions
      Dim actions As New Collections.Hashtable
      ' The basic keys come from the helper. The two extra keys are added only when
      ' includeSubActions is True, so a False call adds nothing beyond what the helper puts in.
      AddBasic.AddBasicActionsToHashTable(actions, Me, includeSubActions)
      If includeSubActions Then
        AddBasic.AddActionToHashTable(actions, DeleteFromList, New Execute() {Execute.Windows, Execute.Web, Execute.Service})
        AddBasic.AddActionToHashTable(actions, TestProjectNameExists, New Execute() {Execute.Windows, Execute.Web, Execute.Service})
      End If

      Return actions
    End Function
  End Class
End Namespace
