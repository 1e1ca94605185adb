' Declares action keys for the association between funded programs and accounts, and lazily builds
' three display key sets for it. IActionBasic returns the insert, update, delete, list and select
' keys. No insert-begin constant is declared, and that property returns the empty string.
' GetAllActions hands the table to the basic helper, and its own branch adds nothing for either
' value of the flag.
Option Explicit On
Option Strict On

Imports Unique.CAIRS.Common.Display

Namespace Actions
  Partial Public Class BillingFundedProgramAccountAssoc
    Implements CoreBase.ActionBase.IActionClass
    Implements CoreBase.ActionBase.IActionBasic
    Public Const ClassName As String = "BillingFundedProgramAccountAssoc"
    ''' <summary>
    ''' Keys are ClassName plus a verb, for example "BillingFundedProgramAccountAssoc.INSERT".
    ''' Unlike most classes here, no INSERT.BEGIN key is declared.
    ''' </summary>
    Public Const Insert = ClassName & ".INSERT"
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
        ' String.Empty, not Nothing, stands for the absent insert-begin key here, so a test for
        ' Nothing alone will not catch it.
        Return String.Empty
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
        ' The group name is formatted from the runtime type name, so renaming the class changes
        ' the label that is shown.
        Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
      End Get
    End Property

    Public Function GetAllActions(includeSubActions As Boolean) As Collections.Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions
      Dim actions As New Collections.Hashtable
      AddBasic.AddBasicActionsToHashTable(actions, Me, includeSubActions)
      ' The branch is empty: this class registers no sub-actions.
      If includeSubActions Then
      End If
      Return actions
    End Function

    ''' <summary>
    ''' Each of the three display properties creates its object on first read and reuses it
    ''' afterwards. They keep separate fields and share no state.
    ''' </summary>
    Private m_displayList As Display.Keys.BillingFundedProgramAccountAssoc.DisplayList
    Public ReadOnly Property DisplayList As Display.Keys.BillingFundedProgramAccountAssoc.DisplayList
      Get
        If m_displayList Is Nothing Then
          m_displayList = New Display.Keys.BillingFundedProgramAccountAssoc.DisplayList
        End If
        Return m_displayList
      End Get
    End Property

    Private m_displayListWithYear As Display.Keys.BillingFundedProgramAccountAssoc.DisplayListWithYear
    Public ReadOnly Property DisplayListWithYear As Display.Keys.BillingFundedProgramAccountAssoc.DisplayListWithYear
      Get
        If m_displayListWithYear Is Nothing Then
          m_displayListWithYear = New Display.Keys.BillingFundedProgramAccountAssoc.DisplayListWithYear
        End If
        Return m_displayListWithYear
      End Get
    End Property

    Private m_displayInsertUpdate As Display.Keys.BillingFundedProgramAccountAssoc.DisplayInsertUpdate
    Public ReadOnly Property DisplayInsertUpdate As Display.Keys.BillingFundedProgramAccountAssoc.DisplayInsertUpdate
      Get
        If m_displayInsertUpdate Is Nothing Then
          m_displayInsertUpdate = New Display.Keys.BillingFundedProgramAccountAssoc.DisplayInsertUpdate
        End If
        Return m_displayInsertUpdate
      End Get
    End Property

  End Class
End Namespace
