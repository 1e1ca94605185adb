' Declares action keys for funded program import templates, including a recent-errors list, plus
' one display key set created on first use. IActionBasic returns the full basic set. When
' sub-actions are requested, GetAllActions adds the recent-errors key for Windows, Web and
' Service. The group name is a fixed label rather than one formatted from the type name.
Option Explicit On
Option Strict On

Imports Unique.CAIRS.Common.Display

Namespace Actions
  Partial Public Class BillingFundedProgramImportTemplateMain
    Implements CoreBase.ActionBase.IActionClass
    Implements CoreBase.ActionBase.IActionBasic
    Public Const ClassName As String = "BillingFundedProgramImportTemplateMain"
    Public Const Insert = ClassName & ".INSERT"
    Public Const InsertBegin = ClassName & ".INSERT.BEGIN"
    Public Const Update = ClassName & ".UPDATE"
    Public Const Delete = ClassName & ".DELETE"
    Public Const List = ClassName & ".LIST"
    Public Const [Select] = ClassName & ".SELECT"
    ''' <summary>
    ''' Instance copy of ListLastErrors. It can appear before the constant in source because a Const
    ''' is evaluated at compile time, so the field always holds
    ''' "BillingFundedProgramImportTemplateMain.LIST.RecentErrors".
    ''' </summary>
    Public ReadOnly ListLastErrorsKey As String = ListLastErrors
    ''' <summary>
    ''' The key text says RecentErrors while the member names say LastErrors, so code matching on
    ''' the string must use the RecentErrors form.
    ''' </summary>
    Public Const ListLastErrors As String = ClassName & ".LIST.RecentErrors"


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
        ' A fixed label, so renaming or subclassing this type leaves the group name unchanged,
        ' unlike the classes that format Me.GetType.Name.
        Return "Funded Program Import Template"
      End Get
    End Property

    Public Function GetAllActions(includeSubActions As Boolean) As Collections.Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions
      Dim actions As New Collections.Hashtable
      AddBasic.AddBasicActionsToHashTable(actions, Me, includeSubActions)
      If includeSubActions Then
        ' Registered through the Const, so the table key has the same text as the
        ' ListLastErrorsKey field.
        AddBasic.AddActionToHashTable(actions, ListLastErrors, New Execute() {Execute.Windows, Execute.Web, Execute.Service})
      End If
      Return actions
    End Function

    Private m_displayList As Display.Keys.BillingFundedProgramImportTemplateMain.DisplayList
    Public ReadOnly Property DisplayList As Display.Keys.BillingFundedProgramImportTemplateMain.DisplayList
      Get
        If m_displayList Is Nothing Then
          m_displayList = New Display.Keys.BillingFundedProgramImportTemplateMain.DisplayList
        End If
        Return m_displayList
      End Get
    End Property
  End Class
End Namespace
