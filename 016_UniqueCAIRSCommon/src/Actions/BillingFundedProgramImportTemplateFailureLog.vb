' Declares a single list action key for import template failure log entries and one display key
' set created on first use. Through IActionBasic, List is the only key with a value. GetAllActions
' passes this instance to the basic helper and adds no sub-actions of its own.
Option Explicit On
Option Strict On

Imports Unique.CAIRS.Common.Display

Namespace Actions
  Partial Public Class BillingFundedProgramImportTemplateFailureLog
    Implements CoreBase.ActionBase.IActionClass
    Implements CoreBase.ActionBase.IActionBasic
    Public Const ClassName As String = "BillingFundedProgramImportTemplateFailureLog"
    ''' <summary>
    ''' The only key this class declares, "BillingFundedProgramImportTemplateFailureLog.LIST". There
    ''' are no insert, update, delete or select constants here.
    ''' </summary>
    Public Const List = ClassName & ".LIST"

    ''' <summary>
    ''' Every IActionBasic key below but ListKey returns the empty string.
    ''' </summary>
    Private ReadOnly Property IActionBasic_DeleteKey As String Implements CoreBase.ActionBase.IActionBasic.DeleteKey
      Get
        Return String.Empty
      End Get
    End Property

    Private ReadOnly Property IActionBasic_InsertBeginKey As String Implements CoreBase.ActionBase.IActionBasic.InsertBeginKey
      Get
        Return String.Empty
      End Get
    End Property

    Private ReadOnly Property IActionBasic_InsertKey As String Implements CoreBase.ActionBase.IActionBasic.InsertKey
      Get
        Return String.Empty
      End Get
    End Property

    Private ReadOnly Property IActionBasic_ListKey As String Implements CoreBase.ActionBase.IActionBasic.ListKey
      Get
        Return List
      End Get
    End Property

    Private ReadOnly Property IActionBasic_SelectKey As String Implements CoreBase.ActionBase.IActionBasic.SelectKey
      Get
        Return String.Empty
      End Get
    End Property

    Private ReadOnly Property IActionBasic_UpdateKey As String Implements CoreBase.ActionBase.IActionBasic.UpdateKey
      Get
        Return String.Empty
      End Get
    End Property

    Private ReadOnly Property IActionClass_ActionGroupName As String Implements CoreBase.ActionBase.IActionClass.ActionGroupName
      Get
        ' The group name is formatted from the runtime type name rather than set as a fixed label.
        Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
      End Get
    End Property

    Public Function GetAllActions(includeSubActions As Boolean) As Collections.Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions
      Dim actions As New Collections.Hashtable
      ' The helper is given this instance, whose basic keys are all empty strings apart from List.
      AddBasic.AddBasicActionsToHashTable(actions, Me, includeSubActions)
      ' The branch is empty: no sub-actions exist for this class.
      If includeSubActions Then
      End If
      Return actions
    End Function

    Private m_displayList As Display.Keys.BillingFundedProgramImportTemplateFailureLog.DisplayList
    Public ReadOnly Property DisplayList As Display.Keys.BillingFundedProgramImportTemplateFailureLog.DisplayList
      Get
        ' The display list is built on first read, then the same instance is returned for the life
        ' of this object.
        If m_displayList Is Nothing Then
          m_displayList = New Display.Keys.BillingFundedProgramImportTemplateFailureLog.DisplayList
        End If
        Return m_displayList
      End Get
    End Property
  End Class
End Namespace
