' Declares the full basic action key set for import template column mappings, along with one
' display key set created on first use. Each IActionBasic property returns its matching constant.
' GetAllActions passes this instance to the basic helper and adds no sub-actions.
Option Explicit On
Option Strict On

Imports Unique.CAIRS.Common.Display

Namespace Actions
  Partial Public Class BillingFundedProgramImportTemplateColumnMapping
    Implements CoreBase.ActionBase.IActionClass
    Implements CoreBase.ActionBase.IActionBasic
    Public Const ClassName As String = "BillingFundedProgramImportTemplateColumnMapping"
    ''' <summary>
    ''' Keys follow the pattern ClassName plus verb, and InsertBegin adds a further level:
    ''' "BillingFundedProgramImportTemplateColumnMapping.INSERT.BEGIN".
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
        ' The group name derives from the runtime type name through the display formatter, so
        ' renaming the class changes the name shown.
        Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
      End Get
    End Property

    Public Function GetAllActions(includeSubActions As Boolean) As Collections.Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions
      Dim actions As New Collections.Hashtable
      AddBasic.AddBasicActionsToHashTable(actions, Me, includeSubActions)
      ' No sub-actions are defined, so the flag only has an effect through the basic helper.
      If includeSubActions Then
      End If
      Return actions
    End Function

    Private m_displayList As Display.Keys.BillingFundedProgramImportTemplateColumnMapping.DisplayList
    Public ReadOnly Property DisplayList As Display.Keys.BillingFundedProgramImportTemplateColumnMapping.DisplayList
      Get
        ' The object is created on first read and kept in m_displayList, so later reads on this
        ' object share one instance.
        If m_displayList Is Nothing Then
          m_displayList = New Display.Keys.BillingFundedProgramImportTemplateColumnMapping.DisplayList
        End If
        Return m_displayList
      End Get
    End Property
  End Class
End Namespace
