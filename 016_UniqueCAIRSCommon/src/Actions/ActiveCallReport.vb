' Declares the action keys for active call reports and publishes them through the CoreBase action
' interfaces. Each key is the class name followed by a dotted verb, so the IActionBasic properties
' hand out the same strings that callers can reach through the public constants. GetAllActions
' builds a new table on every call.
Option Explicit On
Option Strict On

Imports Unique.CAIRS.Common.Display


Namespace Actions
  Public Class ActiveCallReport
    Implements CoreBase.ActionBase.IActionClass
    Implements CoreBase.ActionBase.IActionBasic
    Public Const ClassName As String = "ActiveCallReport"
    ''' <summary>
    ''' Keys nest by dotted suffix: InsertBegin extends the insert key, so
    ''' "ActiveCallReport.INSERT.BEGIN" sits beside "ActiveCallReport.INSERT".
    ''' </summary>
    Public Const Insert = ClassName & ".INSERT"
    Public Const InsertBegin = ClassName & ".INSERT.BEGIN"
    Public Const Update = ClassName & ".UPDATE"
    Public Const Delete = ClassName & ".DELETE"
    Public Const List = ClassName & ".LIST"
    Public Const [Select] = ClassName & ".SELECT"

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
        ' The group name comes from the runtime type name through the display formatter, so a
        ' subclass reports its own name rather than ActiveCallReport.
        Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
      End Get
    End Property

    Public Function GetAllActions(includeSubActions As Boolean) As Collections.Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions
      Dim actions As New Collections.Hashtable
      ' The helper receives the table, this instance and the flag. The includeSubActions branch
      ' below is empty, so this class adds nothing of its own.
      AddBasic.AddBasicActionsToHashTable(actions, Me, includeSubActions)
      If includeSubActions Then
      End If
      Return actions
    End Function


  End Class
End Namespace
