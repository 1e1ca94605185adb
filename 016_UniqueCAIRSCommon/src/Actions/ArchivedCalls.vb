' Declares list-only action keys for archived calls: a list key and a list summary key. The
' IActionBasic properties return List for the list key and Nothing for every other operation. The
' summary key is also published through IActionSummaryList, and GetAllActions adds it for Windows,
' Web and Service only when sub-actions are requested.
Option Explicit On
Option Strict On

Imports Unique.CAIRS.Common.Display
Imports Unique.CoreBase.ActionBase

Namespace Actions
  Public Class ArchivedCalls
#Region "Properties"
    Implements IActionClass
    Implements IActionBasic
    Implements IActionSummaryList
    Public Const ClassName As String = "ArchivedCalls"
    Public Const List As String = ClassName & ".LIST"

    ''' <summary>
    ''' Derived from List rather than ClassName, giving "ArchivedCalls.LIST.Summary". This is the
    ''' same text that ActiveCalls builds from its class name.
    ''' </summary>
    Public Const ListSummary As String = List & ".Summary"
    Private ReadOnly Property IActionSummaryList_ListSummaryKey As String Implements CoreBase.ActionBase.IActionSummaryList.ListSummaryKey
      Get
        Return ListSummary
      End Get
    End Property

    Private ReadOnly Property IActionClass_ActionGroupName As String Implements CoreBase.ActionBase.IActionClass.ActionGroupName
      Get
        Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
      End Get
    End Property

    Public Function GetAllActions(includeSubActions As Boolean) As System.Collections.Hashtable Implements IActionClass.GetAllActions
      Dim actions As New Collections.Hashtable
      ' The helper receives this instance, whose only non-Nothing basic key is List.
      AddBasic.AddBasicActionsToHashTable(actions, Me, includeSubActions)
      If includeSubActions Then
        AddBasic.AddActionToHashTable(actions, ListSummary, New Execute() {Execute.Windows, Execute.Web, Execute.Service})
      End If
      Return actions
    End Function

    ''' <summary>
    ''' Nothing marks an absent operation here. UpdateKey also returns Nothing, unlike ActiveCalls,
    ''' so archived calls expose no update key at all.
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
        Return Nothing
      End Get
    End Property
#End Region

  End Class
End Namespace
